Imports MKV_Optimizer_v3

''' <summary>
''' Drives the Optimize page's Convert, Cancel and Remove-metatags buttons on films made by MakeMkv.
''' Each run is judged only by what mkvmerge reads back from the files and by which files are left
''' in the folders.
''' </summary>
Public Class OptimizeConvertTests
    ''' <summary>
    ''' MakeMkv's film as Tracks reads it, entries joined with "|", in id order 0 to 5. A file that
    ''' still equals this was not changed by the run, or is the old copy kept beside the new one.
    ''' </summary>
    Private Const Original As String = "video und|audio ger default|audio eng|audio und|subtitles ger default forced|subtitles eng default"

    <Fact>
    Public Sub Convert_ByLanguage_KeepsWantedTracks_SetsUndLanguageAndDefault_KeepsDatesAndBackup()
        Dim strFolder As String = NewFolder()
        Dim strFile As String = MakeMkv(strFolder, "film.mkv")
        ' Checking the made file first keeps a fault in MakeMkv or mkvmerge from showing up as a
        ' fault of the program.
        Assert.Equal(Original, String.Join("|", Tracks(strFile)))
        Dim datOld As New Date(2001, 2, 3, 4, 5, 6)
        ' An old write time and the read-only attribute are set so the asserts after the run can
        ' show that the new file carries the old time and is not read-only.
        File.SetLastWriteTime(strFile, datOld)
        File.SetAttributes(strFile, FileAttributes.ReadOnly)
        Dim frm As frmMain = StartMain(Sub(s) s.Default_UND_value = "fre")
        SearchAndTick(frm, strFolder)
        ' Worked through: ger audio (id 1) is not asked for and goes; eng (2) is kept and, being
        ' first in this list, becomes default; und (3) is kept and takes "fre" from
        ' Default_UND_value.
        frm.tbOptimize_Audio.Text = "eng, und"
        frm.tbOptimize_Subtiles.Text = "eng"
        frm.btOptimize_Convert.PerformClick()

        ' The forced German subtitle stays; the first language asked for gets the default flag.
        Assert.Equal("video und|audio eng default|audio fre|subtitles ger default forced|subtitles eng default", String.Join("|", Tracks(strFile)))
        ' With the default settings the old file stays beside the new one as film.mkv.bak, still
        ' in its Original form.
        Assert.Equal(Original, String.Join("|", Tracks(strFile & ".bak")))
        Assert.Equal(datOld, File.GetLastWriteTime(strFile))
        Assert.False(File.GetAttributes(strFile).HasFlag(FileAttributes.ReadOnly))
        ' After the run the processed file's tick is cleared, and Convert is visible, so another
        ' run can be started.
        Assert.False(frm.lvOptimize_MKV.Items(0).Checked)
        Assert.True(frm.btOptimize_Convert.Visible)
        frm.Close()
    End Sub

    ''' <summary>
    ''' The file is A/film.mkv under the searched folder R; O is the new folder. Only English audio is
    ''' kept, so the new file has that 1 audio track, made default, and the old one its 3.
    ''' </summary>
    <Theory>
    <InlineData("bak", "R/A/film.mkv=eng default|R/A/film.mkv.bak=ger default,eng,und")>
    <InlineData("remux", "R/A/Remux/film.mkv=eng default|R/A/film.mkv=ger default,eng,und")>
    <InlineData("delete", "R/A/film.mkv=eng default")>
    <InlineData("new", "O/film.mkv=eng default|R/A/film.mkv=ger default,eng,und")>
    <InlineData("new-structure", "O/A/film.mkv=eng default|R/A/film.mkv=ger default,eng,und")>
    <InlineData("new-delete", "O/film.mkv=eng default")>
    <InlineData("new-rename", "O/film.mkv=eng default|R/A/film.mkv.bak=ger default,eng,und")>
    Public Sub Convert_EachOldFileMode_PutsNewAndOldFileInPlace(strMode As String, strExpected As String)
        ' R is the folder searched and O the folder for new files. Both sit under strTop, so one
        ' listing at the end shows every file in either place.
        Dim strTop As String = NewFolder()
        Dim strRoot As String = Path.Combine(strTop, "R")
        Directory.CreateDirectory(Path.Combine(strRoot, "A"))
        Directory.CreateDirectory(Path.Combine(strTop, "O"))
        MakeMkv(Path.Combine(strRoot, "A"), "film.mkv")
        ' The "bak", "remux" and "delete" modes each set one flag. The "new" modes set
        ' Copy_File_to_new_Folder and at most one nf_ flag, and plain "new" sets none of those, so
        ' each "new-" case differs from "new" in one setting.
        Dim frm As frmMain = StartMain(Sub(s)
                                           s.Rename_File = (strMode = "bak")
                                           s.Move_File_to_REMUX = (strMode = "remux")
                                           s.Delete_Original_File = (strMode = "delete")
                                           s.Copy_File_to_new_Folder = strMode.StartsWith("new")
                                           s.nf_Save_Remuxed_Files_in = Path.Combine(strTop, "O")
                                           s.nf_Preserve_Folder_structure = (strMode = "new-structure")
                                           s.nf_Delete_Original_File = (strMode = "new-delete")
                                           s.nf_Rename_File = (strMode = "new-rename")
                                       End Sub)
        SearchAndTick(frm, strRoot)
        frm.tbOptimize_Audio.Text = "eng"
        ' Only "eng" is asked for, so the new file keeps one audio track and the old one keeps its
        ' three, which lets the asserts tell them apart.
        frm.btOptimize_Convert.PerformClick()
        frm.Close()

        ' Ordinal order puts O before R and film.mkv before film.mkv.bak, the order the expected
        ' strings are written in.
        Dim loFiles = Directory.GetFiles(strTop, "*", SearchOption.AllDirectories).OrderBy(Function(f) f, StringComparer.Ordinal)
        ' Keeps only the audio entries and cuts the 6 characters of "audio ", so the new file
        ' reads "eng default" and the old one "ger default,eng,und".
        Dim audio = Function(f As String) String.Join(",", Tracks(f).Where(Function(t) t.StartsWith("audio ")).Select(Function(t) t.Substring(6)))
        ' Each file is written as its path below strTop, e.g. "R/A/Remux/film.mkv=eng default", so
        ' the whole layout of new and old files is compared in one string.
        Assert.Equal(strExpected, String.Join("|", loFiles.Select(Function(f) f.Substring(strTop.Length + 1) & "=" & audio(f))))
    End Sub

    <Fact>
    Public Sub Convert_NewFolderDialogCancelled_LeavesTheFileAsItWas()
        Dim strFolder As String = NewFolder()
        Dim strFile As String = MakeMkv(strFolder, "dialog-cancelled.mkv")
        ' Copying to a new folder is asked for without setting a folder to save in, and
        ' AnswerDialog answers the first modal dialog of the run with Cancel.
        Dim frm As frmMain = StartMain(Sub(s)
                                           s.Rename_File = False
                                           s.Copy_File_to_new_Folder = True
                                           s.nf_Delete_Original_File = True
                                       End Sub)
        SearchAndTick(frm, strFolder)
        frm.tbOptimize_Audio.Text = "ger"
        AnswerDialog(Sub() frm.btOptimize_Convert.PerformClick(), Sub(f) f.DialogResult = DialogResult.Cancel)
        frm.Close()

        ' The film is unchanged, so even with nf_Delete_Original_File set the cancel kept the run
        ' from replacing or deleting it.
        Assert.Equal(Original, String.Join("|", Tracks(strFile)))
        ' No copy landed in Application.StartupPath either, so the run did not go on with some
        ' other folder after the cancel.
        Assert.False(File.Exists(Path.Combine(Application.StartupPath, "dialog-cancelled.mkv")))
    End Sub

    <Fact>
    Public Sub Convert_ByTrackId_KeepsListedAndForcedTracks()
        Dim strFolder As String = NewFolder()
        Dim strFile As String = MakeMkv(strFolder, "film.mkv")
        Dim frm As frmMain = StartMain(Sub(s) s.Default_UND_value = "fre")
        SearchAndTick(frm, strFolder)
        ' Index 1 of the type boxes makes the text boxes take track ids instead of languages.
        frm.cbOptimize_AudioType.SelectedIndex = 1
        ' "; " works as a separator here. Ids 1 (ger) and 3 (und) are kept, so eng audio (2) goes,
        ' ger stays default and und becomes "fre". Only subtitle 5 is listed below, yet the forced
        ' subtitle 4 is kept too.
        frm.tbOptimize_Audio.Text = "1; 3"
        frm.cbOptimize_SubtitleType.SelectedIndex = 1
        frm.tbOptimize_Subtiles.Text = "5"
        frm.btOptimize_Convert.PerformClick()
        frm.Close()

        Assert.Equal("video und|audio ger default|audio fre|subtitles ger default forced|subtitles eng default", String.Join("|", Tracks(strFile)))
    End Sub

    <Fact>
    Public Sub Convert_NonNumericTrackId_StopsBeforeAnyFileIsTouched()
        Dim strFolder As String = NewFolder()
        Dim strFile As String = MakeMkv(strFolder, "film.mkv")
        Dim frm As frmMain = StartMain()
        SearchAndTick(frm, strFolder)
        frm.cbOptimize_SubtitleType.SelectedIndex = 1
        ' "x" is no track id. The asserts below expect an Information message, and no change at
        ' all to the folder or to the file.
        frm.tbOptimize_Subtiles.Text = "4, x"
        ' Meta is read before the run so that title, names, attachments and tags can be compared
        ' afterwards.
        Dim strMeta As String = Meta(strFile)
        ' StartMain sets Silent, so it is cleared here to let the program show its message.
        ' AnswerDialog answers that message with Yes and returns its title.
        Silent = False
        Dim strTitle As String = AnswerDialog(Sub() frm.btOptimize_Convert.PerformClick())
        frm.Close()

        Assert.Equal("Information", strTitle)
        Assert.Equal(Original, String.Join("|", Tracks(strFile)))
        ' The folder still holds only the film, so no .bak or other file was written.
        Assert.Equal({strFile}, Directory.GetFiles(strFolder))
        Assert.Equal(strMeta, Meta(strFile))
    End Sub

    <Fact>
    Public Sub Convert_TracksOutOfOrder_WritesVideoAudioSubtitles()
        Dim strFolder As String = NewFolder()
        Dim strFile As String = MakeMkv(strFolder, "film.mkv", bolSubtitleFirst:=True)
        Dim frm As frmMain = StartMain()
        SearchAndTick(frm, strFolder)
        ' No filter box is changed by hand; the rewritten file must match Original, i.e. video,
        ' audio, subtitles, and the .bak shows it was in fact rewritten.
        frm.btOptimize_Convert.PerformClick()
        frm.Close()

        Assert.Equal(Original, String.Join("|", Tracks(strFile)))
        Assert.True(File.Exists(strFile & ".bak"))
    End Sub

    ''' <summary>MakeMkv's film, written again by mkvmerge with these options as strFolder/film.mkv.</summary>
    Private Function RemakeMkv(strFolder As String, strMake As String) As String
        Dim strFile As String = Path.Combine(strFolder, "film.mkv")
        ' strMake becomes part of the format string, so a "{1}" inside it is also replaced by the
        ' source film. The theory's second case therefore reads the film twice, once for its video
        ' only and once for audio 2 and 3.
        RunTool("/usr/bin/mkvmerge", String.Format("-q -o ""{0}"" " & strMake & " ""{1}""", strFile, MakeMkv(NewFolder(), "film.mkv")))
        Return strFile
    End Function

    ''' <summary>
    ''' The French subtitle is dropped, so mkvmerge remuxes the file and sets the languages of both
    ''' kept und tracks itself.
    ''' </summary>
    <Fact>
    Public Sub Convert_TwoUndTracksKept_MkvmergeSetsEachLanguage()
        Dim strFolder As String = NewFolder()
        ' From MakeMkv's film this keeps audio eng and und, makes subtitle 4 und without the
        ' forced or default flag, and sets subtitle 5 to fre.
        Dim strFile As String = RemakeMkv(strFolder, "-a 2,3 --language 4:und --forced-display-flag 4:0 --default-track-flag 4:0 --language 5:fre")
        Dim frm As frmMain = StartMain(Sub(s)
                                           s.Default_UND_value = "ita"
                                           s.Keep_Language_Audio = "eng, und"
                                           s.Keep_Language_Subtitle = "und"
                                           s.Keep_Language_Only = True
                                       End Sub)
        SearchAndTick(frm, strFolder)
        frm.btOptimize_Convert.PerformClick()
        frm.Close()

        ' Both kept und tracks take "ita", and eng, first in the audio list, is the default.
        Assert.Equal("video und|audio eng default|audio ita|subtitles ita", String.Join("|", Tracks(strFile)))
        Assert.True(File.Exists(strFile & ".bak"))
    End Sub

    ''' <summary>
    ''' Nothing is dropped, so mkvpropedit sets the und languages and the default flag on the file
    ''' itself; its track:N counts all tracks from 1. The files are made from MakeMkv's with these
    ''' mkvmerge options: video, audio eng, audio und, subtitles und; two video tracks, audio eng
    ''' and fre (default); subtitles before audio, with "Reorder TrackIds" unticked.
    ''' </summary>
    <Theory>
    <InlineData("-a 2,3 -s 5 --language 5:und", True, "video und|audio eng default|audio ita|subtitles ita default")>
    <InlineData("-A -S -M {1} -S -M -a 2,3 --language 3:fre --default-track-flag 2:0 --default-track-flag 3:1", True, "video und|video und|audio eng default|audio fre")>
    <InlineData("--track-order 0:0,0:4,0:5,0:1,0:2,0:3", False, "video und|subtitles ger default forced|subtitles eng default|audio ger default|audio eng|audio ita")>
    Public Sub Convert_NothingDropped_EditsTheTracksTheIdsName(strMake As String, bolReorder As Boolean, strExpected As String)
        Dim strFolder As String = NewFolder()
        ' The three cases give: video, eng and und audio, and an und subtitle; two video tracks
        ' with eng and fre audio, fre default; and the whole film with its subtitles before its
        ' audio.
        Dim strFile As String = RemakeMkv(strFolder, strMake)
        Dim frm As frmMain = StartMain(Sub(s)
                                           s.Default_UND_value = "ita"
                                           s.Reorder_TrackID = bolReorder
                                       End Sub)
        SearchAndTick(frm, strFolder)
        frm.btOptimize_Convert.PerformClick()
        frm.Close()

        ' In the second case the default moves from fre to eng and both video tracks stay. In the
        ' third, with Reorder_TrackID off, subtitles stay before audio while the und audio still
        ' takes "ita".
        Assert.Equal(strExpected, String.Join("|", Tracks(strFile)))
    End Sub

    <Fact>
    Public Sub Cancel_StopsTheRun_AndLeavesTheFilesAsTheyWere()
        Dim strFolder As String = NewFolder()
        MakeMkv(strFolder, "a.mkv")
        ' Two films, each of which would be left with one audio track if the run finished, since
        ' only "ger" is asked for.
        MakeMkv(strFolder, "b.mkv")
        Dim frm As frmMain = StartMain()
        SearchAndTick(frm, strFolder)
        frm.tbOptimize_Audio.Text = "ger"
        ' OnceDuring clicks Cancel at the timer's first tick, which comes while Convert is still
        ' running.
        OnceDuring(Sub() frm.btOptimize_Convert.PerformClick(), Sub() frm.btOptimize_Cancel.PerformClick())

        ' Neither film was replaced or backed up: only a.mkv and b.mkv remain, each with its three
        ' audio tracks.
        Assert.Equal({"a.mkv", "b.mkv"}, Directory.GetFiles(strFolder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
        Assert.All(Directory.GetFiles(strFolder), Sub(f) Assert.Equal(3, Tracks(f).Count(Function(t) t.StartsWith("audio"))))
        Assert.True(frm.btOptimize_Convert.Visible)
        frm.Close()
    End Sub

    <Fact>
    Public Sub RemoveMetatags_StripsTitleNamesTagsAndAttachmentsInPlace()
        Dim strFolder As String = NewFolder()
        Dim strFile As String = MakeMkv(strFolder, "film.mkv")
        Dim datOld As New Date(2001, 2, 3, 4, 5, 6)
        ' The old write time shows below that the metadata is removed in place, without a new
        ' date.
        File.SetLastWriteTime(strFile, datOld)
        Dim frm As frmMain = StartMain()
        SearchAndTick(frm, strFolder)
        frm.btOptimize_RemoveMeta.PerformClick()
        frm.Close()

        ' The title is empty, each of the six tracks has an empty name, and no attachments or tags
        ' are left, while the tracks and flags stay as Original.
        Assert.Equal("title= names=,,,,, attachments=0 tags=0", Meta(strFile))
        Assert.Equal(Original, String.Join("|", Tracks(strFile)))
        Assert.Equal(datOld, File.GetLastWriteTime(strFile))
    End Sub
End Class

''' <summary>
''' Filters and the context menu of lvOptimize_MKV, checked through the item texts and ticks.
''' </summary>
Public Class OptimizeListTests
    <Fact>
    Public Sub Filters_RefillTheList()
        Dim strFolder As String = NewFolder()
        Dim strFile As String = MakeMkv(strFolder, "a.mkv")
        ' b.mkv is a.mkv with only audio track 1 and no subtitles. Each filter change below
        ' refills the list without another Search click.
        RunTool("/usr/bin/mkvmerge", "-q -o b.mkv -a 1 -S a.mkv", strFolder)
        Dim frm As frmMain = StartMain()
        Dim listed = Function() String.Join(",", frm.lvOptimize_MKV.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        frm.tbOptimize_Folder.Text = strFolder
        frm.btOptimize_Search.PerformClick()
        Assert.Equal("a.mkv", listed())
        frm.nudOptimize_Audio.Value = 0
        Assert.Equal("a.mkv,b.mkv", listed())
        frm.cbOptimize_IgnoreEmptySubs.Checked = True
        Assert.Equal("a.mkv", listed())
        frm.nudOptimize_Subtitle.Value = 2
        Assert.Equal("", listed())
        frm.Close()
    End Sub

    <Fact>
    Public Sub ContextMenu_TicksAndOpensTheFolder_DoubleClickOpensGui_ColumnClickSorts()
        Dim strFolder As String = NewFolder()
        MakeMkv(strFolder, "a.mkv")
        ' b.mkv has no subtitles and is the smaller file, which the size sort at the end relies
        ' on.
        RunTool("/usr/bin/mkvmerge", "-q -o b.mkv -S a.mkv", strFolder)
        ' A tool folder whose Explorer and MKVToolNix GUI write down what they were asked to open.
        Dim strTools As String = NewFolder()
        For Each strTool In {"mkvinfo.exe", "mkvmerge.exe", "mkvpropedit.exe"}
            File.Copy(Path.Combine(Stubs, strTool), Path.Combine(strTools, strTool))
        Next
        For Each strTool In {"explorer.exe", "mkvtoolnix-gui.exe"}
            ' Each script writes its arguments to "<name>.txt" beside itself, for waitFor to read.
            File.WriteAllText(Path.Combine(strTools, strTool), "#!/bin/sh" & vbLf & "echo ""$@"" > """ & Path.Combine(strTools, strTool) & ".txt""" & vbLf)
            RunTool("/bin/chmod", "+x """ & Path.Combine(strTools, strTool) & """")
        Next
        ' PATH is prepended so that a program started by name alone finds this explorer.exe first.
        Environment.SetEnvironmentVariable("PATH", strTools & ":" & Environment.GetEnvironmentVariable("PATH"))
        Dim frm As frmMain = StartMain(Sub(s) s.Path_MKVToolnix = strTools)
        frm.tbOptimize_Folder.Text = strFolder
        frm.btOptimize_Search.PerformClick()
        Dim checkedNames = Function() String.Join(",", frm.lvOptimize_MKV.Items.Cast(Of ListViewItem).Where(Function(i) i.Checked).Select(Function(i) i.Text))

        ' As Mono does on a right click on the list, and then on a click on a menu item (its
        ' PerformClick does not reach the menu's ItemClicked).
        Raise(frm.cmLV, "SetSourceControl", frm.lvOptimize_MKV)
        Dim click = Sub(mi As ToolStripItem) Raise(frm.cmLV, "OnItemClicked", New ToolStripItemClickedEventArgs(mi))
        click(frm.miOptimize_SelectAll)
        Assert.Equal("a.mkv,b.mkv", checkedNames())
        frm.lvOptimize_MKV.Items(0).Checked = False
        ' With a.mkv unticked after Select All, Invert leaves only a.mkv ticked.
        click(frm.miOptimize_SelectInvert)
        Assert.Equal("a.mkv", checkedNames())
        click(frm.miOptimize_SelectNone)
        Assert.Equal("", checkedNames())

        frm.lvOptimize_MKV.Items(1).Selected = True
        click(frm.miOptimize_OpenFilePath)
        Raise(frm.lvOptimize_MKV, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("b.mkv", checkedNames())
        ' The scripts run in their own processes, so their files are polled, up to 100 times every
        ' 50 ms, until they hold text.
        Dim waitFor = Function(f As String)
                          For i = 1 To 100
                              If File.Exists(f) AndAlso File.ReadAllText(f) <> "" Then Exit For
                              Threading.Thread.Sleep(50)
                          Next
                          Return File.ReadAllText(f).Trim
                      End Function
        ' Explorer got the folder of the selected file, and the GUI got the full path of the
        ' double-clicked one.
        Assert.Equal(strFolder, waitFor(Path.Combine(strTools, "explorer.exe.txt")))
        Assert.Equal(Path.Combine(strFolder, "b.mkv"), waitFor(Path.Combine(strTools, "mkvtoolnix-gui.exe.txt")))

        ' Opened on the Convert list, the menu opens the folder of that list's selected file.
        File.Delete(Path.Combine(strTools, "explorer.exe.txt"))
        ' With nothing selected on the Optimize list, the folder can only come from the Convert
        ' list.
        frm.lvOptimize_MKV.SelectedItems.Clear()
        Dim strOther As String = NewFolder()
        File.Copy(Path.Combine(strFolder, "a.mkv"), Path.Combine(strOther, "c.mkv"))
        frm.btConversion.PerformClick()
        frm.tbConversion_Folder.Text = strOther
        frm.btConversion_Search.PerformClick()
        frm.lvConversion_MKV.Items(0).Selected = True
        Raise(frm.cmLV, "SetSourceControl", frm.lvConversion_MKV)
        Raise(frm.cmLV, "OnOpening", New ComponentModel.CancelEventArgs)
        Assert.True(frm.miOptimize_OpenFilePath.Enabled)
        click(frm.miOptimize_OpenFilePath)
        Assert.Equal(strOther, waitFor(Path.Combine(strTools, "explorer.exe.txt")))

        ' The size column sorts by the byte count; a second click turns the order round.
        Raise(frm.lvOptimize_MKV, "OnColumnClick", New ColumnClickEventArgs(1))
        ' b.mkv is the smaller file, so the first click puts it first.
        Assert.Equal("b.mkv", frm.lvOptimize_MKV.Items(0).Text)
        Raise(frm.lvOptimize_MKV, "OnColumnClick", New ColumnClickEventArgs(1))
        Assert.Equal("a.mkv", frm.lvOptimize_MKV.Items(0).Text)
        frm.Close()
    End Sub
End Class
