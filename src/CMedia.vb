Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' Reads and edits Matroska files with the MKVToolNix programs in MkvPfad.
''' </summary>
Public Class CMedia
    Public Property MkvPfad As String = ""

    ''' <summary>
    ''' Runs mkvinfo on the file and reads the segment duration, the tracks and the attachments. A
    ''' file mkvinfo cannot read gives an entry without tracks.
    ''' </summary>
    Public Function GetMediaInfo(strFile As String) As CMediaInfo
        Dim mInfo As New CMediaInfo With {.Folder = Path.GetDirectoryName(strFile), .Filename = Path.GetFileName(strFile)}
        If File.Exists(strFile) Then mInfo.Filesize = New FileInfo(strFile).Length

        ' The entries of the track being read. They come in any order, so the track is built at its
        ' end.
        Dim dicTrack As Dictionary(Of String, String) = Nothing
        For Each strLine As String In RunTool("mkvinfo.exe", "--ui-language en """ & strFile & """").Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' Every entry is "|  + Name: Value"; the depth of the tree is not needed.
            Dim strEntry As String = strLine.TrimStart("|"c, " "c, "+"c)
            Dim iSep As Integer = strEntry.IndexOf(": ", StringComparison.Ordinal)
            Dim strName As String = If(iSep = -1, strEntry, strEntry.Substring(0, iSep))
            Dim strValue As String = If(iSep = -1, "", strEntry.Substring(iSep + 2).Trim)

            ' A new track, or a new element of the segment (Tags, Chapters …), ends the last track,
            ' so the names in the tags are not taken for a track's.
            If strName = "Track" OrElse strLine.StartsWith("|+") Then
                AddTrack(mInfo, dicTrack)
                dicTrack = If(strName = "Track", New Dictionary(Of String, String), Nothing)
            ElseIf dicTrack IsNot Nothing Then
                If Not dicTrack.ContainsKey(strName) Then dicTrack.Add(strName, strValue)
            ElseIf strName = "Duration" Then
                ' "00:16:58.260000000": TimeSpan takes at most seven decimals.
                mInfo.Duration = TimeSpan.Parse(strValue.Substring(0, Math.Min(strValue.Length, 16)), CultureInfo.InvariantCulture).TotalSeconds
            ElseIf strName = "Attached" Then
                ' mkvpropedit numbers the attachments from 1 in the order of the file.
                mInfo.Attachments.Add(New CImage With {.TrackId = mInfo.Attachments.Count + 1})
            End If
        Next
        AddTrack(mInfo, dicTrack)
        Return mInfo
    End Function

    ''' <summary>
    ''' mkvinfo leaves out what has the Matroska default: language "eng", one channel, no forced
    ''' flag.
    ''' </summary>
    Private Sub AddTrack(mInfo As CMediaInfo, dicTrack As Dictionary(Of String, String))
        If dicTrack Is Nothing OrElse Not dicTrack.ContainsKey("Track type") Then Exit Sub
        Dim Wert = Function(strName As String, strDefault As String) If(dicTrack.ContainsKey(strName), dicTrack(strName), strDefault)
        Dim iTrackId As Integer = CInt(Regex.Match(Wert("Track number", ""), "mkvextract: (\d+)").Groups(1).Value)

        Select Case dicTrack("Track type")
            Case "video"
                mInfo.Video.Add(New CVideo With {.TrackId = iTrackId, .Pixel = New Size(CInt(Wert("Pixel width", "0")), CInt(Wert("Pixel height", "0")))})
            Case "audio"
                mInfo.Audio.Add(New CAudio With {.TrackId = iTrackId, .Language = Wert("Language", "eng"), .Name = Wert("Name", ""), .CodecId = Wert("Codec ID", ""),
                                .Channel = CInt(Wert("Channels", "1")), .SampleFreq = Double.Parse(Wert("Sampling frequency", "0"), CultureInfo.InvariantCulture)})
            Case "subtitles"
                mInfo.Subtitles.Add(New CSubtitles With {.TrackId = iTrackId, .Language = Wert("Language", "eng"), .Name = Wert("Name", ""), .CodecId = Wert("Codec ID", ""),
                                    .Forced = (Wert("""Forced display"" flag", "0") = "1")})
        End Select
    End Sub

    ''' <summary>
    ''' Reads the file anew, so the entry describes it as it is now, and puts that entry in place of
    ''' the file's old one in the list.
    ''' </summary>
    Public Function GetMedia(strFile As String, loMediaInfos As List(Of CMediaInfo)) As CMediaInfo
        Dim mInfo As CMediaInfo = GetMediaInfo(strFile)
        Dim iIndex As Integer = loMediaInfos.FindIndex(Function(m) Path.Combine(m.Folder, m.Filename) = strFile)
        If iIndex = -1 Then loMediaInfos.Add(mInfo) Else loMediaInfos(iIndex) = mInfo
        Return mInfo
    End Function

    ''' <summary>
    ''' Removes in one mkvpropedit run what the Clean_up_MKV settings name. The track names are
    ''' deleted per type by position (track:v1, track:a2 …).
    ''' </summary>
    Public Sub RemoveInfos(strFile As String, mInfo As CMediaInfo)
        Dim strArgs As String = ""
        If Settings.Clean_up_MKV_Title Then strArgs &= " --edit info --delete title"
        If Settings.Clean_up_MKV_TrackStatistics Then strArgs &= " --delete-track-statistics-tags"
        If Settings.Clean_up_MKV_Tags Then strArgs &= " --tags all:"
        If Settings.Clean_up_MKV_VideoName Then strArgs &= DeleteNames("v", mInfo.Video.Count)
        If Settings.Clean_up_MKV_AudioName Then strArgs &= DeleteNames("a", mInfo.Audio.Count)
        If Settings.Clean_up_MKV_SubtitleName Then strArgs &= DeleteNames("s", mInfo.Subtitles.Count)
        If Settings.Clean_up_MKV_Attachments Then
            For Each oImage As CImage In mInfo.Attachments
                strArgs &= " --delete-attachment " & oImage.TrackId
            Next
        End If
        If strArgs = "" Then Exit Sub
        RunTool("mkvpropedit.exe", """" & strFile & """" & strArgs)
    End Sub

    Private Function DeleteNames(strType As String, iCount As Integer) As String
        Dim strArgs As String = ""
        For i = 1 To iCount
            strArgs &= String.Format(" --edit track:{0}{1} --delete name", strType, i)
        Next
        Return strArgs
    End Function

    ''' <summary>
    ''' Runs one MKVToolNix program to its end and returns what it printed; "" when it cannot start.
    ''' </summary>
    Private Function RunTool(strProgram As String, strArguments As String) As String
        Try
            Dim proTool As New Process
            With proTool.StartInfo
                .UseShellExecute = False
                .RedirectStandardOutput = True
                .CreateNoWindow = True
                .FileName = Path.Combine(MkvPfad, strProgram)
                .Arguments = strArguments
            End With
            proTool.Start()
            Dim strOutput As String = proTool.StandardOutput.ReadToEnd
            proTool.WaitForExit()
            Return strOutput
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
