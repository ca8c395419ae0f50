Imports MKV_Optimizer_v3

''' <summary>
''' Runs the built program as a separate mono process with a folder argument, from a private copy of
''' its files and a settings file that turns on automatic optimizing and keeps only German audio and
''' subtitles, then checks that standard error shows no exception, that both files end with the
''' expected tracks and that b.mkv left a backup.
''' </summary>
Public Class CommandLineTests
    <Fact>
    Public Sub FolderArgument_WithStartAutomatically_ConvertsEveryFileAndEnds()
        ' The program in a folder of its own, with its own settings file.
        Dim strApp As String = NewFolder()
        Dim strBin As String = Path.GetDirectoryName(GetType(frmMain).Assembly.Location)
        For Each strFile In Directory.GetFiles(strBin, "MKVOptimizerv3.*").Concat(Directory.GetFiles(strBin, "System.*.dll"))
            File.Copy(strFile, Path.Combine(strApp, Path.GetFileName(strFile)))
        Next
        Serialize(Path.Combine(strApp, "MKVOptimizerv3.Settings.xml"), New cSettings With {.Path_MKVToolnix = Stubs, .Optimize_Automatic = True,
                  .Keep_Language_Only = True, .Keep_Language_Audio = "ger", .Keep_Language_Subtitle = "ger"})
        Dim strFolder As String = NewFolder()
        MakeMkv(strFolder, "a.mkv")
        MakeMkv(strFolder, "b.mkv")

        Dim pro As New Process
        pro.StartInfo.FileName = "mono"
        pro.StartInfo.Arguments = """" & Path.Combine(strApp, "MKVOptimizerv3.exe") & """ """ & strFolder & """"
        pro.StartInfo.UseShellExecute = False
        pro.StartInfo.RedirectStandardError = True
        pro.Start()
        ' Standard error is read to the end before waiting, so a full redirected pipe cannot block
        ' the process; the 60-second wait fails the test if it never exits.
        Dim strErrors As String = pro.StandardError.ReadToEnd
        Assert.True(pro.WaitForExit(60000))

        ' Mono's X11 backend may warn about the locale; an error of the program shows as an exception.
        Assert.DoesNotContain("Exception", strErrors)
        Assert.All({"a.mkv", "b.mkv"}, Sub(f) Assert.Equal("video und|audio ger default|subtitles ger default forced", String.Join("|", Tracks(Path.Combine(strFolder, f)))))
        Assert.True(File.Exists(Path.Combine(strFolder, "b.mkv.bak")))
    End Sub
End Class
