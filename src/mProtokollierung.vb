''' <summary>
''' Keeps a rotating set of log files and appends formatted entries to the current one.
''' ReNew_Protokoll shifts the numbered older logs up one slot, moves the current log into slot 1,
''' then writes a start header. Every entry goes through the private Protokollierung, which splits
''' the text on strSep so that each part becomes its own timestamped line.
''' </summary>
Module mProtokollierung
    ''' <summary> 
    ''' Die maximale Anzahl der zu behaltenden Protokolle anpassen. 
    ''' Darüber hinaus gehende ältere Protokolle werden beim nächsten Start automaitsch gelöscht 
    ''' </summary> 
    Dim intMaxProtokolle As Integer = 7
    ''' <summary>
    ''' Separator inside a message text; one call can emit several log lines, as the start header
    ''' does.
    ''' </summary>
    Dim strSep As String = "ÿ"

    ''' <summary> 
    ''' Erstellen eines neuen Protokoll-Files. 
    ''' Alte Protokolle nachziehen, 1 weniger als die max. Anzahl. Danach das letzte löschen. 
    ''' Die Protokolle heißen am Ende Name (1).log, Name (2).log u.s.w 
    ''' Daher das Protokoll automatisch nach Name(1) verschieben. 
    ''' </summary> 
    Public Sub ReNew_Protokoll()
        ' A bare file name is placed in the logging folder; a path already starting there is left
        ' as it is, so repeated calls do not nest it.
        If Not Dateien.LOG_Protokollierung.StartsWith(Ordner.Logging) Then
            Dateien.LOG_Protokollierung = IO.Path.Combine(Ordner.Logging, Dateien.LOG_Protokollierung)
        End If
        Dim logDatei = IO.Path.Combine(Ordner.Logging, Dateien.LOG_Protokollierungen)
        ' LOG_Protokollierungen is a format pattern whose {0} takes the slot number; with 7, slot
        ' 7 is deleted first so the shift never moves onto an existing file.
        Dim strLogLastFile As String = String.Format(logDatei, intMaxProtokolle)
        If IO.File.Exists(strLogLastFile) Then
            IO.File.Delete(strLogLastFile)
        End If
        'Ältere Protokolle nachziehen 
        For i = intMaxProtokolle - 1 To 1 Step -1
            If IO.File.Exists(String.Format(logDatei, i)) Then
                IO.File.Move(String.Format(logDatei, i), String.Format(logDatei, i + 1))
            End If
        Next
        'Das letzte Protokoll anpassen 
        If IO.File.Exists(Dateien.LOG_Protokollierung) Then
            ' Slot 1 is free after the shift, so the next entry starts a fresh current log.
            IO.File.Move(Dateien.LOG_Protokollierung, String.Format(logDatei, 1))
        End If

        Protokollierung("" &
                            "ApplicationCore: Programm   : " & My.Application.Info.Title & strSep &
                            "ApplicationCore: Copyright  : " & My.Application.Info.Copyright & strSep &
                            "ApplicationCore: Version    : " & GetVersion(True) & strSep &
                            "ApplicationCore: Commandline: " & String.Join(" ", My.Application.CommandLineArgs.ToArray) & strSep &
                            "-------------------------------------------------------------------------------------",
                            "START", , mProtokollierung.eLogType.INFO)
    End Sub

    Public Class cProtokoll
        Public Property Text As String
        Public Property ID As String
        Public Property Modul As String
        Public Property Typ As eLogType
    End Class

    Public Enum eLogType
        INFO = 0
        WARN = 5
        [ERROR] = 9
    End Enum
    Public Sub Protokollierung(Text As String, Optional Modul As String = "", Optional ID As Integer = 0, Optional Typ As eLogType = mProtokollierung.eLogType.INFO)
        Dim Protokoll As New cProtokoll With {.ID = ID.ToString, .Typ = Typ, .Text = Text, .Modul = Modul}
        Protokollierung(Protokoll)
    End Sub

    Private Sub Protokollierung(Protokoll As cProtokoll)
        For Each strText As String In Protokoll.Text.Split(strSep)
            Dim stamp As String = Now.ToString("yyyy-MM-dd HH:mm:ss,fff")
            If Protokoll.ID = "" Then
                Protokoll.ID = "0"
            End If
            ' The index order differs from the argument order: stamp, type padded to 6,
            ' upper-cased module padded to 20, ID padded to 3, then the text.
            Dim aLine As String = String.Format("[{0}] [{2,-6}] [{1,-20}] [{3,-3}] {4}", stamp, Protokoll.Modul.ToUpper, Protokoll.Typ.ToString.ToUpper, Protokoll.ID, strText)
            Try
                ' A failed append loses only this line, and the loop goes on with the next part.
                My.Computer.FileSystem.WriteAllText(Dateien.LOG_Protokollierung, aLine & ControlChars.NewLine, True, System.Text.Encoding.Default)
            Catch ex As Exception
            End Try
        Next
    End Sub
End Module
