<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAudioConversion
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lbProfilename = New System.Windows.Forms.Label()
        Me.tbProfilename = New System.Windows.Forms.TextBox()
        Me.tbDescription = New System.Windows.Forms.TextBox()
        Me.lbDescription = New System.Windows.Forms.Label()
        Me.lbProgram = New System.Windows.Forms.Label()
        Me.tbCommandline = New System.Windows.Forms.TextBox()
        Me.lbCommandline = New System.Windows.Forms.Label()
        Me.tbOutputfile = New System.Windows.Forms.TextBox()
        Me.lbOutputfile = New System.Windows.Forms.Label()
        Me.cbProgram = New System.Windows.Forms.ComboBox()
        Me.btOK = New System.Windows.Forms.Button()
        Me.btAbort = New System.Windows.Forms.Button()
        Me.btOutput_ContextMenu = New System.Windows.Forms.Button()
        Me.cmOutput = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miOutput_Filename = New System.Windows.Forms.ToolStripMenuItem()
        Me.miOutput_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.miOutput_Extension = New System.Windows.Forms.ToolStripMenuItem()
        Me.btCommandline_ContextMenu = New System.Windows.Forms.Button()
        Me.cmCLI = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miCLI_Source = New System.Windows.Forms.ToolStripMenuItem()
        Me.miCLI_Output = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmOutput.SuspendLayout()
        Me.cmCLI.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbProfilename
        '
        Me.lbProfilename.AutoSize = True
        Me.lbProfilename.Location = New System.Drawing.Point(12, 15)
        Me.lbProfilename.Name = "lbProfilename"
        Me.lbProfilename.Size = New System.Drawing.Size(74, 15)
        Me.lbProfilename.TabIndex = 0
        Me.lbProfilename.Text = "Profilename:"
        '
        'tbProfilename
        '
        Me.tbProfilename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbProfilename.Location = New System.Drawing.Point(115, 12)
        Me.tbProfilename.Name = "tbProfilename"
        Me.tbProfilename.Size = New System.Drawing.Size(321, 23)
        Me.tbProfilename.TabIndex = 1
        '
        'tbDescription
        '
        Me.tbDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDescription.Location = New System.Drawing.Point(115, 41)
        Me.tbDescription.Multiline = True
        Me.tbDescription.Name = "tbDescription"
        Me.tbDescription.Size = New System.Drawing.Size(321, 68)
        Me.tbDescription.TabIndex = 3
        '
        'lbDescription
        '
        Me.lbDescription.AutoSize = True
        Me.lbDescription.Location = New System.Drawing.Point(12, 44)
        Me.lbDescription.Name = "lbDescription"
        Me.lbDescription.Size = New System.Drawing.Size(70, 15)
        Me.lbDescription.TabIndex = 2
        Me.lbDescription.Text = "Description:"
        '
        'lbProgram
        '
        Me.lbProgram.AutoSize = True
        Me.lbProgram.Location = New System.Drawing.Point(12, 118)
        Me.lbProgram.Name = "lbProgram"
        Me.lbProgram.Size = New System.Drawing.Size(56, 15)
        Me.lbProgram.TabIndex = 4
        Me.lbProgram.Text = "Program:"
        '
        'tbCommandline
        '
        Me.tbCommandline.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbCommandline.Location = New System.Drawing.Point(115, 144)
        Me.tbCommandline.Name = "tbCommandline"
        Me.tbCommandline.Size = New System.Drawing.Size(297, 23)
        Me.tbCommandline.TabIndex = 7
        '
        'lbCommandline
        '
        Me.lbCommandline.AutoSize = True
        Me.lbCommandline.Location = New System.Drawing.Point(12, 147)
        Me.lbCommandline.Name = "lbCommandline"
        Me.lbCommandline.Size = New System.Drawing.Size(86, 15)
        Me.lbCommandline.TabIndex = 6
        Me.lbCommandline.Text = "Commandline:"
        '
        'tbOutputfile
        '
        Me.tbOutputfile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbOutputfile.Location = New System.Drawing.Point(115, 173)
        Me.tbOutputfile.Name = "tbOutputfile"
        Me.tbOutputfile.Size = New System.Drawing.Size(297, 23)
        Me.tbOutputfile.TabIndex = 10
        '
        'lbOutputfile
        '
        Me.lbOutputfile.AutoSize = True
        Me.lbOutputfile.Location = New System.Drawing.Point(12, 176)
        Me.lbOutputfile.Name = "lbOutputfile"
        Me.lbOutputfile.Size = New System.Drawing.Size(97, 15)
        Me.lbOutputfile.TabIndex = 9
        Me.lbOutputfile.Text = "Output filename:"
        '
        'cbProgram
        '
        Me.cbProgram.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProgram.FormattingEnabled = True
        Me.cbProgram.Location = New System.Drawing.Point(115, 115)
        Me.cbProgram.Name = "cbProgram"
        Me.cbProgram.Size = New System.Drawing.Size(321, 23)
        Me.cbProgram.TabIndex = 5
        Me.cbProgram.Tag = "IGNORE_LANGUAGE"
        '
        'btOK
        '
        Me.btOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btOK.Location = New System.Drawing.Point(345, 206)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(91, 23)
        Me.btOK.TabIndex = 13
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'btAbort
        '
        Me.btAbort.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAbort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btAbort.Location = New System.Drawing.Point(248, 206)
        Me.btAbort.Name = "btAbort"
        Me.btAbort.Size = New System.Drawing.Size(91, 23)
        Me.btAbort.TabIndex = 12
        Me.btAbort.Text = "Abort"
        Me.btAbort.UseVisualStyleBackColor = True
        '
        'btOutput_ContextMenu
        '
        Me.btOutput_ContextMenu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOutput_ContextMenu.ContextMenuStrip = Me.cmOutput
        Me.btOutput_ContextMenu.Font = New System.Drawing.Font("Wingdings 3", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btOutput_ContextMenu.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btOutput_ContextMenu.Location = New System.Drawing.Point(413, 173)
        Me.btOutput_ContextMenu.Name = "btOutput_ContextMenu"
        Me.btOutput_ContextMenu.Size = New System.Drawing.Size(23, 23)
        Me.btOutput_ContextMenu.TabIndex = 11
        Me.btOutput_ContextMenu.Text = "u"
        Me.btOutput_ContextMenu.UseVisualStyleBackColor = True
        '
        'cmOutput
        '
        Me.cmOutput.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miOutput_Filename, Me.miOutput_File, Me.miOutput_Extension})
        Me.cmOutput.Name = "cmLV"
        Me.cmOutput.Size = New System.Drawing.Size(226, 70)
        '
        'miOutput_Filename
        '
        Me.miOutput_Filename.Name = "miOutput_Filename"
        Me.miOutput_Filename.Size = New System.Drawing.Size(225, 22)
        Me.miOutput_Filename.Tag = "{filename}"
        Me.miOutput_Filename.Text = "filename (without extension)"
        '
        'miOutput_File
        '
        Me.miOutput_File.Name = "miOutput_File"
        Me.miOutput_File.Size = New System.Drawing.Size(225, 22)
        Me.miOutput_File.Tag = "{file}"
        Me.miOutput_File.Text = "filename (with extension)"
        '
        'miOutput_Extension
        '
        Me.miOutput_Extension.Name = "miOutput_Extension"
        Me.miOutput_Extension.Size = New System.Drawing.Size(225, 22)
        Me.miOutput_Extension.Tag = "{fileextension}"
        Me.miOutput_Extension.Text = "file extension"
        '
        'btCommandline_ContextMenu
        '
        Me.btCommandline_ContextMenu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCommandline_ContextMenu.ContextMenuStrip = Me.cmCLI
        Me.btCommandline_ContextMenu.Font = New System.Drawing.Font("Wingdings 3", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btCommandline_ContextMenu.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btCommandline_ContextMenu.Location = New System.Drawing.Point(413, 144)
        Me.btCommandline_ContextMenu.Name = "btCommandline_ContextMenu"
        Me.btCommandline_ContextMenu.Size = New System.Drawing.Size(23, 23)
        Me.btCommandline_ContextMenu.TabIndex = 8
        Me.btCommandline_ContextMenu.Text = "u"
        Me.btCommandline_ContextMenu.UseVisualStyleBackColor = True
        '
        'cmCLI
        '
        Me.cmCLI.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miCLI_Source, Me.miCLI_Output})
        Me.cmCLI.Name = "cmLV"
        Me.cmCLI.Size = New System.Drawing.Size(162, 48)
        '
        'miCLI_Source
        '
        Me.miCLI_Source.Name = "miCLI_Source"
        Me.miCLI_Source.Size = New System.Drawing.Size(161, 22)
        Me.miCLI_Source.Tag = "{source}"
        Me.miCLI_Source.Text = "Source"
        '
        'miCLI_Output
        '
        Me.miCLI_Output.Name = "miCLI_Output"
        Me.miCLI_Output.Size = New System.Drawing.Size(161, 22)
        Me.miCLI_Output.Tag = "{outputfile}"
        Me.miCLI_Output.Text = "Output filename"
        '
        'frmAudioConversion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(448, 241)
        Me.Controls.Add(Me.btCommandline_ContextMenu)
        Me.Controls.Add(Me.btOutput_ContextMenu)
        Me.Controls.Add(Me.btAbort)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.cbProgram)
        Me.Controls.Add(Me.tbOutputfile)
        Me.Controls.Add(Me.lbOutputfile)
        Me.Controls.Add(Me.tbCommandline)
        Me.Controls.Add(Me.lbCommandline)
        Me.Controls.Add(Me.lbProgram)
        Me.Controls.Add(Me.tbDescription)
        Me.Controls.Add(Me.lbDescription)
        Me.Controls.Add(Me.tbProfilename)
        Me.Controls.Add(Me.lbProfilename)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmAudioConversion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Profilesettings"
        Me.cmOutput.ResumeLayout(False)
        Me.cmCLI.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbProfilename As System.Windows.Forms.Label
    Friend WithEvents tbProfilename As System.Windows.Forms.TextBox
    Friend WithEvents tbDescription As System.Windows.Forms.TextBox
    Friend WithEvents lbDescription As System.Windows.Forms.Label
    Friend WithEvents lbProgram As System.Windows.Forms.Label
    Friend WithEvents tbCommandline As System.Windows.Forms.TextBox
    Friend WithEvents lbCommandline As System.Windows.Forms.Label
    Friend WithEvents tbOutputfile As System.Windows.Forms.TextBox
    Friend WithEvents lbOutputfile As System.Windows.Forms.Label
    Friend WithEvents cbProgram As System.Windows.Forms.ComboBox
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents btAbort As System.Windows.Forms.Button
    Friend WithEvents btOutput_ContextMenu As System.Windows.Forms.Button
    Friend WithEvents btCommandline_ContextMenu As System.Windows.Forms.Button
    Friend WithEvents cmCLI As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents miCLI_Source As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miCLI_Output As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmOutput As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents miOutput_Filename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miOutput_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miOutput_Extension As System.Windows.Forms.ToolStripMenuItem
End Class
