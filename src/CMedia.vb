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

        Dim oTrack As Object = Nothing
        For Each strLine As String In RunTool("mkvinfo.exe", "--ui-language en """ & strFile & """").Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' Every entry is "|  + Name: Value"; the depth of the tree is not needed.
            Dim strEntry As String = strLine.TrimStart("|"c, " "c, "+"c)
            Dim iSep As Integer = strEntry.IndexOf(": ", StringComparison.Ordinal)
            Dim strName As String = If(iSep = -1, strEntry, strEntry.Substring(0, iSep))
            Dim strValue As String = If(iSep = -1, "", strEntry.Substring(iSep + 2).Trim)
            ' A new element of the segment (Tags, Chapters …) ends the last track, whose names
            ' must not be taken from a tag.
            If strLine.StartsWith("|+") Then oTrack = Nothing

            Try
                Select Case strName
                    Case "Duration"
                        ' "00:16:58.260000000": TimeSpan takes at most seven decimals.
                        mInfo.Duration = TimeSpan.Parse(strValue.Substring(0, Math.Min(strValue.Length, 16)), CultureInfo.InvariantCulture).TotalSeconds
                    Case "Track"
                        oTrack = Nothing
                    Case "Track number"
                        oTrack = Regex.Match(strValue, "mkvextract: (\d+)").Groups(1).Value
                    Case "Track type"
                        Dim iTrackId As Integer = CInt(oTrack)
                        Select Case strValue
                            Case "video" : oTrack = New CVideo With {.TrackId = iTrackId} : mInfo.Video.Add(oTrack)
                            Case "audio" : oTrack = New CAudio With {.TrackId = iTrackId} : mInfo.Audio.Add(oTrack)
                            Case "subtitles" : oTrack = New CSubtitles With {.TrackId = iTrackId} : mInfo.Subtitles.Add(oTrack)
                            Case Else : oTrack = Nothing
                        End Select
                    Case "Language" : oTrack.Language = strValue
                    Case "Name" : oTrack.Name = strValue
                    Case "Codec ID" : oTrack.CodecId = strValue
                    Case "Channels" : oTrack.Channel = CInt(strValue)
                    Case "Sampling frequency" : oTrack.SampleFreq = Double.Parse(strValue, CultureInfo.InvariantCulture)
                    Case """Forced display"" flag" : oTrack.Forced = (strValue = "1")
                    Case "Pixel width" : oTrack.Pixel = New Size(CInt(strValue), oTrack.Pixel.Height)
                    Case "Pixel height" : oTrack.Pixel = New Size(oTrack.Pixel.Width, CInt(strValue))
                    Case "Attached"
                        ' mkvpropedit numbers the attachments from 1 in the order of the file.
                        mInfo.Attachments.Add(New CImage With {.TrackId = mInfo.Attachments.Count + 1})
                End Select
            Catch ex As Exception
                ' An entry outside a track of a known type, such as a chapter's name, is skipped.
            End Try
        Next
        Return mInfo
    End Function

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
