<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class LicForm
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RegisterButton = New System.Windows.Forms.Button()
        Me.StarTrialButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.LicenseTextBox = New System.Windows.Forms.TextBox()
        Me.UserTextBox = New System.Windows.Forms.TextBox()
        Me.UserLabel = New System.Windows.Forms.Label()
        Me.KeyLabel = New System.Windows.Forms.Label()
        Me.KeyMemo = New System.Windows.Forms.Label()
        Me.LicTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ProxyEnabled = New System.Windows.Forms.CheckBox()
        Me.OfflineButton = New System.Windows.Forms.Button()
        Me.SelretixImage = New System.Windows.Forms.PictureBox()
        Me.WisdomImage = New System.Windows.Forms.PictureBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        CType(Me.SelretixImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WisdomImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RegisterButton
        '
        Me.RegisterButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RegisterButton.Location = New System.Drawing.Point(12, 190)
        Me.RegisterButton.Name = "RegisterButton"
        Me.RegisterButton.Size = New System.Drawing.Size(75, 23)
        Me.RegisterButton.TabIndex = 2
        Me.RegisterButton.Text = Strings.SKYN_REGISTER
        Me.RegisterButton.UseVisualStyleBackColor = True
        AddHandler Me.RegisterButton.Click, AddressOf Me.RegisterButtonClick
        '
        'StarTrialButton
        '
        Me.StarTrialButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.StarTrialButton.Location = New System.Drawing.Point(94, 190)
        Me.StarTrialButton.Name = "StarTrialButton"
        Me.StarTrialButton.Size = New System.Drawing.Size(75, 23)
        Me.StarTrialButton.TabIndex = 3
        Me.StarTrialButton.Text = Strings.SKYN_START_TRIAL
        Me.StarTrialButton.UseVisualStyleBackColor = True
        AddHandler Me.StarTrialButton.Click, AddressOf Me.LicStartTrailClick
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.Location = New System.Drawing.Point(258, 190)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.Text = Strings.SKYN_EXIT
        Me.CloseButton.UseVisualStyleBackColor = True
        AddHandler Me.CloseButton.Click, AddressOf Me.LicCloseClick
        '
        'LicenseTextBox
        '
        Me.LicenseTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LicenseTextBox.Location = New System.Drawing.Point(107, 48)
        Me.LicenseTextBox.Name = "LicenseTextBox"
        Me.LicenseTextBox.Size = New System.Drawing.Size(225, 20)
        Me.LicenseTextBox.TabIndex = 5
        '
        'UserTextBox
        '
        Me.UserTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserTextBox.Location = New System.Drawing.Point(107, 87)
        Me.UserTextBox.Name = "UserTextBox"
        Me.UserTextBox.Size = New System.Drawing.Size(225, 20)
        Me.UserTextBox.TabIndex = 6
        '
        'UserLabel
        '
        Me.UserLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserLabel.AutoSize = True
        Me.UserLabel.Font = New System.Drawing.Font(Strings.SKY_TAHOMA, 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserLabel.Location = New System.Drawing.Point(103, 69)
        Me.UserLabel.Name = "UserLabel"
        Me.UserLabel.Size = New System.Drawing.Size(64, 13)
        Me.UserLabel.TabIndex = 7
        Me.UserLabel.Text = Strings.SKYN_USERNAME
        '
        'KeyLabel
        '
        Me.KeyLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KeyLabel.AutoSize = True
        Me.KeyLabel.Font = New System.Drawing.Font(Strings.SKY_ARIAL, 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyLabel.Location = New System.Drawing.Point(103, 30)
        Me.KeyLabel.Name = "KeyLabel"
        Me.KeyLabel.Size = New System.Drawing.Size(111, 13)
        Me.KeyLabel.TabIndex = 8
        Me.KeyLabel.Text = Strings.SKYN_LICENSE_KEY
        '
        'KeyMemo
        '
        Me.KeyMemo.Location = New System.Drawing.Point(33, 135)
        Me.KeyMemo.Name = "KeyMemo"
        Me.KeyMemo.Size = New System.Drawing.Size(281, 45)
        Me.KeyMemo.TabIndex = 9
        Me.KeyMemo.Text = "Please input our license key & user name to start your trial period of 10 days.  " &
    "(Old trial key is not vaild)"
        '
        'LicTimer
        '
        AddHandler Me.LicTimer.Tick, AddressOf Me.LicTimerTick
        '
        'ProxyEnabled
        '
        Me.ProxyEnabled.AutoSize = True
        Me.ProxyEnabled.Font = New System.Drawing.Font(Strings.SKY_TAHOMA_S, 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProxyEnabled.Location = New System.Drawing.Point(107, 113)
        Me.ProxyEnabled.Name = "ProxyEnabled"
        Me.ProxyEnabled.Size = New System.Drawing.Size(124, 17)
        Me.ProxyEnabled.TabIndex = 12
        Me.ProxyEnabled.Text = "Enable Proxy Server"
        Me.ProxyEnabled.UseVisualStyleBackColor = True
        AddHandler Me.ProxyEnabled.CheckedChanged, AddressOf Me.ProxyEnabledCheckedChanged
        '
        'OfflineButton
        '
        Me.OfflineButton.Location = New System.Drawing.Point(176, 190)
        Me.OfflineButton.Name = "OfflineButton"
        Me.OfflineButton.Size = New System.Drawing.Size(75, 23)
        Me.OfflineButton.TabIndex = 13
        Me.OfflineButton.Text = "Offline Key"
        Me.OfflineButton.UseVisualStyleBackColor = True
        AddHandler Me.OfflineButton.Click, AddressOf Me.ProxyButtonClick
        '
        'SelretixImage
        '
        Me.SelretixImage.Image = Global.FenriRio.Net.Properties.Resources.selretix
        Me.SelretixImage.Location = New System.Drawing.Point(0, 0)
        Me.SelretixImage.Name = "SelretixImage"
        Me.SelretixImage.Size = New System.Drawing.Size(181, 30)
        Me.SelretixImage.TabIndex = 10
        Me.SelretixImage.TabStop = False
        '
        'WisdomImage
        '
        Me.WisdomImage.Image = Global.FenriRio.Net.Properties.Resources.wi0006_64
        Me.WisdomImage.Location = New System.Drawing.Point(12, 36)
        Me.WisdomImage.Name = "WisdomImage"
        Me.WisdomImage.Size = New System.Drawing.Size(63, 72)
        Me.WisdomImage.TabIndex = 11
        Me.WisdomImage.TabStop = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.LinkLabel1.Location = New System.Drawing.Point(103, 161)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(74, 13)
        Me.LinkLabel1.TabIndex = 14
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Get License Key"
        Me.LinkLabel1.Links(0).LinkData = "http://licensing.vendor.example/"
        Me.LinkLabel1.VisitedLinkColor = System.Drawing.Color.Blue
        AddHandler Me.LinkLabel1.LinkClicked, AddressOf Me.LinkLabel1LinkClicked
        '
        'LicForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(345, 225)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.OfflineButton)
        Me.Controls.Add(Me.ProxyEnabled)
        Me.Controls.Add(Me.KeyMemo)
        Me.Controls.Add(Me.KeyLabel)
        Me.Controls.Add(Me.UserLabel)
        Me.Controls.Add(Me.UserTextBox)
        Me.Controls.Add(Me.LicenseTextBox)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.StarTrialButton)
        Me.Controls.Add(Me.RegisterButton)
        Me.Controls.Add(Me.SelretixImage)
        Me.Controls.Add(Me.WisdomImage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LicForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PvP Votifier 2.1 Upgrade License Registration"
        Me.TopMost = True
        AddHandler Me.Load, AddressOf Me.LicFormLoad
        AddHandler Me.FormClosing, AddressOf Me.LicFormClosing
        CType(Me.SelretixImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WisdomImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private RegisterButton As System.Windows.Forms.Button
    Private StarTrialButton As System.Windows.Forms.Button
    Private CloseButton As System.Windows.Forms.Button
    Private LicenseTextBox As System.Windows.Forms.TextBox
    Private UserTextBox As System.Windows.Forms.TextBox
    Private UserLabel As System.Windows.Forms.Label
    Private KeyLabel As System.Windows.Forms.Label
    Private KeyMemo As System.Windows.Forms.Label
    Private SelretixImage As System.Windows.Forms.PictureBox
    Private LicTimer As System.Windows.Forms.Timer
    Private WisdomImage As System.Windows.Forms.PictureBox
    Private ProxyEnabled As System.Windows.Forms.CheckBox
    Private OfflineButton As System.Windows.Forms.Button
    Private LinkLabel1 As System.Windows.Forms.LinkLabel
    Private components As System.ComponentModel.IContainer

End Class
