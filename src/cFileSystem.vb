' Walks a folder tree and collects every file whose extension matches one of the given patterns,
' together with the distinct folders that hold such files, into one cDirInfo. A stack of pending
' folders replaces recursion: each popped folder is scanned for files, then its subfolders are
' pushed unless subfolder search is off. The optional label shows the folder being scanned. Any
' exception while handling a folder is swallowed, so that folder's remaining files and all its
' subfolders are skipped, and the files already collected are kept.
Imports System.IO

Public Class cFileSystem
    Public Shared Function GetFilesRecursive(ByVal initial As String, ByVal sPatterns() As String,
                                             Optional ByVal lbStatus As Label = Nothing,
                                             Optional ByVal SubFolder As Boolean = True) As cDirInfo

        Dim li As New cDirInfo
        li.Dateinamen = New List(Of String)
        li.Verzeichnisnamen = New List(Of String)

        Dim sDir As New Stack(Of String)

        sDir.Push(initial)

        While sDir.Count > 0
            Dim dir = sDir.Pop

            Try
                ' Pumping messages here keeps the window repainting while a large tree is being
                ' scanned.
                If IsNothing(lbStatus) = False Then
                    lbStatus.Text = String.Format("{0} {1}", Lang.Searching_in_Folder, dir)
                    lbStatus.Refresh()
                    Application.DoEvents()
                End If

                For Each strDatei In (IO.Directory.GetFiles(dir, "*.*"))
                    For Each sp In sPatterns
                        ' GetExtension includes the leading dot, so patterns must be given as
                        ' ".mkv" rather than "mkv"; both sides are lower-cased, so the match
                        ' ignores case.
                        If Path.GetExtension(strDatei).ToLower = sp.ToLower Then
                            li.Dateinamen.Add(strDatei)
                            If li.Verzeichnisnamen.Contains(dir) = False Then
                                li.Verzeichnisnamen.Add(dir)
                            End If
                        End If
                    Next
                Next

                ' Files directly inside a recycle bin path are still collected, but its subfolders
                ' are never descended into.
                If dir.ToLower.IndexOf("$recycle.bin", StringComparison.Ordinal) = -1 Then

                    Dim sDirs() As String = IO.Directory.GetDirectories(dir)
                    ' Sorting before pushing onto a stack means the alphabetically last subfolder
                    ' is popped and scanned first.
                    Array.Sort(sDirs)
                    For Each strNewDir In sDirs
                        ' With SubFolder False nothing is pushed, so only the initial folder is
                        ' scanned.
                        If SubFolder = True Then sDir.Push(strNewDir)
                    Next

                End If
            Catch ex As Exception

            End Try
        End While
        Return li
    End Function
End Class
