Partial Class NodeSelectionForm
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
        Me.button_OK = New System.Windows.Forms.Button()
        Me.button_Cancel = New System.Windows.Forms.Button()
        Me.label_WhichContainer = New System.Windows.Forms.Label()
        Me.textBox1 = New System.Windows.Forms.TextBox()
        Me.treeView1 = New System.Windows.Forms.TreeView()
        Me.label_Choose = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'button_OK
        '
        Me.button_OK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_OK.Location = New System.Drawing.Point(99, 301)
        Me.button_OK.Name = "button_OK"
        Me.button_OK.Size = New System.Drawing.Size(69, 23)
        Me.button_OK.TabIndex = 0
        Me.button_OK.Text = "OK"
        Me.button_OK.UseVisualStyleBackColor = True
        AddHandler Me.button_OK.Click, AddressOf Me.button_OK_Click
        '
        'button_Cancel
        '
        Me.button_Cancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button_Cancel.Location = New System.Drawing.Point(180, 301)
        Me.button_Cancel.Name = "button_Cancel"
        Me.button_Cancel.Size = New System.Drawing.Size(69, 23)
        Me.button_Cancel.TabIndex = 1
        Me.button_Cancel.Text = "Cancel"
        Me.button_Cancel.UseVisualStyleBackColor = True
        AddHandler Me.button_Cancel.Click, AddressOf Me.button_Cancel_Click
        '
        'label_WhichContainer
        '
        Me.label_WhichContainer.AutoSize = True
        Me.label_WhichContainer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label_WhichContainer.Location = New System.Drawing.Point(12, 77)
        Me.label_WhichContainer.Name = "label_WhichContainer"
        Me.label_WhichContainer.Size = New System.Drawing.Size(39, 13)
        Me.label_WhichContainer.TabIndex = 2
        Me.label_WhichContainer.Text = "Filter:"
        '
        'textBox1
        '
        Me.textBox1.Location = New System.Drawing.Point(15, 93)
        Me.textBox1.Name = "textBox_Container"
        Me.textBox1.Size = New System.Drawing.Size(315, 20)
        Me.textBox1.TabIndex = 3
        '
        'treeView1
        '
        Me.treeView1.Location = New System.Drawing.Point(15, 146)
        Me.treeView1.Name = "treeView_Containers"
        Me.treeView1.ShowNodeToolTips = True
        Me.treeView1.Size = New System.Drawing.Size(315, 141)
        Me.treeView1.TabIndex = 4
        '
        'label_Choose
        '
        Me.label_Choose.AutoSize = True
        Me.label_Choose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label_Choose.Location = New System.Drawing.Point(12, 130)
        Me.label_Choose.Name = "label_Choose"
        Me.label_Choose.Size = New System.Drawing.Size(162, 13)
        Me.label_Choose.TabIndex = 5
        Me.label_Choose.Text = "Select Container To Synchronize:"
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label3.Location = New System.Drawing.Point(13, 13)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(82, 13)
        Me.label3.TabIndex = 6
        Me.label3.Text = "Select Domain:"
        '
        'label4
        '
        Me.label4.Location = New System.Drawing.Point(13, 30)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(317, 47)
        Me.label4.TabIndex = 7
        Me.label4.Text = "Select Domain where you created container and type the name of container."
        '
        'NodeSelectionForm
        '
        Me.AcceptButton = Me.button_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.button_Cancel
        Me.ClientSize = New System.Drawing.Size(348, 336)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.label_Choose)
        Me.Controls.Add(Me.treeView1)
        Me.Controls.Add(Me.textBox1)
        Me.Controls.Add(Me.label_WhichContainer)
        Me.Controls.Add(Me.button_Cancel)
        Me.Controls.Add(Me.button_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_selectcontainer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Container"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private button_OK As System.Windows.Forms.Button
    Private button_Cancel As System.Windows.Forms.Button
    Private label_WhichContainer As System.Windows.Forms.Label
    Friend textBox1 As System.Windows.Forms.TextBox
    Friend treeView1 As System.Windows.Forms.TreeView
    Private label_Choose As System.Windows.Forms.Label
    Friend label3 As System.Windows.Forms.Label
    Private label4 As System.Windows.Forms.Label
End Class
