''' <summary>
''' Groups MKVToolNix results: a version text, empty by default, and an update page address.
''' </summary>
Class cReturnValues
    Public Property MKVToolNix As New cReturnValue_MKVToolNix
End Class
Class cReturnValue_MKVToolNix
    Public Property Version As String = ""
    Public Property UpdateURL As String = "https://www.fosshub.com/MKVToolNix.html"
End Class
