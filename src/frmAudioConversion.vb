''' <summary>
''' Edits one audio conversion profile. On load, a non-empty Profile path is read through
''' GetAudioConversion_Lang to fill the fields; otherwise the fields are blanked and the first
''' program is chosen. OK writes the fields back through SetAudioConversion_Lang, deriving a path
''' from the profile name when Profile was empty. The context menus insert each item's Tag text at
''' the caret of the command line or output box.
''' </summary>
Public Class frmAudioConversion

    'Profilepfad (=Profilname)
    Public Property Profile As String = ""

    Private Sub frmAudioConversion_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Get_Language(Me, components.Components)

        cbProgram.Items.Clear()
        cbProgram.Items.Add("ffmpeg.exe")

        ' The comparison binds first, so this is true only when Profile is non-empty.
        If Profile = "" = False Then
            Dim tmpProfile = GetAudioConversion_Lang(Profile)
            tbProfilename.Text = tmpProfile.Name
            tbDescription.Text = tmpProfile.Description
            tbCommandline.Text = tmpProfile.Arguments
            tbOutputfile.Text = tmpProfile.Outputfile
            ' Only the file name part of the stored program path is shown.
            cbProgram.Text = IO.Path.GetFileName(tmpProfile.Filename)
        Else
            tbProfilename.Text = ""
            tbDescription.Text = ""
            tbCommandline.Text = ""
            tbOutputfile.Text = ""

            ' Index 0 is ffmpeg.exe, the single item added above.
            cbProgram.SelectedIndex = 0
        End If
    End Sub

    Private Sub btAbort_Click(sender As System.Object, e As System.EventArgs) Handles btAbort.Click
        Me.Close()
    End Sub

    Private Sub btOK_Click(sender As System.Object, e As System.EventArgs) Handles btOK.Click
        Dim TMPProfile As New Audioconversion

        TMPProfile.Name = tbProfilename.Text
        TMPProfile.Description = tbDescription.Text
        TMPProfile.Arguments = tbCommandline.Text
        TMPProfile.Outputfile = tbOutputfile.Text
        ' The combo text is saved as is, so Filename holds just a file name.
        TMPProfile.Filename = cbProgram.Text

        If Profile = "" Then
            ' An existing path is kept, so renaming overwrites the same file; a new profile named
            ' Mp3, with nothing to remove, becomes Mp3.audio.xml in Ordner.Profiles.
            Profile = IO.Path.Combine(Ordner.Profiles, RemoveIllegalFileNameChars(TMPProfile.Name, "") & ".audio.xml")
        End If

        SetAudioConversion_Lang(Profile, TMPProfile)

        Me.Close()
    End Sub

    Private Sub btCommandline_ContextMenu_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btCommandline_ContextMenu.MouseClick
        cmCLI.Show(sender, e.Location)
    End Sub

    Private Sub btOutput_ContextMenu_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btOutput_ContextMenu.MouseClick
        cmOutput.Show(sender, e.Location)
    End Sub

#Region "Contextmenuitems"
    Private Sub cmCLI_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmCLI.ItemClicked
        ' Each item's Tag holds the text to insert and must be set.
        InsertTag(tbCommandline, e.ClickedItem.Tag.ToString)
    End Sub

    Private Sub cmOutput_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmOutput.ItemClicked
        InsertTag(tbOutputfile, e.ClickedItem.Tag.ToString)
    End Sub

    Private Sub InsertTag(ByVal tb As TextBox, ByVal strText As String)
        Dim iSelection As Integer = tb.SelectionStart
        ' The text is split at the caret; a selection is not replaced.
        tb.Text = tb.Text.Substring(0, tb.SelectionStart) & strText & tb.Text.Substring(tb.SelectionStart)
        ' The caret lands just after the tag: caret 5 with a 4-character tag gives 9.
        tb.SelectionStart = strText.Length + iSelection
        tb.Focus()
    End Sub
#End Region
End Class
