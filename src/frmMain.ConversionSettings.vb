' Handles the main window's conversion and settings tabs and several window-wide events. A search
' scans a folder for .mkv and .mk3d files and reads track info for each into loMediaInfos.
' RefreshMediaList_Conversion then turns that list into rows whose Tag holds the full path. The
' convert button runs the selected profile's external program on every checked row, follows its
' error output for progress, adds statistics tags, and puts the result in place of the source
' file. RunOptimize toggles controls and tabs around an optimize run, and one column sorter,
' lvwColumnSorter, is shared by both file lists.
Imports System.IO
Imports System.Threading.Thread
Imports System.ComponentModel

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declaration"
    'OPTIMIZE
    '~~~~~~~~~~~~~~~~~~~~~~~~~
#End Region
    ''' <summary>
    ''' While a run is active the Conversion and Settings tabs are removed so they cannot be opened;
    ''' passing True adds them back at the end of the tab strip, the Conversion tab only where it was
    ''' there before the run.
    ''' </summary>
    Private Sub RunOptimize(Enabled As Boolean)
        ' Static keeps its value between calls, so the state recorded when a run starts is read
        ' back when it ends. It starts False, so a first call with True adds only the Settings
        ' tab.
        Static bolConversion As Boolean
        gbOptimize_Folder.Enabled = Enabled
        gbOptimize_Found.Enabled = Enabled
        cbOptimize_AudioType.Enabled = Enabled
        tbOptimize_Audio.Enabled = Enabled
        tbOptimize_AudioCodecs.Enabled = Enabled
        cbOptimize_OnlyAudioCodecs.Enabled = Enabled
        cbOptimize_SubtitleType.Enabled = Enabled
        tbOptimize_Subtiles.Enabled = Enabled
        tbOptimize_SubtitleCodecs.Enabled = Enabled
        cbOptimize_OnlySubtileCodecs.Enabled = Enabled
        btOptimize_RemoveMeta.Enabled = Enabled

        If Enabled = True Then
            If bolConversion Then tcMain.TabPages.Add(tpConversion)
            tcMain.TabPages.Add(tpSettings)
            btOptimize_Cancel.Visible = False
            btOptimize_Cancel.Enabled = False
            btOptimize_Convert.Visible = True
            btOptimize_Convert.Enabled = True
        Else
            ' Must be read before the Remove below, because after the removal Contains would be
            ' False and the Conversion tab would never come back.
            bolConversion = tcMain.TabPages.Contains(tpConversion)
            tcMain.TabPages.Remove(tpConversion)
            tcMain.TabPages.Remove(tpSettings)
            btOptimize_Cancel.Enabled = True
            btOptimize_Cancel.Visible = True
            btOptimize_Convert.Enabled = False
            btOptimize_Convert.Visible = False
        End If
    End Sub

    Private Sub btOptimize_Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOptimize_Cancel.Click
        ' Only sets the shared flag and returns; work stops only where bolOptimize_Cancel is
        ' checked.
        bolOptimize_Cancel = True
    End Sub


#Region "TAB Audio Konverter"
    Private Sub btConversion_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConversion_Add.Click
        ' An empty Profile opens the dialog for a new profile. The combo box is reread whatever
        ' the dialog returns, so a saved profile shows up at once.
        frmAudioConversion.Profile = ""
        frmAudioConversion.ShowDialog()
        Lese_Profile(cbConversion_Profile)
    End Sub

    Private Sub btConversion_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConversion_Edit.Click
        ' The selected profile name is mapped to its file, and the dialog opens on that file.
        frmAudioConversion.Profile = GetAudioConversion_File(cbConversion_Profile.Text)
        frmAudioConversion.ShowDialog()
        Lese_Profile(cbConversion_Profile)
    End Sub

    Private Sub btConversion_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConversion_Delete.Click
        ' Any answer other than No goes ahead with the delete.
        If msgFrage(mLanguage.Lang.Delete_Profile) <> MsgBoxResult.No Then
            Dim fiProfile As String

            fiProfile = GetAudioConversion_File(cbConversion_Profile.Text)

            System.IO.File.Delete(fiProfile)

            ' Rereads the profiles so the deleted one leaves the combo box.
            Lese_Profile(cbConversion_Profile)
        End If
    End Sub

    Private Sub btConversion_Folder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConversion_Folder.Click
        Dim dlg As New System.Windows.Forms.FolderBrowserDialog

        dlg.Description = mLanguage.Lang.Select_Search_Folder
        dlg.ShowNewFolderButton = False
        ' Preselects the current folder only if it still exists; otherwise the dialog opens at its
        ' default.
        If System.IO.Directory.Exists(tbConversion_Folder.Text) = True Then dlg.SelectedPath = tbConversion_Folder.Text
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            tbConversion_Folder.Text = dlg.SelectedPath
        End If
    End Sub

    Private Sub btConversion_Search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConversion_Search.Click
        Dim DirInfo As cDirInfo
        Dim i As Integer = 1

        If System.IO.Directory.Exists(tbConversion_Folder.Text) = False Then
            mAllgemein.MsgHinweis(mLanguage.Lang.Folder_not_found)
            Exit Sub
        End If

        ' Checked before the scan because track info is read through the tools in MkvPfad. Without
        ' mkvinfo.exe the list is left as it was.
        If System.IO.File.Exists(System.IO.Path.Combine(_media.MkvPfad, "mkvinfo.exe")) = False Then
            mAllgemein.MsgHinweis(mLanguage.Lang.MKVToolnix_not_found)
            Exit Sub
        End If

        ' The folder group stays disabled during the scan; RefreshMediaList_Conversion enables
        ' it again.
        gbConversion_Folder.Enabled = False

        ' Collects files with either extension, descending into subfolders only when the checkbox
        ' is ticked. lbStatus is passed for progress text during the walk.
        DirInfo = cFileSystem.GetFilesRecursive(tbConversion_Folder.Text, New String() {".mkv", ".mk3d"}, Me.lbStatus, cbConversion_InclSubFolders.Checked)
        ' Sorting before the loop makes the status counter and the list fill in the same sorted
        ' order.
        DirInfo.Dateinamen.Sort()

        i = 1
        ' A fresh list replaces the previous scan's results instead of adding to them.
        loMediaInfos = New List(Of CMediaInfo)()
        For Each strFilename As String In DirInfo.Dateinamen
            ' Shows a running count such as "[3/10]", since i starts at 1 and grows after each
            ' file.
            Status("[" + i.ToString + "/" + CStr(DirInfo.Dateinamen.Count) + "] " + mLanguage.Lang.Reading_File_Info + " '" + System.IO.Path.GetFileNameWithoutExtension(strFilename) + "'")
            i = i + 1

            ' One CMediaInfo per file, in sorted order, is the only input
            ' RefreshMediaList_Conversion reads.
            loMediaInfos.Add(_media.GetMediaInfo(strFilename))
        Next

        RefreshMediaList_Conversion()

        ' Checked after the refresh, so an empty folder still ends with the folder group enabled
        ' and the status reset.
        If lvConversion_MKV.Items.Count = 0 Then mAllgemein.MsgHinweis(mLanguage.Lang.No_Files_Found)
    End Sub

    Private Sub RefreshMediaList_Conversion()
        lvConversion_MKV.Items.Clear()
        ' The list sorts on every Add with the shared sorter, whose column may be one the Optimize
        ' list has and this list lacks.
        If lvwColumnSorter.SortColumn >= lvConversion_MKV.Columns.Count Then lvwColumnSorter.SortColumn = 0

        If loMediaInfos.Count > 0 Then
            For Each MKVInfo As CMediaInfo In loMediaInfos
                Dim itmMKV As ListViewItem

                ' Text shows only the file name, while Tag keeps folder and name joined; the
                ' convert loop reads the source path from Tag.
                itmMKV = New ListViewItem(MKVInfo.Filename)
                itmMKV.Tag = IO.Path.Combine(MKVInfo.Folder, MKVInfo.Filename)
                ' Two empty subitems hold the video and audio columns at indices 1 and 2, which
                ' the loops below append to.
                itmMKV.SubItems.Add("")
                itmMKV.SubItems.Add("")

                'VIDEO
                For Each Video As CVideo In MKVInfo.Video
                    ' Each track adds text like "0 - 1920 x 1080,  ", so several tracks are
                    ' separated by a comma and two spaces.
                    itmMKV.SubItems(1).Text += String.Format("{0} - {1} x {2},  ", Video.TrackId, Video.Pixel.Width, Video.Pixel.Height)
                Next
                ' Trim removes the trailing spaces first so TrimEnd can reach the last comma. "0 -
                ' 1920 x 1080,  " becomes "0 - 1920 x 1080".
                itmMKV.SubItems(1).Text = itmMKV.SubItems(1).Text.Trim().TrimEnd(","c)

                'AUDIO
                For Each Audio As CAudio In MKVInfo.Audio
                    ' SampleFreq is divided by 1000 and shown with one decimal, so 48000 appears
                    ' as "48.0 KHz".
                    itmMKV.SubItems(2).Text += String.Format("{0} - {1} ({2}, {3}, {4} KHz),  ", Audio.TrackId, Audio.Language, Audio.CodecId, Audio.Channel, (Audio.SampleFreq / 1000).ToString("0.0"))
                Next
                itmMKV.SubItems(2).Text = itmMKV.SubItems(2).Text.Trim().TrimEnd(","c)
                ' Added only now, so the sort finds every subitem filled.
                lvConversion_MKV.Items.Add(itmMKV)
            Next
        End If

        ' Re-enables the group the search disabled and sets the status to waiting.
        gbConversion_Folder.Enabled = True
        Status(mLanguage.Lang.Waiting)

        ' Enabled when rows exist but never disabled here, so an empty result leaves the group as
        ' it was.
        If lvConversion_MKV.Items.Count > 0 Then gbConversion_Conversion.Enabled = True
    End Sub

    Private Sub btConversion_Convert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConversion_Convert.Click
        ' Start of the whole batch, used for the overall remaining-time estimate.
        Dim datStart As DateTime = Now
        Dim Cur As Integer = 0
        ' The profile is looked up once, so all checked files use the same program, arguments and
        ' output pattern.
        Dim ac As AudioConversion = GetAudioConversion(cbConversion_Profile.Text)
        Dim sSourceFile As String
        Dim sDestFile As String

        ' Power saving stays off for the whole batch and is turned back on after the loop. The
        ' form's closing handler turns it on as well.
        CPowerManager.PowerSaveOff()
        ' The button stays disabled until the batch ends, so a second click cannot start a batch
        ' inside this one.
        btConversion_Convert.Enabled = False

        Dim oProgress = New cProgress()
        ' The value returned by ResetProgress is the divisor for the overall percentage. The
        ' overall figure reaches 100 only when that value equals the number of converted items.
        Dim oProgress_Total = New cProgress With {.MaxCount = ResetProgress()}

        For Each lvItem As ListViewItem In lvConversion_MKV.Items
            If lvItem.Checked Then
                ' Selecting and scrolling to the row shows which file is being worked on.
                lvItem.Selected = True
                lvItem.EnsureVisible()

                sSourceFile = lvItem.Tag.ToString()

                sDestFile = ac.Outputfile
                ' Fills the profile's output pattern. For source "C:\Videos\movie.mkv",
                ' "{filename}" becomes "movie", "{file}" becomes "movie.mkv", and
                ' "{fileextension}" becomes ".mkv".
                sDestFile = sDestFile.Replace("{filename}", IO.Path.GetFileNameWithoutExtension(sSourceFile))
                sDestFile = sDestFile.Replace("{file}", IO.Path.GetFileName(sSourceFile))
                sDestFile = sDestFile.Replace("{fileextension}", IO.Path.GetExtension(sSourceFile))
                ' If the pattern yields the source's own name, ".new" is put before the extension.
                ' "movie.mkv" becomes "movie.new.mkv", so the program never writes onto its own
                ' input.
                If sDestFile = IO.Path.GetFileName(sSourceFile) Then sDestFile = IO.Path.ChangeExtension(sDestFile, ".new" & IO.Path.GetExtension(sDestFile))

                Dim SourceFilePath As String = IO.Path.GetDirectoryName(sSourceFile)
                ' The output always goes into the source file's folder; any folder part of the
                ' pattern is ignored.
                sDestFile = System.IO.Path.Combine(SourceFilePath, sDestFile)

                ' A leftover output from an earlier attempt is removed first.
                If System.IO.File.Exists(sDestFile) Then System.IO.File.Delete(sDestFile)

                ' Per-file start time, used for that file's remaining-time estimate.
                Dim datStartAudio As DateTime = Now

                Dim Process As New System.Diagnostics.Process

                Process.StartInfo.WorkingDirectory = System.Windows.Forms.Application.StartupPath
                Process.StartInfo.FileName = ac.Filename
                Process.StartInfo.Arguments = ac.Arguments
                ' Both paths are wrapped in quotes when they replace the placeholders, so paths
                ' containing spaces stay single arguments.
                Process.StartInfo.Arguments = Process.StartInfo.Arguments.Replace("{source}", ControlChars.Quote + sSourceFile + ControlChars.Quote)
                Process.StartInfo.Arguments = Process.StartInfo.Arguments.Replace("{outputfile}", ControlChars.Quote + sDestFile + ControlChars.Quote)
                ' Shell execute must be off for the output streams to be redirected. Only standard
                ' error is read below.
                Process.StartInfo.UseShellExecute = False
                Process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                Process.StartInfo.RedirectStandardError = True
                Process.StartInfo.RedirectStandardOutput = True
                Process.StartInfo.CreateNoWindow = True

                Process.Start()

                Dim zeile As String = ""

                Do
                    ' ReadLine blocks until a line arrives and returns Nothing at end of stream.
                    ' The Nothing check below skips that case.
                    zeile = Process.StandardError.ReadLine
                    System.Windows.Forms.Application.DoEvents()

                    If IsNothing(zeile) = False Then
                        ' Progress is parsed only when the program's file name is ffmpeg.exe,
                        ' compared in lower case. Other programs leave oProgress at its defaults.
                        Select Case System.IO.Path.GetFileName(ac.Filename).ToLower
                            Case "ffmpeg.exe"
                                ' Select Case True runs the first case whose condition holds, so a
                                ' line carrying a duration is never also read as a time line.
                                Select Case True
                                    Case zeile.Trim.ToUpper.StartsWith("DURATION:")
                                        'Dauer des Files:  Duration: 00:16:58.26, start: 0.029333, bitrate: 168 kb/s
                                        Dim sTimeAudio As String = zeile.Split(New String() {": "}, StringSplitOptions.RemoveEmptyEntries)(1).Trim.Substring(0, 8)

                                        ' Example: "Duration: 00:16:58.26, start: ..." splits on
                                        ' ": " into "Duration", "00:16:58.26, start", ... The
                                        ' first eight characters of the second part, "00:16:58",
                                        ' go to Time2Seconds.
                                        oProgress.MaxCount = Time2Seconds(sTimeAudio)
                                    Case zeile.Trim.ToLower.Contains("time=")
                                        'Zeit:  bitrate=   0.0kbits/s time= 13.03 bitrate=6300.8kbits/s 
                                        Dim iIndex As Integer = zeile.IndexOf("time=") + 5
                                        ' Takes the eight characters after "time=". For
                                        ' "time=00:05:12.40" that gives "00:05:12".
                                        Dim sTimeAudio As String = zeile.Substring(iIndex).Substring(0, 8).Trim()
                                        ' A time past the duration is ignored, which keeps the
                                        ' per-file value within MaxCount.
                                        If Time2Seconds(sTimeAudio) <= oProgress.MaxCount Then oProgress.Value_Single = Time2Seconds(sTimeAudio)
                                End Select
                        End Select

                        ' Bars and estimates are refreshed only on lines containing "frame".
                        If zeile.Contains("frame") Then
                            Dim VideoProzent As Double
                            VideoProzent = 100 / oProgress.MaxCount * oProgress.Value_Single

                            Dim GesamtProzent As Double
                            ' Finished items count as full shares, and the current file adds its
                            ' share scaled by its own percent. With 4 items, 1 done and the
                            ' current file at 50%, this gives 25 + 12.5 = 37.5.
                            GesamtProzent = ((100 / oProgress_Total.MaxCount * (Cur))) + (VideoProzent / oProgress_Total.MaxCount)

                            TaskBar_Status(GesamtProzent)

                            Dim DauerInsgesamt As Double = DateDiff(DateInterval.Second, datStart, Now)
                            ' Projects the total from elapsed time and percent done. After 60 s at
                            ' 37.5%, 60 / 37.5 * 100 - 60 leaves 100 s.
                            Dim RestInsgesamt As Double = ((DauerInsgesamt / GesamtProzent * 100) - DauerInsgesamt)

                            Dim DauerVideoKonvertierung As Double = DateDiff(DateInterval.Second, datStartAudio, Now)
                            Dim RestVideoKonvertierung As Double = ((DauerVideoKonvertierung / VideoProzent * 100) - DauerVideoKonvertierung)

                            ' The file panel gets the per-file figures and the complete panel gets
                            ' the batch figures, each with its remaining time.
                            SetProgress(VideoProzent, String.Format("{0}: {1}%  [{2}]", mLanguage.Lang.Progress, VideoProzent.ToString("##0.00"), FormatSeconds(RestVideoKonvertierung, "HH:mm:ss")), Me.pnProgress_File)
                            SetProgress(GesamtProzent, String.Format("{0}: {1}%  [{2}]", mLanguage.Lang.Progress, GesamtProzent.ToString("##0.00"), FormatSeconds(RestInsgesamt, "HH:mm:ss")), Me.pnProgress_Complete)

                            Status("[" + VideoProzent.ToString("##0.00") + "%] " + mLanguage.Lang.Remove_Audiostream + " '" + System.IO.Path.GetFileNameWithoutExtension(sSourceFile) + "' ...")
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    End If
                Loop Until Process.HasExited
                ' The loop above ends once HasExited is True, and only then is the process
                ' released.
                Process.Dispose()

                Status("Calculate statistics... ")
                Dim ProcessPropEdit As Process = New Process()

                ProcessPropEdit.StartInfo.UseShellExecute = False
                ProcessPropEdit.StartInfo.RedirectStandardOutput = True
                ProcessPropEdit.StartInfo.RedirectStandardError = True
                ProcessPropEdit.StartInfo.CreateNoWindow = True
                ProcessPropEdit.StartInfo.WorkingDirectory = Application.StartupPath
                ProcessPropEdit.StartInfo.FileName = System.IO.Path.Combine(_media.MkvPfad, "mkvpropedit.exe")
                ' The path is quoted so a folder with spaces stays one argument. The tags are
                ' added to the new file before it replaces the source.
                ProcessPropEdit.StartInfo.Arguments = "--add-track-statistics-tags """ + sDestFile + """"

                ' This polls every 50 ms with DoEvents instead of blocking, so the window keeps
                ' repainting while mkvpropedit runs. A mkvpropedit that cannot start is passed over.
                Try
                    ' Start can throw if the tool is missing. The empty Catch then skips tagging,
                    ' and the file is still swapped in below.
                    ProcessPropEdit.Start()
                    Do
                        If ProcessPropEdit.HasExited Then Exit Do
                        Sleep(50)
                        Application.DoEvents()
                    Loop
                Catch ex As Exception
                End Try
                ProcessPropEdit.Dispose()

                ' Timestamps are copied while the source still exists, so the replacement keeps
                ' the original's dates.
                System.IO.File.SetLastWriteTime(sDestFile, System.IO.File.GetLastWriteTime(sSourceFile))
                System.IO.File.SetLastAccessTime(sDestFile, System.IO.File.GetLastAccessTime(sSourceFile))
                System.IO.File.SetCreationTime(sDestFile, System.IO.File.GetCreationTime(sSourceFile))

                ' The source is deleted first because File.Move throws when the target already
                ' exists.
                System.IO.File.Delete(sSourceFile)

                Dim fiNFO As String = System.IO.Path.Combine(SourceFilePath, System.IO.Path.GetFileNameWithoutExtension(sDestFile) + ".nfo")
                ' Removes an .nfo named after the new file in the same folder.
                If System.IO.File.Exists(fiNFO) Then System.IO.File.Delete(fiNFO)

                ' The converted file takes the source's full name, so the list's Tag paths remain
                ' valid.
                System.IO.File.Move(sDestFile, sSourceFile)

                ' Only converted items are counted, and that count feeds the overall percentage.
                Cur += 1
            End If
        Next
        ' Clears both progress panels once every checked item is done.
        ResetProgress()
        Status(mLanguage.Lang.Waiting)
        btConversion_Convert.Enabled = True

        CPowerManager.PowerSaveOn()
    End Sub

    Private Sub cbConversion_Profile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbConversion_Profile.SelectedIndexChanged
        ' Shows the description of the profile just picked, looked up by its displayed name.
        Me.lbConversion_Description.Text = GetAudioConversion(cbConversion_Profile.Text).Description
    End Sub
#End Region

#Region "TAB Einstellungen"
    Private Sub btSettings_NewFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSettings_NewFolder.Click
        Dim dlg As New System.Windows.Forms.FolderBrowserDialog

        dlg.Description = mLanguage.Lang.Select_Search_Folder
        ' Unlike the other folder pickers, this one allows creating a folder, because the target
        ' folder may not exist yet.
        dlg.ShowNewFolderButton = True
        If System.IO.Directory.Exists(tbSettings_NewFolder.Text) = True Then dlg.SelectedPath = tbSettings_NewFolder.Text
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            tbSettings_NewFolder.Text = dlg.SelectedPath
        End If
    End Sub

    Private Sub btSettings_Folder_MKVToolNix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSettings_Folder_MKVToolNix.Click
        Dim dlg As New System.Windows.Forms.FolderBrowserDialog
        dlg.Description = mLanguage.Lang.Select_MKVToolnix_Folder
        dlg.ShowNewFolderButton = False
        If System.IO.Directory.Exists(tbMKVToolnix.Text) = True Then dlg.SelectedPath = tbMKVToolnix.Text
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            _media.MkvPfad = dlg.SelectedPath
            ' A trailing backslash is added so the tool name can simply be appended, as in the
            ' check below.
            If Not _media.MkvPfad.EndsWith("\") Then _media.MkvPfad += "\"
            If System.IO.File.Exists(_media.MkvPfad + "mkvinfo.exe") = False Then
                ' If mkvinfo.exe is missing, the path is cleared and the text box then shows an
                ' empty path.
                _media.MkvPfad = ""
                MsgHinweis(mLanguage.Lang.MKVToolnix_not_found)
            End If

            tbMKVToolnix.Text = _media.MkvPfad

            ' Called for whatever path remains, including the cleared empty one.
            mExternalPrograms.GetMkvToolNixVersion(_media.MkvPfad)
        End If
    End Sub

    Private Sub btSettings_Folder_FFMPEG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSettings_Folder_FFMPEG.Click
        Dim dlg As New System.Windows.Forms.FolderBrowserDialog

        dlg.Description = mLanguage.Lang.Select_FFmpeg_Folder
        dlg.ShowNewFolderButton = False
        If System.IO.Directory.Exists(tbFFMPEG.Text) = True Then dlg.SelectedPath = tbFFMPEG.Text
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim FFmpegPfad As String

            FFmpegPfad = dlg.SelectedPath
            ' Normalised the same way as the MKVToolNix path, but kept only in the text box;
            ' _media is not changed here.
            If Not FFmpegPfad.EndsWith("\") Then FFmpegPfad = FFmpegPfad + "\"
            If System.IO.File.Exists(FFmpegPfad + "ffmpeg.exe") = False Then
                MsgHinweis(mLanguage.Lang.FFmpeg_not_found)
                FFmpegPfad = ""
            End If

            tbFFMPEG.Text = FFmpegPfad
        End If
    End Sub

    Private Sub cbSettings_CleanUp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSettings_CleanUp.CheckedChanged
        ' The metatag options apply only when cleanup is on.
        tlpSettings_Metatags.Enabled = cbSettings_CleanUp.Checked
    End Sub

    Private Sub rbSettings_NewFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSettings_NewFolder.CheckedChanged
        ' The folder options can be used only when the new-folder option is chosen.
        pnSettings_CreateFileFolder.Enabled = rbSettings_NewFolder.Checked
    End Sub

    Private Sub cbSettings_Delete_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbSettings_Delete.CheckedChanged
        If cbSettings_Delete.Checked Then
            ' Checking Delete clears Rename. The event this raises on Rename sees it unchecked and
            ' does nothing, so the two handlers do not trigger each other endlessly.
            cbSettings_RenameFile.Checked = False
        End If
    End Sub

    Private Sub cbSettings_RenameFile_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbSettings_RenameFile.CheckedChanged
        If cbSettings_RenameFile.Checked Then
            ' Mirror of the Delete handler, so at most one of the two boxes is checked.
            cbSettings_Delete.Checked = False
        End If
    End Sub
#End Region

#Region "diverse Events"
    Private Sub frmMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Recomputes the list column widths whenever the window size changes.
        Call LvResize()
    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Settings are saved on every close, the same way as on each tab change.
        Call Einstellungen_Speichern(False)

        ' The paint handlers are detached so the progress panels stop drawing while the form shuts
        ' down.
        RemoveHandler pnProgress_Complete.Paint, AddressOf pnProgress_Paint
        RemoveHandler pnProgress_File.Paint, AddressOf pnProgress_Paint

        ' Restores power saving in case the window closes during a conversion.
        CPowerManager.PowerSaveOn()
    End Sub

    Private Sub lbMKVVer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Tag holds what gets started, and an empty Tag starts nothing.
        If lbMKVVer.Tag.ToString <> "" Then
            Dim p As New Process()
            p.StartInfo.FileName = lbMKVVer.Tag.ToString
            p.Start()
        End If
    End Sub

    Private Sub tcMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tcMain.SelectedIndexChanged
        ' Saving on each tab switch keeps settings edits stored without a separate save button.
        Call Einstellungen_Speichern(False)
    End Sub

    Private Sub AdjustWidthComboBox_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbConversion_Profile.DropDown
        Dim senderComboBox As ComboBox = CType(sender, ComboBox)
        ' Starts from the current width, so the drop-down only grows over time and never shrinks.
        Dim width As Integer = senderComboBox.DropDownWidth
        Dim g As Graphics = senderComboBox.CreateGraphics()
        Dim font As Font = senderComboBox.Font
        Dim vertScrollBarWidth As Integer
        ' Room for a scroll bar is added only when more items exist than the list shows at once.
        If senderComboBox.Items.Count > senderComboBox.MaxDropDownItems Then
            vertScrollBarWidth = SystemInformation.VerticalScrollBarWidth
        Else
            vertScrollBarWidth = 0
        End If

        Dim newWidth As Integer
        For Each s As String In CType(sender, ComboBox).Items
            ' Example: a widest item of 200 px with a 17 px scroll bar gives 217, and the final
            ' width set below is 225.
            newWidth = CInt(g.MeasureString(s, font).Width) + vertScrollBarWidth
            If width < newWidth Then
                width = newWidth
            End If
        Next
        g.Dispose()
        ' Eight extra pixels leave a margin after the widest text.
        senderComboBox.DropDownWidth = width + 8
    End Sub
#End Region

#Region "Kontextmenü"
    Private Sub cmLV_Opening(sender As Object, e As CancelEventArgs) Handles cmLV.Opening
        ' Opening the file path needs exactly one selected item in the list that opens the menu.
        miOptimize_OpenFilePath.Enabled = DirectCast(cmLV.SourceControl, ListView).SelectedItems.Count = 1
    End Sub
#End Region

    ''' <summary>
    ''' Any positive value shows a normal bar out of 100, and zero or below removes the taskbar
    ''' progress. Double arguments such as 37.5 are rounded to an Integer on the call.
    ''' </summary>
    Public Sub TaskBar_Status(ByVal iPercent As Integer)
        If iPercent > 0 Then
            TaskBarProgressWrapper.SetState(Me.Handle, TaskbarState.Normal)
            TaskBarProgressWrapper.SetValue(Me.Handle, iPercent, 100)
        Else
            TaskBarProgressWrapper.SetState(Me.Handle, TaskbarState.NoProgress)
        End If
    End Sub

    Private Sub lbMKVVer_DoubleClick(sender As Object, e As EventArgs) Handles lbMKVVer.DoubleClick
        ' Starts the address through the shell, so the default browser opens the page.
        Process.Start("https://www.fosshub.com/MKVToolNix.html")
    End Sub

    ''' <summary>
    ''' Both lists share lvwColumnSorter, so the column and direction carry over between them;
    ''' RefreshMediaList_Conversion resets a column the conversion list lacks.
    ''' </summary>
    Private Sub lv_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lvOptimize_MKV.ColumnClick, lvConversion_MKV.ColumnClick

        ' Clicking the sorted column again flips its direction, while a new column always starts
        ' ascending.
        If e.Column = lvwColumnSorter.SortColumn Then
            ' Reverse the current sort direction for this column.
            If (lvwColumnSorter.Order = SortOrder.Ascending) Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        DirectCast(sender, ListView).Sort()
    End Sub

#Region "Windows Form Designer generated code"

    'Required by the Windows Form Designer

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally, so the base form is disposed even when disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

End Class
