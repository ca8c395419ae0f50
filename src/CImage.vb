''' <summary>
''' Serializable data holder whose only content is an integer track identifier.
''' </summary>
<Serializable> Public Class CImage
    Public Property TrackId As Integer
End Class
