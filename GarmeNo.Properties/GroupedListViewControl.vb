''' <summary>
''' The Groups panel: the domain entries in groups named by the upper-case first letter.
''' </summary>
Public Class GroupedListViewControl
    Inherits UserControl

    Friend ReadOnly listView1 As New ListView

    Public Sub New()
        Me.listView1.Dock = DockStyle.Fill
        Me.listView1.BackColor = Color.FromArgb(246, 247, 247)
        For Each letter As Char In "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
            Me.listView1.Groups.Add(letter, letter)
        Next
        Me.Controls.Add(Me.listView1)
    End Sub

End Class
