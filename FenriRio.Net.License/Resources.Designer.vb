Namespace Global.FenriRio.Net.Properties

    '''<summary>
    '''  A strongly-typed resource class for the images of the registration dialog.
    '''</summary>
    Friend Class Resources

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("FenriRio.Net.Properties.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Shared ReadOnly Property selretix() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("selretix"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property wi0006_64() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wi0006_64"), System.Drawing.Bitmap)
            End Get
        End Property

    End Class

End Namespace
