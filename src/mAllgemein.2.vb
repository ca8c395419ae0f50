Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports System.Xml.Serialization

''' <summary>
''' Values are powers of two following the Windows taskbar progress flags, so they are not a plain
''' sequence and should not be renumbered.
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
    ''' {0} is a String.Format placeholder; the title prefix keeps the log names tied to this
    ''' program.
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
