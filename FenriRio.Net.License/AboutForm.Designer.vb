Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class AboutForm
    Inherits Form

    Private components As IContainer

    ' Dispose components
    Protected Overrides Sub Dispose(disposing As Boolean)
        If Not disposing OrElse components Is Nothing Then
            MyBase.Dispose(disposing)
            Return
        End If

        components.Dispose()


        MyBase.Dispose(disposing)
    End Sub


    ' Designer support method - Form Initialise
    Private Sub InitializeComponent()
        Dim resources As New ComponentResourceManager(GetType(AboutForm))
        Me.labelAboutTitle = New System.Windows.Forms.Label
        Me.labelAboutVersion = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnLicense = New System.Windows.Forms.Button
        Me.btnSubmit = New System.Windows.Forms.Button
        Me.textboxDescription = New System.Windows.Forms.Label
        Me.chkShowAbout = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'labelAboutTitle
        '
        Me.labelAboutTitle.AutoSize = True
        Me.labelAboutTitle.BackColor = System.Drawing.Color.Transparent
        Me.labelAboutTitle.Font = New System.Drawing.Font("Trebuchet MS", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelAboutTitle.ForeColor = System.Drawing.Color.White
        Me.labelAboutTitle.Location = New System.Drawing.Point(12, 20)
        Me.labelAboutTitle.Name = "labelAboutTitle"
        Me.labelAboutTitle.Size = New System.Drawing.Size(175, 24)
        Me.labelAboutTitle.TabIndex = 0
        Me.labelAboutTitle.Text = "EvleRo.net"
        Me.labelAboutTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        AddHandler Me.labelAboutTitle.Click, AddressOf Me.labelAboutTitle_Click
        '
        'labelAboutVersion
        '
        Me.labelAboutVersion.AutoSize = True
        Me.labelAboutVersion.BackColor = System.Drawing.Color.Transparent
        Me.labelAboutVersion.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelAboutVersion.ForeColor = System.Drawing.Color.White
        Me.labelAboutVersion.Location = New System.Drawing.Point(17, 44)
        Me.labelAboutVersion.Name = "labelAboutVersion"
        Me.labelAboutVersion.Size = New System.Drawing.Size(39, 14)
        Me.labelAboutVersion.TabIndex = 1
        Me.labelAboutVersion.Text = "label2"
        AddHandler Me.labelAboutVersion.Click, AddressOf Me.labelAboutVersion_Click
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(401, 193)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "Ok"
        Me.btnOK.UseVisualStyleBackColor = True
        AddHandler Me.btnOK.Click, AddressOf Me.btnOK_Click
        '
        'btnLicense
        '
        Me.btnLicense.Location = New System.Drawing.Point(320, 193)
        Me.btnLicense.Name = "btnLicense"
        Me.btnLicense.Size = New System.Drawing.Size(75, 23)
        Me.btnLicense.TabIndex = 3
        Me.btnLicense.Text = "License"
        Me.btnLicense.UseVisualStyleBackColor = True
        AddHandler Me.btnLicense.Click, AddressOf Me.btnLicense_Click
        '
        'btnSubmit
        '
        Me.btnSubmit.Location = New System.Drawing.Point(239, 193)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(75, 23)
        Me.btnSubmit.TabIndex = 4
        Me.btnSubmit.Text = "Support"
        Me.btnSubmit.UseVisualStyleBackColor = True
        AddHandler Me.btnSubmit.Click, AddressOf Me.btnSubmit_Click
        '
        'textboxDescription
        '
        Me.textboxDescription.BackColor = System.Drawing.Color.Transparent
        Me.textboxDescription.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textboxDescription.ForeColor = System.Drawing.Color.White
        Me.textboxDescription.Location = New System.Drawing.Point(236, 86)
        Me.textboxDescription.Name = "textboxDescription"
        Me.textboxDescription.Size = New System.Drawing.Size(240, 104)
        Me.textboxDescription.TabIndex = 5
        Me.textboxDescription.Text = resources.GetString("textboxDescription.Text")
        AddHandler Me.textboxDescription.Click, AddressOf Me.textboxDescription_Click
        '
        'chkShowAbout
        '
        Me.chkShowAbout.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShowAbout.AutoSize = True
        Me.chkShowAbout.BackColor = System.Drawing.Color.Transparent
        Me.chkShowAbout.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowAbout.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.chkShowAbout.ForeColor = System.Drawing.Color.White
        Me.chkShowAbout.Location = New System.Drawing.Point(338, 221)
        Me.chkShowAbout.Name = "chkShowAbout"
        Me.chkShowAbout.Size = New System.Drawing.Size(138, 18)
        Me.chkShowAbout.TabIndex = 6
        Me.chkShowAbout.Text = "Don't show about again"
        Me.chkShowAbout.UseVisualStyleBackColor = False
        AddHandler Me.chkShowAbout.CheckedChanged, AddressOf Me.chkShowAbout_CheckedChanged
        '
        'AboutForm
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(488, 241)
        Me.Controls.Add(Me.chkShowAbout)
        Me.Controls.Add(Me.textboxDescription)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.btnLicense)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.labelAboutVersion)
        Me.Controls.Add(Me.labelAboutTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "AboutForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About EvleRo.net"
        Me.TopMost = True
        AddHandler Me.Load, AddressOf Me.AboutForm_Load
        AddHandler Me.MouseClick, AddressOf Me.AboutForm_MouseClick
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Private labelAboutTitle As Label
    Private labelAboutVersion As Label
    Private btnOK As Button
    Private btnLicense As Button
    Private btnSubmit As Button
    Private textboxDescription As Label
    Private chkShowAbout As CheckBox

End Class
