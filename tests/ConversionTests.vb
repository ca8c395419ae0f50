Imports MKV_Optimizer_v3

''' <summary>
''' Drives frmMain in the test process through clicks and property settings: a folder search fills
''' the conversion list, a profile is chosen, items are checked and Convert runs, after which
''' results are read back with CMedia, mkvextract and the file system. Profiles are created through
''' frmAudioConversion or written with SetAudioConversion_Lang and reread with Lese_Profile. Tests
''' that add profile files in Ordner.Profiles or change the thread culture undo this in Finally
''' blocks, since that state outlives a single test.
''' </summary>
Public Class ConversionTests
    ''' <summary>
    ''' Must match the name of a profile that ships with the program; the first test checks that its
    ''' description begins with the AC3 re-encoding text.
    ''' </summary>
    Private Const ShippedProfile As String = "AC3 (640 kbit/s)"

    <Fact>
    Public Sub Convert_WithShippedProfile_ReencodesAudio_AddsStatistics_KeepsNameAndDates()
        Dim strFolder As String = NewFolder()
        Dim strFile As String = MakeMkv(strFolder, "film.mkv")
        Dim datOld As New Date(2001, 2, 3, 4, 5, 6)
        ' A fixed old write time lets the last assert show that conversion puts the source's date
        ' back on the result.
        File.SetLastWriteTime(strFile, datOld)
        Dim frm As frmMain = StartMain()
        frm.btConversion.PerformClick()
        frm.cbConversion_Profile.Text = ShippedProfile
        Assert.StartsWith("Re-encodes every audio track to AC3", frm.lbConversion_Description.Text)
        frm.tbConversion_Folder.Text = strFolder
        frm.btConversion_Search.PerformClick()
        Dim itm As ListViewItem = frm.lvConversion_MKV.Items.Cast(Of ListViewItem).Single
        Assert.Equal("0 - 320 x 240", itm.SubItems(1).Text)
        ' StartsWith leaves room for the third audio track that the check after conversion counts.
        Assert.StartsWith("1 - ger (A_AAC, 1, 44.1 KHz),  2 - eng (A_AAC, 1, 44.1 KHz)", itm.SubItems(2).Text)
        itm.Checked = True
        frm.btConversion_Convert.PerformClick()
        frm.Close()

        ' Only the source name remains, so no temporary or backup file is left beside it.
        Assert.Equal({strFile}, Directory.GetFiles(strFolder))
        Dim mInfo As CMediaInfo = New CMedia With {.MkvPfad = Stubs}.GetMediaInfo(strFile)
        Assert.Equal({"A_AC3", "A_AC3", "A_AC3"}, mInfo.Audio.Select(Function(a) a.CodecId))
        Assert.Equal(2, mInfo.Subtitles.Count)
        ' The NUMBER_OF_BYTES tag shows that track statistics were written into the converted
        ' file.
        Assert.Contains("NUMBER_OF_BYTES", RunTool("/usr/bin/mkvextract", """" & strFile & """ tags /dev/stdout"))
        Assert.Equal(datOld, File.GetLastWriteTime(strFile))
    End Sub

    ''' <summary>A user can click the Convert button again only where it is enabled.</summary>
    <Fact>
    Public Sub Convert_ClickedAgainDuringTheRun_ConvertsEachFileOnce()
        Dim strFolder As String = NewFolder()
        MakeMkv(strFolder, "a.mkv")
        MakeMkv(strFolder, "b.mkv")
        Dim frm As frmMain = StartMain()
        frm.btConversion.PerformClick()
        frm.cbConversion_Profile.Text = ShippedProfile
        frm.tbConversion_Folder.Text = strFolder
        frm.btConversion_Search.PerformClick()
        For Each itm As ListViewItem In frm.lvConversion_MKV.Items
            itm.Checked = True
        Next
        ' The second action presses Convert only while the button is enabled, as a user could; the
        ' asserts below need the button enabled again afterwards, each file present once, and all
        ' audio in AC3.
        OnceDuring(Sub() frm.btConversion_Convert.PerformClick(),
                   Sub()
                       If frm.btConversion_Convert.Enabled Then frm.btConversion_Convert.PerformClick()
                   End Sub)

        Assert.True(frm.btConversion_Convert.Enabled)
        frm.Close()
        Assert.Equal({"a.mkv", "b.mkv"}, Directory.GetFiles(strFolder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
        Assert.All(Directory.GetFiles(strFolder), Sub(f) Assert.Equal({"A_AC3", "A_AC3", "A_AC3"}, New CMedia With {.MkvPfad = Stubs}.GetMediaInfo(f).Audio.Select(Function(a) a.CodecId)))
    End Sub

    ''' <summary>Under an English culture a new profile is written without lang attributes; reading adds them.</summary>
    <Theory>
    <InlineData("")>
    <InlineData("en-US")>
    Public Sub ProfileDialog_AddEditDelete_AndPlaceholdersGoToTheCaret(strCulture As String)
        Dim ciOld As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' An empty name gives the invariant culture, so the theory runs once under it and once
        ' under en-US.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(strCulture)
        Try
            Dim strFolder As String = NewFolder()
            MakeMkv(strFolder, "film.mkv")
            Dim frm As frmMain = StartMain()
            frm.btConversion.PerformClick()
            ' The profile buttons are enabled once a search has found files.
            frm.tbConversion_Folder.Text = strFolder
            frm.btConversion_Search.PerformClick()
            ' Raising OnItemClicked with an item acts like choosing it from the placeholder
            ' context menu, which inserts at the text box's caret.
            Dim insert = Sub(cm As ContextMenuStrip, mi As ToolStripItem) Raise(cm, "OnItemClicked", New ToolStripItemClickedEventArgs(mi))
            AnswerDialog(Sub() frm.btConversion_Add.PerformClick(),
                         Sub(f)
                             Dim dlg = DirectCast(f, frmAudioConversion)
                             dlg.tbProfilename.Text = "Test MP3"
                             dlg.tbDescription.Text = "first"
                             dlg.tbCommandline.Text = "-y -i  -c:a libmp3lame"
                             ' The text has two spaces after -i; caret 6 falls between them, so
                             ' inserting the source placeholder yields "-y -i {source} -c:a
                             ' libmp3lame", as asserted below.
                             dlg.tbCommandline.SelectionStart = 6
                             insert(dlg.cmCLI, dlg.miCLI_Source)
                             dlg.tbOutputfile.Text = "-mp3"
                             ' With the caret at 0 of "-mp3", inserting filename and then
                             ' extension gives "{filename}{fileextension}-mp3", so each insertion
                             ' leaves the caret after the text it added.
                             dlg.tbOutputfile.SelectionStart = 0
                             insert(dlg.cmOutput, dlg.miOutput_Filename)
                             insert(dlg.cmOutput, dlg.miOutput_Extension)
                             dlg.btOK.PerformClick()
                             ' The dialog is kept for the next call; the edit must load its fields anew.
                             dlg.tbCommandline.Text = ""
                         End Sub)
            Assert.Contains("Test MP3", frm.cbConversion_Profile.Items.Cast(Of String))
            Dim strProfile As String = GetAudioConversion_File("Test MP3")
            ' Reading the saved file checks what was stored rather than what the dialog still
            ' shows.
            Dim ac As Audioconversion = GetAudioConversion_Lang(strProfile)
            Assert.Equal("-y -i {source} -c:a libmp3lame", ac.Arguments)
            Assert.Equal("{filename}{fileextension}-mp3", ac.Outputfile)
            ' The list has found ffmpeg.exe through the FFmpeg folder.
            Assert.Equal(Path.Combine(Stubs, "ffmpeg.exe"), ac.Filename)

            frm.cbConversion_Profile.Text = "Test MP3"
            Dim strShown As String = ""
            AnswerDialog(Sub() frm.btConversion_Edit.PerformClick(),
                         Sub(f)
                             Dim dlg = DirectCast(f, frmAudioConversion)
                             strShown = dlg.tbCommandline.Text
                             dlg.tbDescription.Text = "second"
                             dlg.btOK.PerformClick()
                         End Sub)
            ' strShown is taken as soon as the edit dialog opens, before anything is typed, so it
            ' reflects what the dialog loaded from the profile.
            Assert.Equal("-y -i {source} -c:a libmp3lame", strShown)
            ' The edit keeps the program, so the profile stays in the list.
            Assert.Contains("Test MP3", frm.cbConversion_Profile.Items.Cast(Of String))
            Assert.Equal(Path.Combine(Stubs, "ffmpeg.exe"), GetAudioConversion("Test MP3").Filename)
            frm.cbConversion_Profile.Text = "Test MP3"
            Assert.Equal("second", frm.lbConversion_Description.Text)
            ' The new description must reach the profile file itself, not only the label.
            Assert.Contains(">second</Description>", File.ReadAllText(strProfile))

            Silent = False
            ' Silent is turned off so the delete confirmation is shown; "Question" is the default
            ' MsgBox_Question_Title text.
            Assert.Equal("Question", AnswerDialog(Sub() frm.btConversion_Delete.PerformClick()))
            Silent = True
            Assert.DoesNotContain("Test MP3", frm.cbConversion_Profile.Items.Cast(Of String))
            ' Deleting a profile removes its file as well as its list entry.
            Assert.False(File.Exists(strProfile))
            frm.Close()
        Finally
            ' Restored even when an assert fails, since the culture is a thread setting that
            ' outlives this test.
            Threading.Thread.CurrentThread.CurrentCulture = ciOld
        End Try
    End Sub

    <Fact>
    Public Sub ProfileDialog_EmptyDescription_InAnotherLanguage_IsListed()
        Dim strFolder As String = NewFolder()
        MakeMkv(strFolder, "film.mkv")
        Dim ciOld As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' A German culture and an empty description field are the case under test.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Dim frm As frmMain = StartMain()
        Dim exOK As Exception = Nothing
        Try
            frm.btConversion.PerformClick()
            frm.tbConversion_Folder.Text = strFolder
            frm.btConversion_Search.PerformClick()
            AnswerDialog(Sub() frm.btConversion_Add.PerformClick(),
                         Sub(f)
                             Dim dlg = DirectCast(f, frmAudioConversion)
                             dlg.tbProfilename.Text = "Ohne Text"
                             dlg.tbCommandline.Text = "-y -i {source} -c:a ac3 {outputfile}"
                             dlg.tbOutputfile.Text = "{file}"
                             Try
                                 ' An exception from OK is kept instead of thrown so the dialog
                                 ' can still be closed; Assert.Null reports it afterwards.
                                 dlg.btOK.PerformClick()
                             Catch ex As Exception
                                 exOK = ex
                                 dlg.Close()
                             End Try
                         End Sub)
            Assert.Null(exOK)
            ' As the next start reads the profiles.
            Lese_Profile(frm.cbConversion_Profile)
            Assert.Contains("Ohne Text", frm.cbConversion_Profile.Items.Cast(Of String))
        Finally
            frm.Close()
            ' Profile files follow the pattern name.audio.xml in Ordner.Profiles and are deleted
            ' so later profile lists do not include this one.
            File.Delete(Path.Combine(Ordner.Profiles, "Ohne Text.audio.xml"))
            Threading.Thread.CurrentThread.CurrentCulture = ciOld
        End Try
    End Sub

    <Fact>
    Public Sub Search_AfterColumnSorts_ListsEveryFile()
        Dim strFolder As String = NewFolder()
        MakeMkv(strFolder, "a.mkv")
        MakeMkv(strFolder, "b.mkv")
        Dim frm As frmMain = StartMain()
        ' Names are sorted here so the check does not depend on the order a column sort leaves in
        ' the list.
        Dim listed = Function() String.Join(",", frm.lvConversion_MKV.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(t) t))
        frm.tbOptimize_Folder.Text = strFolder
        frm.btOptimize_Search.PerformClick()
        ' The Subtitles column, which the Convert list does not have.
        Raise(frm.lvOptimize_MKV, "OnColumnClick", New ColumnClickEventArgs(4))
        frm.btConversion.PerformClick()
        frm.tbConversion_Folder.Text = strFolder
        frm.btConversion_Search.PerformClick()
        Assert.Equal("a.mkv,b.mkv", listed())
        ' The Video column, which a new item has only once it is filled.
        Raise(frm.lvConversion_MKV, "OnColumnClick", New ColumnClickEventArgs(1))
        ' Searching again after sorting must still list both files once each.
        frm.btConversion_Search.PerformClick()
        Assert.Equal("a.mkv,b.mkv", listed())
        frm.Close()
    End Sub

    ''' <summary>
    ''' The output file is named after the profile's placeholders, with ".new" before the extension
    ''' when that gives the source's own name; the new file then takes the source's name.
    ''' </summary>
    <Theory>
    <InlineData("{filename}.ac3{fileextension}", "film.ac3.mkv")>
    <InlineData("{file}", "film.new.mkv")>
    Public Sub Convert_NamesTheOutputAfterTheProfile(strOutputfile As String, strExpected As String)
        ' An ffmpeg.exe that writes down the arguments it was given before it runs.
        Dim strTools As String = NewFolder()
        Dim strProgram As String = Path.Combine(strTools, "ffmpeg.exe")
        ' A shell script named ffmpeg.exe writes each argument on its own line to ffmpeg.exe.txt
        ' and then hands them unchanged to the real ffmpeg.
        File.WriteAllText(strProgram, "#!/bin/sh" & vbLf & "printf '%s\n' ""$@"" > """ & strProgram & ".txt""" & vbLf & "exec /usr/bin/ffmpeg ""$@""" & vbLf)
        RunTool("/bin/chmod", "+x """ & strProgram & """")
        Dim strFolder As String = NewFolder()
        Dim strFile As String = MakeMkv(strFolder, "film.mkv")
        Dim frm As frmMain = StartMain()
        Dim strProfile As String = Path.Combine(Ordner.Profiles, "Name test.audio.xml")
        Try
            ' Written straight to disk instead of through the dialog, so Lese_Profile must reload
            ' the list before the name can be chosen.
            SetAudioConversion_Lang(strProfile, New Audioconversion With {.Name = "Name test", .Description = "test", .Filename = strProgram,
                                    .Outputfile = strOutputfile, .Arguments = "-y -i {source} -map 0 -c copy -c:a ac3 {outputfile}"})
            Lese_Profile(frm.cbConversion_Profile)
            frm.btConversion.PerformClick()
            frm.tbConversion_Folder.Text = strFolder
            frm.btConversion_Search.PerformClick()
            frm.cbConversion_Profile.Text = "Name test"
            frm.lvConversion_MKV.Items(0).Checked = True
            frm.btConversion_Convert.PerformClick()
        Finally
            frm.Close()
            File.Delete(strProfile)
        End Try

        ' The last argument is the output path: "{filename}.ac3{fileextension}" gives
        ' film.ac3.mkv, while "{file}" gives film.mkv, the source's own name, so ".new" goes
        ' before the extension.
        Assert.Equal(Path.Combine(strFolder, strExpected), File.ReadAllLines(strProgram & ".txt").Last)
        ' Either way the output ends up under the source's name and nothing else stays in the
        ' folder.
        Assert.Equal({strFile}, Directory.GetFiles(strFolder))
        Assert.Contains("audio ger default", Tracks(strFile))
    End Sub
End Class
