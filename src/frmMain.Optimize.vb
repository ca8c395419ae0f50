' Runs the MKV optimizer tab: a search reads the media info of every .mkv/.mk3d file under a
' folder into loMediaInfos, and the other handlers look files up in that list by name. The convert
' handler builds an mkvmerge command per checked file, keeping only the chosen audio and subtitle
' tracks and optionally reordering them. It then runs mkvpropedit to set undefined languages and
' default flags. Depending on the settings, the result replaces the source, lands in a Remux
' subfolder or goes to another folder. Files skipped for lack of disk space stay checked and red,
' and the handler calls itself again for them.
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports MKV_Optimizer_v3.CSubtitles

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "MKV Optimizer"
    ''' <summary>
    ''' Stops before touching the list when the folder or mkvinfo.exe is missing, so an earlier
    ''' result stays visible in that case.
    ''' </summary>
    Private Sub btOptimize_Search_Click(sender As System.Object, e As System.EventArgs) Handles btOptimize_Search.Click
        If Not Directory.Exists(tbOptimize_Folder.Text) Then
            MsgHinweis(Lang.Folder_not_found)
            Exit Sub
        End If

        If Not File.Exists(Path.Combine(_media.MkvPfad, "mkvinfo.exe")) Then
            MsgHinweis(Lang.MKVToolnix_not_found)
            Exit Sub
        End If

        ' Both group boxes stay disabled here; this handler does not enable them again.
        gbOptimize_Folder.Enabled = False
        gbOptimize_Conversion.Enabled = False

        lvOptimize_MKV.Items.Clear()
        tbOptimize_AudioCodecs.Text = ""
        tbOptimize_Audio.Text = ""
        tbOptimize_SubtitleCodecs.Text = ""
        tbOptimize_Subtiles.Text = ""

        Dim dirFile = cFileSystem.GetFilesRecursive(tbOptimize_Folder.Text, New String() {".mkv", ".mk3d"}, lbStatus, cbOptimize_InclSubFolders.Checked)
        ' Sorting makes the order of reading and of the progress counter follow the file names.
        dirFile.Dateinamen.Sort()

        Dim intCounter As Integer = 1

        ' A new list replaces any earlier one, so later handlers see only the files of this
        ' search.
        loMediaInfos = New List(Of CMediaInfo)

        For Each strFile In dirFile.Dateinamen
            Status("[" & intCounter.ToString & "/" & dirFile.Dateinamen.Count & "] " & Lang.Reading_File_Info & " '" & Path.GetFileNameWithoutExtension(strFile) & "'")
            intCounter += 1

            ' Each file's info is read once here; the convert and meta handlers fetch it from
            ' loMediaInfos by file name instead of reading the file again.
            loMediaInfos.Add(_media.GetMediaInfo(strFile))
        Next
        RefreshMediaList_Optimize()

        If lvOptimize_MKV.Items.Count = 0 Then
            MsgHinweis(Lang.No_Files_Found)
        End If
    End Sub

    ''' <summary>
    ''' Strips meta data in place from every checked file without remuxing, keeping the original
    ''' timestamps when that setting is on.
    ''' </summary>
    Private Sub btOptimize_RemoveMeta_Click(sender As System.Object, e As System.EventArgs) Handles btOptimize_RemoveMeta.Click
        ResetProgress()
        CPowerManager.PowerSaveOff()


        For Each lvItem As ListViewItem In lvOptimize_MKV.Items
            If Not lvItem.Checked Then Continue For

            Dim strFilenameInput As String = lvItem.Tag.ToString

            ' Clearing the read-only flag first lets the in-place edit write to files that would
            ' otherwise refuse it.
            If cbSettings_IgnoreReadOnly.Checked Then
                Dim attributes As IO.FileAttributes

                attributes = File.GetAttributes(strFilenameInput)
                File.SetAttributes(strFilenameInput, RemoveAttribute(attributes, IO.FileAttributes.ReadOnly))
            End If

            ' Timestamps are taken before the edit, because the edit itself updates them.
            Dim tmpDateCreated As DateTime = File.GetCreationTime(strFilenameInput)
            Dim tmpDateLastAccessed As DateTime = File.GetLastAccessTime(strFilenameInput)
            Dim tmpDateLastModified As DateTime = File.GetLastWriteTime(strFilenameInput)

            lvItem.Selected = True
            lvItem.EnsureVisible()

            Dim loMediaInfo = _media.GetMedia(strFilenameInput, loMediaInfos)

            _media.RemoveInfos(strFilenameInput, loMediaInfo)

            If cbSettings_DateTime.Checked Then
                ' The short pause comes before the old timestamps are written back after the edit.
                Threading.Thread.Sleep(100)

                File.SetCreationTime(strFilenameInput, tmpDateCreated)
                File.SetLastAccessTime(strFilenameInput, tmpDateLastAccessed)
                File.SetLastWriteTime(strFilenameInput, tmpDateLastModified)
            End If
        Next

        ResetProgress()
        Status(Lang.Waiting)
        CPowerManager.PowerSaveOn()
    End Sub

    ''' <summary>
    ''' Changing the audio count limit redraws the list from the cached media info.
    ''' </summary>
    Private Sub nudOptimize_Audio_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudOptimize_Audio.ValueChanged
        RefreshMediaList_Optimize()
    End Sub

    ''' <summary>
    ''' Changing the subtitle count limit redraws the list in the same way.
    ''' </summary>
    Private Sub nudOptimize_Subtitle_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudOptimize_Subtitle.ValueChanged
        RefreshMediaList_Optimize()
    End Sub

    ''' <summary>
    ''' Toggling the empty-subtitle option also redraws the list.
    ''' </summary>
    Private Sub cbOptimize_IgnoreEmptySubs_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cbOptimize_IgnoreEmptySubs.CheckedChanged
        RefreshMediaList_Optimize()
    End Sub

    ''' <summary>
    ''' Remuxes every checked file: validate the input, check free space, build the mkvmerge
    ''' arguments, run mkvmerge, then fix languages, default flags and timestamps. Progress is
    ''' polled while Application.DoEvents keeps the form responsive.
    ''' </summary>
    Private Sub btOptimize_Convert_Click(sender As System.Object, e As System.EventArgs) Handles btOptimize_Convert.Click


#Region "#Optimize: Prepare"
        ' The start time of the whole run feeds the overall time-left estimate.
        Dim tmpStart As DateTime = Now
        ' intLen, the value ResetProgress returns, is used below as the divisor that splits 100%
        ' between the files.
        Dim intLen As Integer = ResetProgress()
        Dim intCounter As Integer = 0

        Dim strShowTrackIds_Audio As String = ""
        Dim strShowTrackIds_Sub As String = ""
        Dim strNewMkvFolder As String = ""

        If rbSettings_NewFolder.Checked Then
            ' A saved target folder is used only if it is set and exists; otherwise the user is
            ' asked for one.
            If Settings.nf_Save_Remuxed_Files_in = "" Or Not Directory.Exists(Settings.nf_Save_Remuxed_Files_in) Then
                ' A cancelled dialog stops the run before any file is touched.
                Dim fsFile As New FolderBrowserDialog With {.Description = Lang.Select_Search_Folder} : If fsFile.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                strNewMkvFolder = fsFile.SelectedPath
            Else
                strNewMkvFolder = Settings.nf_Save_Remuxed_Files_in
            End If
        End If

        ' In track-ID mode, IsOnlyId checks the text and fills strShowTrackIds_Audio with the IDs;
        ' bad input stops the run before any file is changed.
        If cbOptimize_AudioType.SelectedIndex = 1 Then
            If Not IsOnlyId(tbOptimize_Audio.Text, strShowTrackIds_Audio) Then
                MsgHinweis(Lang.Error_TrackID_Audio)
                Exit Sub
            End If
        End If

        If cbOptimize_SubtitleType.SelectedIndex = 1 Then
            If Not IsOnlyId(tbOptimize_Subtiles.Text, strShowTrackIds_Sub) Then
                MsgHinweis(Lang.Error_TrackID_Subtitle)
                Exit Sub
            End If
        End If

        CPowerManager.PowerSaveOff()
        ' bolOptimize_Cancel is polled in the loops below. The DoEvents calls there let a UI event
        ' set it mid-run.
        RunOptimize(False)
        bolOptimize_Cancel = False

        Dim _hasDone_Decrease_HD_Space As Boolean = False
        ' Counts the items that a previous pass left red, so the end of this run can tell whether
        ' skipped files were done this time.
        Dim intFehleranzeige As Integer = 0
        For Each lvItem As ListViewItem In lvOptimize_MKV.Items
            If lvItem.ForeColor = Color.Firebrick Then intFehleranzeige += 1
        Next

        For Each lvItem As ListViewItem In lvOptimize_MKV.Items
            ' Clearing the colour first lets a file that was skipped for space earlier be tried
            ' again.
            lvItem.ForeColor = Nothing

            If Not lvItem.Checked Then Continue For

            Dim strFilenameInput As String = lvItem.Tag.ToString

            If cbSettings_IgnoreReadOnly.Checked Then
                Dim attributes As IO.FileAttributes

                attributes = File.GetAttributes(strFilenameInput)
                File.SetAttributes(strFilenameInput, RemoveAttribute(attributes, IO.FileAttributes.ReadOnly))
            End If

            ' The default output is a Remux subfolder beside the source. It is kept only when
            ' neither the replace modes nor the new-folder mode is chosen.
            Dim strFilenameOutput As String = Path.Combine(Path.GetDirectoryName(strFilenameInput), "Remux", Path.GetFileName(strFilenameInput))

            Select Case True
                Case rbSettings_RenameFile.Checked, rbSettings_Delete.Checked
                    strFilenameOutput = strFilenameInput & ".remux"
                Case rbSettings_NewFolder.Checked
                    If cbSettings_PreserveFolder.Checked Then
                        ' Keeps the path below the search folder. Example: search C:\Movies, input
                        ' C:\Movies\A\x.mkv, default C:\Movies\A\Remux\x.mkv gives
                        ' D:\Out\A\Remux\x.mkv, and the next line turns that into D:\Out\A\x.mkv.
                        strFilenameOutput = Path.Combine(strNewMkvFolder, strFilenameOutput.Substring(tbOptimize_Folder.Text.Length).TrimStart(Path.DirectorySeparatorChar))
                        strFilenameOutput = strFilenameOutput.Replace(Path.DirectorySeparatorChar & "Remux" & Path.DirectorySeparatorChar, Path.DirectorySeparatorChar)
                        If Not Directory.Exists(Path.GetDirectoryName(strFilenameOutput)) Then Directory.CreateDirectory(Path.GetDirectoryName(strFilenameOutput))
                    Else
                        strFilenameOutput = Path.Combine(strNewMkvFolder, Path.GetFileName(strFilenameOutput))
                    End If

            End Select

            '.:: Prüfung, ob genügend freier Speicherplatz zur Verfügung steht ::.
            Dim intVideoSize As Long = FileLen(strFilenameInput) * 1.05
            ' Free space comes from the ready drive whose root starts the output path, compared
            ' without case. A path that matches no drive root falls back to GetFreeDiskSpace on
            ' its folder.
            Dim intSpaceAvailable As Long = 0

            For Each loDrive In DriveInfo.GetDrives
                If loDrive.IsReady Then
                    If strFilenameOutput.ToLower.StartsWith(loDrive.Name.ToLower) Then
                        intSpaceAvailable = loDrive.AvailableFreeSpace
                        Exit For
                    End If
                End If
            Next
            If intSpaceAvailable = 0 Then intSpaceAvailable = GetFreeDiskSpace(Path.GetDirectoryName(strFilenameOutput))

            ' The file needs 5% headroom, so a 1,000 MB file needs 1,050 MB free. Otherwise it is
            ' marked red, left checked and skipped.
            If intSpaceAvailable < intVideoSize Then
                lvItem.ForeColor = Color.Firebrick
                _hasDone_Decrease_HD_Space = True
                Continue For
            End If

#End Region

#Region "#Optimize: Remove Audio-/ und Subtitle-Streams"
            ' Pipes stand in for quotes and become real quotes just before the process starts.
            Dim strMkvmerge As String = "-o |" & strFilenameOutput & "| "
            Dim bolInclAudioStream As Boolean = True
            Dim bolInclSubStream As Boolean = True
            Dim bolHasUndefindTrack As Boolean = False

            Dim loMediaInfo = _media.GetMedia(strFilenameInput, loMediaInfos)

            Dim strMediaAudio As String = "-a "
            Dim intTracksAudioImt As Integer = 0
            Dim intTracksAudioExcl As Integer = 0

            Dim strTrackLanguage As String = ""
            Dim strTrackOrder As String = " --track-order "

            Dim loTracks As New List(Of Integer)

            ' Track IDs are collected in video, audio, subtitle order to see whether they already
            ' run 0, 1, 2 and so on.
            For Each loTrack In loMediaInfo.Video
                loTracks.Add(loTrack.TrackId)
                strTrackOrder &= "0:" & loTrack.TrackId & ","
            Next
            For Each loTrack In loMediaInfo.Audio
                loTracks.Add(loTrack.TrackId)
                strTrackOrder &= "0:" & loTrack.TrackId & ","
            Next
            For Each loTrack In loMediaInfo.Subtitles
                loTracks.Add(loTrack.TrackId)
                strTrackOrder &= "0:" & loTrack.TrackId & ","
            Next
            strTrackOrder = strTrackOrder.TrimEnd(",")

            Dim bolTrackOrderCorrect As Boolean = True
            ' Example: video 0, audio 2 and 1 gives the list 0,2,1; position 1 holds 2, so the
            ' order is wrong and "--track-order 0:0,0:2,0:1" is kept.
            For loCounter = 0 To loTracks.Count - 1
                If Not loTracks(loCounter) = loCounter Then bolTrackOrderCorrect = False
            Next

            ' Even a wrong order is left alone unless reordering is enabled in the settings.
            If bolTrackOrderCorrect Or Not cbSettings_ReOrderTrackID.Checked Then strTrackOrder = ""

            ' Languages are matched by substring, without case, against the filter text plus the
            ' always-kept languages; "ger, eng" keeps ger and eng tracks.
            Dim strCheck_Audio As String = tbOptimize_Audio.Text & ", " & tbSettings_KeepLang_Audio.Text
            If cbSettings_OnlyTracks.Checked Then strCheck_Audio = tbSettings_KeepLang_Audio.Text

            For Each loTrack In loMediaInfo.Audio
                ' Index 0 filters by language, and index 1 by the IDs that IsOnlyId returned.
                Select Case cbOptimize_AudioType.SelectedIndex
                    Case 0
#Region "Audio: Sprache(n)"
                        If Not strCheck_Audio.ToLower.Contains(loTrack.Language.ToLower) Then Continue For
                        ' In codec-only mode, a track that passed the language check must also
                        ' have its codec ID in the codec text. Undefined tracks kept this way get
                        ' no language entry.
                        If Not cbOptimize_OnlyAudioCodecs.Checked Then
                            strMediaAudio &= loTrack.TrackId & ","
                            ' Each kept "und" track adds "TID:language," using the replacement
                            ' code from the settings, e.g. "1:ger,".
                            If loTrack.Language.ToLower = "und" Then
                                strTrackLanguage &= loTrack.TrackId.ToString & ":" & tbSettings_Undefined.Text.ToLower & ","
                                bolHasUndefindTrack = True
                                intTracksAudioExcl += 1
                            End If
                            intTracksAudioImt += 1
                        Else
                            If Not tbOptimize_AudioCodecs.Text.ToLower.Contains(loTrack.CodecId.ToLower) Then Continue For
                            strMediaAudio &= loTrack.TrackId & ","
                            intTracksAudioImt += 1
                        End If
#End Region
                    Case 1
#Region "Audio: TrackID"
                        ' Wrapping the ID in commas avoids partial hits. With "1,3," the test
                        ' ",1,3," finds ",3," but not ",13,". This relies on the list ending in a
                        ' comma.
                        If ("," & strShowTrackIds_Audio).Contains("," & loTrack.TrackId.ToString & ",") Then
                            strMediaAudio &= loTrack.TrackId & ","
                            intTracksAudioImt += 1
                            If loTrack.Language.ToLower = "und" Then
                                strTrackLanguage &= loTrack.TrackId.ToString & ":" & tbSettings_Undefined.Text.ToLower & ","
                                bolHasUndefindTrack = True
                                intTracksAudioExcl += 1
                            End If
                        End If
#End Region
                End Select
            Next
            strMediaAudio = strMediaAudio.TrimEnd(",")
            ' When no audio track is kept, "-a" alone becomes "-A", as for the subtitles below.
            If strMediaAudio.Trim = "-a" Then strMediaAudio = "-A"
            ' bolInclAudioStream is False only when every audio track was kept, so no audio has to
            ' be dropped. An audio-less file also gives 0 = 0 here.
            If loMediaInfo.Audio.Count = intTracksAudioImt Then bolInclAudioStream = False


            Dim strMediaSubs As String = "-s "
            Dim intTracksSubImt As Integer = 0
            Dim intTracksSubExcl As Integer = 0

            For Each loTrack In loMediaInfo.Subtitles
                ' With the forced setting on, a forced subtitle passes the language or ID check
                ' even when it does not match.
                Dim bolKeepForcedSub As Boolean = False
                If cbSettings_KeepForced.Checked Then  ' List forced Subs
                    If loTrack.Forced Then bolKeepForcedSub = True
                End If

                Select Case cbOptimize_SubtitleType.SelectedIndex
                    Case 0
#Region "Sub: Sprache(n)"
                        Dim strCheck_Sub As String = tbOptimize_Subtiles.Text & ", " & tbSettings_KeepLang_Sub.Text
                        If cbSettings_OnlyTracks.Checked Then strCheck_Sub = tbSettings_KeepLang_Sub.Text
                        ' Forced subtitles still need a matching codec in codec-only mode, since
                        ' that branch checks only the codec.
                        If Not strCheck_Sub.ToLower.Contains(loTrack.Language.ToLower) And Not bolKeepForcedSub Then Continue For
                        If Not cbOptimize_OnlySubtileCodecs.Checked Then
                            strMediaSubs &= loTrack.TrackId & ","
                            If loTrack.Language.ToLower = "und" Then
                                strTrackLanguage &= loTrack.TrackId.ToString & ":" & tbSettings_Undefined.Text.ToLower & ","
                                bolHasUndefindTrack = True
                                intTracksSubExcl += 1
                            End If
                            intTracksSubImt += 1
                        Else
                            If Not tbOptimize_SubtitleCodecs.Text.ToLower.Contains(loTrack.CodecId.ToLower) Then Continue For
                            strMediaSubs &= loTrack.TrackId & ","
                            intTracksSubImt += 1
                        End If
#End Region
                    Case 1
#Region "Sub: TrackID"
                        ' Uses the same comma-wrapped ID test as the audio tracks, with the forced
                        ' exception.
                        If Not ("," & strShowTrackIds_Sub).Contains("," & loTrack.TrackId.ToString & ",") And Not bolKeepForcedSub Then Continue For
                        strMediaSubs &= loTrack.TrackId & ","
                        intTracksSubImt += 1
                        If loTrack.Language.ToLower = "und" Then
                            strTrackLanguage &= loTrack.TrackId.ToString & ":" & tbSettings_Undefined.Text.ToLower & ","
                            bolHasUndefindTrack = True
                            intTracksSubExcl += 1
                        End If
#End Region
                End Select
            Next
            strMediaSubs = strMediaSubs.TrimEnd(",")

            ' "-S" tells mkvmerge to drop every subtitle track.
            If strMediaSubs.Trim = "-s" Then strMediaSubs = "-S"
            ' Same rule as for audio: False means all subtitles were kept.
            If loMediaInfo.Subtitles.Count = intTracksSubImt Then bolInclSubStream = False

            ' Stays empty when no undefined track was kept. In that case no --language option is
            ' added. mkvmerge takes one TID:language per --language, so each gets its own.
            If Not strTrackLanguage = "" Then strTrackLanguage = " --language " & strTrackLanguage.TrimEnd(",")
            ' Example output: -o |out| -s 3 -a 1,2 --language 1:ger --language 3:ger --track-order
            ' ... --ui-language en |in|. The English UI keeps the "Progress" lines that are parsed
            ' below in a known form.
            strMkvmerge &= strMediaSubs & " " & strMediaAudio & strTrackLanguage.Replace(",", " --language ") & strTrackOrder & " --ui-language en |" & strFilenameInput & "|"

            lvItem.Selected = True
            lvItem.EnsureVisible()

            Dim tmpTime As DateTime = Now
            ' These timestamps of the untouched source are later written onto the output and the
            ' edited file.
            Dim tmpDateCreated As DateTime = File.GetCreationTime(strFilenameInput)
            Dim tmpDateLastAccessed As DateTime = File.GetLastAccessTime(strFilenameInput)
            Dim tmpDateLastModified As DateTime = File.GetLastWriteTime(strFilenameInput)

            Dim proOptimize As New Process
            proOptimize.StartInfo.UseShellExecute = False
            proOptimize.StartInfo.RedirectStandardOutput = True
            proOptimize.StartInfo.RedirectStandardError = True
            proOptimize.StartInfo.CreateNoWindow = True

#Region "Remove Meta Infos"
            ' Meta removal runs on the source before mkvmerge reads it.
            If cbSettings_CleanUp.Checked Then _media.RemoveInfos(strFilenameInput, loMediaInfo)
#End Region

            ' mkvmerge runs only if a track is dropped or the order changes. Otherwise the file is
            ' left as it is and only the property edits below apply.
            If bolInclAudioStream Or bolInclSubStream Or Not strTrackOrder = "" Then
#Region "Optimize: Start"
                Status("[0%] " & Lang.Remove_Audiostream & " '" & Path.GetFileNameWithoutExtension(strFilenameInput) & "' ...")
                proOptimize.StartInfo.WorkingDirectory = Application.StartupPath
                proOptimize.StartInfo.FileName = Path.Combine(_media.MkvPfad, "mkvmerge.exe")
                proOptimize.StartInfo.Arguments = strMkvmerge.Replace("|", """")
                proOptimize.Start()

                Do
                    ' Kill does not end the loop by itself. The loop leaves only once HasExited is
                    ' true; a Kill that comes after the process has ended fails and is ignored.
                    If bolOptimize_Cancel = True Then
                        Try : proOptimize.Kill() : Catch ex As Exception : End Try
                    End If

                    If proOptimize.HasExited Then
                        Exit Do
                    End If

                    Threading.Thread.Sleep(50)
                    Application.DoEvents()

                    Dim strCurrent As String = ""
                    Try
                        ' ReadLine waits for the next output line. At the end of the stream it
                        ' returns Nothing, ToString then throws, and the empty string is kept.
                        strCurrent = proOptimize.StandardOutput.ReadLine.ToString
                    Catch ex As Exception
                    End Try

                    If strCurrent.StartsWith("Progress") Then
                        ' "Progress: 45%" minus its first ten characters and the percent sign
                        ' leaves 45.
                        Dim fltProgressStep As Double = CDbl(strCurrent.Substring(10).Replace("%", "").Trim)
                        ' Each file owns 100/intLen percent. With intLen 4, one file done and 50%
                        ' of the next: 25 + 12.5 = 37.5.
                        Dim fltProgress As Double = (((100 / intLen) * intCounter) + (fltProgressStep / intLen))

                        TaskBar_Status(fltProgress)

                        Dim tmpSecSinceStart As Double = DateDiff(DateInterval.Second, tmpStart, Now)
                        ' Time left extrapolates linearly: 30 s elapsed at 37.5% gives 30 / 37.5 *
                        ' 100 - 30 = 50 s.
                        Dim fltSecToGo As Double = ((tmpSecSinceStart / fltProgress) * 100) - tmpSecSinceStart

                        Dim tmpSecSinceStart_File As Double = DateDiff(DateInterval.Second, tmpTime, Now)
                        ' The same estimate for the current file, taken from its own start time.
                        Dim fltSecToGo_File As Double = ((tmpSecSinceStart_File / fltProgressStep) * 100) - tmpSecSinceStart_File

                        SetProgress(fltProgressStep, String.Format("{0}: {1}%  [{2}]", Lang.Progress, fltProgressStep.ToString("##0.00"), FormatSeconds(fltSecToGo_File, "HH:mm:ss")), pnProgress_File)
                        SetProgress(fltProgress, String.Format("{0}: {1}%  [{2}]", Lang.Progress, fltProgress.ToString("##0.00"), FormatSeconds(fltSecToGo, "HH:mm:ss")), pnProgress_Complete)

                        Status("[" & fltProgressStep.ToString("##0.00") & "%] " & Lang.Remove_Audiostream & " '" & Path.GetFileNameWithoutExtension(strFilenameInput) & "' ...")
                        Application.DoEvents()
                    End If
                Loop

                ' After a cancel, the partial output is deleted. Deletion is retried for up to 60
                ' seconds because the killed process may still hold the file.
                If bolOptimize_Cancel Then
                    Dim tmpCancel As DateTime = Now
                    Do
                        If Not File.Exists(strFilenameOutput) Then Exit Do
                        Try
                            File.Delete(strFilenameOutput)
                        Catch ex As Exception
                        End Try
                        Application.DoEvents()
                        Threading.Thread.Sleep(50)
                    Loop While DateDiff(DateInterval.Second, tmpCancel, Now) <= 60
                Else
                    ' The output gets the source's timestamps right away; they are set again after
                    ' the property edits below.
                    If cbSettings_DateTime.Checked AndAlso File.Exists(strFilenameOutput) Then
                        File.SetCreationTime(strFilenameOutput, tmpDateCreated)
                        File.SetLastAccessTime(strFilenameOutput, tmpDateLastAccessed)
                        File.SetLastWriteTime(strFilenameOutput, tmpDateLastModified)
                    End If

                    If (rbSettings_RenameFile.Checked Or rbSettings_Delete.Checked) Then
                        If File.Exists(strFilenameOutput) Then
                            ' The size column shows the old size and the bytes saved, i.e. source
                            ' length minus output length.
                            Dim lngSize As Long = My.Computer.FileSystem.GetFileInfo(strFilenameInput).Length - My.Computer.FileSystem.GetFileInfo(strFilenameOutput).Length
                            lvItem.SubItems(1).Text = String.Format("{0} ({1})", GetBytes(New FileInfo(strFilenameInput).Length), GetBytes(lngSize))

                            ' The source is either renamed to .bak or deleted first, so that the
                            ' output can take its name.
                            If rbSettings_RenameFile.Checked Then fileBackup(strFilenameInput)
                            If rbSettings_Delete.Checked Then fileDelete(strFilenameInput)

                            Try
                                File.Move(strFilenameOutput, strFilenameInput)
                            Catch ex As Exception
                            End Try
                        End If
                    End If

                    ' In new-folder mode the output already sits elsewhere. The source is only
                    ' deleted or backed up, as the checkboxes say, and if it was deleted the
                    ' backup move fails quietly.
                    If rbSettings_NewFolder.Checked Then
                        If cbSettings_Delete.Checked Then fileDelete(strFilenameInput)
                        If cbSettings_RenameFile.Checked Then fileBackup(strFilenameInput)
                    End If
                End If
#End Region
            End If
            ' The process object is disposed whether or not mkvmerge ran.
            proOptimize.Dispose()
#End Region

#Region "#Optimize: Change Track-Language"
            ' Nothing is edited after a cancel, and the loop ends right after this block.
            If Not bolOptimize_Cancel Then
                ' Where the new file was written beside the old one (Remux or new folder), the new
                ' file is the one edited below; the old one may already be deleted or renamed.
                If File.Exists(strFilenameOutput) Then strFilenameInput = strFilenameOutput
                Status("MKVPropEdit: '" & Path.GetFileNameWithoutExtension(strFilenameInput) & "' ...")

                ' Only when mkvmerge did not run for dropped tracks or a new order. In that case the
                ' undefined languages are written in place by mkvpropedit.
                If bolHasUndefindTrack AndAlso Not bolInclAudioStream AndAlso Not bolInclSubStream AndAlso strTrackOrder = "" Then
                    strMkvmerge = "|" & strFilenameInput & "| "

                    ' Taking 11 characters and trimming removes the " --language " prefix added
                    ' before, leaving e.g. "1:ger,3:ger".
                    strTrackLanguage = strTrackLanguage.Substring(11).Trim

                    Dim strValue() As String = strTrackLanguage.Split(",")
                    ' mkvpropedit's track:n selector counts from 1, while these IDs are mkvmerge's
                    ' 0-based ones, so "1:ger" becomes --edit track:2 --set language=ger.
                    strMkvmerge = strValue.Aggregate(strMkvmerge, Function(current, strSeg) current & " --edit track:" & (CInt(strSeg.Split(":")(0)) + 1) & " --set language=" & strSeg.Split(":")(1))

                    Dim proOptimize2 As New Process
                    proOptimize2.StartInfo.UseShellExecute = False
                    proOptimize2.StartInfo.RedirectStandardOutput = True
                    proOptimize2.StartInfo.RedirectStandardError = True
                    proOptimize2.StartInfo.CreateNoWindow = True
                    proOptimize2.StartInfo.WorkingDirectory = Application.StartupPath
                    proOptimize2.StartInfo.FileName = Path.Combine(_media.MkvPfad, "mkvpropedit.exe")
                    proOptimize2.StartInfo.Arguments = strMkvmerge.Replace("|", """")
                    ' A program that cannot start is passed over, with no loop to wait for it.
                    Try
                        proOptimize2.Start()

                        Do
                            If proOptimize2.HasExited Then
                                Exit Do
                            End If

                            Threading.Thread.Sleep(50)
                            Application.DoEvents()
                        Loop
                    Catch
                    End Try
                    proOptimize2.Dispose()
                End If

                ' In language mode the default flag is set on every audio track: 1 where the
                ' language begins the filter text, else 0. With "ger, eng", ger is the default and
                ' eng is not.
                If cbOptimize_AudioType.SelectedIndex = 0 Then
                    'Change Audio Default
                    loMediaInfo = _media.GetMedia(strFilenameInput, loMediaInfos)
                    strMkvmerge = "|" & strFilenameInput & "|"

                    For Each loTrack In loMediaInfo.Audio
                        strMkvmerge &= " --edit track:" & (loTrack.TrackId + 1) & " --set flag-default=" & IIf(strCheck_Audio.ToLower.StartsWith(loTrack.Language.ToLower), "1", "0").ToString
                    Next

                    Dim proOptimize3 As New Process
                    proOptimize3.StartInfo.UseShellExecute = False
                    proOptimize3.StartInfo.RedirectStandardOutput = True
                    proOptimize3.StartInfo.RedirectStandardError = True
                    proOptimize3.StartInfo.CreateNoWindow = True
                    proOptimize3.StartInfo.WorkingDirectory = Application.StartupPath
                    proOptimize3.StartInfo.FileName = Path.Combine(_media.MkvPfad, "mkvpropedit.exe")
                    proOptimize3.StartInfo.Arguments = strMkvmerge.Replace("|", """")
                    Try
                        proOptimize3.Start()
                        ' WaitForExit blocks the form until mkvpropedit is done; a failed start is
                        ' passed over.
                        proOptimize3.WaitForExit()
                    Catch
                    End Try
                    proOptimize3.Dispose()
                End If

                ' The property edits change the file times again, so the saved times are written
                ' back once more after a short pause.
                If cbSettings_DateTime.Checked Then
                    Threading.Thread.Sleep(100)

                    File.SetCreationTime(strFilenameInput, tmpDateCreated)
                    File.SetLastAccessTime(strFilenameInput, tmpDateLastAccessed)
                    File.SetLastWriteTime(strFilenameInput, tmpDateLastModified)
                End If
            End If
            ' The counter moves on only for files that were processed, which keeps the overall
            ' progress split right.
            intCounter += 1
            ' Unchecking processed files means a repeat run handles only the ones still checked,
            ' i.e. those skipped for space.
            lvItem.Checked = False
            LvResize()
#End Region

            If bolOptimize_Cancel Then
                Exit For
            End If
        Next

        ' Both the power setting and the progress display are restored only after every file is
        ' done or the run is cancelled.
        RunOptimize(True)
        ResetProgress()
        Status(Lang.Waiting)

        Dim intFehleranzeige2 As Integer = 0
        For Each lvItem As ListViewItem In lvOptimize_MKV.Items
            If lvItem.ForeColor = Color.Firebrick Then intFehleranzeige2 += 1
        Next
        If _hasDone_Decrease_HD_Space = True Then
            ' An unchanged count of red items means no skipped file fit this time, so the user is
            ' told. Otherwise, unless the run was cancelled, the method calls itself for the
            ' remaining items, and this repeats until a pass frees nothing.
            If intFehleranzeige = intFehleranzeige2 Then
                MsgHinweis(Lang.DriveSpace_Insufficient)
            ElseIf Not bolOptimize_Cancel Then
                btOptimize_Convert_Click(Nothing, Nothing)
            End If
        End If
        CPowerManager.PowerSaveOn()
    End Sub

    ''' <summary>
    ''' A failed delete is ignored, and the caller goes on as if it worked.
    ''' </summary>
    Private Sub fileDelete(strFile As String)
        Try : File.Delete(strFile) : Catch ex As Exception : End Try
    End Sub
    ''' <summary>
    ''' Renames to name.bak. If that name already exists, File.Move throws and the source stays
    ''' where it is.
    ''' </summary>
    Private Sub fileBackup(strFile As String)
        Try : File.Move(strFile, strFile & ".bak") : Catch ex As Exception : End Try
    End Sub
    ''' <summary>
    ''' The double-click also flips the item's check state. It then opens the file in the MKVToolNix
    ''' GUI, quoting the path so spaces survive.
    ''' </summary>
    Private Sub lvMKV_DoubleClick(sender As System.Object, e As System.EventArgs) Handles lvOptimize_MKV.DoubleClick
        If lvOptimize_MKV.SelectedItems.Count = 0 Then Exit Sub

        lvOptimize_MKV.SelectedItems(0).Checked = Not lvOptimize_MKV.SelectedItems(0).Checked
        If Not File.Exists(Path.Combine(_media.MkvPfad, "mkvtoolnix-gui.exe")) Then
            MsgHinweis(Lang.MKVToolNix_GUI_not_found)
        Else
            Try
                Dim lauch As New Process
                lauch.StartInfo.FileName = Path.Combine(_media.MkvPfad, "mkvtoolnix-gui.exe")
                lauch.StartInfo.Arguments = """" & lvOptimize_MKV.SelectedItems(0).Tag.ToString & """"
                lauch.Start()
            Catch ex As Exception
            End Try
        End If
    End Sub
#End Region

End Class
