''' <summary>
''' Typed access to ImageResources.resx: the domain suffixes and the settings buttons' images.
''' </summary>
Friend Class ImageResources
    Private Shared s_ResourceManager As New Resources.ResourceManager("IxreTra.ImageResources", GetType(ImageResources).Assembly)

    ''' <summary>
    ''' Domain suffixes, one a line, separated by CRLF.
    ''' </summary>
    Friend Shared ReadOnly Property Suffixes() As String
        Get
            Return s_ResourceManager.GetString("Suffixes")
        End Get
    End Property

    Friend Shared ReadOnly Property Keys() As Bitmap
        Get
            Return CType(s_ResourceManager.GetObject("Keys"), Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property imp_exp() As Bitmap
        Get
            Return CType(s_ResourceManager.GetObject("imp_exp"), Bitmap)
        End Get
    End Property
End Class
