' Prepares the main window and keeps it in step with the saved settings, the MKVToolNix tools and
' the media found on disk. On load, the form reads settings into the controls, checks the
' MKVToolNix folder and reads the conversion profiles. A single command-line argument that names
' an existing folder turns on a silent run: the form searches that folder and, when the automatic
' setting is on, converts every listed file and exits. Einstellungen_lesen and
' Einstellungen_Speichern copy values between the shared Settings object and the controls through
' one serialized file. RefreshMediaList_Optimize turns loMediaInfos into list rows and
' language/codec summaries, and LvResize then sizes the columns to fit that content.
Option Strict On
Option Explicit On
Imports System.IO
Imports System.Threading
Imports System.ComponentModel

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Events"


    ''' <summary>
    ''' The order of steps matters here. Settings must be read before the MKVToolNix check, because
    ''' that check reads tbMKVToolnix.Text. SetControls must run before any Status call, because it
    ''' assigns Lang.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetVars()
        ReNew_Protokoll()
        ' Both list views share one sorter instance, so they share whatever sort state it holds.
        lvOptimize_MKV.ListViewItemSorter = lvwColumnSorter
        lvConversion_MKV.ListViewItemSorter = lvwColumnSorter
        Call SetControls()

        ' Besides filling the controls, this also puts a command-line folder into
        ' tbOptimize_Folder, which the silent run below relies on.
        Call Einstellungen_lesen()
        'prüfen ob pfad vorhanden
        If Directory.Exists(tbMKVToolnix.Text) Then
            ' A saved folder is kept only if it exists and IsMkvToolNix accepts it; otherwise it
            ' is replaced by whatever SearchMkvToolNix returns. _media.MkvPfad and the version
            ' label both take that final value.
            If Not mExternalPrograms.IsMkvToolNix(tbMKVToolnix.Text) Then
                tbMKVToolnix.Text = mExternalPrograms.SearchMkvToolNix()
            End If

        Else
            tbMKVToolnix.Text = mExternalPrograms.SearchMkvToolNix()
        End If
        _media.MkvPfad = tbMKVToolnix.Text
        lbMKVVer.Text = mExternalPrograms.GetMkvToolNixVersion(_media.MkvPfad)

        TabControl_HideHeader(tcMain)

        ' Calls the Optimize button's click handler directly, so the same code as a real click
        ' runs at startup.
        btOptimize_Click(btOptimize, Nothing)

        Me.Text = String.Format("{0}, v{1}", My.Application.Info.Title, GetVersion(True))
        Me.Icon = Icon.ExtractAssociatedIcon(Application.ExecutablePath)
        lbCopyright.Text = My.Application.Info.Copyright
        lbVersion.Text = "v" & GetVersion(True)

        'Lese_Conversion_Profile
        mAudioConversion.Lese_Profile(cbConversion_Profile)
        ' With no conversion profiles, the conversion tab page is removed entirely rather than
        ' left empty.
        If cbConversion_Profile.Items.Count = 0 Then
            tcMain.TabPages.Remove(tpConversion)
        End If

        ' Folders restored from settings that no longer exist are blanked, so later searches and
        ' folder dialogs never start from a missing path.
        If Not Directory.Exists(tbOptimize_Folder.Text) Then
            tbOptimize_Folder.Text = ""
        End If
        If Not Directory.Exists(tbConversion_Folder.Text) Then
            tbConversion_Folder.Text = ""
        End If

        LvResize()

        ' Columns 1 and 2 are the size and duration columns named in SetControls, and they hold
        ' right-aligned numbers.
        lvOptimize_MKV.Columns(1).TextAlign = HorizontalAlignment.Right
        lvOptimize_MKV.Columns(2).TextAlign = HorizontalAlignment.Right


        Status(Lang.Waiting)

        ' Silent mode requires exactly one argument, and it must be an existing folder. Any other
        ' command line falls through to the normal Show below.
        If Cli.Count = 1 Then
            If Directory.Exists(Cli(0)) Then
                Silent = True
                Show()
                btOptimize_Search_Click(sender, Nothing)
                If Settings.Optimize_Automatic Then
                    ' Every found file is checked before the conversion handler runs, so nothing
                    ' is left out in automatic mode.
                    For Each itm As ListViewItem In lvOptimize_MKV.Items
                        itm.Checked = True
                    Next
                    btOptimize_Convert_Click(sender, Nothing)
                    Application.Exit()
                    ' The form is closed now and must not be shown again below.
                    Exit Sub
                End If
            End If
        End If
        Show()
        ' The returned count of checked items is not needed here; only the cleared progress panels
        ' matter.
        ResetProgress()
    End Sub
#End Region
#Region "Subs"
    Private Sub SetControls()
        lbMKVVer.Text = ""

        ' One paint handler serves both progress panels and draws whichever panel raised the
        ' event.
        AddHandler pnProgress_Complete.Paint, AddressOf pnProgress_Paint
        AddHandler pnProgress_File.Paint, AddressOf pnProgress_Paint

        'ColumnHeader setzen
        lvOptimize_MKV.Columns(0).Name = "chOptimize_Filename"
        lvOptimize_MKV.Columns(1).Name = "chOptimize_Size"
        lvOptimize_MKV.Columns(2).Name = "chOptimize_Duration"
        lvOptimize_MKV.Columns(3).Name = "chOptimize_Audio"
        lvOptimize_MKV.Columns(4).Name = "chOptimize_Subtitles"
        lvConversion_MKV.Columns(0).Name = "chConversation_Filename"
        lvConversion_MKV.Columns(1).Name = "chConversation_Video"
        lvConversion_MKV.Columns(2).Name = "chConversation_Audio"

        ' Lang is assigned here, and the Status call further down reads Lang.Waiting, so this line
        ' must stay before it.
        Lang = Get_Language(Me, components.Components)

        ' Centres the text box vertically on its label. Example: label Top 10 and Height 23, box
        ' Height 20, so Top = 10 + CInt(1.5) = 12, since CInt rounds 1.5 to the even number 2.
        tbSettings_Undefined.Top = lbSettings_UndifinedLanguage.Top + CInt((lbSettings_UndifinedLanguage.Height - tbSettings_Undefined.Height) / 2)
        ' These controls are laid out in a row, each starting 3 pixels after the previous one
        ' ends; the final check box sits 6 pixels after its label.
        nudOptimize_Audio.Left = lbOptimize_OnlyFiles.Left + lbOptimize_OnlyFiles.Width + 3
        lbOptimize_Audiostreams.Left = nudOptimize_Audio.Left + nudOptimize_Audio.Width + 3
        nudOptimize_Subtitle.Left = lbOptimize_Audiostreams.Left + lbOptimize_Audiostreams.Width + 3
        lbOptimize_Subtitlestreams.Left = nudOptimize_Subtitle.Left + nudOptimize_Subtitle.Width + 3
        cbOptimize_IgnoreEmptySubs.Left = lbOptimize_Subtitlestreams.Left + lbOptimize_Subtitlestreams.Width + 6

        cbSettings_StartAutomatic.Top = lbSettings_UndifinedLanguage.Top + lbSettings_UndifinedLanguage.Height + 6

        ' Setting index 0 raises the two SelectedIndexChanged handlers below, which enable the
        ' codec filter controls.
        cbOptimize_AudioType.SelectedIndex = 0
        cbOptimize_SubtitleType.SelectedIndex = 0

        Status(Lang.Waiting)

        'color
        pnNavigation.BackColor = Form_Colors.Navigation_Menu_Backcolor
        pnNavigation.ForeColor = Form_Colors.Navigation_Menu_Forecolor
        pnHeader.BackColor = Form_Colors.Top_Backcolor
        pnSelect.BackColor = Form_Colors.Top_Backcolor
        lbTitle.ForeColor = Form_Colors.Navigation_Title
        lbVersion.ForeColor = Form_Colors.Navigation_Title
        lbCopyright.ForeColor = Form_Colors.Navigation_Title
    End Sub

    ''' <summary>
    ''' This flag is set by PageWaiter and read and reset by WaitForPageLoad.
    ''' </summary>
    Private Property pageready As Boolean
    ''' <summary>
    ''' Must be called before the page finishes loading, because only a later DocumentCompleted
    ''' event ends the loop. DoEvents keeps the message loop running so that event can arrive. The
    ''' flag is cleared afterwards so the next wait starts from false.
    ''' </summary>
    Private Sub WaitForPageLoad(ByVal wb As WebBrowser)
        AddHandler wb.DocumentCompleted, AddressOf PageWaiter
        Do While Not pageready
            Application.DoEvents()
        Loop
        pageready = False
    End Sub
    Private Sub PageWaiter(sender As Object,
                           ByVal e As WebBrowserDocumentCompletedEventArgs)
        ' DocumentCompleted can fire before the whole page is ready, so the flag is set only once
        ' ReadyState is Complete. The handler is then removed so later navigations do not set the
        ' flag early.
        If DirectCast(sender, WebBrowser).ReadyState = WebBrowserReadyState.Complete Then
            pageready = True
            RemoveHandler DirectCast(sender, WebBrowser).DocumentCompleted, AddressOf PageWaiter
        End If
    End Sub

#Region "Einstellungen"
    ''' <summary>
    ''' Splits the list width, minus the scroll bar and 4 pixels, into fifths. Example: Width 1000
    ''' and scroll bar 17 give lvWidth = CInt(979 / 5) = 196 and colmaxsubtitle = CInt((392 - 280) /
    ''' 2) = 56, so the audio and subtitle columns are capped at 252.
    ''' </summary>
    Private Sub LvResize()
        If lvOptimize_MKV.Columns.Count = 0 Then Exit Sub
        Dim lvWidth As Integer = CInt((lvOptimize_MKV.Width - (SystemInformation.VerticalScrollBarWidth + 4)) / 5)
        Dim colmaxaudio As Integer = CInt((lvWidth * 2 - 140) / 2)
        Dim colmaxsubtitle As Integer = CInt((lvWidth * 2 - 280) / 2)
        '[] = (Gr, 80, 60, Audio, Subtitle)
        Dim defaultmin As Integer() = {0, 80, 60, lvWidth + colmaxaudio, lvWidth + colmaxaudio}
        Dim defaultmax As Integer() = {0, 160, 120, lvWidth + colmaxsubtitle, lvWidth + colmaxsubtitle}
        Dim w As Integer = 0
        ' Columns 1 to 4 each get the width of their widest text, at least the header's width and
        ' at most the cap in defaultmax.
        For c = 1 To 4
            lvOptimize_MKV.Columns(c).Width = GetMaxTextSizeInColumn(lvOptimize_MKV, c, defaultmax(c), GetText_Width(lvOptimize_MKV.Columns(c).Text, lvOptimize_MKV.Font))
            w += lvOptimize_MKV.Columns(c).Width
        Next
        ' The file name column takes whatever width is left after the four sized columns and the
        ' scroll bar allowance.
        lvOptimize_MKV.Columns(0).Width = CInt(lvOptimize_MKV.Width - w - (SystemInformation.VerticalScrollBarWidth + 4))

        Dim defaultList As Integer() = {0, 100, 300}
        lvConversion_MKV.Columns(1).Width = defaultList(1)
        lvConversion_MKV.Columns(2).Width = defaultList(2)
        ' defaultList.Sum includes the leading 0, so 400 pixels plus the scroll bar allowance are
        ' subtracted for the file name column.
        lvConversion_MKV.Columns(0).Width = CInt(lvConversion_MKV.Width - defaultList.Sum - (SystemInformation.VerticalScrollBarWidth + 4))
    End Sub
    ''' <summary>
    ''' Starts from iMin, the header text width, and grows to the widest subitem text. It returns
    ''' iMax as soon as that is exceeded. With no items, iMin is returned unchanged, even when it is
    ''' larger than iMax.
    ''' </summary>
    Private Function GetMaxTextSizeInColumn(lv As ListView, iCol As Integer, iMax As Integer, iMin As Integer) As Integer
        Dim iBreite As Integer = iMin
        For Each itm As ListViewItem In lv.Items
            If GetText_Width(itm.SubItems(iCol).Text, lv.Font) > iBreite Then
                iBreite = GetText_Width(itm.SubItems(iCol).Text, lv.Font)
            End If
            If iBreite > iMax Then
                Return iMax
            End If
        Next

        Return iBreite
    End Function
    Private Function GetText_Width(sText As String, fnt As Font) As Integer
        ' The 16 added pixels give padding beyond the bare measured text.
        Return TextRenderer.MeasureText(sText, fnt).Width + 16
    End Function

    ''' <summary>
    ''' If the settings file is missing, Einstellungen_Speichern(True) first writes the in-memory
    ''' Settings without reading the controls, so the deserialize below always has a file to read.
    ''' </summary>
    Private Sub Einstellungen_lesen()
        'Settings
        If Not File.Exists(Dateien.Settings) Then
            Einstellungen_Speichern(True)
        End If

        Settings = DirectCast(DeSerialize(Dateien.Settings, New cSettings), cSettings)

        '---------SetSettings_Into_GUI---------
        'Optimize
        tbOptimize_Folder.Text = Settings.Last_Folder
        'Conversion
        tbConversion_Folder.Text = Settings.Last_Folder_Conversion
        'if silent gewünscht dann eingabe überschreiben
        If Cli.Count = 1 Then
            If Directory.Exists(Cli(0)) Then tbOptimize_Folder.Text = Cli(0)
        End If

        'Path
        tbMKVToolnix.Text = Settings.Path_MKVToolnix
        tbFFMPEG.Text = Settings.Path_FFmpeg

        'OldFile
        rbSettings_RenameFile.Checked = Settings.Rename_File
        rbSettings_Folder.Checked = Settings.Move_File_to_REMUX
        rbSettings_Delete.Checked = Settings.Delete_Original_File
        rbSettings_NewFolder.Checked = Settings.Copy_File_to_new_Folder

        tbSettings_NewFolder.Text = Settings.nf_Save_Remuxed_Files_in
        cbSettings_PreserveFolder.Checked = Settings.nf_Preserve_Folder_structure
        cbSettings_Delete.Checked = Settings.nf_Delete_Original_File
        cbSettings_RenameFile.Checked = Settings.nf_Rename_File

        'Advance
        cbSettings_KeepForced.Checked = Settings.Keep_forced_subtitles
        cbSettings_DateTime.Checked = Settings.Keep_datetime_from_original_file
        cbSettings_IgnoreReadOnly.Checked = Settings.Remove_read_only
        cbSettings_CleanUp.Checked = Settings.Clean_up_MKV
        cbSettings_Remove_Attachments.Checked = Settings.Clean_up_MKV_Attachments
        cbSettings_Remove_AudioName.Checked = Settings.Clean_up_MKV_AudioName
        cbSettings_Remove_SubtitleName.Checked = Settings.Clean_up_MKV_SubtitleName
        cbSettings_Remove_Tags.Checked = Settings.Clean_up_MKV_Tags
        cbSettings_Remove_Title.Checked = Settings.Clean_up_MKV_Title
        cbSettings_Remove_TrackStatistics.Checked = Settings.Clean_up_MKV_TrackStatistics
        cbSettings_Remove_VideoName.Checked = Settings.Clean_up_MKV_VideoName
        tbSettings_Undefined.Text = Settings.Default_UND_value

        'Languages
        tbSettings_KeepLang_Audio.Text = Settings.Keep_Language_Audio
        tbSettings_KeepLang_Sub.Text = Settings.Keep_Language_Subtitle
        cbSettings_OnlyTracks.Checked = Settings.Keep_Language_Only
        cbSettings_ReOrderTrackID.Checked = Settings.Reorder_TrackID

        cbSettings_StartAutomatic.Checked = Settings.Optimize_Automatic

        ' The new-folder options panel is usable only while the new-folder choice is selected.
        pnSettings_CreateFileFolder.Enabled = rbSettings_NewFolder.Checked
    End Sub

    ''' <summary>
    ''' Passing True skips copying the controls into Settings and serializes Settings as it is;
    ''' Einstellungen_lesen uses this to create a missing file.
    ''' </summary>
    Private Sub Einstellungen_Speichern(Optional bolStandard As Boolean = False)
        If Not bolStandard Then
            'Optimize
            Settings.Last_Folder = tbOptimize_Folder.Text
            'Conversion
            Settings.Last_Folder_Conversion = tbConversion_Folder.Text
            'Path
            Settings.Path_MKVToolnix = tbMKVToolnix.Text
            Settings.Path_FFmpeg = tbFFMPEG.Text

            'Dateien
            Settings.Rename_File = rbSettings_RenameFile.Checked
            Settings.Move_File_to_REMUX = rbSettings_Folder.Checked
            Settings.Delete_Original_File = rbSettings_Delete.Checked
            Settings.Copy_File_to_new_Folder = rbSettings_NewFolder.Checked
            'Folder
            Settings.nf_Save_Remuxed_Files_in = tbSettings_NewFolder.Text
            Settings.nf_Preserve_Folder_structure = cbSettings_PreserveFolder.Checked
            Settings.nf_Delete_Original_File = cbSettings_Delete.Checked
            Settings.nf_Rename_File = cbSettings_RenameFile.Checked
            'Advanced
            Settings.Keep_forced_subtitles = cbSettings_KeepForced.Checked
            Settings.Keep_datetime_from_original_file = cbSettings_DateTime.Checked
            Settings.Remove_read_only = cbSettings_IgnoreReadOnly.Checked
            Settings.Clean_up_MKV = cbSettings_CleanUp.Checked
            Settings.Clean_up_MKV_Attachments = cbSettings_Remove_Attachments.Checked
            Settings.Clean_up_MKV_AudioName = cbSettings_Remove_AudioName.Checked
            Settings.Clean_up_MKV_SubtitleName = cbSettings_Remove_SubtitleName.Checked
            Settings.Clean_up_MKV_Tags = cbSettings_Remove_Tags.Checked
            Settings.Clean_up_MKV_Title = cbSettings_Remove_Title.Checked
            Settings.Clean_up_MKV_TrackStatistics = cbSettings_Remove_TrackStatistics.Checked
            Settings.Clean_up_MKV_VideoName = cbSettings_Remove_VideoName.Checked
            Settings.Default_UND_value = tbSettings_Undefined.Text

            'Languages
            Settings.Keep_Language_Audio = tbSettings_KeepLang_Audio.Text
            Settings.Keep_Language_Subtitle = tbSettings_KeepLang_Sub.Text
            Settings.Keep_Language_Only = cbSettings_OnlyTracks.Checked
            Settings.Reorder_TrackID = cbSettings_ReOrderTrackID.Checked

            Settings.Optimize_Automatic = cbSettings_StartAutomatic.Checked
        End If
        Serialize(Dateien.Settings, Settings)
    End Sub
#End Region
    

    ''' <summary>
    ''' Accepts only a single dropped folder. It writes that folder into whichever text box received
    ''' the drop, then starts the matching search based on that box's name.
    ''' </summary>
    Private Sub tbFolder_DragDrop(sender As Object, e As DragEventArgs) Handles tbOptimize_Folder.DragDrop, tbConversion_Folder.DragDrop
        Dim dataObject As DataObject = CType(e.Data, DataObject)
        If dataObject.GetDataPresent(DataFormats.FileDrop) Then
            Dim files() As String = CType(dataObject.GetData(DataFormats.FileDrop), String())
            ' Or does not short-circuit, so both tests are evaluated; dropping several items or
            ' one file shows the hint instead.
            If files.Count > 1 Or Not Directory.Exists(files(0)) Then
                MsgHinweis(Lang.Only_DragDrop_Folder)
            Else
                If Directory.Exists(files(0)) Then
                    DirectCast(sender, TextBox).Text = files(0)
                    Select Case DirectCast(sender, TextBox).Name
                        Case tbConversion_Folder.Name : btConversion_Search_Click(Nothing, Nothing)
                        Case tbOptimize_Folder.Name : btOptimize_Search_Click(Nothing, Nothing)
                    End Select
                End If
            End If
        End If
    End Sub
    Private Sub tbFolder_DragEnter(sender As Object, e As DragEventArgs) Handles tbOptimize_Folder.DragEnter, tbConversion_Folder.DragEnter
        Dim dataObject As DataObject = CType(e.Data, DataObject)
        ' Only file-drop data gets an allowed effect; any other data is refused before DragDrop
        ' can fire.
        If dataObject.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        End If
    End Sub


    Private Sub Status(strText As String)
        lbStatus.Text = strText
        ' DoEvents lets the label repaint during long operations that run on the UI thread.
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Divides by 1024 for each step up the unit list; Interlocked.Increment advances the index and
    ''' returns the new value. Example: 1572864 becomes 1536 (i = 1), then 1.5 (i = 2), giving "1.50
    ''' MB" with the current culture's decimal separator.
    ''' </summary>
    Private Function GetBytes(bytes As Double) As String
        Dim Groessen() As String = {"B", "KB", "MB", "GB"}
        Dim i As Integer = 0
        Do While bytes >= 1024 AndAlso Interlocked.Increment(i) < Groessen.Length
            bytes = bytes / 1024
        Loop
        Return String.Format("{0:0.00} {1}", bytes, Groessen(i))
    End Function
    Public Function FormatSeconds(nSeconds As Double, Optional sFormat As String = "HH:mm:ss") As String
        Try
            ' Seconds divided by 86400 give a fraction of a day as an OLE date, and only its time
            ' part is formatted. Example: 3725 gives "01:02:05". A value that date conversion or
            ' formatting rejects yields an empty string.
            FormatSeconds = Date.FromOADate(nSeconds * (1 / 86400)).ToString(sFormat)
        Catch ex As Exception
            FormatSeconds = ""
        End Try
    End Function
    Public Function Time2Seconds(strTime As String) As Double
        ' There is no error handling here, so text that TimeSpan cannot parse raises an exception
        ' to the caller.
        Dim ts As TimeSpan = TimeSpan.Parse(strTime)
        Time2Seconds = ts.TotalSeconds
    End Function
    ''' <summary>
    ''' Zeroes both progress bars, sends the overall panel's Tag to the taskbar and returns how many
    ''' items are checked on the visible tab; any other tab returns 0.
    ''' </summary>
    Private Function ResetProgress() As Integer
        SetProgress(0, "", pnProgress_File)
        SetProgress(0, "", pnProgress_Complete)

        TaskBar_Status(CInt(pnProgress_Complete.Tag))

        Select Case tcMain.SelectedTab.Name
            Case tpConversion.Name : Return lvConversion_MKV.Items.Cast(Of ListViewItem).Count(Function(itm) itm.Checked)
            Case tpOptimize.Name : Return lvOptimize_MKV.Items.Cast(Of ListViewItem).Count(Function(itm) itm.Checked)
            Case Else : Return 0
        End Select
    End Function
    Private Function IsOnlyId(strText As String, ByRef strNewText As String) As Boolean
        ' Semicolons become commas, spaces are dropped and a trailing comma is added. Example: "1;
        ' 3" becomes "1,3,", and "13" is numeric, so the result is True. "eng" gives False, and so
        ' does empty text, because IsNumeric("") is False.
        strNewText = strText.Replace(";", ",").Replace(" ", "") & ","
        Return IsNumeric(strNewText.Replace(",", ""))
    End Function

    ''' <summary>
    ''' The list is rebuilt only when media infos exist. Either way, the columns are resized, the
    ''' folder group is re-enabled and the status is reset.
    ''' </summary>
    Private Sub RefreshMediaList_Optimize()
        If loMediaInfos.Count > 0 Then
            Dim iLimitAudio As Integer = CInt(nudOptimize_Audio.Value)
            Dim iLimitSubtitle As Integer = CInt(nudOptimize_Subtitle.Value)

            lvOptimize_MKV.Items.Clear()
            tbOptimize_Audio.Text = ""
            tbOptimize_AudioCodecs.Text = ""
            tbOptimize_Subtiles.Text = ""
            tbOptimize_SubtitleCodecs.Text = ""
            Dim loLvItm As New List(Of ListViewItem)
            For Each mInfo As CMediaInfo In loMediaInfos
                Dim strFile As String = Path.Combine(mInfo.Folder, mInfo.Filename)
                Dim iAudio As Integer = mInfo.Audio.Count
                Dim iSubtitle As Integer = mInfo.Subtitles.Count
                ' A limit of 0 is lowered to -1 when the file has no tracks of that kind, so a
                ' track count of 0 can still pass the strict greater-than test.
                If iAudio = 0 And (iLimitAudio = 0) Then iLimitAudio = -1
                If iSubtitle = 0 And (iLimitSubtitle = 0) Then iLimitSubtitle = -1
                If iAudio > iLimitAudio AndAlso iSubtitle > iLimitSubtitle Then
                    Dim bWrite = True
                    ' When ignore-empty-subtitles is checked, files with no subtitle tracks are
                    ' dropped even if they pass the counts.
                    If cbOptimize_IgnoreEmptySubs.Checked AndAlso iSubtitle = 0 Then bWrite = False
                    If bWrite Then
                        Dim lvItm As New ListViewItem
                        lvItm.Text = mInfo.Filename
                        ' The Tags keep the raw byte count and whole seconds next to the formatted
                        ' text.
                        lvItm.SubItems.Add(GetBytes(mInfo.Filesize)).Tag = mInfo.Filesize
                        lvItm.SubItems.Add(FormatSeconds(mInfo.Duration, "HH:mm:ss")).Tag = CInt(mInfo.Duration)
                        Dim strAudio As String = ""
                        Dim strSub As String = ""
                        For Each mAudio As CAudio In mInfo.Audio
                            ' Builds entries such as "1-ger (Main, A_AC3),  "; the trailing comma
                            ' and spaces are trimmed after the loop.
                            strAudio &= mAudio.TrackId & "-" & mAudio.Language & " (" &
                                        IIf(mAudio.Name <> "", mAudio.Name & ", ", "").ToString &
                                        mAudio.CodecId & "),  "
                            ' Collects each language and codec once across all listed files,
                            ' judged by a substring test, with a leading ", " that the trims below
                            ' remove.
                            If Not tbOptimize_Audio.Text.Contains(mAudio.Language) Then tbOptimize_Audio.Text &= String.Format(", {0}", mAudio.Language.Trim)
                            If Not tbOptimize_AudioCodecs.Text.Contains(mAudio.CodecId) Then tbOptimize_AudioCodecs.Text &= String.Format(", {0}", mAudio.CodecId.Trim)
                        Next
                        For Each mSub As CSubtitles In mInfo.Subtitles
                            ' Forced subtitles get "-F" after the language, as in "3-ger-F
                            ' (S_TEXT/UTF8)".
                            strSub &= String.Format("{0}-{1}{2} ({3}), ", mSub.TrackId, mSub.Language, IIf(mSub.Forced, "-F", ""),
                                                    IIf(mSub.Name <> "", mSub.Name & ", ", "").ToString & mSub.CodecId)
                            If Not tbOptimize_Subtiles.Text.Contains(mSub.Language) Then tbOptimize_Subtiles.Text &= String.Format(", {0}", mSub.Language.Trim)
                            If Not tbOptimize_SubtitleCodecs.Text.Contains(mSub.CodecId) Then tbOptimize_SubtitleCodecs.Text &= String.Format(", {0}", mSub.CodecId.Trim)
                        Next
                        tbOptimize_Audio.Text = tbOptimize_Audio.Text.TrimStart(","c).Trim
                        tbOptimize_Subtiles.Text = tbOptimize_Subtiles.Text.TrimStart(","c).Trim
                        tbOptimize_AudioCodecs.Text = tbOptimize_AudioCodecs.Text.TrimStart(","c).Trim
                        tbOptimize_SubtitleCodecs.Text = tbOptimize_SubtitleCodecs.Text.TrimStart(","c).Trim
                        strAudio = strAudio.Trim.TrimEnd(","c)
                        strSub = strSub.Trim.TrimEnd(","c)
                        lvItm.SubItems.Add(strAudio)
                        lvItm.SubItems.Add(strSub)
                        lvItm.Tag = strFile
                        loLvItm.Add(lvItm)
                    End If
                End If
            Next
            lvOptimize_MKV.Items.AddRange(loLvItm.ToArray)
            ' The Tags keep the discovered language lists, so the type combo boxes can restore
            ' them after the keep-language setting has replaced the text.
            tbOptimize_Audio.Tag = tbOptimize_Audio.Text
            tbOptimize_Subtiles.Tag = tbOptimize_Subtiles.Text
            If cbSettings_OnlyTracks.Checked Then
                tbOptimize_Audio.Text = tbSettings_KeepLang_Audio.Text
                tbOptimize_Subtiles.Text = tbSettings_KeepLang_Sub.Text
            End If
        End If
        LvResize()
        gbOptimize_Folder.Enabled = True
        Status(Lang.Waiting)
        ' The conversion group is enabled only when at least one file is listed; it is never
        ' disabled here.
        If lvOptimize_MKV.Items.Count > 0 Then gbOptimize_Conversion.Enabled = True
    End Sub


    ''' <summary>
    ''' A single context menu serves both lists; SourceControl decides which list the commands act
    ''' on.
    ''' </summary>
    Private Sub cmLV_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles cmLV.ItemClicked
        If e.ClickedItem.Name = miOptimize_OpenFilePath.Name Then
            ' The path is taken from the first selected item's Tag (the full file name) in the list
            ' that opened the menu, and quotes keep paths with spaces intact.
            Process.Start("explorer.exe", """" & Path.GetDirectoryName(DirectCast(cmLV.SourceControl, ListView).SelectedItems(0).Tag.ToString) & """")
            Exit Sub
        End If
        ' The select-all, invert and select-none commands apply to every item in the source list,
        ' whether or not it is selected.
        For Each itm As ListViewItem In DirectCast(cmLV.SourceControl, ListView).Items
            Select Case e.ClickedItem.Name
                Case miOptimize_SelectAll.Name : itm.Checked = True
                Case miOptimize_SelectInvert.Name : itm.Checked = Not itm.Checked
                Case miOptimize_SelectNone.Name : itm.Checked = False
            End Select
        Next
    End Sub

    Private Sub cbAudioTyp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbOptimize_AudioType.SelectedIndexChanged
        ' Index 0 restores the discovered languages from Tag, or the keep-language setting when
        ' only those tracks are wanted, and enables the codec filter. Index 1 clears the languages
        ' and disables the codec filter.
        Select Case cbOptimize_AudioType.SelectedIndex
            Case 0
                tbOptimize_Audio.Text = CStr(tbOptimize_Audio.Tag)
                If cbSettings_OnlyTracks.Checked Then
                    tbOptimize_Audio.Text = tbSettings_KeepLang_Audio.Text
                End If
                cbOptimize_OnlyAudioCodecs.Enabled = True
                tbOptimize_AudioCodecs.Enabled = True
            Case 1
                tbOptimize_Audio.Text = ""
                cbOptimize_OnlyAudioCodecs.Enabled = False
                tbOptimize_AudioCodecs.Enabled = False
        End Select
    End Sub

    Private Sub cbSubtitleTyp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbOptimize_SubtitleType.SelectedIndexChanged
        ' Same behaviour as the audio handler, applied to the subtitle text boxes and codec
        ' controls.
        Select Case cbOptimize_SubtitleType.SelectedIndex
            Case 0
                tbOptimize_Subtiles.Text = CStr(tbOptimize_Subtiles.Tag)
                If cbSettings_OnlyTracks.Checked Then
                    tbOptimize_Subtiles.Text = tbSettings_KeepLang_Sub.Text
                End If
                cbOptimize_OnlySubtileCodecs.Enabled = True
                tbOptimize_SubtitleCodecs.Enabled = True
            Case 1
                tbOptimize_Subtiles.Text = ""
                cbOptimize_OnlySubtileCodecs.Enabled = False
                tbOptimize_SubtitleCodecs.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' The dialog starts at the current folder when it still exists. Choosing a folder only updates
    ''' the text box and does not start a search.
    ''' </summary>
    Private Sub btOptimize_Folder_Click(sender As Object, e As EventArgs) Handles btOptimize_Folder.Click
        Using fbd As New FolderBrowserDialog
            fbd.Description = Lang.Select_Search_Folder
            fbd.ShowNewFolderButton = False
            If Directory.Exists(tbOptimize_Folder.Text) Then fbd.SelectedPath = tbOptimize_Folder.Text
            If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
                tbOptimize_Folder.Text = fbd.SelectedPath
            End If
        End Using
    End Sub
#End Region
End Class
