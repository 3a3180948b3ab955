Partial Class ServerSelectionForm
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

    Private Sub InitializeComponent()
        Me.listBox_Domains = New System.Windows.Forms.ListBox
        Me.textBox_Filter = New System.Windows.Forms.TextBox
        Me.button_Apply = New System.Windows.Forms.Button
        Me.button_OK = New System.Windows.Forms.Button
        Me.button_Cancel = New System.Windows.Forms.Button
        Me.label_Choose = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'listBox_Domains
        '
        Me.listBox_Domains.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.listBox_Domains.FormattingEnabled = True
        Me.listBox_Domains.Location = New System.Drawing.Point(12, 62)
        Me.listBox_Domains.Name = "listBox_Domains"
        Me.listBox_Domains.Size = New System.Drawing.Size(386, 173)
        Me.listBox_Domains.TabIndex = 0
        '
        'textBox_Filter
        '
        Me.textBox_Filter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.textBox_Filter.Location = New System.Drawing.Point(13, 36)
        Me.textBox_Filter.Name = "textBox_Filter"
        Me.textBox_Filter.Size = New System.Drawing.Size(304, 20)
        Me.textBox_Filter.TabIndex = 1
        '
        'button_Apply
        '
        Me.button_Apply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.button_Apply.Location = New System.Drawing.Point(323, 36)
        Me.button_Apply.Name = "button_Apply"
        Me.button_Apply.Size = New System.Drawing.Size(75, 23)
        Me.button_Apply.TabIndex = 2
        Me.button_Apply.Text = "Apply"
        Me.button_Apply.UseVisualStyleBackColor = True
        '
        'button_OK
        '
        Me.button_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.button_OK.Location = New System.Drawing.Point(127, 251)
        Me.button_OK.Name = "button_OK"
        Me.button_OK.Size = New System.Drawing.Size(75, 23)
        Me.button_OK.TabIndex = 3
        Me.button_OK.Text = "OK"
        Me.button_OK.UseVisualStyleBackColor = True
        AddHandler Me.button_OK.Click, AddressOf Me.button_OK_Click
        '
        'button_Cancel
        '
        Me.button_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button_Cancel.Location = New System.Drawing.Point(208, 251)
        Me.button_Cancel.Name = "button_Cancel"
        Me.button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.button_Cancel.TabIndex = 4
        Me.button_Cancel.Text = "Cancel"
        Me.button_Cancel.UseVisualStyleBackColor = True
        AddHandler Me.button_Cancel.Click, AddressOf Me.button_Cancel_Click
        '
        'label_Choose
        '
        Me.label_Choose.AutoSize = True
        Me.label_Choose.Location = New System.Drawing.Point(12, 17)
        Me.label_Choose.Name = "label_Choose"
        Me.label_Choose.Size = New System.Drawing.Size(79, 13)
        Me.label_Choose.TabIndex = 5
        Me.label_Choose.Text = "Select domain:"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(15, 242)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(46, 13)
        Me.label2.TabIndex = 6
        Me.label2.Text = "Or enter"
        '
        'ServerSelectionForm
        '
        Me.AcceptButton = Me.button_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.button_Cancel
        Me.ClientSize = New System.Drawing.Size(410, 286)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label_Choose)
        Me.Controls.Add(Me.button_Cancel)
        Me.Controls.Add(Me.button_OK)
        Me.Controls.Add(Me.button_Apply)
        Me.Controls.Add(Me.textBox_Filter)
        Me.Controls.Add(Me.listBox_Domains)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_selectdomain"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Domain to Install Admin Manager SP1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private listBox_Domains As System.Windows.Forms.ListBox
    Private textBox_Filter As System.Windows.Forms.TextBox
    Private button_Apply As System.Windows.Forms.Button
    Private button_OK As System.Windows.Forms.Button
    Private button_Cancel As System.Windows.Forms.Button
    Private label_Choose As System.Windows.Forms.Label
    Friend label2 As System.Windows.Forms.Label
End Class
