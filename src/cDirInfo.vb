''' <summary>
''' Carries two string lists as plain settable properties, with no logic of its own.
''' </summary>
Public Class cDirInfo
    Public Property Dateinamen As List(Of String)
    Public Property Verzeichnisnamen As List(Of String)
End Class
