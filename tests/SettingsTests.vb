Imports MKV_Optimizer_v3

''' <summary>
''' Drives the Settings page through frmMain, and reads the settings back from Dateien.Settings or
''' from a second frmMain.
''' </summary>
Public Class SettingsTests
    <Fact>
    Public Sub DeleteAndRename_ExcludeEachOther()
        Dim frm As frmMain = StartMain(Sub(s) s.Copy_File_to_new_Folder = True)
        frm.btSettings.PerformClick()
        Dim cbDelete As CheckBox = Ctl(Of CheckBox)(frm, "cbSettings_Delete")
        Dim cbRename As CheckBox = Ctl(Of CheckBox)(frm, "cbSettings_RenameFile")
        ' Whichever of the two boxes is ticked last clears the other.
        cbDelete.Checked = True
        cbRename.Checked = True
        Assert.False(cbDelete.Checked)
        cbDelete.Checked = True
        Assert.False(cbRename.Checked)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Settings_AreSavedOnPageChangeAndClose_AndReadBackAtStart()
        Dim strNewFolder As String = NewFolder()
        Dim frm As frmMain = StartMain()
        frm.btSettings.PerformClick()
        Ctl(Of RadioButton)(frm, "rbSettings_NewFolder").Checked = True
        Assert.True(frm.pnSettings_CreateFileFolder.Enabled)
        frm.tbSettings_NewFolder.Text = strNewFolder
        Ctl(Of CheckBox)(frm, "cbSettings_CleanUp").Checked = False
        Assert.False(frm.tlpSettings_Metatags.Enabled)
        Ctl(Of CheckBox)(frm, "cbSettings_Remove_Tags").Checked = False
        frm.tbSettings_Undefined.Text = "ger"
        frm.tbSettings_KeepLang_Audio.Text = "ger, eng"
        ' Changing page saves the settings, so the file read here already holds the choices made
        ' above: the new-folder option gives Copy_File_to_new_Folder and no Rename_File.
        frm.btOptimize.PerformClick()
        Dim oSaved As cSettings = DirectCast(DeSerialize(Dateien.Settings, New cSettings), cSettings)
        Assert.True(oSaved.Copy_File_to_new_Folder)
        Assert.False(oSaved.Rename_File)
        Assert.Equal("ger, eng", oSaved.Keep_Language_Audio)
        ' Ticked only after that save, so only the save on Close can bring it to the next start.
        Ctl(Of CheckBox)(frm, "cbSettings_StartAutomatic").Checked = True
        frm.Close()

        ' A new frmMain, opened without StartMain, reads the settings file that the Close above
        ' wrote.
        frm = New frmMain
        frm.Show()
        Assert.True(Ctl(Of RadioButton)(frm, "rbSettings_NewFolder").Checked)
        Assert.Equal(strNewFolder, frm.tbSettings_NewFolder.Text)
        Assert.False(Ctl(Of CheckBox)(frm, "cbSettings_CleanUp").Checked)
        Assert.False(Ctl(Of CheckBox)(frm, "cbSettings_Remove_Tags").Checked)
        ' Remove_Title stays ticked although Remove_Tags was cleared, so each box is kept by
        ' itself.
        Assert.True(Ctl(Of CheckBox)(frm, "cbSettings_Remove_Title").Checked)
        Assert.Equal("ger", frm.tbSettings_Undefined.Text)
        Assert.True(Ctl(Of CheckBox)(frm, "cbSettings_StartAutomatic").Checked)
        Assert.Equal(Stubs, frm.tbMKVToolnix.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub FolderButtons_TakeAFolderWithTheTools_AndRefuseOneWithout()
        Dim strEmpty As String = NewFolder()
        Dim frm As frmMain = StartMain(Sub(s) s.Path_FFmpeg = "")
        frm.btSettings.PerformClick()
        ' The dialog opens on the folder in the box; OK takes it.
        Dim ok = Sub(f As Form) f.DialogResult = DialogResult.OK
        frm.tbFFMPEG.Text = Stubs
        AnswerDialog(Sub() frm.btSettings_Folder_FFMPEG.PerformClick(), ok)
        ' A folder holding the tools is taken with a trailing "\" added, while a folder without
        ' them leaves the box empty.
        Assert.Equal(Stubs & "\", frm.tbFFMPEG.Text)
        frm.tbFFMPEG.Text = strEmpty
        AnswerDialog(Sub() frm.btSettings_Folder_FFMPEG.PerformClick(), ok)
        Assert.Equal("", frm.tbFFMPEG.Text)

        frm.tbMKVToolnix.Text = strEmpty
        ' The same check for MKVToolNix, in the opposite order, so the box ends on Stubs.
        AnswerDialog(Sub() frm.btSettings_Folder_MKVToolNix.PerformClick(), ok)
        Assert.Equal("", frm.tbMKVToolnix.Text)
        frm.tbMKVToolnix.Text = Stubs
        AnswerDialog(Sub() frm.btSettings_Folder_MKVToolNix.PerformClick(), ok)
        Assert.Equal(Stubs & "\", frm.tbMKVToolnix.Text)
        frm.Close()
    End Sub
End Class
