Partial Class ContactDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtURL = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtOffice = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtInitials = New System.Windows.Forms.TextBox
        Me.txtDisplayName = New System.Windows.Forms.TextBox
        Me.txtLN = New System.Windows.Forms.TextBox
        Me.txtFN = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtPostal = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtState = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPoBox = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.txtYM = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtSkype = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtMSN = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSipPhone = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtMobile = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtPager = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtHomePhone = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.txtCompanyType = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtCompanyReg = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtDepartment = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.dtpBirthday = New System.Windows.Forms.DateTimePicker
        Me.txtCarplate = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtCarPark = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtNric = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.cmbCountry = New System.Windows.Forms.ComboBox
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(426, 428)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        AddHandler Me.btnSave.Click, AddressOf Me.btnSave_Click
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(345, 428)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        AddHandler Me.btnCancel.Click, AddressOf Me.btnCancel_Click
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(13, 14)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(492, 408)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.txtURL)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.txtEmail)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.txtPhone)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.txtOffice)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.txtDescription)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.txtInitials)
        Me.TabPage1.Controls.Add(Me.txtDisplayName)
        Me.TabPage1.Controls.Add(Me.txtLN)
        Me.TabPage1.Controls.Add(Me.txtFN)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(484, 382)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtURL
        '
        Me.txtURL.Location = New System.Drawing.Point(23, 303)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(374, 20)
        Me.txtURL.TabIndex = 35
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(20, 287)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(57, 13)
        Me.Label19.TabIndex = 39
        Me.Label19.Text = "Web Site:"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(23, 264)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(374, 20)
        Me.txtEmail.TabIndex = 34
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(20, 248)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(35, 13)
        Me.Label18.TabIndex = 37
        Me.Label18.Text = "Email:"
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(23, 225)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(374, 20)
        Me.txtPhone.TabIndex = 33
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(20, 209)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(98, 13)
        Me.Label17.TabIndex = 35
        Me.Label17.Text = "Telephone Number:"
        '
        'txtOffice
        '
        Me.txtOffice.Location = New System.Drawing.Point(23, 186)
        Me.txtOffice.Name = "txtOffice"
        Me.txtOffice.Size = New System.Drawing.Size(374, 20)
        Me.txtOffice.TabIndex = 32
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(20, 170)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(35, 13)
        Me.Label16.TabIndex = 33
        Me.Label16.Text = "Office:"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(23, 147)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(374, 20)
        Me.txtDescription.TabIndex = 31
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(20, 131)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 13)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "Description:"
        '
        'txtInitials
        '
        Me.txtInitials.Location = New System.Drawing.Point(334, 29)
        Me.txtInitials.Name = "txtInitials"
        Me.txtInitials.Size = New System.Drawing.Size(63, 20)
        Me.txtInitials.TabIndex = 27
        AddHandler Me.txtInitials.TextChanged, AddressOf Me.txtInitials_TextChanged
        '
        'txtDisplayName
        '
        Me.txtDisplayName.Location = New System.Drawing.Point(23, 108)
        Me.txtDisplayName.Name = "txtDisplayName"
        Me.txtDisplayName.Size = New System.Drawing.Size(374, 20)
        Me.txtDisplayName.TabIndex = 30
        '
        'txtLN
        '
        Me.txtLN.Location = New System.Drawing.Point(23, 69)
        Me.txtLN.Name = "txtLN"
        Me.txtLN.Size = New System.Drawing.Size(374, 20)
        Me.txtLN.TabIndex = 28
        AddHandler Me.txtLN.TextChanged, AddressOf Me.txtLN_TextChanged
        '
        'txtFN
        '
        Me.txtFN.Location = New System.Drawing.Point(23, 30)
        Me.txtFN.Name = "txtFN"
        Me.txtFN.Size = New System.Drawing.Size(299, 20)
        Me.txtFN.TabIndex = 26
        AddHandler Me.txtFN.TextChanged, AddressOf Me.txtFN_TextChanged
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(331, 13)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(36, 13)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "Initials"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(20, 92)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 13)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "Display Name:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(20, 53)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 13)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "Last Name:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(20, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 13)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "First Name:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.cmbCountry)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.txtPostal)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.txtState)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.txtCity)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.txtPoBox)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.txtAddress)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(484, 382)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Address"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(20, 312)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 13)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "Country/Region:"
        '
        'txtPostal
        '
        Me.txtPostal.Location = New System.Drawing.Point(23, 289)
        Me.txtPostal.Name = "txtPostal"
        Me.txtPostal.Size = New System.Drawing.Size(374, 20)
        Me.txtPostal.TabIndex = 40
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(20, 273)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 13)
        Me.Label8.TabIndex = 37
        Me.Label8.Text = "Postal Code:"
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(23, 250)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(374, 20)
        Me.txtState.TabIndex = 39
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 234)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 13)
        Me.Label6.TabIndex = 35
        Me.Label6.Text = "State"
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(23, 211)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(374, 20)
        Me.txtCity.TabIndex = 38
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 195)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 13)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "City"
        '
        'txtPoBox
        '
        Me.txtPoBox.Location = New System.Drawing.Point(23, 172)
        Me.txtPoBox.Name = "txtPoBox"
        Me.txtPoBox.Size = New System.Drawing.Size(374, 20)
        Me.txtPoBox.TabIndex = 37
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 156)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "P.O. Box:"
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(23, 30)
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(374, 123)
        Me.txtAddress.TabIndex = 36
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Address"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.txtYM)
        Me.TabPage3.Controls.Add(Me.Label21)
        Me.TabPage3.Controls.Add(Me.txtSkype)
        Me.TabPage3.Controls.Add(Me.Label20)
        Me.TabPage3.Controls.Add(Me.txtMSN)
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Controls.Add(Me.txtSipPhone)
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Controls.Add(Me.txtFax)
        Me.TabPage3.Controls.Add(Me.Label32)
        Me.TabPage3.Controls.Add(Me.txtMobile)
        Me.TabPage3.Controls.Add(Me.Label33)
        Me.TabPage3.Controls.Add(Me.txtPager)
        Me.TabPage3.Controls.Add(Me.Label34)
        Me.TabPage3.Controls.Add(Me.txtHomePhone)
        Me.TabPage3.Controls.Add(Me.Label35)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(484, 382)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Telephones"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'txtYM
        '
        Me.txtYM.Location = New System.Drawing.Point(23, 310)
        Me.txtYM.Name = "txtYM"
        Me.txtYM.Size = New System.Drawing.Size(374, 20)
        Me.txtYM.TabIndex = 49
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(25, 293)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(93, 13)
        Me.Label21.TabIndex = 47
        Me.Label21.Text = "Yahoo Messenger:"
        '
        'txtSkype
        '
        Me.txtSkype.Location = New System.Drawing.Point(23, 270)
        Me.txtSkype.Name = "txtSkype"
        Me.txtSkype.Size = New System.Drawing.Size(374, 20)
        Me.txtSkype.TabIndex = 48
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(23, 253)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(37, 13)
        Me.Label20.TabIndex = 45
        Me.Label20.Text = "Skype"
        '
        'txtMSN
        '
        Me.txtMSN.Location = New System.Drawing.Point(23, 230)
        Me.txtMSN.Name = "txtMSN"
        Me.txtMSN.Size = New System.Drawing.Size(374, 20)
        Me.txtMSN.TabIndex = 47
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 213)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "MSN"
        '
        'txtSipPhone
        '
        Me.txtSipPhone.Location = New System.Drawing.Point(23, 190)
        Me.txtSipPhone.Name = "txtSipPhone"
        Me.txtSipPhone.Size = New System.Drawing.Size(374, 20)
        Me.txtSipPhone.TabIndex = 46
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(23, 173)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 13)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Sip"
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(23, 150)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(374, 20)
        Me.txtFax.TabIndex = 45
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(23, 133)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(24, 13)
        Me.Label32.TabIndex = 39
        Me.Label32.Text = "Fax"
        '
        'txtMobile
        '
        Me.txtMobile.Location = New System.Drawing.Point(23, 110)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(374, 20)
        Me.txtMobile.TabIndex = 44
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(20, 93)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(38, 13)
        Me.Label33.TabIndex = 37
        Me.Label33.Text = "Mobile"
        '
        'txtPager
        '
        Me.txtPager.Location = New System.Drawing.Point(23, 70)
        Me.txtPager.Name = "txtPager"
        Me.txtPager.Size = New System.Drawing.Size(374, 20)
        Me.txtPager.TabIndex = 43
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(20, 53)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(35, 13)
        Me.Label34.TabIndex = 35
        Me.Label34.Text = "Pager"
        '
        'txtHomePhone
        '
        Me.txtHomePhone.Location = New System.Drawing.Point(23, 30)
        Me.txtHomePhone.Name = "txtHomePhone"
        Me.txtHomePhone.Size = New System.Drawing.Size(374, 20)
        Me.txtHomePhone.TabIndex = 42
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(20, 13)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(35, 13)
        Me.Label35.TabIndex = 33
        Me.Label35.Text = "Home"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.txtCompanyType)
        Me.TabPage4.Controls.Add(Me.Label24)
        Me.TabPage4.Controls.Add(Me.txtCompanyReg)
        Me.TabPage4.Controls.Add(Me.Label23)
        Me.TabPage4.Controls.Add(Me.txtCompany)
        Me.TabPage4.Controls.Add(Me.Label22)
        Me.TabPage4.Controls.Add(Me.txtDepartment)
        Me.TabPage4.Controls.Add(Me.Label15)
        Me.TabPage4.Controls.Add(Me.txtTitle)
        Me.TabPage4.Controls.Add(Me.Label14)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(484, 382)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Professional"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'txtCompanyType
        '
        Me.txtCompanyType.Location = New System.Drawing.Point(23, 190)
        Me.txtCompanyType.Name = "txtCompanyType"
        Me.txtCompanyType.Size = New System.Drawing.Size(374, 20)
        Me.txtCompanyType.TabIndex = 54
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(23, 173)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(78, 13)
        Me.Label24.TabIndex = 43
        Me.Label24.Text = "Company Type"
        '
        'txtCompanyReg
        '
        Me.txtCompanyReg.Location = New System.Drawing.Point(23, 70)
        Me.txtCompanyReg.Name = "txtCompanyReg"
        Me.txtCompanyReg.Size = New System.Drawing.Size(374, 20)
        Me.txtCompanyReg.TabIndex = 51
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(20, 53)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(148, 13)
        Me.Label23.TabIndex = 41
        Me.Label23.Text = "Company Registration Number:"
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(23, 30)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(374, 20)
        Me.txtCompany.TabIndex = 50
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(20, 13)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(51, 13)
        Me.Label22.TabIndex = 39
        Me.Label22.Text = "Company"
        '
        'txtDepartment
        '
        Me.txtDepartment.Location = New System.Drawing.Point(23, 150)
        Me.txtDepartment.Name = "txtDepartment"
        Me.txtDepartment.Size = New System.Drawing.Size(374, 20)
        Me.txtDepartment.TabIndex = 53
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(23, 133)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(62, 13)
        Me.Label15.TabIndex = 37
        Me.Label15.Text = "Department"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(23, 110)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(374, 20)
        Me.txtTitle.TabIndex = 52
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(20, 93)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(27, 13)
        Me.Label14.TabIndex = 35
        Me.Label14.Text = "Title"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.dtpBirthday)
        Me.TabPage5.Controls.Add(Me.txtCarplate)
        Me.TabPage5.Controls.Add(Me.Label30)
        Me.TabPage5.Controls.Add(Me.txtCarPark)
        Me.TabPage5.Controls.Add(Me.Label29)
        Me.TabPage5.Controls.Add(Me.txtNric)
        Me.TabPage5.Controls.Add(Me.Label27)
        Me.TabPage5.Controls.Add(Me.Label26)
        Me.TabPage5.Controls.Add(Me.txtNotes)
        Me.TabPage5.Controls.Add(Me.Label28)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(484, 382)
        Me.TabPage5.TabIndex = 5
        Me.TabPage5.Text = "Company Info"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'dtpBirthday
        '
        Me.dtpBirthday.Location = New System.Drawing.Point(23, 30)
        Me.dtpBirthday.Name = "dtpBirthday"
        Me.dtpBirthday.Size = New System.Drawing.Size(374, 20)
        Me.dtpBirthday.TabIndex = 53
        '
        'txtCarplate
        '
        Me.txtCarplate.Location = New System.Drawing.Point(23, 150)
        Me.txtCarplate.Name = "txtCarplate"
        Me.txtCarplate.Size = New System.Drawing.Size(374, 20)
        Me.txtCarplate.TabIndex = 59
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(20, 133)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(49, 13)
        Me.Label30.TabIndex = 51
        Me.Label30.Text = "Car plate"
        '
        'txtCarPark
        '
        Me.txtCarPark.Location = New System.Drawing.Point(23, 110)
        Me.txtCarPark.Name = "txtCarPark"
        Me.txtCarPark.Size = New System.Drawing.Size(374, 20)
        Me.txtCarPark.TabIndex = 58
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(20, 93)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(117, 13)
        Me.Label29.TabIndex = 49
        Me.Label29.Text = "Car Parking Information"
        '
        'txtNric
        '
        Me.txtNric.Location = New System.Drawing.Point(23, 70)
        Me.txtNric.Name = "txtNric"
        Me.txtNric.Size = New System.Drawing.Size(374, 20)
        Me.txtNric.TabIndex = 57
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(20, 53)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(117, 13)
        Me.Label27.TabIndex = 47
        Me.Label27.Text = "Identification Description"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(20, 13)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(45, 13)
        Me.Label26.TabIndex = 45
        Me.Label26.Text = "Birthday"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(23, 190)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(374, 133)
        Me.txtNotes.TabIndex = 60
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(23, 173)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(35, 13)
        Me.Label28.TabIndex = 43
        Me.Label28.Text = "Notes"
        '
        'cmbCountry
        '
        Me.cmbCountry.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCountry.FormattingEnabled = True
        Me.cmbCountry.Items.AddRange(New Object() {"Afghanistan", "Albania", "Algeria", "American Samoa", "Andorra", "Angola", "Anguilla", "Antarctica", "Antigua", "Argentina", "Armenia", "Aruba", "Ascension", "Australia", "Austria", "Azerbaijan", "Bahamas", "Bahrain", "Bangladesh", "Barbados", "Belarus", "Belgium", "Belize", "Benin", "Bermuda", "Bhutan", "Bolivia", "Bosnia_and_Herzegovina", "Botswana", "Brazil", "Brunei_Darussalam", "Bulgaria", "Burkina_Faso", "Burundi", "Byelorussian_SSR", "Cambodia", "Cameroon", "Canada", "Cape_Verde", "Cayman_Islands", "Central_African_Republic", "Chad", "Chile", "China", "Colombia", "Comoros", "Congo", "Costa_Rica", "Croatia", "Cuba", "Cyprus", "Czechoslovakia", "Denmark", "Djibouti", "Dominica", "Dominican_Republic", "East_Timor", "Ecuador", "Egypt", "El_Salvador", "Estonia", "Ethiopia", "Faeroe_Islands", "Falkland_Islands ", "Former_USSR", "Fiji", "Finland", "France", "French_Guiana", "French_Polynesia", "Gabonese_Republic", "Gambia", "Germany", "Ghana", "Gibraltar", "Greece", "Greenland", "Grenada", "Guam", "Guatemala", "Guinea", "Guinea-Bissau", "Guyana", "Haiti", "Honduras", "Hong_Kong", "Hungary", "Iceland", "India", "Indonesia", "Iran", "Iraq", "Ireland", "Isle_of_Man", "Israel", "Italy", "Ivory_Coast", "Japan", "Jersey", "Jordan", "Kazakh_SSR", "Kenya", "Kiribati", "South_Korea", "North_Korea", "Kosrae", "Kuwait", "Laos", "Latvia", "Lebanon", "Lesotho", "Liberia", "Libya", "Liechtenstein", "Lithuania", "Luxembourg", "Macau", "Madagascar", "Malawi", "Malaysia", "Maldives", "Mali", "Malta", "Marshall_Islands", "Mauritania", "Mauritius", "Mexico", "Micronesia", "Moldova", "Monaco", "Mongolia", "Montserrat", "Morocco", "Mozambique", "Myanmar", "Namibia", "Nauru", "Nepal", "Netherlands", "Netherlands_Antilles", "New_Caledonia", "New_Zealand", "Nicaragua", "Niger", "Nigeria", "Niue", "Norway", "Northern_Mariana_Islands", "Oman", "Pakistan", "Paraguay", "Peru", "Philippines", "Pitcairn_Island", "Poland", "Portugal", "Qatar", "Reunion", "Romania", "Rwanda", "Saint_Helena", "San_Marino", "SaudÃ­_Arabia", "Senegal", "Seychelles", "Serbia/Montenegro", "Sierra_Leone", "Singapore", "Slovakia", "Slovenia", "Solomon_Islands", "Somalia", "South_Africa", "Spain", "Sri_Lanka", "St_Kitts", "St_Lucia", "St_Pierre_and_Miquelon", "St_Vincent", "SudÃ¡n", "Suriname", "Swaziland", "Sweden", "Switzerland", "Syria", "Taiwan", "Tajik_SSR", "Tanzania", "Thailand", "Togo", "Tonga", "Tortola", "Trinidad and Tobago", "Tunisia", "Turkey", "Turkmen_SSR", "Turks and Caicos Islands", "U.A.E.", "Uganda", "Ukraine", "United_Kingdom", "United_States", "Uruguay", "U.S._Virgin_Islands", "U.S.A.", "Uzbek_SSR", "Vanuatu", "Vatican_City", "Venezuela", "Vietnam", "Wallis_and_Futuna_Islands", "Western_Samoa", "Yemen", "Yugoslavia", "Zaire", "Zambia", "Zimbabwe"})
        Me.cmbCountry.Location = New System.Drawing.Point(23, 328)
        Me.cmbCountry.Name = "cmbCountry"
        Me.cmbCountry.Size = New System.Drawing.Size(374, 21)
        Me.cmbCountry.Sorted = True
        Me.cmbCountry.TabIndex = 42
        '
        'MemberEditor
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(517, 463)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "MemberEditor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Contact Editor"
        AddHandler Me.Load, AddressOf Me.MemberEditor_Load
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private btnSave As System.Windows.Forms.Button
    Private btnCancel As System.Windows.Forms.Button
    Private TabControl1 As System.Windows.Forms.TabControl
    Private TabPage1 As System.Windows.Forms.TabPage
    Private Label10 As System.Windows.Forms.Label
    Private Label9 As System.Windows.Forms.Label
    Private Label19 As System.Windows.Forms.Label
    Private Label18 As System.Windows.Forms.Label
    Private Label17 As System.Windows.Forms.Label
    Private Label16 As System.Windows.Forms.Label
    Private Label13 As System.Windows.Forms.Label
    Private Label12 As System.Windows.Forms.Label
    Private Label11 As System.Windows.Forms.Label
    Private TabPage2 As System.Windows.Forms.TabPage
    Private Label7 As System.Windows.Forms.Label
    Private Label8 As System.Windows.Forms.Label
    Private Label6 As System.Windows.Forms.Label
    Private Label5 As System.Windows.Forms.Label
    Private Label4 As System.Windows.Forms.Label
    Private Label1 As System.Windows.Forms.Label
    Private TabPage3 As System.Windows.Forms.TabPage
    Private Label21 As System.Windows.Forms.Label
    Private Label20 As System.Windows.Forms.Label
    Private Label2 As System.Windows.Forms.Label
    Private Label3 As System.Windows.Forms.Label
    Private Label32 As System.Windows.Forms.Label
    Private Label33 As System.Windows.Forms.Label
    Private Label34 As System.Windows.Forms.Label
    Private Label35 As System.Windows.Forms.Label
    Private TabPage4 As System.Windows.Forms.TabPage
    Private Label22 As System.Windows.Forms.Label
    Private Label15 As System.Windows.Forms.Label
    Private Label14 As System.Windows.Forms.Label
    Friend txtFN As System.Windows.Forms.TextBox
    Friend txtLN As System.Windows.Forms.TextBox
    Friend txtURL As System.Windows.Forms.TextBox
    Friend txtEmail As System.Windows.Forms.TextBox
    Friend txtPhone As System.Windows.Forms.TextBox
    Friend txtOffice As System.Windows.Forms.TextBox
    Friend txtDescription As System.Windows.Forms.TextBox
    Friend txtInitials As System.Windows.Forms.TextBox
    Friend txtDisplayName As System.Windows.Forms.TextBox
    Friend txtPostal As System.Windows.Forms.TextBox
    Friend txtState As System.Windows.Forms.TextBox
    Friend txtCity As System.Windows.Forms.TextBox
    Friend txtPoBox As System.Windows.Forms.TextBox
    Friend txtAddress As System.Windows.Forms.TextBox
    Friend txtYM As System.Windows.Forms.TextBox
    Friend txtSkype As System.Windows.Forms.TextBox
    Friend txtMSN As System.Windows.Forms.TextBox
    Friend txtSipPhone As System.Windows.Forms.TextBox
    Friend txtFax As System.Windows.Forms.TextBox
    Friend txtMobile As System.Windows.Forms.TextBox
    Friend txtPager As System.Windows.Forms.TextBox
    Friend txtHomePhone As System.Windows.Forms.TextBox
    Friend txtCompany As System.Windows.Forms.TextBox
    Friend txtDepartment As System.Windows.Forms.TextBox
    Friend txtTitle As System.Windows.Forms.TextBox
    Friend txtNotes As System.Windows.Forms.TextBox
    Private Label28 As System.Windows.Forms.Label
    Friend txtCompanyReg As System.Windows.Forms.TextBox
    Private Label23 As System.Windows.Forms.Label
    Private Label26 As System.Windows.Forms.Label
    Friend txtNric As System.Windows.Forms.TextBox
    Private Label27 As System.Windows.Forms.Label
    Friend txtCompanyType As System.Windows.Forms.TextBox
    Private Label24 As System.Windows.Forms.Label
    Friend txtCarplate As System.Windows.Forms.TextBox
    Private Label30 As System.Windows.Forms.Label
    Friend txtCarPark As System.Windows.Forms.TextBox
    Private Label29 As System.Windows.Forms.Label
    Friend dtpBirthday As System.Windows.Forms.DateTimePicker
    Private TabPage5 As System.Windows.Forms.TabPage
    Friend cmbCountry As System.Windows.Forms.ComboBox
End Class
