Partial Class NavigationControl
    ''' <summary> 
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary> 
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso (components IsNot Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary> 
    ''' Required method for Designer support - do not modify 
    ''' the contents of this method with the code editor.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.kButton_options = New ImbaControls.kButton
        Me.kButton_contacts = New ImbaControls.kButton
        Me.kButton_groups = New ImbaControls.kButton
        Me.panel1 = New System.Windows.Forms.Panel
        Me.label1 = New System.Windows.Forms.Label
        Me.panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'kButton_options
        '
        Me.kButton_options.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.kButton_options.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.kButton_options.BackColor = System.Drawing.Color.Transparent
        Me.kButton_options.BorderColorInnerNormal = System.Drawing.Color.LightYellow
        Me.kButton_options.BorderColorOuterNormal = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.kButton_options.Image = Global.GarmeNo.Properties.Resources.options_small
        Me.kButton_options.Location = New System.Drawing.Point(224, 241)
        Me.kButton_options.Name = "kButton_options"
        Me.kButton_options.Size = New System.Drawing.Size(95, 110)
        Me.kButton_options.TabIndex = 10
        Me.kButton_options.TextCtrl = "Options"
        AddHandler Me.kButton_options.Click, New System.EventHandler(AddressOf Me.kButton_options_Click)
        '
        'kButton_contacts
        '
        Me.kButton_contacts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.kButton_contacts.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.kButton_contacts.BackColor = System.Drawing.Color.Transparent
        Me.kButton_contacts.BorderColorInnerNormal = System.Drawing.Color.LightYellow
        Me.kButton_contacts.BorderColorOuterNormal = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.kButton_contacts.Image = Global.GarmeNo.Properties.Resources.folders_small
        Me.kButton_contacts.Location = New System.Drawing.Point(123, 241)
        Me.kButton_contacts.Name = "kButton_contacts"
        Me.kButton_contacts.Size = New System.Drawing.Size(95, 110)
        Me.kButton_contacts.TabIndex = 8
        Me.kButton_contacts.TextCtrl = "Contacts"
        AddHandler Me.kButton_contacts.Click, New System.EventHandler(AddressOf Me.kButton_contacts_Click)
        '
        'kButton_groups
        '
        Me.kButton_groups.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.kButton_groups.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.kButton_groups.BackColor = System.Drawing.Color.Transparent
        Me.kButton_groups.BorderColorInnerNormal = System.Drawing.Color.LightYellow
        Me.kButton_groups.BorderColorOuterNormal = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.kButton_groups.Image = Global.GarmeNo.Properties.Resources.event_small
        Me.kButton_groups.Location = New System.Drawing.Point(22, 241)
        Me.kButton_groups.Name = "kButton_groups"
        Me.kButton_groups.Size = New System.Drawing.Size(95, 110)
        Me.kButton_groups.TabIndex = 7
        Me.kButton_groups.TextCtrl = "Groups"
        AddHandler Me.kButton_groups.Click, New System.EventHandler(AddressOf Me.kButton_groups_Click)
        '
        'panel1
        '
        Me.panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panel1.BackColor = System.Drawing.Color.Gray
        Me.panel1.Controls.Add(Me.label1)
        Me.panel1.Location = New System.Drawing.Point(0, 0)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(546, 34)
        Me.panel1.TabIndex = 11
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.Location = New System.Drawing.Point(8, 7)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(93, 20)
        Me.label1.TabIndex = 0
        Me.label1.Text = "AD Editor"
        '
        'NavigationControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Controls.Add(Me.panel1)
        Me.Controls.Add(Me.kButton_options)
        Me.Controls.Add(Me.kButton_contacts)
        Me.Controls.Add(Me.kButton_groups)
        Me.Name = "Panel_FrontPage"
        Me.Size = New System.Drawing.Size(538, 375)
        Me.panel1.ResumeLayout(False)
        Me.panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private kButton_groups As ImbaControls.kButton
    Private kButton_contacts As ImbaControls.kButton
    Private kButton_options As ImbaControls.kButton
    Private panel1 As System.Windows.Forms.Panel
    Private label1 As System.Windows.Forms.Label

End Class
