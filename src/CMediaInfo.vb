''' <summary>
''' What mkvinfo tells of one file. Duration is in seconds; the lists are never Nothing.
''' </summary>
Public Class CMediaInfo
    Public Property Folder As String = ""
    Public Property Filename As String = ""
    Public Property Filesize As Long = 0
    Public Property Duration As Double = 0
    Public Property Video As New List(Of CVideo)
    Public Property Audio As New List(Of CAudio)
    Public Property Subtitles As New List(Of CSubtitles)
    Public Property Attachments As New List(Of CImage)
End Class

''' <summary>
''' TrackId is mkvmerge's track ID, as -a, -s and --track-order take it.
''' </summary>
Public Class CVideo
    Public Property TrackId As Integer
    Public Property Pixel As Size
End Class

''' <summary>
''' Language is the ISO 639-2 code.
''' </summary>
Public Class CAudio
    Public Property TrackId As Integer
    Public Property Language As String
    Public Property Name As String
    Public Property CodecId As String
    Public Property Channel As Integer
    Public Property SampleFreq As Double
End Class

Public Class CSubtitles
    Public Property TrackId As Integer
    Public Property Language As String
    Public Property Name As String
    Public Property CodecId As String
    Public Property Forced As Boolean
End Class
