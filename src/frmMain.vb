Imports System.Collections.ObjectModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Constructor"
    Public Sub New()
        'Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
#End Region

#Region "Variables"
    Private loMediaInfos As New List(Of CMediaInfo)
    Private bolClickedRadioButton As Boolean = False
    Private bolOptimize_Cancel As Boolean = False
    Private ReadOnly lvwColumnSorter As New ListViewColumnSorter()
    Private ReadOnly _media As New CMedia()
    ''' <summary>
    ''' This is read once when the form is created. It holds the arguments without the program path
    ''' and is empty when none were given.
    ''' </summary>
    Private ReadOnly Cli As ReadOnlyCollection(Of String) = My.Application.CommandLineArgs
#End Region

#Region "Controls"
    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

#End Region

#Region "Control Events"
    Private Sub btOptimize_Click(sender As Object, e As EventArgs) Handles btOptimize.Click
        SelectControl(sender)
    End Sub

    Private Sub btConvert_Click(sender As Object, e As EventArgs) Handles btConversion.Click
        SelectControl(sender)
    End Sub

    Private Sub btSettings_Click(sender As Object, e As EventArgs) Handles btSettings.Click
        SelectControl(sender)
    End Sub

    ''' <summary>
    ''' The three navigation buttons share this routine, so each must follow the same naming and be
    ''' a Button.
    ''' </summary>
    Private Sub SelectControl(btSender As Object)
        ' The tab is found by name. The button's name loses its two-letter prefix and gets "tp" in
        ' front, so btOptimize opens tpOptimize. Renaming a navigation button or its tab page
        ' without the other breaks this lookup. The sender must be a Button, or the cast throws.
        ' A page removed from tcMain (no profile, or a run going on) is not opened.
        If tcMain.TabPages.ContainsKey("tp" + CType(btSender, Button).Name.Substring(2)) = False Then Exit Sub
        tcMain.SelectTab("tp" + CType(btSender, Button).Name.Substring(2))
        ' The selection marker is moved and sized to cover the clicked button, so it always lines
        ' up with the tab that was just opened.
        pnSelect.Top = CType(btSender, Button).Top
        pnSelect.Height = CType(btSender, Button).Height
    End Sub
#End Region

#Region "Progress"
    Public Sub SetProgress(dblPercent As Double, sStatus As String, pn As Panel)
        ' Only a percentage of exactly 0 hides the bar. Any other value shows it, even a tiny
        ' fraction. The status text below is still set while hidden.
        pn.Visible = Not (dblPercent = 0)
        ' The status label is found the same way: "pn" becomes "lb", so pnProgress_File writes to
        ' lbProgress_File. That label must sit directly in the panel's parent, because only that
        ' collection is searched.
        pn.Parent.Controls("lb" + pn.Name.Substring(2)).Text = sStatus
        ' Tag carries the percentage to the paint handler, which sizes the filled part from it.
        pn.Tag = dblPercent
        ' Refresh repaints at once instead of waiting for the message loop. The bar therefore
        ' moves even while the caller keeps the UI thread busy.
        pn.Refresh()
    End Sub

    ''' <summary>
    ''' This has no Handles clause, so it runs only for panels it is attached to with AddHandler. It
    ''' draws from the percentage that SetProgress leaves in Tag.
    ''' </summary>
    Private Sub pnProgress_Paint(sender As Object, e As PaintEventArgs)
        Dim pn As Panel = CType(sender, Panel)
        ' CInt first rounds the stored percentage to a whole number, and Width / 100 is a floating
        ' division. With a 400-pixel panel and 37.6 percent: 400 / 100 * 38 = 152 pixels are
        ' filled. An empty Tag converts to 0 and fills nothing.
        Dim iWidth As Integer = CInt(pn.Width / 100 * CInt(pn.Tag))
        Using br As New SolidBrush(Form_Colors.Navigation_Title)
            e.Graphics.FillRectangle(br, 0, 0, iWidth, pn.Height)
        End Using
    End Sub

#End Region
End Class
