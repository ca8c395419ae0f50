' Locates MKVToolNix, reads its version and compares it with the latest version announced online.
' SearchMkvToolNix tries the program folder and then the two Program Files folders, taking the
' first that holds both mkvinfo.exe and mkvmerge.exe, and passes it to GetMkvToolNixVersion. That
' function runs mkvmerge --version, formats the reported version, ends the program when the major
' version is below 21, and uses Download to fetch the current version text.
Imports System.IO
Imports System.Net

Module mExternalPrograms
    Public Function SearchMkvToolNix() As String
        Dim folders As String() = {Path.GetDirectoryName(Application.ExecutablePath),
                                    Path.Combine(Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles), "MKVToolNix"),
                                    Path.Combine(Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFilesX86), "MKVToolNix")}
        Dim sFolder As String = ""
        For Each folder As String In folders
            If Not IsMkvToolNix(folder) Then Continue For
            sFolder = folder
            Exit For
        Next

        ' The returned text is discarded; the call matters for the check that stops the program on
        ' versions below 21. When no folder matched, sFolder is empty and the call returns at
        ' once.
        GetMkvToolNixVersion(sFolder)
        Return sFolder
    End Function

    Public Function IsMkvToolNix(strPath As String) As Boolean
        Return File.Exists(Path.Combine(strPath, "mkvinfo.exe")) AndAlso File.Exists(Path.Combine(strPath, "mkvmerge.exe"))
    End Function

    Public Function GetMkvToolNixVersion(sFolder As String) As String
        If sFolder = "" Then Return ""
        Dim myProcess As New Process()

        With myProcess.StartInfo
            .UseShellExecute = False
            .RedirectStandardOutput = True
            .RedirectStandardError = True
            .CreateNoWindow = True
            .WorkingDirectory = Application.StartupPath
            .FileName = Path.Combine(sFolder, "mkvmerge.exe")
            .Arguments = "--version"
        End With

        myProcess.Start()
        Dim sr As String = ""
        Try
            ' Reading the output to the end before WaitForExit keeps the child process from
            ' blocking on a full pipe.
            sr = myProcess.StandardOutput.ReadToEnd
            myProcess.WaitForExit()
        Catch ex As Exception

        End Try
        myProcess.Dispose()

        Dim sVersion As String = ""
        ' Example: "mkvmerge v80.0 ('Name') 64-bit" becomes "v80.0 ('Name') 64-bit" after the
        ' first space, then "v80.0, 64-bit" once the parenthesized part is cut out, giving
        ' "MKVToolNix: v80.0, 64-bit".
        For Each line As String In sr.Split(New String() {vbNewLine}, StringSplitOptions.None)
            ' Only the first line starting with "mkvmerge" is used.
            If Not line.ToLower.StartsWith("mkvmerge") Then Continue For
            line = line.Substring(line.IndexOf(" ", StringComparison.Ordinal) + 1)
            If line.Contains("(") AndAlso line.Contains(")") Then
                line = line.Substring(0, line.IndexOf("(")).Trim & ", " & line.Substring(line.LastIndexOf(")") + 1).Trim
            End If
            sVersion = String.Format("MKVToolNix: {0}", line)

            ' The major number is the text before the first dot with every "v" removed: "v80.0,
            ' 64-bit" gives 80.
            If CInt(line.Replace("v", "").Split("."c)(0)) < 21 Then
                MsgHinweis(Lang.MKVToolNix_Wrong_Version)
                ' End stops the program here; Application.Exit would only close the forms and
                ' let the start run on with the old tools.
                End
            End If

            ' The reply must start with "# Version "; the word after it up to the next space is
            ' the latest version, so "# Version 81.0 released" gives "81.0". Any other reply,
            ' including the empty text Download returns on failure, keeps the local version text.
            Dim strVersion As String = Download("https://www.updates.example/mkvtoolnix.php")
            If Not strVersion.StartsWith("# Version") Then Exit For
            strVersion = strVersion.Substring("# Version ".Length)
            If strVersion = "" Then Exit For
            strVersion = strVersion.Substring(0, strVersion.IndexOf(" "))
            ' When the local line already contains "v" plus that version, the local text is
            ' returned; otherwise the result announces the newer version.
            If line.Contains("v" & strVersion) Then Exit For

            sVersion = String.Format(Lang.MKVToolNix_New_Version, strVersion)
            Exit For
        Next

        Return sVersion
    End Function

    ''' <summary>
    ''' Returns the whole response body as text, with gzip or deflate decoded, or an empty string on
    ''' any error.
    ''' </summary>
    Public Function Download(URL As String) As String
        Try

            Dim req As HttpWebRequest = DirectCast(WebRequest.Create(URL), HttpWebRequest)
            req.AutomaticDecompression = DecompressionMethods.GZip Or DecompressionMethods.Deflate
            ' Get the originating Response object

            Return New StreamReader(req.GetResponse.GetResponseStream()).ReadToEnd
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Module
