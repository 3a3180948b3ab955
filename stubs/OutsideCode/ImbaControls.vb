' Stand-in for the ImbaControls library's kButton, which no registry serves: a flat button that
' shows its image above its caption, framed by an outer and an inner border colour.

Namespace ImbaControls

    Public Class kButton
        Inherits Button

        Public Sub New()
            FlatStyle = FlatStyle.Flat
            TextImageRelation = TextImageRelation.ImageAboveText
        End Sub

        Public Property TextCtrl As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        Public Property BorderColorOuterNormal As Color
            Get
                Return FlatAppearance.BorderColor
            End Get
            Set(ByVal value As Color)
                FlatAppearance.BorderColor = value
            End Set
        End Property

        Public Property BorderColorInnerNormal As Color = Color.White

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using pen As New Pen(BorderColorInnerNormal)
                e.Graphics.DrawRectangle(pen, 1, 1, Width - 3, Height - 3)
            End Using
        End Sub

    End Class

End Namespace
