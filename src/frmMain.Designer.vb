Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Me.gbOptimize_Conversion = New System.Windows.Forms.GroupBox()
        Me.btOptimize_Cancel = New System.Windows.Forms.Button()
        Me.btOptimize_RemoveMeta = New System.Windows.Forms.Button()
        Me.tbOptimize_SubtitleCodecs = New System.Windows.Forms.TextBox()
        Me.tbOptimize_Subtiles = New System.Windows.Forms.TextBox()
        Me.tbOptimize_AudioCodecs = New System.Windows.Forms.TextBox()
        Me.tbOptimize_Audio = New System.Windows.Forms.TextBox()
        Me.cbOptimize_SubtitleType = New System.Windows.Forms.ComboBox()
        Me.cbOptimize_AudioType = New System.Windows.Forms.ComboBox()
        Me.cbOptimize_OnlySubtileCodecs = New System.Windows.Forms.CheckBox()
        Me.lbOptimize_KeepSubtitle = New System.Windows.Forms.Label()
        Me.cbOptimize_OnlyAudioCodecs = New System.Windows.Forms.CheckBox()
        Me.lbOptimize_KeepAudio = New System.Windows.Forms.Label()
        Me.btOptimize_Convert = New System.Windows.Forms.Button()
        Me.tcMain = New System.Windows.Forms.TabControl()
        Me.tpOptimize = New System.Windows.Forms.TabPage()
        Me.gbOptimize_Folder = New System.Windows.Forms.GroupBox()
        Me.cbOptimize_IgnoreEmptySubs = New System.Windows.Forms.CheckBox()
        Me.lbOptimize_OnlyFiles = New System.Windows.Forms.Label()
        Me.lbOptimize_Subtitlestreams = New System.Windows.Forms.Label()
        Me.lbOptimize_Audiostreams = New System.Windows.Forms.Label()
        Me.nudOptimize_Subtitle = New System.Windows.Forms.NumericUpDown()
        Me.nudOptimize_Audio = New System.Windows.Forms.NumericUpDown()
        Me.cbOptimize_InclSubFolders = New System.Windows.Forms.CheckBox()
        Me.btOptimize_Search = New System.Windows.Forms.Button()
        Me.btOptimize_Folder = New System.Windows.Forms.Button()
        Me.lbOptimize_Folder = New System.Windows.Forms.Label()
        Me.tbOptimize_Folder = New System.Windows.Forms.TextBox()
        Me.gbOptimize_Found = New System.Windows.Forms.GroupBox()
        Me.lvOptimize_MKV = New System.Windows.Forms.ListView()
        Me.chOptimize_Filename = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chOptimize_Size = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chOptimize_Duration = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chOptimize_Audio = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chOptimize_Subtitles = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmLV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miOptimize_SelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.miOptimize_SelectNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.miOptimize_SelectInvert = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.miOptimize_OpenFilePath = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpConversion = New System.Windows.Forms.TabPage()
        Me.gbConversion_Conversion = New System.Windows.Forms.GroupBox()
        Me.btConversion_Delete = New System.Windows.Forms.Button()
        Me.btConversion_Edit = New System.Windows.Forms.Button()
        Me.btConversion_Add = New System.Windows.Forms.Button()
        Me.lbConversion_Description = New System.Windows.Forms.Label()
        Me.cbConversion_Profile = New System.Windows.Forms.ComboBox()
        Me.lbConversion_SelectConversion = New System.Windows.Forms.Label()
        Me.btConversion_Convert = New System.Windows.Forms.Button()
        Me.gbConversion_Found = New System.Windows.Forms.GroupBox()
        Me.lvConversion_MKV = New System.Windows.Forms.ListView()
        Me.chConversion_Filename = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chConversion_Video = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chConversion_Audio = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.gbConversion_Folder = New System.Windows.Forms.GroupBox()
        Me.cbConversion_InclSubFolders = New System.Windows.Forms.CheckBox()
        Me.btConversion_Search = New System.Windows.Forms.Button()
        Me.btConversion_Folder = New System.Windows.Forms.Button()
        Me.lbConversion_Folder = New System.Windows.Forms.Label()
        Me.tbConversion_Folder = New System.Windows.Forms.TextBox()
        Me.tpSettings = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.gbSettings_Languages = New System.Windows.Forms.GroupBox()
        Me.cbSettings_OnlyTracks = New System.Windows.Forms.CheckBox()
        Me.tbSettings_KeepLang_Sub = New System.Windows.Forms.TextBox()
        Me.lbSettings_Subtitles = New System.Windows.Forms.Label()
        Me.lbSettings_Audiotracks = New System.Windows.Forms.Label()
        Me.tbSettings_KeepLang_Audio = New System.Windows.Forms.TextBox()
        Me.gbSettings_Other = New System.Windows.Forms.GroupBox()
        Me.tbSettings_Undefined = New System.Windows.Forms.TextBox()
        Me.cbSettings_StartAutomatic = New System.Windows.Forms.CheckBox()
        Me.cbSettings_ReOrderTrackID = New System.Windows.Forms.CheckBox()
        Me.cbSettings_KeepForced = New System.Windows.Forms.CheckBox()
        Me.lbSettings_UndifinedLanguage = New System.Windows.Forms.Label()
        Me.gbSettings_RemoveMetatags = New System.Windows.Forms.GroupBox()
        Me.tlpSettings_Metatags = New System.Windows.Forms.TableLayoutPanel()
        Me.cbSettings_Remove_Attachments = New System.Windows.Forms.CheckBox()
        Me.cbSettings_Remove_Title = New System.Windows.Forms.CheckBox()
        Me.cbSettings_Remove_SubtitleName = New System.Windows.Forms.CheckBox()
        Me.cbSettings_Remove_TrackStatistics = New System.Windows.Forms.CheckBox()
        Me.cbSettings_Remove_AudioName = New System.Windows.Forms.CheckBox()
        Me.cbSettings_Remove_VideoName = New System.Windows.Forms.CheckBox()
        Me.cbSettings_Remove_Tags = New System.Windows.Forms.CheckBox()
        Me.cbSettings_CleanUp = New System.Windows.Forms.CheckBox()
        Me.gbSettings_File = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.rbSettings_RenameFile = New System.Windows.Forms.RadioButton()
        Me.rbSettings_Delete = New System.Windows.Forms.RadioButton()
        Me.rbSettings_Folder = New System.Windows.Forms.RadioButton()
        Me.rbSettings_NewFolder = New System.Windows.Forms.RadioButton()
        Me.pnSettings_CreateFileFolder = New System.Windows.Forms.Panel()
        Me.cbSettings_RenameFile = New System.Windows.Forms.CheckBox()
        Me.btSettings_NewFolder = New System.Windows.Forms.Button()
        Me.tbSettings_NewFolder = New System.Windows.Forms.TextBox()
        Me.cbSettings_Delete = New System.Windows.Forms.CheckBox()
        Me.cbSettings_PreserveFolder = New System.Windows.Forms.CheckBox()
        Me.cbSettings_DateTime = New System.Windows.Forms.CheckBox()
        Me.cbSettings_IgnoreReadOnly = New System.Windows.Forms.CheckBox()
        Me.gbSettings_Folder = New System.Windows.Forms.GroupBox()
        Me.btSettings_Folder_FFMPEG = New System.Windows.Forms.Button()
        Me.lbSettings_FFMPEG = New System.Windows.Forms.Label()
        Me.tbFFMPEG = New System.Windows.Forms.TextBox()
        Me.btSettings_Folder_MKVToolNix = New System.Windows.Forms.Button()
        Me.lbSettings_MKVToolnix = New System.Windows.Forms.Label()
        Me.tbMKVToolnix = New System.Windows.Forms.TextBox()
        Me.pnNavigation = New System.Windows.Forms.Panel()
        Me.lbCopyright = New System.Windows.Forms.Label()
        Me.lbVersion = New System.Windows.Forms.Label()
        Me.pnProgress = New System.Windows.Forms.Panel()
        Me.lbProgress_File = New System.Windows.Forms.Label()
        Me.pnProgress_File = New System.Windows.Forms.Panel()
        Me.lbProgress_Complete = New System.Windows.Forms.Label()
        Me.pnProgress_Complete = New System.Windows.Forms.Panel()
        Me.lbTitle = New System.Windows.Forms.Label()
        Me.pnSelect = New System.Windows.Forms.Panel()
        Me.btSettings = New System.Windows.Forms.Button()
        Me.btConversion = New System.Windows.Forms.Button()
        Me.btOptimize = New System.Windows.Forms.Button()
        Me.pnStatus = New System.Windows.Forms.Panel()
        Me.lbMKVVer = New System.Windows.Forms.Label()
        Me.lbStatus = New System.Windows.Forms.Label()
        Me.pnHeader = New System.Windows.Forms.Panel()
        Me.gbOptimize_Conversion.SuspendLayout()
        Me.tcMain.SuspendLayout()
        Me.tpOptimize.SuspendLayout()
        Me.gbOptimize_Folder.SuspendLayout()
        CType(Me.nudOptimize_Subtitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudOptimize_Audio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbOptimize_Found.SuspendLayout()
        Me.cmLV.SuspendLayout()
        Me.tpConversion.SuspendLayout()
        Me.gbConversion_Conversion.SuspendLayout()
        Me.gbConversion_Found.SuspendLayout()
        Me.gbConversion_Folder.SuspendLayout()
        Me.tpSettings.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gbSettings_Languages.SuspendLayout()
        Me.gbSettings_Other.SuspendLayout()
        Me.gbSettings_RemoveMetatags.SuspendLayout()
        Me.tlpSettings_Metatags.SuspendLayout()
        Me.gbSettings_File.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.pnSettings_CreateFileFolder.SuspendLayout()
        Me.gbSettings_Folder.SuspendLayout()
        Me.pnNavigation.SuspendLayout()
        Me.pnProgress.SuspendLayout()
        Me.pnStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbOptimize_Conversion
        '
        Me.gbOptimize_Conversion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbOptimize_Conversion.BackColor = System.Drawing.Color.White
        Me.gbOptimize_Conversion.Controls.Add(Me.btOptimize_Cancel)
        Me.gbOptimize_Conversion.Controls.Add(Me.btOptimize_RemoveMeta)
        Me.gbOptimize_Conversion.Controls.Add(Me.tbOptimize_SubtitleCodecs)
        Me.gbOptimize_Conversion.Controls.Add(Me.tbOptimize_Subtiles)
        Me.gbOptimize_Conversion.Controls.Add(Me.tbOptimize_AudioCodecs)
        Me.gbOptimize_Conversion.Controls.Add(Me.tbOptimize_Audio)
        Me.gbOptimize_Conversion.Controls.Add(Me.cbOptimize_SubtitleType)
        Me.gbOptimize_Conversion.Controls.Add(Me.cbOptimize_AudioType)
        Me.gbOptimize_Conversion.Controls.Add(Me.cbOptimize_OnlySubtileCodecs)
        Me.gbOptimize_Conversion.Controls.Add(Me.lbOptimize_KeepSubtitle)
        Me.gbOptimize_Conversion.Controls.Add(Me.cbOptimize_OnlyAudioCodecs)
        Me.gbOptimize_Conversion.Controls.Add(Me.lbOptimize_KeepAudio)
        Me.gbOptimize_Conversion.Controls.Add(Me.btOptimize_Convert)
        Me.gbOptimize_Conversion.Enabled = False
        Me.gbOptimize_Conversion.Location = New System.Drawing.Point(6, 362)
        Me.gbOptimize_Conversion.Name = "gbOptimize_Conversion"
        Me.gbOptimize_Conversion.Size = New System.Drawing.Size(755, 126)
        Me.gbOptimize_Conversion.TabIndex = 2
        Me.gbOptimize_Conversion.TabStop = False
        Me.gbOptimize_Conversion.Text = "Conversion"
        '
        'btOptimize_Cancel
        '
        Me.btOptimize_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOptimize_Cancel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btOptimize_Cancel.FlatAppearance.BorderSize = 0
        Me.btOptimize_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOptimize_Cancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btOptimize_Cancel.Location = New System.Drawing.Point(658, 96)
        Me.btOptimize_Cancel.Name = "btOptimize_Cancel"
        Me.btOptimize_Cancel.Size = New System.Drawing.Size(91, 23)
        Me.btOptimize_Cancel.TabIndex = 11
        Me.btOptimize_Cancel.Text = "Cancel"
        Me.btOptimize_Cancel.UseVisualStyleBackColor = False
        Me.btOptimize_Cancel.Visible = False
        '
        'btOptimize_RemoveMeta
        '
        Me.btOptimize_RemoveMeta.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOptimize_RemoveMeta.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btOptimize_RemoveMeta.FlatAppearance.BorderSize = 0
        Me.btOptimize_RemoveMeta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOptimize_RemoveMeta.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btOptimize_RemoveMeta.Location = New System.Drawing.Point(658, 21)
        Me.btOptimize_RemoveMeta.Name = "btOptimize_RemoveMeta"
        Me.btOptimize_RemoveMeta.Size = New System.Drawing.Size(91, 46)
        Me.btOptimize_RemoveMeta.TabIndex = 5
        Me.btOptimize_RemoveMeta.Text = "Remove Metatags"
        Me.btOptimize_RemoveMeta.UseVisualStyleBackColor = False
        '
        'tbOptimize_SubtitleCodecs
        '
        Me.tbOptimize_SubtitleCodecs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbOptimize_SubtitleCodecs.BackColor = System.Drawing.Color.White
        Me.tbOptimize_SubtitleCodecs.ForeColor = System.Drawing.Color.Black
        Me.tbOptimize_SubtitleCodecs.Location = New System.Drawing.Point(292, 97)
        Me.tbOptimize_SubtitleCodecs.Name = "tbOptimize_SubtitleCodecs"
        Me.tbOptimize_SubtitleCodecs.Size = New System.Drawing.Size(360, 22)
        Me.tbOptimize_SubtitleCodecs.TabIndex = 10
        '
        'tbOptimize_Subtiles
        '
        Me.tbOptimize_Subtiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbOptimize_Subtiles.BackColor = System.Drawing.Color.White
        Me.tbOptimize_Subtiles.ForeColor = System.Drawing.Color.Black
        Me.tbOptimize_Subtiles.Location = New System.Drawing.Point(292, 73)
        Me.tbOptimize_Subtiles.Name = "tbOptimize_Subtiles"
        Me.tbOptimize_Subtiles.Size = New System.Drawing.Size(360, 22)
        Me.tbOptimize_Subtiles.TabIndex = 8
        '
        'tbOptimize_AudioCodecs
        '
        Me.tbOptimize_AudioCodecs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbOptimize_AudioCodecs.BackColor = System.Drawing.Color.White
        Me.tbOptimize_AudioCodecs.ForeColor = System.Drawing.Color.Black
        Me.tbOptimize_AudioCodecs.Location = New System.Drawing.Point(292, 45)
        Me.tbOptimize_AudioCodecs.Name = "tbOptimize_AudioCodecs"
        Me.tbOptimize_AudioCodecs.Size = New System.Drawing.Size(360, 22)
        Me.tbOptimize_AudioCodecs.TabIndex = 4
        '
        'tbOptimize_Audio
        '
        Me.tbOptimize_Audio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbOptimize_Audio.BackColor = System.Drawing.Color.White
        Me.tbOptimize_Audio.ForeColor = System.Drawing.Color.Black
        Me.tbOptimize_Audio.Location = New System.Drawing.Point(292, 21)
        Me.tbOptimize_Audio.Name = "tbOptimize_Audio"
        Me.tbOptimize_Audio.Size = New System.Drawing.Size(360, 22)
        Me.tbOptimize_Audio.TabIndex = 2
        '
        'cbOptimize_SubtitleType
        '
        Me.cbOptimize_SubtitleType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cbOptimize_SubtitleType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOptimize_SubtitleType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbOptimize_SubtitleType.FormattingEnabled = True
        Me.cbOptimize_SubtitleType.Items.AddRange(New Object() {"language", "track-id"})
        Me.cbOptimize_SubtitleType.Location = New System.Drawing.Point(206, 73)
        Me.cbOptimize_SubtitleType.Name = "cbOptimize_SubtitleType"
        Me.cbOptimize_SubtitleType.Size = New System.Drawing.Size(80, 21)
        Me.cbOptimize_SubtitleType.TabIndex = 7
        '
        'cbOptimize_AudioType
        '
        Me.cbOptimize_AudioType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cbOptimize_AudioType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOptimize_AudioType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbOptimize_AudioType.FormattingEnabled = True
        Me.cbOptimize_AudioType.Items.AddRange(New Object() {"language", "track-id"})
        Me.cbOptimize_AudioType.Location = New System.Drawing.Point(206, 21)
        Me.cbOptimize_AudioType.Name = "cbOptimize_AudioType"
        Me.cbOptimize_AudioType.Size = New System.Drawing.Size(80, 21)
        Me.cbOptimize_AudioType.TabIndex = 1
        '
        'cbOptimize_OnlySubtileCodecs
        '
        Me.cbOptimize_OnlySubtileCodecs.AutoSize = True
        Me.cbOptimize_OnlySubtileCodecs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbOptimize_OnlySubtileCodecs.Location = New System.Drawing.Point(9, 99)
        Me.cbOptimize_OnlySubtileCodecs.Name = "cbOptimize_OnlySubtileCodecs"
        Me.cbOptimize_OnlySubtileCodecs.Size = New System.Drawing.Size(241, 17)
        Me.cbOptimize_OnlySubtileCodecs.TabIndex = 9
        Me.cbOptimize_OnlySubtileCodecs.Text = "Accept only the following subtitle codecs:"
        Me.cbOptimize_OnlySubtileCodecs.UseVisualStyleBackColor = True
        '
        'lbOptimize_KeepSubtitle
        '
        Me.lbOptimize_KeepSubtitle.AutoSize = True
        Me.lbOptimize_KeepSubtitle.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbOptimize_KeepSubtitle.Location = New System.Drawing.Point(6, 76)
        Me.lbOptimize_KeepSubtitle.Name = "lbOptimize_KeepSubtitle"
        Me.lbOptimize_KeepSubtitle.Size = New System.Drawing.Size(178, 13)
        Me.lbOptimize_KeepSubtitle.TabIndex = 6
        Me.lbOptimize_KeepSubtitle.Text = "Keep subtitles with the following"
        '
        'cbOptimize_OnlyAudioCodecs
        '
        Me.cbOptimize_OnlyAudioCodecs.AutoSize = True
        Me.cbOptimize_OnlyAudioCodecs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbOptimize_OnlyAudioCodecs.Location = New System.Drawing.Point(9, 47)
        Me.cbOptimize_OnlyAudioCodecs.Name = "cbOptimize_OnlyAudioCodecs"
        Me.cbOptimize_OnlyAudioCodecs.Size = New System.Drawing.Size(232, 17)
        Me.cbOptimize_OnlyAudioCodecs.TabIndex = 3
        Me.cbOptimize_OnlyAudioCodecs.Text = "Accept only the following audio codecs:"
        Me.cbOptimize_OnlyAudioCodecs.UseVisualStyleBackColor = True
        '
        'lbOptimize_KeepAudio
        '
        Me.lbOptimize_KeepAudio.AutoSize = True
        Me.lbOptimize_KeepAudio.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbOptimize_KeepAudio.Location = New System.Drawing.Point(6, 24)
        Me.lbOptimize_KeepAudio.Name = "lbOptimize_KeepAudio"
        Me.lbOptimize_KeepAudio.Size = New System.Drawing.Size(194, 13)
        Me.lbOptimize_KeepAudio.TabIndex = 0
        Me.lbOptimize_KeepAudio.Text = "Keep audiotracks with the following"
        '
        'btOptimize_Convert
        '
        Me.btOptimize_Convert.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOptimize_Convert.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btOptimize_Convert.FlatAppearance.BorderSize = 0
        Me.btOptimize_Convert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOptimize_Convert.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btOptimize_Convert.Location = New System.Drawing.Point(658, 96)
        Me.btOptimize_Convert.Name = "btOptimize_Convert"
        Me.btOptimize_Convert.Size = New System.Drawing.Size(91, 23)
        Me.btOptimize_Convert.TabIndex = 12
        Me.btOptimize_Convert.Text = "Convert"
        Me.btOptimize_Convert.UseVisualStyleBackColor = False
        '
        'tcMain
        '
        Me.tcMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcMain.Controls.Add(Me.tpOptimize)
        Me.tcMain.Controls.Add(Me.tpConversion)
        Me.tcMain.Controls.Add(Me.tpSettings)
        Me.tcMain.Location = New System.Drawing.Point(197, 16)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.Size = New System.Drawing.Size(775, 520)
        Me.tcMain.TabIndex = 3
        '
        'tpOptimize
        '
        Me.tpOptimize.Controls.Add(Me.gbOptimize_Folder)
        Me.tpOptimize.Controls.Add(Me.gbOptimize_Found)
        Me.tpOptimize.Controls.Add(Me.gbOptimize_Conversion)
        Me.tpOptimize.Location = New System.Drawing.Point(4, 22)
        Me.tpOptimize.Name = "tpOptimize"
        Me.tpOptimize.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOptimize.Size = New System.Drawing.Size(767, 494)
        Me.tpOptimize.TabIndex = 0
        Me.tpOptimize.Tag = "IGNORE_LANGUAGE"
        Me.tpOptimize.Text = "Optimize"
        Me.tpOptimize.UseVisualStyleBackColor = True
        '
        'gbOptimize_Folder
        '
        Me.gbOptimize_Folder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbOptimize_Folder.BackColor = System.Drawing.Color.White
        Me.gbOptimize_Folder.Controls.Add(Me.cbOptimize_IgnoreEmptySubs)
        Me.gbOptimize_Folder.Controls.Add(Me.lbOptimize_OnlyFiles)
        Me.gbOptimize_Folder.Controls.Add(Me.lbOptimize_Subtitlestreams)
        Me.gbOptimize_Folder.Controls.Add(Me.lbOptimize_Audiostreams)
        Me.gbOptimize_Folder.Controls.Add(Me.nudOptimize_Subtitle)
        Me.gbOptimize_Folder.Controls.Add(Me.nudOptimize_Audio)
        Me.gbOptimize_Folder.Controls.Add(Me.cbOptimize_InclSubFolders)
        Me.gbOptimize_Folder.Controls.Add(Me.btOptimize_Search)
        Me.gbOptimize_Folder.Controls.Add(Me.btOptimize_Folder)
        Me.gbOptimize_Folder.Controls.Add(Me.lbOptimize_Folder)
        Me.gbOptimize_Folder.Controls.Add(Me.tbOptimize_Folder)
        Me.gbOptimize_Folder.Location = New System.Drawing.Point(6, 6)
        Me.gbOptimize_Folder.Name = "gbOptimize_Folder"
        Me.gbOptimize_Folder.Size = New System.Drawing.Size(755, 108)
        Me.gbOptimize_Folder.TabIndex = 0
        Me.gbOptimize_Folder.TabStop = False
        Me.gbOptimize_Folder.Text = "Select folder"
        '
        'cbOptimize_IgnoreEmptySubs
        '
        Me.cbOptimize_IgnoreEmptySubs.AutoSize = True
        Me.cbOptimize_IgnoreEmptySubs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbOptimize_IgnoreEmptySubs.Location = New System.Drawing.Point(502, 79)
        Me.cbOptimize_IgnoreEmptySubs.Name = "cbOptimize_IgnoreEmptySubs"
        Me.cbOptimize_IgnoreEmptySubs.Size = New System.Drawing.Size(141, 17)
        Me.cbOptimize_IgnoreEmptySubs.TabIndex = 10
        Me.cbOptimize_IgnoreEmptySubs.Text = "Ignore empty subtitles"
        Me.cbOptimize_IgnoreEmptySubs.UseVisualStyleBackColor = True
        '
        'lbOptimize_OnlyFiles
        '
        Me.lbOptimize_OnlyFiles.AutoSize = True
        Me.lbOptimize_OnlyFiles.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbOptimize_OnlyFiles.Location = New System.Drawing.Point(77, 80)
        Me.lbOptimize_OnlyFiles.Name = "lbOptimize_OnlyFiles"
        Me.lbOptimize_OnlyFiles.Size = New System.Drawing.Size(137, 13)
        Me.lbOptimize_OnlyFiles.TabIndex = 5
        Me.lbOptimize_OnlyFiles.Text = "Only files with more than"
        '
        'lbOptimize_Subtitlestreams
        '
        Me.lbOptimize_Subtitlestreams.AutoSize = True
        Me.lbOptimize_Subtitlestreams.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbOptimize_Subtitlestreams.Location = New System.Drawing.Point(405, 80)
        Me.lbOptimize_Subtitlestreams.Name = "lbOptimize_Subtitlestreams"
        Me.lbOptimize_Subtitlestreams.Size = New System.Drawing.Size(91, 13)
        Me.lbOptimize_Subtitlestreams.TabIndex = 9
        Me.lbOptimize_Subtitlestreams.Text = "subtitlestream(s)"
        '
        'lbOptimize_Audiostreams
        '
        Me.lbOptimize_Audiostreams.AutoSize = True
        Me.lbOptimize_Audiostreams.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbOptimize_Audiostreams.Location = New System.Drawing.Point(257, 80)
        Me.lbOptimize_Audiostreams.Name = "lbOptimize_Audiostreams"
        Me.lbOptimize_Audiostreams.Size = New System.Drawing.Size(105, 13)
        Me.lbOptimize_Audiostreams.TabIndex = 7
        Me.lbOptimize_Audiostreams.Text = "audiostream(s) and"
        '
        'nudOptimize_Subtitle
        '
        Me.nudOptimize_Subtitle.BackColor = System.Drawing.Color.White
        Me.nudOptimize_Subtitle.ForeColor = System.Drawing.Color.Black
        Me.nudOptimize_Subtitle.Location = New System.Drawing.Point(368, 78)
        Me.nudOptimize_Subtitle.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.nudOptimize_Subtitle.Name = "nudOptimize_Subtitle"
        Me.nudOptimize_Subtitle.Size = New System.Drawing.Size(31, 22)
        Me.nudOptimize_Subtitle.TabIndex = 8
        '
        'nudOptimize_Audio
        '
        Me.nudOptimize_Audio.BackColor = System.Drawing.Color.White
        Me.nudOptimize_Audio.ForeColor = System.Drawing.Color.Black
        Me.nudOptimize_Audio.Location = New System.Drawing.Point(220, 78)
        Me.nudOptimize_Audio.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.nudOptimize_Audio.Name = "nudOptimize_Audio"
        Me.nudOptimize_Audio.Size = New System.Drawing.Size(31, 22)
        Me.nudOptimize_Audio.TabIndex = 6
        Me.nudOptimize_Audio.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cbOptimize_InclSubFolders
        '
        Me.cbOptimize_InclSubFolders.AutoSize = True
        Me.cbOptimize_InclSubFolders.Checked = True
        Me.cbOptimize_InclSubFolders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbOptimize_InclSubFolders.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbOptimize_InclSubFolders.Location = New System.Drawing.Point(80, 56)
        Me.cbOptimize_InclSubFolders.Name = "cbOptimize_InclSubFolders"
        Me.cbOptimize_InclSubFolders.Size = New System.Drawing.Size(122, 17)
        Me.cbOptimize_InclSubFolders.TabIndex = 3
        Me.cbOptimize_InclSubFolders.Text = "Include subfolders"
        Me.cbOptimize_InclSubFolders.UseVisualStyleBackColor = True
        '
        'btOptimize_Search
        '
        Me.btOptimize_Search.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOptimize_Search.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btOptimize_Search.FlatAppearance.BorderSize = 0
        Me.btOptimize_Search.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOptimize_Search.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btOptimize_Search.Location = New System.Drawing.Point(658, 50)
        Me.btOptimize_Search.Name = "btOptimize_Search"
        Me.btOptimize_Search.Size = New System.Drawing.Size(91, 23)
        Me.btOptimize_Search.TabIndex = 4
        Me.btOptimize_Search.Text = "Search"
        Me.btOptimize_Search.UseVisualStyleBackColor = False
        '
        'btOptimize_Folder
        '
        Me.btOptimize_Folder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOptimize_Folder.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btOptimize_Folder.FlatAppearance.BorderSize = 0
        Me.btOptimize_Folder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOptimize_Folder.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btOptimize_Folder.Location = New System.Drawing.Point(722, 21)
        Me.btOptimize_Folder.Name = "btOptimize_Folder"
        Me.btOptimize_Folder.Size = New System.Drawing.Size(27, 23)
        Me.btOptimize_Folder.TabIndex = 2
        Me.btOptimize_Folder.Text = "..."
        Me.btOptimize_Folder.UseVisualStyleBackColor = False
        '
        'lbOptimize_Folder
        '
        Me.lbOptimize_Folder.AutoSize = True
        Me.lbOptimize_Folder.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbOptimize_Folder.Location = New System.Drawing.Point(5, 26)
        Me.lbOptimize_Folder.Name = "lbOptimize_Folder"
        Me.lbOptimize_Folder.Size = New System.Drawing.Size(43, 13)
        Me.lbOptimize_Folder.TabIndex = 0
        Me.lbOptimize_Folder.Text = "Folder:"
        '
        'tbOptimize_Folder
        '
        Me.tbOptimize_Folder.AllowDrop = True
        Me.tbOptimize_Folder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbOptimize_Folder.BackColor = System.Drawing.Color.White
        Me.tbOptimize_Folder.ForeColor = System.Drawing.Color.Black
        Me.tbOptimize_Folder.Location = New System.Drawing.Point(80, 21)
        Me.tbOptimize_Folder.Name = "tbOptimize_Folder"
        Me.tbOptimize_Folder.Size = New System.Drawing.Size(636, 22)
        Me.tbOptimize_Folder.TabIndex = 1
        '
        'gbOptimize_Found
        '
        Me.gbOptimize_Found.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbOptimize_Found.BackColor = System.Drawing.Color.White
        Me.gbOptimize_Found.Controls.Add(Me.lvOptimize_MKV)
        Me.gbOptimize_Found.Location = New System.Drawing.Point(6, 120)
        Me.gbOptimize_Found.Name = "gbOptimize_Found"
        Me.gbOptimize_Found.Size = New System.Drawing.Size(755, 236)
        Me.gbOptimize_Found.TabIndex = 1
        Me.gbOptimize_Found.TabStop = False
        Me.gbOptimize_Found.Text = "Found files"
        '
        'lvOptimize_MKV
        '
        Me.lvOptimize_MKV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvOptimize_MKV.BackColor = System.Drawing.Color.White
        Me.lvOptimize_MKV.CheckBoxes = True
        Me.lvOptimize_MKV.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chOptimize_Filename, Me.chOptimize_Size, Me.chOptimize_Duration, Me.chOptimize_Audio, Me.chOptimize_Subtitles})
        Me.lvOptimize_MKV.ContextMenuStrip = Me.cmLV
        Me.lvOptimize_MKV.ForeColor = System.Drawing.Color.Black
        Me.lvOptimize_MKV.FullRowSelect = True
        Me.lvOptimize_MKV.GridLines = True
        Me.lvOptimize_MKV.HideSelection = False
        Me.lvOptimize_MKV.Location = New System.Drawing.Point(6, 21)
        Me.lvOptimize_MKV.Name = "lvOptimize_MKV"
        Me.lvOptimize_MKV.ShowItemToolTips = True
        Me.lvOptimize_MKV.Size = New System.Drawing.Size(743, 209)
        Me.lvOptimize_MKV.TabIndex = 0
        Me.lvOptimize_MKV.UseCompatibleStateImageBehavior = False
        Me.lvOptimize_MKV.View = System.Windows.Forms.View.Details
        '
        'chOptimize_Filename
        '
        Me.chOptimize_Filename.Text = "File"
        Me.chOptimize_Filename.Width = 147
        '
        'chOptimize_Size
        '
        Me.chOptimize_Size.Text = "Size"
        Me.chOptimize_Size.Width = 146
        '
        'chOptimize_Duration
        '
        Me.chOptimize_Duration.Text = "Length"
        Me.chOptimize_Duration.Width = 128
        '
        'chOptimize_Audio
        '
        Me.chOptimize_Audio.Text = "Audiotracks"
        Me.chOptimize_Audio.Width = 188
        '
        'chOptimize_Subtitles
        '
        Me.chOptimize_Subtitles.Text = "Subtitles"
        '
        'cmLV
        '
        Me.cmLV.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miOptimize_SelectAll, Me.miOptimize_SelectNone, Me.miOptimize_SelectInvert, Me.ToolStripMenuItem1, Me.miOptimize_OpenFilePath})
        Me.cmLV.Name = "cmLV"
        Me.cmLV.Size = New System.Drawing.Size(155, 98)
        '
        'miOptimize_SelectAll
        '
        Me.miOptimize_SelectAll.Name = "miOptimize_SelectAll"
        Me.miOptimize_SelectAll.Size = New System.Drawing.Size(154, 22)
        Me.miOptimize_SelectAll.Text = "Select all"
        '
        'miOptimize_SelectNone
        '
        Me.miOptimize_SelectNone.Name = "miOptimize_SelectNone"
        Me.miOptimize_SelectNone.Size = New System.Drawing.Size(154, 22)
        Me.miOptimize_SelectNone.Text = "Select nothing"
        '
        'miOptimize_SelectInvert
        '
        Me.miOptimize_SelectInvert.Name = "miOptimize_SelectInvert"
        Me.miOptimize_SelectInvert.Size = New System.Drawing.Size(154, 22)
        Me.miOptimize_SelectInvert.Text = "Invert selection"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(151, 6)
        '
        'miOptimize_OpenFilePath
        '
        Me.miOptimize_OpenFilePath.Name = "miOptimize_OpenFilePath"
        Me.miOptimize_OpenFilePath.Size = New System.Drawing.Size(154, 22)
        Me.miOptimize_OpenFilePath.Text = "Open file path"
        '
        'tpConversion
        '
        Me.tpConversion.Controls.Add(Me.gbConversion_Conversion)
        Me.tpConversion.Controls.Add(Me.gbConversion_Found)
        Me.tpConversion.Controls.Add(Me.gbConversion_Folder)
        Me.tpConversion.Location = New System.Drawing.Point(4, 22)
        Me.tpConversion.Name = "tpConversion"
        Me.tpConversion.Padding = New System.Windows.Forms.Padding(3)
        Me.tpConversion.Size = New System.Drawing.Size(767, 494)
        Me.tpConversion.TabIndex = 2
        Me.tpConversion.Tag = "IGNORE_LANGUAGE"
        Me.tpConversion.Text = "Audioconversion"
        Me.tpConversion.UseVisualStyleBackColor = True
        '
        'gbConversion_Conversion
        '
        Me.gbConversion_Conversion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbConversion_Conversion.Controls.Add(Me.btConversion_Delete)
        Me.gbConversion_Conversion.Controls.Add(Me.btConversion_Edit)
        Me.gbConversion_Conversion.Controls.Add(Me.btConversion_Add)
        Me.gbConversion_Conversion.Controls.Add(Me.lbConversion_Description)
        Me.gbConversion_Conversion.Controls.Add(Me.cbConversion_Profile)
        Me.gbConversion_Conversion.Controls.Add(Me.lbConversion_SelectConversion)
        Me.gbConversion_Conversion.Controls.Add(Me.btConversion_Convert)
        Me.gbConversion_Conversion.Enabled = False
        Me.gbConversion_Conversion.Location = New System.Drawing.Point(6, 362)
        Me.gbConversion_Conversion.Name = "gbConversion_Conversion"
        Me.gbConversion_Conversion.Size = New System.Drawing.Size(755, 126)
        Me.gbConversion_Conversion.TabIndex = 2
        Me.gbConversion_Conversion.TabStop = False
        Me.gbConversion_Conversion.Text = "Conversion"
        '
        'btConversion_Delete
        '
        Me.btConversion_Delete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btConversion_Delete.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btConversion_Delete.FlatAppearance.BorderSize = 0
        Me.btConversion_Delete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btConversion_Delete.Image = My.Resources.Resources.navDelete
        Me.btConversion_Delete.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btConversion_Delete.Location = New System.Drawing.Point(631, 21)
        Me.btConversion_Delete.Name = "btConversion_Delete"
        Me.btConversion_Delete.Size = New System.Drawing.Size(23, 23)
        Me.btConversion_Delete.TabIndex = 9
        Me.btConversion_Delete.Tag = "IGNORE_LANGUAGE"
        Me.btConversion_Delete.UseVisualStyleBackColor = False
        '
        'btConversion_Edit
        '
        Me.btConversion_Edit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btConversion_Edit.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btConversion_Edit.FlatAppearance.BorderSize = 0
        Me.btConversion_Edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btConversion_Edit.Image = My.Resources.Resources.navEdit
        Me.btConversion_Edit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btConversion_Edit.Location = New System.Drawing.Point(606, 21)
        Me.btConversion_Edit.Name = "btConversion_Edit"
        Me.btConversion_Edit.Size = New System.Drawing.Size(23, 23)
        Me.btConversion_Edit.TabIndex = 8
        Me.btConversion_Edit.Tag = "IGNORE_LANGUAGE"
        Me.btConversion_Edit.UseVisualStyleBackColor = False
        '
        'btConversion_Add
        '
        Me.btConversion_Add.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btConversion_Add.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btConversion_Add.FlatAppearance.BorderSize = 0
        Me.btConversion_Add.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btConversion_Add.Image = My.Resources.Resources.navAdd
        Me.btConversion_Add.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btConversion_Add.Location = New System.Drawing.Point(581, 21)
        Me.btConversion_Add.Name = "btConversion_Add"
        Me.btConversion_Add.Size = New System.Drawing.Size(23, 23)
        Me.btConversion_Add.TabIndex = 7
        Me.btConversion_Add.Tag = "IGNORE_LANGUAGE"
        Me.btConversion_Add.UseVisualStyleBackColor = False
        '
        'lbConversion_Description
        '
        Me.lbConversion_Description.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbConversion_Description.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbConversion_Description.Location = New System.Drawing.Point(206, 45)
        Me.lbConversion_Description.Name = "lbConversion_Description"
        Me.lbConversion_Description.Size = New System.Drawing.Size(442, 78)
        Me.lbConversion_Description.TabIndex = 3
        Me.lbConversion_Description.Tag = "IGNORE_LANGUAGE"
        '
        'cbConversion_Profile
        '
        Me.cbConversion_Profile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbConversion_Profile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cbConversion_Profile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbConversion_Profile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbConversion_Profile.FormattingEnabled = True
        Me.cbConversion_Profile.Location = New System.Drawing.Point(206, 21)
        Me.cbConversion_Profile.Name = "cbConversion_Profile"
        Me.cbConversion_Profile.Size = New System.Drawing.Size(369, 21)
        Me.cbConversion_Profile.TabIndex = 1
        Me.cbConversion_Profile.Tag = "IGNORE_LANGUAGE"
        '
        'lbConversion_SelectConversion
        '
        Me.lbConversion_SelectConversion.AutoSize = True
        Me.lbConversion_SelectConversion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbConversion_SelectConversion.Location = New System.Drawing.Point(6, 24)
        Me.lbConversion_SelectConversion.Name = "lbConversion_SelectConversion"
        Me.lbConversion_SelectConversion.Size = New System.Drawing.Size(146, 13)
        Me.lbConversion_SelectConversion.TabIndex = 0
        Me.lbConversion_SelectConversion.Text = "Please select profile to use:"
        '
        'btConversion_Convert
        '
        Me.btConversion_Convert.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btConversion_Convert.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btConversion_Convert.FlatAppearance.BorderSize = 0
        Me.btConversion_Convert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btConversion_Convert.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btConversion_Convert.Location = New System.Drawing.Point(658, 21)
        Me.btConversion_Convert.Name = "btConversion_Convert"
        Me.btConversion_Convert.Size = New System.Drawing.Size(91, 23)
        Me.btConversion_Convert.TabIndex = 2
        Me.btConversion_Convert.Text = "Convert"
        Me.btConversion_Convert.UseVisualStyleBackColor = False
        '
        'gbConversion_Found
        '
        Me.gbConversion_Found.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbConversion_Found.Controls.Add(Me.lvConversion_MKV)
        Me.gbConversion_Found.Location = New System.Drawing.Point(6, 92)
        Me.gbConversion_Found.Name = "gbConversion_Found"
        Me.gbConversion_Found.Size = New System.Drawing.Size(755, 264)
        Me.gbConversion_Found.TabIndex = 1
        Me.gbConversion_Found.TabStop = False
        Me.gbConversion_Found.Text = "Found files"
        '
        'lvConversion_MKV
        '
        Me.lvConversion_MKV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvConversion_MKV.BackColor = System.Drawing.Color.White
        Me.lvConversion_MKV.CheckBoxes = True
        Me.lvConversion_MKV.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chConversion_Filename, Me.chConversion_Video, Me.chConversion_Audio})
        Me.lvConversion_MKV.ContextMenuStrip = Me.cmLV
        Me.lvConversion_MKV.ForeColor = System.Drawing.Color.Black
        Me.lvConversion_MKV.FullRowSelect = True
        Me.lvConversion_MKV.GridLines = True
        Me.lvConversion_MKV.HideSelection = False
        Me.lvConversion_MKV.Location = New System.Drawing.Point(6, 21)
        Me.lvConversion_MKV.Name = "lvConversion_MKV"
        Me.lvConversion_MKV.ShowItemToolTips = True
        Me.lvConversion_MKV.Size = New System.Drawing.Size(743, 237)
        Me.lvConversion_MKV.TabIndex = 0
        Me.lvConversion_MKV.UseCompatibleStateImageBehavior = False
        Me.lvConversion_MKV.View = System.Windows.Forms.View.Details
        '
        'chConversion_Filename
        '
        Me.chConversion_Filename.Text = "File"
        Me.chConversion_Filename.Width = 147
        '
        'chConversion_Video
        '
        Me.chConversion_Video.Text = "Video"
        Me.chConversion_Video.Width = 146
        '
        'chConversion_Audio
        '
        Me.chConversion_Audio.Text = "Audiotracks"
        Me.chConversion_Audio.Width = 188
        '
        'gbConversion_Folder
        '
        Me.gbConversion_Folder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbConversion_Folder.Controls.Add(Me.cbConversion_InclSubFolders)
        Me.gbConversion_Folder.Controls.Add(Me.btConversion_Search)
        Me.gbConversion_Folder.Controls.Add(Me.btConversion_Folder)
        Me.gbConversion_Folder.Controls.Add(Me.lbConversion_Folder)
        Me.gbConversion_Folder.Controls.Add(Me.tbConversion_Folder)
        Me.gbConversion_Folder.Location = New System.Drawing.Point(6, 6)
        Me.gbConversion_Folder.Name = "gbConversion_Folder"
        Me.gbConversion_Folder.Size = New System.Drawing.Size(755, 80)
        Me.gbConversion_Folder.TabIndex = 0
        Me.gbConversion_Folder.TabStop = False
        Me.gbConversion_Folder.Text = "Select folder"
        '
        'cbConversion_InclSubFolders
        '
        Me.cbConversion_InclSubFolders.AutoSize = True
        Me.cbConversion_InclSubFolders.Checked = True
        Me.cbConversion_InclSubFolders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbConversion_InclSubFolders.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbConversion_InclSubFolders.Location = New System.Drawing.Point(80, 56)
        Me.cbConversion_InclSubFolders.Name = "cbConversion_InclSubFolders"
        Me.cbConversion_InclSubFolders.Size = New System.Drawing.Size(122, 17)
        Me.cbConversion_InclSubFolders.TabIndex = 3
        Me.cbConversion_InclSubFolders.Text = "Include subfolders"
        Me.cbConversion_InclSubFolders.UseVisualStyleBackColor = True
        '
        'btConversion_Search
        '
        Me.btConversion_Search.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btConversion_Search.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btConversion_Search.FlatAppearance.BorderSize = 0
        Me.btConversion_Search.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btConversion_Search.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btConversion_Search.Location = New System.Drawing.Point(658, 50)
        Me.btConversion_Search.Name = "btConversion_Search"
        Me.btConversion_Search.Size = New System.Drawing.Size(91, 23)
        Me.btConversion_Search.TabIndex = 4
        Me.btConversion_Search.Text = "Search"
        Me.btConversion_Search.UseVisualStyleBackColor = False
        '
        'btConversion_Folder
        '
        Me.btConversion_Folder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btConversion_Folder.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btConversion_Folder.FlatAppearance.BorderSize = 0
        Me.btConversion_Folder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btConversion_Folder.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btConversion_Folder.Location = New System.Drawing.Point(722, 21)
        Me.btConversion_Folder.Name = "btConversion_Folder"
        Me.btConversion_Folder.Size = New System.Drawing.Size(27, 23)
        Me.btConversion_Folder.TabIndex = 2
        Me.btConversion_Folder.Text = "..."
        Me.btConversion_Folder.UseVisualStyleBackColor = False
        '
        'lbConversion_Folder
        '
        Me.lbConversion_Folder.AutoSize = True
        Me.lbConversion_Folder.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbConversion_Folder.Location = New System.Drawing.Point(5, 26)
        Me.lbConversion_Folder.Name = "lbConversion_Folder"
        Me.lbConversion_Folder.Size = New System.Drawing.Size(43, 13)
        Me.lbConversion_Folder.TabIndex = 0
        Me.lbConversion_Folder.Text = "Folder:"
        '
        'tbConversion_Folder
        '
        Me.tbConversion_Folder.AllowDrop = True
        Me.tbConversion_Folder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbConversion_Folder.BackColor = System.Drawing.Color.White
        Me.tbConversion_Folder.ForeColor = System.Drawing.Color.Black
        Me.tbConversion_Folder.Location = New System.Drawing.Point(80, 21)
        Me.tbConversion_Folder.Name = "tbConversion_Folder"
        Me.tbConversion_Folder.Size = New System.Drawing.Size(636, 22)
        Me.tbConversion_Folder.TabIndex = 1
        Me.tbConversion_Folder.Text = "Y:\Neuer Ordner"
        '
        'tpSettings
        '
        Me.tpSettings.Controls.Add(Me.TableLayoutPanel1)
        Me.tpSettings.Location = New System.Drawing.Point(4, 22)
        Me.tpSettings.Name = "tpSettings"
        Me.tpSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSettings.Size = New System.Drawing.Size(767, 494)
        Me.tpSettings.TabIndex = 1
        Me.tpSettings.Tag = "IGNORE_LANGUAGE"
        Me.tpSettings.Text = "Settings"
        Me.tpSettings.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.gbSettings_Languages, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.gbSettings_Other, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.gbSettings_RemoveMetatags, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.gbSettings_File, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.gbSettings_Folder, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(761, 488)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'gbSettings_Languages
        '
        Me.gbSettings_Languages.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.SetColumnSpan(Me.gbSettings_Languages, 2)
        Me.gbSettings_Languages.Controls.Add(Me.cbSettings_OnlyTracks)
        Me.gbSettings_Languages.Controls.Add(Me.tbSettings_KeepLang_Sub)
        Me.gbSettings_Languages.Controls.Add(Me.lbSettings_Subtitles)
        Me.gbSettings_Languages.Controls.Add(Me.lbSettings_Audiotracks)
        Me.gbSettings_Languages.Controls.Add(Me.tbSettings_KeepLang_Audio)
        Me.gbSettings_Languages.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbSettings_Languages.Location = New System.Drawing.Point(3, 385)
        Me.gbSettings_Languages.Name = "gbSettings_Languages"
        Me.gbSettings_Languages.Size = New System.Drawing.Size(755, 100)
        Me.gbSettings_Languages.TabIndex = 4
        Me.gbSettings_Languages.TabStop = False
        Me.gbSettings_Languages.Text = "Always maintained following languages (comma separated):"
        '
        'cbSettings_OnlyTracks
        '
        Me.cbSettings_OnlyTracks.AutoSize = True
        Me.cbSettings_OnlyTracks.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSettings_OnlyTracks.Location = New System.Drawing.Point(6, 77)
        Me.cbSettings_OnlyTracks.Name = "cbSettings_OnlyTracks"
        Me.cbSettings_OnlyTracks.Size = New System.Drawing.Size(372, 17)
        Me.cbSettings_OnlyTracks.TabIndex = 4
        Me.cbSettings_OnlyTracks.Text = "Only use these tracks. Remove tracks on optimizepage automaticaly"
        Me.cbSettings_OnlyTracks.UseVisualStyleBackColor = True
        '
        'tbSettings_KeepLang_Sub
        '
        Me.tbSettings_KeepLang_Sub.Location = New System.Drawing.Point(98, 49)
        Me.tbSettings_KeepLang_Sub.Name = "tbSettings_KeepLang_Sub"
        Me.tbSettings_KeepLang_Sub.Size = New System.Drawing.Size(148, 22)
        Me.tbSettings_KeepLang_Sub.TabIndex = 3
        '
        'lbSettings_Subtitles
        '
        Me.lbSettings_Subtitles.AutoSize = True
        Me.lbSettings_Subtitles.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbSettings_Subtitles.Location = New System.Drawing.Point(6, 52)
        Me.lbSettings_Subtitles.Name = "lbSettings_Subtitles"
        Me.lbSettings_Subtitles.Size = New System.Drawing.Size(55, 13)
        Me.lbSettings_Subtitles.TabIndex = 2
        Me.lbSettings_Subtitles.Text = "Subtitles:"
        '
        'lbSettings_Audiotracks
        '
        Me.lbSettings_Audiotracks.AutoSize = True
        Me.lbSettings_Audiotracks.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbSettings_Audiotracks.Location = New System.Drawing.Point(6, 24)
        Me.lbSettings_Audiotracks.Name = "lbSettings_Audiotracks"
        Me.lbSettings_Audiotracks.Size = New System.Drawing.Size(71, 13)
        Me.lbSettings_Audiotracks.TabIndex = 0
        Me.lbSettings_Audiotracks.Text = "Audiotracks:"
        '
        'tbSettings_KeepLang_Audio
        '
        Me.tbSettings_KeepLang_Audio.Location = New System.Drawing.Point(98, 21)
        Me.tbSettings_KeepLang_Audio.Name = "tbSettings_KeepLang_Audio"
        Me.tbSettings_KeepLang_Audio.Size = New System.Drawing.Size(148, 22)
        Me.tbSettings_KeepLang_Audio.TabIndex = 1
        '
        'gbSettings_Other
        '
        Me.gbSettings_Other.BackColor = System.Drawing.Color.White
        Me.gbSettings_Other.Controls.Add(Me.tbSettings_Undefined)
        Me.gbSettings_Other.Controls.Add(Me.cbSettings_StartAutomatic)
        Me.gbSettings_Other.Controls.Add(Me.cbSettings_ReOrderTrackID)
        Me.gbSettings_Other.Controls.Add(Me.cbSettings_KeepForced)
        Me.gbSettings_Other.Controls.Add(Me.lbSettings_UndifinedLanguage)
        Me.gbSettings_Other.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbSettings_Other.Location = New System.Drawing.Point(383, 229)
        Me.gbSettings_Other.Name = "gbSettings_Other"
        Me.gbSettings_Other.Size = New System.Drawing.Size(375, 150)
        Me.gbSettings_Other.TabIndex = 3
        Me.gbSettings_Other.TabStop = False
        Me.gbSettings_Other.Text = "Other Settings"
        '
        'tbSettings_Undefined
        '
        Me.tbSettings_Undefined.Location = New System.Drawing.Point(266, 63)
        Me.tbSettings_Undefined.MaxLength = 3
        Me.tbSettings_Undefined.Name = "tbSettings_Undefined"
        Me.tbSettings_Undefined.Size = New System.Drawing.Size(44, 22)
        Me.tbSettings_Undefined.TabIndex = 3
        '
        'cbSettings_StartAutomatic
        '
        Me.cbSettings_StartAutomatic.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cbSettings_StartAutomatic.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSettings_StartAutomatic.Location = New System.Drawing.Point(6, 85)
        Me.cbSettings_StartAutomatic.Name = "cbSettings_StartAutomatic"
        Me.cbSettings_StartAutomatic.Size = New System.Drawing.Size(339, 32)
        Me.cbSettings_StartAutomatic.TabIndex = 4
        Me.cbSettings_StartAutomatic.Text = "Automatic optimization with foldername as parameter"
        Me.cbSettings_StartAutomatic.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cbSettings_StartAutomatic.UseVisualStyleBackColor = True
        '
        'cbSettings_ReOrderTrackID
        '
        Me.cbSettings_ReOrderTrackID.AutoSize = True
        Me.cbSettings_ReOrderTrackID.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSettings_ReOrderTrackID.Location = New System.Drawing.Point(6, 42)
        Me.cbSettings_ReOrderTrackID.Name = "cbSettings_ReOrderTrackID"
        Me.cbSettings_ReOrderTrackID.Size = New System.Drawing.Size(268, 17)
        Me.cbSettings_ReOrderTrackID.TabIndex = 1
        Me.cbSettings_ReOrderTrackID.Text = "Reorder TrackIds (1. Video, 2. Audio, 3. Subtitle)"
        Me.cbSettings_ReOrderTrackID.UseVisualStyleBackColor = True
        '
        'cbSettings_KeepForced
        '
        Me.cbSettings_KeepForced.AutoSize = True
        Me.cbSettings_KeepForced.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSettings_KeepForced.Location = New System.Drawing.Point(6, 21)
        Me.cbSettings_KeepForced.Name = "cbSettings_KeepForced"
        Me.cbSettings_KeepForced.Size = New System.Drawing.Size(134, 17)
        Me.cbSettings_KeepForced.TabIndex = 0
        Me.cbSettings_KeepForced.Text = "Keep forced subtitles"
        Me.cbSettings_KeepForced.UseVisualStyleBackColor = True
        '
        'lbSettings_UndifinedLanguage
        '
        Me.lbSettings_UndifinedLanguage.AutoSize = True
        Me.lbSettings_UndifinedLanguage.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbSettings_UndifinedLanguage.Location = New System.Drawing.Point(22, 66)
        Me.lbSettings_UndifinedLanguage.Name = "lbSettings_UndifinedLanguage"
        Me.lbSettings_UndifinedLanguage.Size = New System.Drawing.Size(182, 13)
        Me.lbSettings_UndifinedLanguage.TabIndex = 2
        Me.lbSettings_UndifinedLanguage.Text = "Set UND (undefined) language to:"
        '
        'gbSettings_RemoveMetatags
        '
        Me.gbSettings_RemoveMetatags.BackColor = System.Drawing.Color.White
        Me.gbSettings_RemoveMetatags.Controls.Add(Me.tlpSettings_Metatags)
        Me.gbSettings_RemoveMetatags.Controls.Add(Me.cbSettings_CleanUp)
        Me.gbSettings_RemoveMetatags.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbSettings_RemoveMetatags.Location = New System.Drawing.Point(3, 229)
        Me.gbSettings_RemoveMetatags.Name = "gbSettings_RemoveMetatags"
        Me.gbSettings_RemoveMetatags.Size = New System.Drawing.Size(374, 150)
        Me.gbSettings_RemoveMetatags.TabIndex = 2
        Me.gbSettings_RemoveMetatags.TabStop = False
        Me.gbSettings_RemoveMetatags.Text = "Metatags"
        '
        'tlpSettings_Metatags
        '
        Me.tlpSettings_Metatags.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpSettings_Metatags.ColumnCount = 2
        Me.tlpSettings_Metatags.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpSettings_Metatags.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpSettings_Metatags.Controls.Add(Me.cbSettings_Remove_Attachments, 0, 3)
        Me.tlpSettings_Metatags.Controls.Add(Me.cbSettings_Remove_Title, 0, 0)
        Me.tlpSettings_Metatags.Controls.Add(Me.cbSettings_Remove_SubtitleName, 1, 2)
        Me.tlpSettings_Metatags.Controls.Add(Me.cbSettings_Remove_TrackStatistics, 0, 1)
        Me.tlpSettings_Metatags.Controls.Add(Me.cbSettings_Remove_AudioName, 1, 1)
        Me.tlpSettings_Metatags.Controls.Add(Me.cbSettings_Remove_VideoName, 1, 0)
        Me.tlpSettings_Metatags.Controls.Add(Me.cbSettings_Remove_Tags, 0, 2)
        Me.tlpSettings_Metatags.Location = New System.Drawing.Point(22, 45)
        Me.tlpSettings_Metatags.Name = "tlpSettings_Metatags"
        Me.tlpSettings_Metatags.RowCount = 4
        Me.tlpSettings_Metatags.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSettings_Metatags.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSettings_Metatags.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSettings_Metatags.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpSettings_Metatags.Size = New System.Drawing.Size(346, 99)
        Me.tlpSettings_Metatags.TabIndex = 1
        '
        'cbSettings_Remove_Attachments
        '
        Me.cbSettings_Remove_Attachments.AutoSize = True
        Me.cbSettings_Remove_Attachments.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSettings_Remove_Attachments.Location = New System.Drawing.Point(3, 75)
        Me.cbSettings_Remove_Attachments.Name = "cbSettings_Remove_Attachments"
        Me.cbSettings_Remove_Attachments.Size = New System.Drawing.Size(90, 17)
        Me.cbSettings_Remove_Attachments.TabIndex = 6
        Me.cbSettings_Remove_Attachments.Text = "Attachments"
        Me.cbSettings_Remove_Attachments.UseVisualStyleBackColor = True
        '
        'cbSettings_Remove_Title
        '
        Me.cbSettings_Remove_Title.AutoSize = True
        Me.cbSettings_Remove_Title.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSettings_Remove_Title.Location = New System.Drawing.Point(3, 3)
        Me.cbSettings_Remove_Title.Name = "cbSettings_Remove_Title"
        Me.cbSettings_Remove_Title.Size = New System.Drawing.Size(47, 17)
        Me.cbSettings_Remove_Title.TabIndex = 0
        Me.cbSettings_Remove_Title.Text = "Title"
        Me.cbSettings_Remove_Title.UseVisualStyleBackColor = True
        '
        'cbSettings_Remove_SubtitleName
        '
        Me.cbSettings_Remove_SubtitleName.AutoSize = True
        Me.cbSettings_Remove_SubtitleName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSettings_Remove_SubtitleName.Location = New System.Drawing.Point(176, 51)
        Me.cbSettings_Remove_SubtitleName.Name = "cbSettings_Remove_SubtitleName"
        Me.cbSettings_Remove_SubtitleName.Size = New System.Drawing.Size(125, 17)
        Me.cbSettings_Remove_SubtitleName.TabIndex = 5
        Me.cbSettings_Remove_SubtitleName.Text = "Subtitle track name"
        Me.cbSettings_Remove_SubtitleName.UseVisualStyleBackColor = True
        '
        'cbSettings_Remove_TrackStatistics
        '
        Me.cbSettings_Remove_TrackStatistics.AutoSize = True
        Me.cbSettings_Remove_TrackStatistics.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSettings_Remove_TrackStatistics.Location = New System.Drawing.Point(3, 27)
        Me.cbSettings_Remove_TrackStatistics.Name = "cbSettings_Remove_TrackStatistics"
        Me.cbSettings_Remove_TrackStatistics.Size = New System.Drawing.Size(98, 17)
        Me.cbSettings_Remove_TrackStatistics.TabIndex = 2
        Me.cbSettings_Remove_TrackStatistics.Text = "Track statistics"
        Me.cbSettings_Remove_TrackStatistics.UseVisualStyleBackColor = True
        '
        'cbSettings_Remove_AudioName
        '
        Me.cbSettings_Remove_AudioName.AutoSize = True
        Me.cbSettings_Remove_AudioName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSettings_Remove_AudioName.Location = New System.Drawing.Point(176, 27)
        Me.cbSettings_Remove_AudioName.Name = "cbSettings_Remove_AudioName"
        Me.cbSettings_Remove_AudioName.Size = New System.Drawing.Size(116, 17)
        Me.cbSettings_Remove_AudioName.TabIndex = 3
        Me.cbSettings_Remove_AudioName.Text = "Audio track name"
        Me.cbSettings_Remove_AudioName.UseVisualStyleBackColor = True
        '
        'cbSettings_Remove_VideoName
        '
        Me.cbSettings_Remove_VideoName.AutoSize = True
        Me.cbSettings_Remove_VideoName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSettings_Remove_VideoName.Location = New System.Drawing.Point(176, 3)
        Me.cbSettings_Remove_VideoName.Name = "cbSettings_Remove_VideoName"
        Me.cbSettings_Remove_VideoName.Size = New System.Drawing.Size(115, 17)
        Me.cbSettings_Remove_VideoName.TabIndex = 1
        Me.cbSettings_Remove_VideoName.Text = "Video track name"
        Me.cbSettings_Remove_VideoName.UseVisualStyleBackColor = True
        '
        'cbSettings_Remove_Tags
        '
        Me.cbSettings_Remove_Tags.AutoSize = True
        Me.cbSettings_Remove_Tags.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSettings_Remove_Tags.Location = New System.Drawing.Point(3, 51)
        Me.cbSettings_Remove_Tags.Name = "cbSettings_Remove_Tags"
        Me.cbSettings_Remove_Tags.Size = New System.Drawing.Size(48, 17)
        Me.cbSettings_Remove_Tags.TabIndex = 4
        Me.cbSettings_Remove_Tags.Text = "Tags"
        Me.cbSettings_Remove_Tags.UseVisualStyleBackColor = True
        '
        'cbSettings_CleanUp
        '
        Me.cbSettings_CleanUp.AutoSize = True
        Me.cbSettings_CleanUp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSettings_CleanUp.Location = New System.Drawing.Point(6, 21)
        Me.cbSettings_CleanUp.Name = "cbSettings_CleanUp"
        Me.cbSettings_CleanUp.Size = New System.Drawing.Size(191, 17)
        Me.cbSettings_CleanUp.TabIndex = 0
        Me.cbSettings_CleanUp.Text = "Cleanup MKV (remove metatags)"
        Me.cbSettings_CleanUp.UseVisualStyleBackColor = True
        '
        'gbSettings_File
        '
        Me.gbSettings_File.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.SetColumnSpan(Me.gbSettings_File, 2)
        Me.gbSettings_File.Controls.Add(Me.TableLayoutPanel2)
        Me.gbSettings_File.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbSettings_File.Location = New System.Drawing.Point(3, 88)
        Me.gbSettings_File.Name = "gbSettings_File"
        Me.gbSettings_File.Size = New System.Drawing.Size(755, 135)
        Me.gbSettings_File.TabIndex = 1
        Me.gbSettings_File.TabStop = False
        Me.gbSettings_File.Text = "File operation"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.rbSettings_RenameFile, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.rbSettings_Delete, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.rbSettings_Folder, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.rbSettings_NewFolder, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.pnSettings_CreateFileFolder, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cbSettings_DateTime, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cbSettings_IgnoreReadOnly, 0, 4)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 18)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(749, 114)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'rbSettings_RenameFile
        '
        Me.rbSettings_RenameFile.AutoSize = True
        Me.rbSettings_RenameFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbSettings_RenameFile.Location = New System.Drawing.Point(3, 3)
        Me.rbSettings_RenameFile.Name = "rbSettings_RenameFile"
        Me.rbSettings_RenameFile.Size = New System.Drawing.Size(172, 17)
        Me.rbSettings_RenameFile.TabIndex = 0
        Me.rbSettings_RenameFile.TabStop = True
        Me.rbSettings_RenameFile.Text = "Rename original file to *.bak"
        Me.rbSettings_RenameFile.UseVisualStyleBackColor = True
        '
        'rbSettings_Delete
        '
        Me.rbSettings_Delete.AutoSize = True
        Me.rbSettings_Delete.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbSettings_Delete.Location = New System.Drawing.Point(3, 26)
        Me.rbSettings_Delete.Name = "rbSettings_Delete"
        Me.rbSettings_Delete.Size = New System.Drawing.Size(206, 17)
        Me.rbSettings_Delete.TabIndex = 2
        Me.rbSettings_Delete.TabStop = True
        Me.rbSettings_Delete.Text = "Delete original file after conversion"
        Me.rbSettings_Delete.UseVisualStyleBackColor = True
        '
        'rbSettings_Folder
        '
        Me.rbSettings_Folder.AutoSize = True
        Me.rbSettings_Folder.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbSettings_Folder.Location = New System.Drawing.Point(3, 49)
        Me.rbSettings_Folder.Name = "rbSettings_Folder"
        Me.rbSettings_Folder.Size = New System.Drawing.Size(206, 17)
        Me.rbSettings_Folder.TabIndex = 3
        Me.rbSettings_Folder.TabStop = True
        Me.rbSettings_Folder.Text = "Move remuxed file in folder REMUX"
        Me.rbSettings_Folder.UseVisualStyleBackColor = True
        '
        'rbSettings_NewFolder
        '
        Me.rbSettings_NewFolder.AutoSize = True
        Me.rbSettings_NewFolder.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbSettings_NewFolder.Location = New System.Drawing.Point(377, 3)
        Me.rbSettings_NewFolder.Name = "rbSettings_NewFolder"
        Me.rbSettings_NewFolder.Size = New System.Drawing.Size(185, 17)
        Me.rbSettings_NewFolder.TabIndex = 1
        Me.rbSettings_NewFolder.TabStop = True
        Me.rbSettings_NewFolder.Text = "Create new files in other folder"
        Me.rbSettings_NewFolder.UseVisualStyleBackColor = True
        '
        'pnSettings_CreateFileFolder
        '
        Me.pnSettings_CreateFileFolder.Controls.Add(Me.cbSettings_RenameFile)
        Me.pnSettings_CreateFileFolder.Controls.Add(Me.btSettings_NewFolder)
        Me.pnSettings_CreateFileFolder.Controls.Add(Me.tbSettings_NewFolder)
        Me.pnSettings_CreateFileFolder.Controls.Add(Me.cbSettings_Delete)
        Me.pnSettings_CreateFileFolder.Controls.Add(Me.cbSettings_PreserveFolder)
        Me.pnSettings_CreateFileFolder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnSettings_CreateFileFolder.Location = New System.Drawing.Point(374, 23)
        Me.pnSettings_CreateFileFolder.Margin = New System.Windows.Forms.Padding(0)
        Me.pnSettings_CreateFileFolder.Name = "pnSettings_CreateFileFolder"
        Me.TableLayoutPanel2.SetRowSpan(Me.pnSettings_CreateFileFolder, 4)
        Me.pnSettings_CreateFileFolder.Size = New System.Drawing.Size(375, 113)
        Me.pnSettings_CreateFileFolder.TabIndex = 6
        '
        'cbSettings_RenameFile
        '
        Me.cbSettings_RenameFile.AutoSize = True
        Me.cbSettings_RenameFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSettings_RenameFile.Location = New System.Drawing.Point(24, 72)
        Me.cbSettings_RenameFile.Name = "cbSettings_RenameFile"
        Me.cbSettings_RenameFile.Size = New System.Drawing.Size(173, 17)
        Me.cbSettings_RenameFile.TabIndex = 4
        Me.cbSettings_RenameFile.Text = "Rename original file to *.bak"
        Me.cbSettings_RenameFile.UseVisualStyleBackColor = True
        '
        'btSettings_NewFolder
        '
        Me.btSettings_NewFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSettings_NewFolder.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btSettings_NewFolder.FlatAppearance.BorderSize = 0
        Me.btSettings_NewFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSettings_NewFolder.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btSettings_NewFolder.Location = New System.Drawing.Point(345, 2)
        Me.btSettings_NewFolder.Name = "btSettings_NewFolder"
        Me.btSettings_NewFolder.Size = New System.Drawing.Size(27, 23)
        Me.btSettings_NewFolder.TabIndex = 1
        Me.btSettings_NewFolder.Text = "..."
        Me.btSettings_NewFolder.UseVisualStyleBackColor = False
        '
        'tbSettings_NewFolder
        '
        Me.tbSettings_NewFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSettings_NewFolder.Location = New System.Drawing.Point(24, 2)
        Me.tbSettings_NewFolder.Name = "tbSettings_NewFolder"
        Me.tbSettings_NewFolder.Size = New System.Drawing.Size(315, 22)
        Me.tbSettings_NewFolder.TabIndex = 0
        '
        'cbSettings_Delete
        '
        Me.cbSettings_Delete.AutoSize = True
        Me.cbSettings_Delete.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSettings_Delete.Location = New System.Drawing.Point(24, 51)
        Me.cbSettings_Delete.Name = "cbSettings_Delete"
        Me.cbSettings_Delete.Size = New System.Drawing.Size(207, 17)
        Me.cbSettings_Delete.TabIndex = 3
        Me.cbSettings_Delete.Text = "Delete original file after conversion"
        Me.cbSettings_Delete.UseVisualStyleBackColor = True
        '
        'cbSettings_PreserveFolder
        '
        Me.cbSettings_PreserveFolder.AutoSize = True
        Me.cbSettings_PreserveFolder.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSettings_PreserveFolder.Location = New System.Drawing.Point(24, 30)
        Me.cbSettings_PreserveFolder.Name = "cbSettings_PreserveFolder"
        Me.cbSettings_PreserveFolder.Size = New System.Drawing.Size(151, 17)
        Me.cbSettings_PreserveFolder.TabIndex = 2
        Me.cbSettings_PreserveFolder.Text = "Preserve folder structure"
        Me.cbSettings_PreserveFolder.UseVisualStyleBackColor = True
        '
        'cbSettings_DateTime
        '
        Me.cbSettings_DateTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbSettings_DateTime.AutoSize = True
        Me.cbSettings_DateTime.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSettings_DateTime.Location = New System.Drawing.Point(3, 72)
        Me.cbSettings_DateTime.Name = "cbSettings_DateTime"
        Me.cbSettings_DateTime.Size = New System.Drawing.Size(186, 17)
        Me.cbSettings_DateTime.TabIndex = 4
        Me.cbSettings_DateTime.Text = "Use date/time from original file"
        Me.cbSettings_DateTime.UseVisualStyleBackColor = True
        '
        'cbSettings_IgnoreReadOnly
        '
        Me.cbSettings_IgnoreReadOnly.AutoSize = True
        Me.cbSettings_IgnoreReadOnly.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSettings_IgnoreReadOnly.Location = New System.Drawing.Point(3, 95)
        Me.cbSettings_IgnoreReadOnly.Name = "cbSettings_IgnoreReadOnly"
        Me.cbSettings_IgnoreReadOnly.Size = New System.Drawing.Size(196, 17)
        Me.cbSettings_IgnoreReadOnly.TabIndex = 5
        Me.cbSettings_IgnoreReadOnly.Text = "Remove read only state from files"
        Me.cbSettings_IgnoreReadOnly.UseVisualStyleBackColor = True
        '
        'gbSettings_Folder
        '
        Me.gbSettings_Folder.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.SetColumnSpan(Me.gbSettings_Folder, 2)
        Me.gbSettings_Folder.Controls.Add(Me.btSettings_Folder_FFMPEG)
        Me.gbSettings_Folder.Controls.Add(Me.lbSettings_FFMPEG)
        Me.gbSettings_Folder.Controls.Add(Me.tbFFMPEG)
        Me.gbSettings_Folder.Controls.Add(Me.btSettings_Folder_MKVToolNix)
        Me.gbSettings_Folder.Controls.Add(Me.lbSettings_MKVToolnix)
        Me.gbSettings_Folder.Controls.Add(Me.tbMKVToolnix)
        Me.gbSettings_Folder.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbSettings_Folder.Location = New System.Drawing.Point(3, 3)
        Me.gbSettings_Folder.Name = "gbSettings_Folder"
        Me.gbSettings_Folder.Size = New System.Drawing.Size(755, 79)
        Me.gbSettings_Folder.TabIndex = 0
        Me.gbSettings_Folder.TabStop = False
        Me.gbSettings_Folder.Text = "Folders"
        '
        'btSettings_Folder_FFMPEG
        '
        Me.btSettings_Folder_FFMPEG.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSettings_Folder_FFMPEG.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btSettings_Folder_FFMPEG.FlatAppearance.BorderSize = 0
        Me.btSettings_Folder_FFMPEG.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSettings_Folder_FFMPEG.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btSettings_Folder_FFMPEG.Location = New System.Drawing.Point(722, 50)
        Me.btSettings_Folder_FFMPEG.Name = "btSettings_Folder_FFMPEG"
        Me.btSettings_Folder_FFMPEG.Size = New System.Drawing.Size(27, 23)
        Me.btSettings_Folder_FFMPEG.TabIndex = 5
        Me.btSettings_Folder_FFMPEG.Text = "..."
        Me.btSettings_Folder_FFMPEG.UseVisualStyleBackColor = False
        '
        'lbSettings_FFMPEG
        '
        Me.lbSettings_FFMPEG.AutoSize = True
        Me.lbSettings_FFMPEG.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbSettings_FFMPEG.Location = New System.Drawing.Point(6, 53)
        Me.lbSettings_FFMPEG.Name = "lbSettings_FFMPEG"
        Me.lbSettings_FFMPEG.Size = New System.Drawing.Size(48, 13)
        Me.lbSettings_FFMPEG.TabIndex = 3
        Me.lbSettings_FFMPEG.Text = "FFmpeg"
        '
        'tbFFMPEG
        '
        Me.tbFFMPEG.AllowDrop = True
        Me.tbFFMPEG.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbFFMPEG.Location = New System.Drawing.Point(98, 50)
        Me.tbFFMPEG.Name = "tbFFMPEG"
        Me.tbFFMPEG.Size = New System.Drawing.Size(618, 22)
        Me.tbFFMPEG.TabIndex = 4
        '
        'btSettings_Folder_MKVToolNix
        '
        Me.btSettings_Folder_MKVToolNix.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSettings_Folder_MKVToolNix.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btSettings_Folder_MKVToolNix.FlatAppearance.BorderSize = 0
        Me.btSettings_Folder_MKVToolNix.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSettings_Folder_MKVToolNix.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btSettings_Folder_MKVToolNix.Location = New System.Drawing.Point(722, 21)
        Me.btSettings_Folder_MKVToolNix.Name = "btSettings_Folder_MKVToolNix"
        Me.btSettings_Folder_MKVToolNix.Size = New System.Drawing.Size(27, 23)
        Me.btSettings_Folder_MKVToolNix.TabIndex = 2
        Me.btSettings_Folder_MKVToolNix.Text = "..."
        Me.btSettings_Folder_MKVToolNix.UseVisualStyleBackColor = False
        '
        'lbSettings_MKVToolnix
        '
        Me.lbSettings_MKVToolnix.AutoSize = True
        Me.lbSettings_MKVToolnix.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbSettings_MKVToolnix.Location = New System.Drawing.Point(6, 24)
        Me.lbSettings_MKVToolnix.Name = "lbSettings_MKVToolnix"
        Me.lbSettings_MKVToolnix.Size = New System.Drawing.Size(70, 13)
        Me.lbSettings_MKVToolnix.TabIndex = 0
        Me.lbSettings_MKVToolnix.Text = "MKVToolNix:"
        '
        'tbMKVToolnix
        '
        Me.tbMKVToolnix.AllowDrop = True
        Me.tbMKVToolnix.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbMKVToolnix.Location = New System.Drawing.Point(98, 21)
        Me.tbMKVToolnix.Name = "tbMKVToolnix"
        Me.tbMKVToolnix.Size = New System.Drawing.Size(618, 22)
        Me.tbMKVToolnix.TabIndex = 1
        '
        'pnNavigation
        '
        Me.pnNavigation.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(37, Byte), Integer))
        Me.pnNavigation.Controls.Add(Me.lbCopyright)
        Me.pnNavigation.Controls.Add(Me.lbVersion)
        Me.pnNavigation.Controls.Add(Me.pnProgress)
        Me.pnNavigation.Controls.Add(Me.lbTitle)
        Me.pnNavigation.Controls.Add(Me.pnSelect)
        Me.pnNavigation.Controls.Add(Me.btSettings)
        Me.pnNavigation.Controls.Add(Me.btConversion)
        Me.pnNavigation.Controls.Add(Me.btOptimize)
        Me.pnNavigation.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnNavigation.ForeColor = System.Drawing.Color.White
        Me.pnNavigation.Location = New System.Drawing.Point(0, 0)
        Me.pnNavigation.Name = "pnNavigation"
        Me.pnNavigation.Size = New System.Drawing.Size(191, 561)
        Me.pnNavigation.TabIndex = 0
        '
        'lbCopyright
        '
        Me.lbCopyright.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lbCopyright.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbCopyright.ForeColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lbCopyright.Location = New System.Drawing.Point(0, 530)
        Me.lbCopyright.Name = "lbCopyright"
        Me.lbCopyright.Size = New System.Drawing.Size(191, 31)
        Me.lbCopyright.TabIndex = 7
        Me.lbCopyright.Tag = "IGNORE_LANGUAGE"
        Me.lbCopyright.Text = "Copyright"
        Me.lbCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbVersion
        '
        Me.lbVersion.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbVersion.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lbVersion.Location = New System.Drawing.Point(0, 37)
        Me.lbVersion.Name = "lbVersion"
        Me.lbVersion.Size = New System.Drawing.Size(191, 31)
        Me.lbVersion.TabIndex = 6
        Me.lbVersion.Tag = "IGNORE_LANGUAGE"
        Me.lbVersion.Text = "Version"
        Me.lbVersion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnProgress
        '
        Me.pnProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnProgress.Controls.Add(Me.lbProgress_File)
        Me.pnProgress.Controls.Add(Me.pnProgress_File)
        Me.pnProgress.Controls.Add(Me.lbProgress_Complete)
        Me.pnProgress.Controls.Add(Me.pnProgress_Complete)
        Me.pnProgress.Location = New System.Drawing.Point(3, 363)
        Me.pnProgress.Name = "pnProgress"
        Me.pnProgress.Size = New System.Drawing.Size(185, 164)
        Me.pnProgress.TabIndex = 5
        '
        'lbProgress_File
        '
        Me.lbProgress_File.AutoSize = True
        Me.lbProgress_File.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbProgress_File.Location = New System.Drawing.Point(0, 85)
        Me.lbProgress_File.Name = "lbProgress_File"
        Me.lbProgress_File.Size = New System.Drawing.Size(59, 13)
        Me.lbProgress_File.TabIndex = 0
        Me.lbProgress_File.Tag = "IGNORE_LANGUAGE"
        Me.lbProgress_File.Text = "Complete:"
        '
        'pnProgress_File
        '
        Me.pnProgress_File.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnProgress_File.Location = New System.Drawing.Point(3, 105)
        Me.pnProgress_File.Name = "pnProgress_File"
        Me.pnProgress_File.Size = New System.Drawing.Size(179, 17)
        Me.pnProgress_File.TabIndex = 1
        '
        'lbProgress_Complete
        '
        Me.lbProgress_Complete.AutoSize = True
        Me.lbProgress_Complete.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbProgress_Complete.Location = New System.Drawing.Point(0, 124)
        Me.lbProgress_Complete.Name = "lbProgress_Complete"
        Me.lbProgress_Complete.Size = New System.Drawing.Size(59, 13)
        Me.lbProgress_Complete.TabIndex = 2
        Me.lbProgress_Complete.Tag = "IGNORE_LANGUAGE"
        Me.lbProgress_Complete.Text = "Complete:"
        '
        'pnProgress_Complete
        '
        Me.pnProgress_Complete.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnProgress_Complete.Location = New System.Drawing.Point(3, 144)
        Me.pnProgress_Complete.Name = "pnProgress_Complete"
        Me.pnProgress_Complete.Size = New System.Drawing.Size(179, 17)
        Me.pnProgress_Complete.TabIndex = 3
        '
        'lbTitle
        '
        Me.lbTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbTitle.Font = New System.Drawing.Font("Century Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitle.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lbTitle.Location = New System.Drawing.Point(0, 0)
        Me.lbTitle.Name = "lbTitle"
        Me.lbTitle.Size = New System.Drawing.Size(191, 37)
        Me.lbTitle.TabIndex = 0
        Me.lbTitle.Tag = "IGNORE_LANGUAGE"
        Me.lbTitle.Text = "MKV Optimizer v3"
        Me.lbTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnSelect
        '
        Me.pnSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(178, Byte), Integer), CType(CType(8, Byte), Integer), CType(CType(55, Byte), Integer))
        Me.pnSelect.Location = New System.Drawing.Point(1, 69)
        Me.pnSelect.Name = "pnSelect"
        Me.pnSelect.Size = New System.Drawing.Size(9, 46)
        Me.pnSelect.TabIndex = 1
        '
        'btSettings
        '
        Me.btSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSettings.FlatAppearance.BorderSize = 0
        Me.btSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSettings.Font = New System.Drawing.Font("Century Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSettings.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSettings.Location = New System.Drawing.Point(12, 173)
        Me.btSettings.Name = "btSettings"
        Me.btSettings.Size = New System.Drawing.Size(176, 45)
        Me.btSettings.TabIndex = 4
        Me.btSettings.Text = "Settings"
        Me.btSettings.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btSettings.UseVisualStyleBackColor = True
        '
        'btConversion
        '
        Me.btConversion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btConversion.FlatAppearance.BorderSize = 0
        Me.btConversion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btConversion.Font = New System.Drawing.Font("Century Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btConversion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btConversion.Location = New System.Drawing.Point(12, 121)
        Me.btConversion.Name = "btConversion"
        Me.btConversion.Size = New System.Drawing.Size(176, 45)
        Me.btConversion.TabIndex = 3
        Me.btConversion.Text = "Convert"
        Me.btConversion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btConversion.UseVisualStyleBackColor = True
        '
        'btOptimize
        '
        Me.btOptimize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOptimize.FlatAppearance.BorderSize = 0
        Me.btOptimize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOptimize.Font = New System.Drawing.Font("Century Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btOptimize.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOptimize.Location = New System.Drawing.Point(12, 69)
        Me.btOptimize.Name = "btOptimize"
        Me.btOptimize.Size = New System.Drawing.Size(176, 45)
        Me.btOptimize.TabIndex = 2
        Me.btOptimize.Text = "Optimize"
        Me.btOptimize.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btOptimize.UseVisualStyleBackColor = True
        '
        'pnStatus
        '
        Me.pnStatus.Controls.Add(Me.lbMKVVer)
        Me.pnStatus.Controls.Add(Me.lbStatus)
        Me.pnStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnStatus.Location = New System.Drawing.Point(191, 540)
        Me.pnStatus.Name = "pnStatus"
        Me.pnStatus.Size = New System.Drawing.Size(793, 21)
        Me.pnStatus.TabIndex = 4
        '
        'lbMKVVer
        '
        Me.lbMKVVer.AutoSize = True
        Me.lbMKVVer.Dock = System.Windows.Forms.DockStyle.Right
        Me.lbMKVVer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbMKVVer.Location = New System.Drawing.Point(751, 0)
        Me.lbMKVVer.Name = "lbMKVVer"
        Me.lbMKVVer.Size = New System.Drawing.Size(42, 13)
        Me.lbMKVVer.TabIndex = 1
        Me.lbMKVVer.Text = "Status:"
        Me.lbMKVVer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbStatus
        '
        Me.lbStatus.AutoSize = True
        Me.lbStatus.Dock = System.Windows.Forms.DockStyle.Left
        Me.lbStatus.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbStatus.Location = New System.Drawing.Point(0, 0)
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.Size = New System.Drawing.Size(42, 13)
        Me.lbStatus.TabIndex = 0
        Me.lbStatus.Tag = "IGNORE_LANGUAGE"
        Me.lbStatus.Text = "Status:"
        Me.lbStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnHeader
        '
        Me.pnHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(178, Byte), Integer), CType(CType(8, Byte), Integer), CType(CType(55, Byte), Integer))
        Me.pnHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnHeader.Location = New System.Drawing.Point(191, 0)
        Me.pnHeader.Name = "pnHeader"
        Me.pnHeader.Size = New System.Drawing.Size(793, 10)
        Me.pnHeader.TabIndex = 1
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(984, 561)
        Me.Controls.Add(Me.pnHeader)
        Me.Controls.Add(Me.pnStatus)
        Me.Controls.Add(Me.pnNavigation)
        Me.Controls.Add(Me.tcMain)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ForeColor = System.Drawing.Color.Black
        Me.MinimumSize = New System.Drawing.Size(1000, 600)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MKV Optimizer"
        Me.gbOptimize_Conversion.ResumeLayout(False)
        Me.gbOptimize_Conversion.PerformLayout()
        Me.tcMain.ResumeLayout(False)
        Me.tpOptimize.ResumeLayout(False)
        Me.gbOptimize_Folder.ResumeLayout(False)
        Me.gbOptimize_Folder.PerformLayout()
        CType(Me.nudOptimize_Subtitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudOptimize_Audio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbOptimize_Found.ResumeLayout(False)
        Me.cmLV.ResumeLayout(False)
        Me.tpConversion.ResumeLayout(False)
        Me.gbConversion_Conversion.ResumeLayout(False)
        Me.gbConversion_Conversion.PerformLayout()
        Me.gbConversion_Found.ResumeLayout(False)
        Me.gbConversion_Folder.ResumeLayout(False)
        Me.gbConversion_Folder.PerformLayout()
        Me.tpSettings.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.gbSettings_Languages.ResumeLayout(False)
        Me.gbSettings_Languages.PerformLayout()
        Me.gbSettings_Other.ResumeLayout(False)
        Me.gbSettings_Other.PerformLayout()
        Me.gbSettings_RemoveMetatags.ResumeLayout(False)
        Me.gbSettings_RemoveMetatags.PerformLayout()
        Me.tlpSettings_Metatags.ResumeLayout(False)
        Me.tlpSettings_Metatags.PerformLayout()
        Me.gbSettings_File.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.pnSettings_CreateFileFolder.ResumeLayout(False)
        Me.pnSettings_CreateFileFolder.PerformLayout()
        Me.gbSettings_Folder.ResumeLayout(False)
        Me.gbSettings_Folder.PerformLayout()
        Me.pnNavigation.ResumeLayout(False)
        Me.pnProgress.ResumeLayout(False)
        Me.pnProgress.PerformLayout()
        Me.pnStatus.ResumeLayout(False)
        Me.pnStatus.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
