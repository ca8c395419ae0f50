' Holds the program's shared state and small helpers used across the app. SetVars must run first:
' it fills the folder and file paths in Ordner and Dateien from the executable's directory and
' creates the folders, and until then those paths are empty strings. The helpers cover message
' boxes that respect Silent, XML reading and writing of any object, free disk space, file-name
' cleanup, a version string built from the build number, and hiding a TabControl's tab headers.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.Xml.Serialization

Module mAllgemein
  ''' <summary>
  ''' GetDiskFreeSpaceEx fills its three sizes through the out parameters; its Boolean result tells
  ''' whether the call succeeded.
  ''' </summary>
  <DllImport("kernel32.dll", EntryPoint:="GetDiskFreeSpaceEx", CharSet:=CharSet.Auto, SetLastError:=True)> _
  Private Function GetDiskFreeSpaceEx _
     (ByVal lpDirectoryName As String, _
     <Out()> ByRef lpFreeBytesAvailable As ULong, _
     <Out()> ByRef lpTotalNumberOfBytes As ULong, _
     <Out()> ByRef lpTotalNumberOfFreeBytes As ULong) As Boolean
  End Function

  Property Dateien As New cDateien
  Property Ordner As New cOrdner
  Property Settings As New cSettings

  ''' <summary>
  ''' Silent suppresses only MsgHinweis; msgFrage still shows its dialog.
  ''' </summary>
  Public Silent As Boolean = False

  Property Form_Colors As New cForm_Colors

  ''' <summary>
  ''' Main must be set first because every other path is combined from it. CreateDirectory does
  ''' nothing when a folder already exists, so repeated calls are harmless. For title App and a
  ''' German culture, the language file becomes Languages\App.DE.xml.
  ''' </summary>
  Sub SetVars()
    Ordner.Main = My.Application.Info.DirectoryPath
    Ordner.Languages = Path.Combine(Ordner.Main, "Languages")
    Ordner.Profiles = Path.Combine(Ordner.Main, "Profiles")
    Ordner.Logging = Path.Combine(Ordner.Main, "Logging")

    Directory.CreateDirectory(Ordner.Profiles)
    Directory.CreateDirectory(Ordner.Languages)
    Directory.CreateDirectory(Ordner.Logging)

    Dateien.Settings = Path.Combine(Ordner.Main, My.Application.Info.Title & ".Settings.xml")

    Dateien.Language = Path.Combine(Ordner.Languages, String.Format("{0}.{1}.xml", My.Application.Info.Title, CultureInfo.CurrentCulture.TwoLetterISOLanguageName.ToUpper))
  End Sub

  ''' <summary>
  ''' Hides the tab headers with flat buttons and a 1-pixel item height. The control is then wrapped
  ''' in a panel and pushed past the panel's edges so its border is clipped. tc.Parent must not be
  ''' Nothing. A control whose parent is already a Panel is left unwrapped, so a second call does
  ''' not nest another panel.
  ''' </summary>
  Public Sub TabControl_HideHeader(ByVal tc As TabControl)
    tc.Appearance = TabAppearance.FlatButtons
    tc.ItemSize = New Size(0, 1)
    tc.SizeMode = TabSizeMode.Fixed
    For Each tp As TabPage In tc.TabPages
      tp.Text = ""
      tp.BackColor = tc.Parent.BackColor
    Next
    If (TypeOf tc.Parent Is Panel) = False Then
      Dim pn As New Panel
      pn.BackColor = tc.Parent.BackColor
      pn.Location = tc.Location
      pn.Size = tc.Size
      ' The panel must join the old parent before tc moves into it, because tc.Parent becomes the
      ' panel after the next line.
      tc.Parent.Controls.Add(pn)
      pn.Controls.Add(tc)
      pn.Anchor = AnchorStyles.Bottom Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Left
      ' For a 200x100 panel the control becomes 208x109 at (-4,-5), so 4 pixels are cut on the
      ' left and right, 5 at the top and 4 at the bottom.
      tc.Location = New Point(-4, -5)
      tc.Size = New Size(pn.Width + 8, pn.Height + 9)
    End If
  End Sub

  Sub MsgHinweis(ByVal strText As String)
    If Silent = False Then
      MsgBox(strText, MsgBoxStyle.Information, Lang.MsgBox_Information_Title)
    End If
  End Sub

  ''' <summary>
  ''' Always shows the dialog and returns Yes or No.
  ''' </summary>
  Function msgFrage(ByVal strText As String) As MsgBoxResult
    Return MsgBox(strText, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Lang.MsgBox_Question_Title)
  End Function

  Function RemoveAttribute(ByVal attributes As FileAttributes,
                           ByVal attributesToRemove As FileAttributes) As FileAttributes
    ' Clears bits with And Not; for example, ReadOnly|Archive (33) with ReadOnly (1) removed gives
    ' Archive (32).
    Return attributes And Not attributesToRemove
  End Function

  ''' <summary>
  ''' objXML is used only for its type. The method returns Nothing when the file is missing or
  ''' cannot be deserialized, because the exception is swallowed, so callers must check the result
  ''' and cast it.
  ''' </summary>
  Function DeSerialize(ByVal Filename As String, ByVal objXML As Object) As Object
    Dim x As XmlSerializer
    Dim fs As FileStream
    Dim objReturn As Object = Nothing

    If File.Exists(Filename) Then
      x = New XmlSerializer(objXML.GetType)
      fs = IO.File.OpenRead(Filename)
      Try
        objReturn = x.Deserialize(fs)
      Catch ex As Exception

      End Try
      fs.Close()
    End If

    Return objReturn
  End Function

  ''' <summary>
  ''' Does nothing for Nothing. Errors while deleting the old file are ignored, and Finally closes
  ''' the stream even when Serialize throws.
  ''' </summary>
  Sub Serialize(ByVal Filename As String, ByVal obj As Object)
    Dim s As XmlSerializer
    Dim fs As FileStream

    If Not IsNothing(obj) Then
      Try
        If File.Exists(Filename) Then
          File.Delete(Filename)
        End If
      Catch ex As Exception

      End Try

      s = New XmlSerializer(obj.GetType)

      fs = File.Create(Filename)
      Try
        s.Serialize(fs, obj)
      Finally
        fs.Close()
      End Try
    End If
  End Sub

  ''' <summary>
  ''' The success flag is discarded. The result is the free space available to the caller, converted
  ''' from ULong with CLng.
  ''' </summary>
  Function GetFreeDiskSpace(ByVal sDrv As String) As Long
    Dim lpFreeBytesAvailable As ULong
    Dim lpTotalNumberOfBytes As ULong
    Dim lpTotalNumberOfFreeBytes As ULong

    Call GetDiskFreeSpaceEx(sDrv, lpFreeBytesAvailable, lpTotalNumberOfBytes, lpTotalNumberOfFreeBytes)

    Return CLng(lpFreeBytesAvailable)
  End Function

  ''' <summary>
  ''' Builds one regex character class from both invalid-character sets, escaped; for example,
  ''' "a:b?c" with "_" becomes "a_b_c".
  ''' </summary>
  Function RemoveIllegalFileNameChars(ByVal input As String, Optional ByVal replacement As String = "") As String
    Dim regexSearch As String = New String(Path.GetInvalidFileNameChars) + New String(Path.GetInvalidPathChars)
    Dim r As New Regex(String.Format("[{0}]", Regex.Escape(regexSearch)))
    Return r.Replace(input, replacement)
  End Function

  ''' <summary>
  ''' The build number counts days from 01.01.2000. dblDay is that date's zero-based day of the
  ''' year, so build 40 gives 10.02.2000 and "040". The dates are parsed and formatted in the
  ''' current culture.
  ''' </summary>
  Function GetVersion(Optional ByVal withDate As Boolean = True) As String
    Dim strVersion As String
    Dim myDate As String = DateAdd(DateInterval.Day, My.Application.Info.Version.Build, CDate("01.01.2000")).ToShortDateString
    Dim dblDay As String = DateDiff(DateInterval.Day, CDate("01.01." & Year(myDate)), CDate(myDate), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1).ToString("000")

    If withDate Then
      strVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & dblDay & " (" & myDate & ")"
    Else
      strVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & dblDay
    End If
    Return strVersion
  End Function
End Module

''' <summary>
''' Values are the Windows taskbar progress state flags.
''' </summary>
Public Enum TaskbarState
    NoProgress = 0
    Indeterminate = 1
    Normal = 2
    [Error] = 4
    Paused = 8
End Enum

Public Class cDateien
    Public Property Settings As String = ""
    Public Property Language As String = ""
    ''' <summary>
    ''' A String.Format template; {0} receives the per-log part of the file name.
    ''' </summary>
    Public Property LOG_Protokollierungen As String = My.Application.Info.Title & ".{0}.log"
    Public Property LOG_Protokollierung As String = My.Application.Info.Title & ".log"
End Class
Public Class cForm_Colors
    Public Property Navigation_Menu_Backcolor As Color = Color.FromArgb(38, 36, 47)
    Public Property Navigation_Menu_Forecolor As Color = Color.White
    Public Property Navigation_Title As Color = Color.Orange

    Public Property Top_Backcolor As Color = Color.Firebrick

End Class
