Imports MKV_Optimizer_v3

''' <summary>
''' Start of frmMain: the language file, the log slots and the page buttons, each run as the program
''' starts.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub Start_WritesSettingsLanguageAndLog_AndShowsMkvToolNixVersion()
        Dim frm As frmMain = StartMain()
        frm.Close()
        ' Read before the second start, since that start begins a new log under the same name, and
        ' the first start's log should move to slot 1.
        Dim strOldLog As String = File.ReadAllText(Dateien.LOG_Protokollierung)
        frm = StartMain()

        ' The version shown comes from the mkvmerge in Stubs, the folder StartMain sets.
        Assert.StartsWith("MKVToolNix: v", frm.lbMKVVer.Text)
        Assert.True(File.Exists(Dateien.Settings))
        Assert.Contains("Waiting for user...", File.ReadAllText(Dateien.Language))
        Assert.Contains("[START", File.ReadAllText(Dateien.LOG_Protokollierung))
        ' The log of the start before has moved to slot 1.
        Assert.Equal(strOldLog, File.ReadAllText(String.Format(Path.Combine(Ordner.Logging, Dateien.LOG_Protokollierungen), 1)))
        frm.Close()
    End Sub

    ''' <summary>
    ''' A timer beside the context menu in a form's components. Mono's ContextMenuStrip(container) does
    ''' not add the menu to the container, so it is added here as .NET does.
    ''' </summary>
    <Fact>
    Public Sub Language_ComponentsWithATimer_TextsTheMenu()
        ' SetVars sets up the paths in Dateien before Get_Language writes the language file.
        SetVars()
        Dim cnt As New ComponentModel.Container
        ' The timer goes into the container before the menu, so the components hold something
        ' other than the menu.
        Dim tm As New Timer(cnt)
        Dim cm As New ContextMenuStrip
        cnt.Add(cm)
        cm.Items.Add(New ToolStripMenuItem("Open") With {.Name = "miTest_Open"})
        ' The form is named frmTest so its entries are keyed "frmTest.<item name>".
        Get_Language(New Form With {.Name = "frmTest"}, cnt.Components)

        Assert.Contains("<frmTest.miTest_Open Value=""Open""", File.ReadAllText(Dateien.Language))
    End Sub

    <Fact>
    Public Sub Navigation_ButtonsOpenTheirPage()
        Dim frm As frmMain = StartMain()
        frm.btSettings.PerformClick()
        Assert.Same(frm.tpSettings, frm.tcMain.SelectedTab)
        frm.btOptimize.PerformClick()
        Assert.Same(frm.tpOptimize, frm.tcMain.SelectedTab)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Navigation_ToAPageRemovedDuringARemux_OpensNothing_AndTheRemuxEnds()
        Dim strFolder As String = NewFolder()
        Dim strFile As String = MakeMkv(strFolder, "film.mkv")
        Dim frm As frmMain = StartMain()
        SearchAndTick(frm, strFolder)
        frm.tbOptimize_Audio.Text = "ger"
        ' Filled in at the timer tick inside the run.
        Dim bolPageThere As Boolean = True
        Dim exClick As Exception = Nothing
        OnceDuring(Sub() frm.btOptimize_Convert.PerformClick(),
                   Sub()
                       ' Records whether the Settings page is in the tab control while the remux
                       ' runs.
                       bolPageThere = frm.tcMain.TabPages.Contains(frm.tpSettings)
                       Try
                           ' The click is caught here so that an error shows in the asserts
                           ' instead of escaping from the timer's Tick.
                           frm.btSettings.PerformClick()
                       Catch ex As Exception
                           exClick = ex
                       End Try
                   End Sub)

        ' During the run the page was gone and the click raised nothing, yet the remux still ended
        ' with a .bak and one audio track.
        Assert.False(bolPageThere)
        Assert.Null(exClick)
        Assert.Equal({strFile, strFile & ".bak"}, Directory.GetFiles(strFolder).OrderBy(Function(f) f))
        Assert.Equal(1, Tracks(strFile).Count(Function(t) t.StartsWith("audio")))
        ' After the run the Settings page is back and its button opens it.
        frm.btSettings.PerformClick()
        Assert.Same(frm.tpSettings, frm.tcMain.SelectedTab)
        frm.Close()
    End Sub

    ''' <summary>
    ''' A first start without the FFmpeg folder: the shipped profile names ffmpeg.exe as it came,
    ''' so no profile is listed and Load removes the Convert page.
    ''' </summary>
    <Fact>
    Public Sub Navigation_ConvertPageRemovedByLoad_StaysRemovedAfterARemux()
        Dim strFolder As String = NewFolder()
        MakeMkv(strFolder, "film.mkv")
        SetVars()
        Dim strShipped As String = Path.Combine(Ordner.Profiles, "AC3.audio.xml")
        Dim ac As Audioconversion = GetAudioConversion_Lang(strShipped)
        ac.Filename = "ffmpeg.exe"
        ' The shipped AC3 profile is saved with "ffmpeg.exe" as its file name before frmMain
        ' starts with no FFmpeg folder.
        SetAudioConversion_Lang(strShipped, ac)
        Dim frm As frmMain = StartMain(Sub(s) s.Path_FFmpeg = "")
        Assert.False(frm.tcMain.TabPages.Contains(frm.tpConversion))
        SearchAndTick(frm, strFolder)
        ' A remux runs before the Convert button is tried, so the check covers the page staying
        ' removed after it.
        frm.btOptimize_Convert.PerformClick()
        frm.btConversion.PerformClick()
        ' The Convert button opens nothing, and the Optimize page stays selected.
        Assert.Same(frm.tpOptimize, frm.tcMain.SelectedTab)
        frm.Close()
    End Sub
End Class

Public Class MediaTests
    <Fact>
    Public Sub GetMediaInfo_ReadsTracksLanguagesForcedAndAttachments()
        Dim strFile As String = MakeMkv(NewFolder(), "film.mkv")
        ' CMedia reads the film through the tools in Stubs, given as MkvPfad.
        Dim mInfo As CMediaInfo = New CMedia With {.MkvPfad = Stubs}.GetMediaInfo(strFile)

        Assert.Equal("film.mkv", mInfo.Filename)
        Assert.Equal(New FileInfo(strFile).Length, mInfo.Filesize)
        Assert.InRange(mInfo.Duration, 2.9, 3.2)
        Assert.Equal(0, mInfo.Video.Single.TrackId)
        Assert.Equal(New Size(320, 240), mInfo.Video.Single.Pixel)
        ' The eng and und tracks were made without a title, so their names are empty.
        Assert.Equal({"1-ger-Deutsch", "2-eng-", "3-und-"}, mInfo.Audio.Select(Function(a) a.TrackId & "-" & a.Language & "-" & a.Name))
        Assert.All(mInfo.Audio, Sub(a) Assert.Equal("A_AAC", a.CodecId))
        Assert.Equal(1, mInfo.Audio(0).Channel)
        Assert.Equal(44100, mInfo.Audio(0).SampleFreq)
        ' Subtitle 4 was made with the forced flag, 5 without.
        Assert.Equal({"4-ger-True", "5-eng-False"}, mInfo.Subtitles.Select(Function(s) s.TrackId & "-" & s.Language & "-" & s.Forced))
        ' The track statistics tags that follow the tracks give no track a name.
        Assert.Equal("", mInfo.Subtitles(1).Name)
        Assert.Equal(1, mInfo.Attachments.Count)
    End Sub
End Class

Public Class OptimizeSearchTests
    <Fact>
    Public Sub Search_ListsEveryFileWithSizeLengthAudioAndSubtitles()
        Dim strFolder As String = NewFolder()
        MakeMkv(strFolder, "a.mkv")
        Directory.CreateDirectory(Path.Combine(strFolder, "sub"))
        ' A .mk3d file in a subfolder is listed too.
        MakeMkv(Path.Combine(strFolder, "sub"), "b.mk3d")
        Dim frm As frmMain = StartMain()
        frm.tbOptimize_Folder.Text = strFolder
        frm.btOptimize_Search.PerformClick()

        Assert.Equal({"a.mkv", "b.mk3d"}, frm.lvOptimize_MKV.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(s) s))
        Dim itm As ListViewItem = frm.lvOptimize_MKV.Items(0)
        Assert.EndsWith(" KB", itm.SubItems(1).Text)
        Assert.Equal("00:00:03", itm.SubItems(2).Text)
        ' Audio entries read "id-lang (name, codec)", without the name where none is set, joined
        ' by ",  ". Subtitles are joined by ", ", with "-F" on the forced one.
        Assert.Equal("1-ger (Deutsch, A_AAC),  2-eng (A_AAC),  3-und (A_AAC)", itm.SubItems(3).Text)
        Assert.Equal("4-ger-F (S_TEXT/UTF8), 5-eng (S_TEXT/UTF8)", itm.SubItems(4).Text)
        ' Search fills the audio box with each language it finds, and the codec box with the
        ' subtitle codecs.
        Assert.Equal("ger, eng, und", frm.tbOptimize_Audio.Text)
        Assert.Equal("S_TEXT/UTF8", frm.tbOptimize_SubtitleCodecs.Text)
        frm.Close()
    End Sub
End Class
