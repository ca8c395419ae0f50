Imports System.Reflection
Imports MKV_Optimizer_v3

''' <summary>
''' Makes the media the tests read, with Debian's ffmpeg and mkvmerge, and starts frmMain in this
''' process as the program does, with the MKVToolNix and FFmpeg folders pointed at stubs/.
''' </summary>
Module Harness
    Public ReadOnly Stubs As String = FindStubs()

    Private Function FindStubs() As String
        Dim strDir As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(strDir, "stubs"))
            strDir = Path.GetDirectoryName(strDir.TrimEnd("/"c))
        Loop
        Return Path.Combine(strDir, "stubs")
    End Function

    Public Function RunTool(strProgram As String, strArguments As String, Optional strDir As String = "") As String
        Dim pro As New Process
        pro.StartInfo.FileName = strProgram
        pro.StartInfo.Arguments = strArguments
        pro.StartInfo.WorkingDirectory = strDir
        pro.StartInfo.UseShellExecute = False
        pro.StartInfo.RedirectStandardOutput = True
        pro.Start()
        Dim strOut As String = pro.StandardOutput.ReadToEnd
        pro.WaitForExit()
        Return strOut
    End Function

    Public Function NewFolder() As String
        Dim strDir As String = Path.Combine(Path.GetTempPath, "mkvopt-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(strDir)
        Return strDir
    End Function

    ''' <summary>
    ''' A film of 3 s: video (id 0), AAC audio ger "Deutsch" (1), eng (2), und (3); subtitles ger
    ''' forced (4) and eng (5); title "Titel"; one attachment. With bolSubtitleFirst the subtitles
    ''' come before the audio, so the ids are not in the order video, audio, subtitles.
    ''' </summary>
    Public Function MakeMkv(strFolder As String, strName As String, Optional bolSubtitleFirst As Boolean = False) As String
        Dim strWork As String = NewFolder()
        RunTool("/usr/bin/ffmpeg", "-loglevel error -f lavfi -i testsrc=duration=3:size=320x240:rate=25 -f lavfi -i sine=duration=3 -f lavfi -i sine=frequency=660:duration=3 -f lavfi -i sine=frequency=880:duration=3 -map 0 -map 1 -map 2 -map 3 -c:v libx264 -c:a aac -metadata:s:a:0 language=ger -metadata:s:a:0 title=Deutsch -metadata:s:a:1 language=eng -metadata:s:a:2 language=und base.mkv", strWork)
        File.WriteAllText(Path.Combine(strWork, "de.srt"), "1" & vbLf & "00:00:00,500 --> 00:00:02,000" & vbLf & "Hallo" & vbLf)
        File.WriteAllText(Path.Combine(strWork, "en.srt"), "1" & vbLf & "00:00:00,500 --> 00:00:02,000" & vbLf & "Hello" & vbLf)
        File.WriteAllText(Path.Combine(strWork, "notes.txt"), "notes")
        Dim strOut As String = Path.Combine(strFolder, strName)
        Dim strSubs As String = "--language 0:ger --forced-display-flag 0:1 de.srt --language 0:eng en.srt"
        Dim strArgs As String = If(bolSubtitleFirst, "--no-audio base.mkv " & strSubs & " --no-video base.mkv", "base.mkv " & strSubs)
        RunTool("/usr/bin/mkvmerge", "-q -o """ & strOut & """ --title Titel " & strArgs & " --attachment-mime-type text/plain --attach-file notes.txt", strWork)
        Directory.Delete(strWork, True)
        Return strOut
    End Function

    Private Function Identify(strFile As String) As Object
        Return New System.Web.Script.Serialization.JavaScriptSerializer().DeserializeObject(RunTool("/usr/bin/mkvmerge", "-J """ & strFile & """"))
    End Function

    ''' <summary>
    ''' What mkvmerge reads back from a file: one entry a track in the file's order, "type language",
    ''' then " default" and " forced" where those flags are set.
    ''' </summary>
    Public Function Tracks(strFile As String) As String()
        Return CType(Identify(strFile)("tracks"), Object()).Select(Function(t) String.Format("{0} {1}{2}{3}", t("type"), t("properties")("language"), If(t("properties")("default_track"), " default", ""), If(t("properties")("forced_track"), " forced", ""))).ToArray
    End Function

    ''' <summary>Title, names, attachments and tags, as mkvmerge reads them.</summary>
    Public Function Meta(strFile As String) As String
        Dim oJson As Object = Identify(strFile)
        Dim strNames As String = String.Join(",", CType(oJson("tracks"), Object()).Select(Function(t) If(t("properties").ContainsKey("track_name"), t("properties")("track_name"), "")))
        Return String.Format("title={0} names={1} attachments={2} tags={3}", If(oJson("container")("properties").ContainsKey("title"), oJson("container")("properties")("title"), ""), strNames, oJson("attachments").Length, oJson("track_tags").Length + oJson("global_tags").Length)
    End Function

    ''' <summary>Searches the folder on the Optimize page and ticks every file found.</summary>
    Public Sub SearchAndTick(frm As frmMain, strFolder As String)
        frm.tbOptimize_Folder.Text = strFolder
        frm.btOptimize_Search.PerformClick()
        For Each itm As ListViewItem In frm.lvOptimize_MKV.Items
            itm.Checked = True
        Next
    End Sub

    ''' <summary>
    ''' Writes the settings file the program reads at start, then opens frmMain as the program does.
    ''' </summary>
    Public Function StartMain(Optional setup As Action(Of cSettings) = Nothing) As frmMain
        SetVars()
        Dim oSettings As New cSettings With {.Path_MKVToolnix = Stubs, .Path_FFmpeg = Stubs}
        If setup IsNot Nothing Then setup(oSettings)
        Serialize(Dateien.Settings, oSettings)
        Silent = True
        Dim frm As New frmMain
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Public Function Ctl(Of T As Control)(frm As Form, strName As String) As T
        Return DirectCast(frm.Controls.Find(strName, True)(0), T)
    End Function

    ''' <summary>Calls a protected or private member, such as a control's OnDoubleClick.</summary>
    Public Sub Raise(target As Object, strMethod As String, ParamArray args As Object())
        target.GetType.GetMethod(strMethod, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, args)
    End Sub

    ''' <summary>Runs the action while a timer does the other step once, at its first tick inside the run.</summary>
    Public Sub OnceDuring(action As Action, during As Action)
        Dim tm As New Timer With {.Interval = 1}
        AddHandler tm.Tick, Sub()
                                tm.Stop()
                                during()
                            End Sub
        tm.Start()
        action()
        tm.Stop()
    End Sub

    ''' <summary>
    ''' Runs the action while a timer answers the first dialog it opens with the given button, and
    ''' returns that dialog's title ("" when none opened).
    ''' </summary>
    Public Function AnswerDialog(action As Action, Optional answer As Action(Of Form) = Nothing) As String
        Dim strTitle As String = ""
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each frm As Form In Application.OpenForms
                                    If frm.Modal Then
                                        tm.Stop()
                                        strTitle = frm.Text
                                        If answer Is Nothing Then frm.DialogResult = DialogResult.Yes Else answer(frm)
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
        action()
        tm.Stop()
        Return strTitle
    End Function
End Module
