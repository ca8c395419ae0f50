' Finds audio conversion profiles stored as *.audio.xml files in the profiles folder, reads them
' into Audioconversion objects and lists usable ones in a combo box. Each read goes through
' GetAudioConversion_Lang, which may rewrite the file to add current-language Name and Description
' entries before taking the values for that language. Lese_Profile checks that each profile's
' program can be found, writes a resolved path back through SetAudioConversion_Lang, and lists
' only profiles whose program file is ffmpeg.exe. The lookups by name compare against the
' current-language Name, so they match the texts the combo box shows.
Imports System.IO
Imports System.Xml

Module mAudioConversion
    ''' <summary>
    ''' Clears the list first, so a missing profiles folder leaves it empty. A profile whose program
    ''' is found is saved back, which stores any path CheckFFmpeg resolved; profiles with other
    ''' programs are saved too but not listed.
    ''' </summary>
    Public Sub Lese_Profile(cb As ComboBox)

        cb.Items.Clear()

        If Not Directory.Exists(Ordner.Profiles) Then Exit Sub
        For Each strFile In Directory.GetFiles(Ordner.Profiles, "*.audio.xml", SearchOption.TopDirectoryOnly)
            Dim AC As Audioconversion = GetAudioConversion_Lang(strFile)
            If CheckFFmpeg(AC.Filename) Then
                SetAudioConversion_Lang(strFile, AC)
                ' Only the file name is compared, case-insensitively, so a profile pointing to a
                ' folder path ending in FFMPEG.EXE is listed as well.
                If Path.GetFileName(AC.Filename).ToLower = "ffmpeg.exe" Then
                    cb.Items.Add(AC.Name)
                End If
            End If
        Next

        ' Setting index 0 on an empty list would throw, so the first entry is selected only when
        ' at least one profile was added.
        If cb.Items.Count > 0 Then cb.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Accepts the path as given or relative to Ordner.Main without changing it. Otherwise, for an
    ''' ffmpeg.exe entry only, it looks for that file name in Settings.Path_FFmpeg and, when found,
    ''' replaces the caller's value with the full path; because the parameter is ByRef, a property
    ''' passed in is written back as well.
    ''' </summary>
    Private Function CheckFFmpeg(ByRef sACFilename As String) As Boolean
        If File.Exists(sACFilename) Or File.Exists(Path.Combine(Ordner.Main, sACFilename)) Then Return True
        If Path.GetFileName(sACFilename).ToLower = "ffmpeg.exe" AndAlso File.Exists(Path.Combine(Settings.Path_FFmpeg, Path.GetFileName(sACFilename))) Then
            sACFilename = Path.Combine(Settings.Path_FFmpeg, Path.GetFileName(sACFilename))
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Returns the first profile whose current-language Name equals strName and whose program
    ''' exists as given or under Ordner.Main, with a relative path made absolute. A matching profile
    ''' whose program is missing is skipped and the search goes on; Settings.Path_FFmpeg is not
    ''' searched here.
    ''' </summary>
    Public Function GetAudioConversion(strName As String) As Audioconversion
        If Not Directory.Exists(Ordner.Profiles) Then Return Nothing
        For Each strFile In Directory.GetFiles(Ordner.Profiles, "*.audio.xml", SearchOption.TopDirectoryOnly)
            Dim AC As Audioconversion = GetAudioConversion_Lang(strFile)
            ' The comparison is case-sensitive, so the name must match the listed text exactly.
            If strName <> AC.Name Then Continue For
            Select Case True
                Case File.Exists(AC.Filename)
                    Return AC
                Case File.Exists(Path.Combine(Ordner.Main, AC.Filename))
                    AC.Filename = Path.Combine(Ordner.Main, AC.Filename)
                    Return AC
            End Select
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns the path of the first profile file whose current-language Name matches, without
    ''' checking its program; reading each file may rewrite it as GetAudioConversion_Lang does.
    ''' </summary>
    Public Function GetAudioConversion_File(strName As String) As String
        If Not Directory.Exists(Ordner.Profiles) Then Return Nothing
        For Each strFile In Directory.GetFiles(Ordner.Profiles, "*.audio.xml", SearchOption.TopDirectoryOnly)
            Dim AC As Audioconversion = GetAudioConversion_Lang(strFile)
            If strName <> AC.Name Then Continue For
            Return strFile
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Reading can write: a missing current-language Name or Description is added, an untagged one
    ''' is tagged, and the file is saved. The root element must be named "Audioconversion".
    ''' </summary>
    Public Function GetAudioConversion_Lang(strFile As String) As Audioconversion
        Dim xDoc As New XmlDocument()
        xDoc.Load(strFile)

        ' Both flags start True and are cleared when an element tagged with the current language
        ' is found; they decide which elements get added after the first pass.
        Dim boLang_Name As Boolean = True
        Dim boLang_Description As Boolean = True
        Dim sacName As String = ""
        Dim sacDescription As String = ""
        Dim boTagged As Boolean = False

        ' First pass: tags elements without attributes as English and collects the English texts
        ' to copy into new language entries. Element names match case-insensitively, and with
        ' several English entries the last one wins.
        For Each xNode As XmlNode In xDoc.SelectSingleNode("Audioconversion").ChildNodes
            Select Case xNode.Name.ToLower
                Case "name"
                    If xNode.Attributes.Count = 0 Then AddAttribute(xNode, "lang", "en", True) : boTagged = True
                    ' The culture code is lower-cased but the attribute is not, so lang="DE" does
                    ' not count as current, while lang="EN" still counts as English in the check
                    ' below.
                    If GetAttribute(xNode, "lang") = Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName.ToLower Then
                        boLang_Name = False
                    End If
                    If GetAttribute(xNode, "lang").ToLower = "en" Then
                        sacName = xNode.InnerText
                    End If

                Case "description"
                    If xNode.Attributes.Count = 0 Then AddAttribute(xNode, "lang", "en", True) : boTagged = True
                    If GetAttribute(xNode, "lang") = Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName.ToLower Then
                        boLang_Description = False
                    End If
                    If GetAttribute(xNode, "lang").ToLower = "en" Then
                        sacDescription = xNode.InnerText
                    End If

            End Select
        Next

        ' Example: culture "de" with only <Name lang="en">AAC</Name> adds <Name
        ' lang="de">AAC</Name>. Without an English entry, AddNode adds no element.
        If boLang_Name Then
            Dim xNewNode As XmlNode = AddNode(xDoc.SelectSingleNode("Audioconversion"), "Name", sacName)
            If xNewNode IsNot Nothing Then xNewNode.InnerText = sacName
            AddAttribute(xNewNode, "lang", Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName.ToLower, True)
        End If

        If boLang_Description Then
            Dim xNewNode As XmlNode = AddNode(xDoc.SelectSingleNode("Audioconversion"), "Description", sacDescription)
            If xNewNode IsNot Nothing Then xNewNode.InnerText = sacDescription
            AddAttribute(xNewNode, "lang", Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName.ToLower, True)
        End If

        ' Saved only when an element was added or tagged, so unchanged profiles are not rewritten.
        If boLang_Description Or boLang_Name Or boTagged Then xDoc.Save(strFile)

        ' Second pass reads the document as it now stands, so the current-language Name and
        ' Description, just added if missing, fill the result. Filename, Arguments and Outputfile
        ' are taken whatever their attributes, and a later element of the same kind overwrites an
        ' earlier one.
        Dim AC As New Audioconversion()
        For Each xNode As XmlNode In xDoc.SelectSingleNode("Audioconversion").ChildNodes
            Select Case xNode.Name.ToLower
                Case "name"
                    If GetAttribute(xNode, "lang") = Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName.ToLower Then
                        AC.Name = xNode.InnerText
                    End If

                Case "description"
                    If GetAttribute(xNode, "lang") = Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName.ToLower Then
                        AC.Description = xNode.InnerText
                    End If

                Case "filename" : AC.Filename = xNode.InnerText
                Case "arguments" : AC.Arguments = xNode.InnerText
                Case "outputfile" : AC.Outputfile = xNode.InnerText

            End Select
        Next
        Return AC
    End Function
    ''' <summary>
    ''' Writes AC's values into the current-language Name and Description and into Filename,
    ''' Arguments and Outputfile. Entries of other languages stay as they are, and no elements are
    ''' created here.
    ''' </summary>
    Public Sub SetAudioConversion_Lang(strFile As String, AC As Audioconversion)
        Dim xDoc As New XmlDocument()

        ' Serialize is called to write AC to the missing file, and the file is then read back
        ' through GetAudioConversion_Lang so its language entries exist before the update; AC then
        ' refers to the object read back.
        If Not File.Exists(strFile) Then
            Serialize(strFile, AC)
            AC = GetAudioConversion_Lang(strFile)
        End If

        xDoc.Load(strFile)

        For Each xNode As XmlNode In xDoc.SelectSingleNode("Audioconversion").ChildNodes
            Select Case xNode.Name.ToLower
                Case "name"
                    If GetAttribute(xNode, "lang") = Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName.ToLower Then
                        xNode.InnerText = AC.Name
                    End If

                Case "description"
                    If GetAttribute(xNode, "lang") = Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName.ToLower Then
                        xNode.InnerText = AC.Description
                    End If

                Case "filename" : xNode.InnerText = AC.Filename
                Case "arguments" : xNode.InnerText = AC.Arguments
                Case "outputfile" : xNode.InnerText = AC.Outputfile

            End Select
        Next

        ' The file is saved even when every value was already the same.
        xDoc.Save(strFile)
    End Sub
End Module

''' <summary>
''' All values default to empty strings, so a profile lacking an element still yields text rather
''' than Nothing.
''' </summary>
<Serializable>
Public Class Audioconversion
    Public Property Name As String = ""
    Public Property Filename As String = ""
    Public Property Arguments As String = ""
    Public Property Outputfile As String = ""
    Public Property Description As String = ""
End Class
