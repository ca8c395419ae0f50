' Translates the texts of a form from an XML language file that builds itself up over time.
' Get_Language gathers "key|text" strings from the form's controls, its context-menu components
' and the default values of every Language property, adds only the keys not yet present under
' Language/Controls or Language/Messages, and saves the file. It then reads the file back to set
' the control texts and fill a new Language object, so edited values in the file win over the
' built-in defaults. Controls whose Tag contains IGNORE_LANGUAGE are left out of both the writing
' and the reading.
Imports System.Reflection, System.ComponentModel, System.IO, System.Xml

Module mLanguage

#Region "Deklarationen"
    ''' <summary>
    ''' Shared message texts read by other code, such as the folder search status; they hold the
    ''' built-in English defaults until replaced by a Get_Language result.
    ''' </summary>
    Public Lang As New Language
#End Region

#Region "Language speichern/holen/setzen"
    Public Function Get_Language(ByVal ParentControl As Control, ByVal Components As ComponentCollection) As Language
        ' The folder must exist before the file can be created and saved below.
        Directory.CreateDirectory(Ordner.Languages)

        Dim lsc As New List(Of String)

        lsc.AddRange(Get_Controls(ParentControl))

        lsc.AddRange(Get_Components(Components, ParentControl.Name))

        Dim objLang As New Language

        Dim lso As New List(Of String)
        ' Each property of a freshly built Language yields "Name|default text", so the property
        ' names become element names under Messages.
        Dim lang_pi() As PropertyInfo = objLang.GetType.GetProperties
        For Each pi As PropertyInfo In lang_pi
            lso.Add(pi.Name & "|" & pi.GetValue(objLang, Nothing).ToString)
        Next
        lso.Sort()

        Dim xmlDoc As New XmlDocument

        ' On first run a skeleton with empty Controls and Messages sections is written, so the
        ' loads and node selections below always find both sections.
        If File.Exists(Dateien.Language) = False Then
            xmlDoc.AppendChild(xmlDoc.CreateXmlDeclaration("1.0", "UTF-8", Nothing))
            Dim ndRoot As XmlNode = xmlDoc.AppendChild(xmlDoc.CreateElement("Language"))
            ndRoot.AppendChild(xmlDoc.CreateElement("Controls"))
            ndRoot.AppendChild(xmlDoc.CreateElement("Messages"))
            xmlDoc.Save(Dateien.Language)
        End If

        xmlDoc.Load(Dateien.Language)

        Dim ndLanguage As XmlNode = xmlDoc.SelectSingleNode("Language/Controls")

        ' Keys that already exist are skipped, so translated values in the file survive and only
        ' newly added controls or messages get their defaults.
        AddLanguage(ndLanguage, lsc)
        ndLanguage = xmlDoc.SelectSingleNode("Language/Messages")
        AddLanguage(ndLanguage, lso)

        xmlDoc.Save(Dateien.Language)

        Set_Controls(xmlDoc, ParentControl)
        Set_Components(xmlDoc, Components, ParentControl.Name)
        Dim lang_pi2() As PropertyInfo = objLang.GetType.GetProperties
        For Each pi As PropertyInfo In lang_pi2
            ' Each property is read from the element named after it; a missing element or
            ' attribute gives an empty string.
            pi.SetValue(objLang, GetAttribute(xmlDoc.SelectSingleNode("Language/Messages").Item(pi.Name), "Value"), Nothing)
        Next

        Return objLang
    End Function

    ''' <summary>
    ''' Keys are "FormName.ControlName"; ListView column headers and top-level context menu items
    ''' are keyed by their own Name instead of the owning control's, so those names must be distinct
    ''' within the form.
    ''' </summary>
    Private Function Get_Controls(ByVal ParentControl As Control) As List(Of String)
        Dim lsc As New List(Of String)

        For Each ctrl As Control In CollectedControls(ParentControl)
            If Not TagContains(ctrl, "IGNORE_LANGUAGE") Then
                Select Case True
                    Case TypeOf ctrl Is Label, TypeOf ctrl Is CheckBox, TypeOf ctrl Is RadioButton, _
                         TypeOf ctrl Is Button, TypeOf ctrl Is GroupBox, TypeOf ctrl Is TabPage
                        lsc.Add(ParentControl.Name & "." & ctrl.Name & "|" & ctrl.Text)

                    Case TypeOf ctrl Is ListView
                        For Each item As ColumnHeader In CType(ctrl, ListView).Columns
                            lsc.Add(ParentControl.Name & "." & item.Name & "|" & item.Text)
                        Next
                    Case TypeOf ctrl Is ContextMenuStrip
                        For Each item As ToolStripItem In CType(ctrl, ContextMenuStrip).Items
                            lsc.Add(ParentControl.Name & "." & item.Name & "|" & item.Text)
                        Next
                    Case TypeOf ctrl Is ComboBox
                        Dim ar As New ArrayList
                        For Each strItem As String In CType(ctrl, ComboBox).Items
                            ar.Add(strItem)
                        Next
                        ' Combo box items are stored as one value, e.g. items Low and High give
                        ' {"Low", "High"}, which Set_Controls takes apart again.
                        lsc.Add(ParentControl.Name & "." & ctrl.Name & "|" & "{" & """" & String.Join(""", """, ar.ToArray) & """" & "}")
                End Select
            End If
        Next

        lsc.Sort()

        Return lsc
    End Function

    ''' <summary>
    ''' Keys use the passed form name, matching the keys Get_Controls builds, so menu items found in
    ''' both places share one entry.
    ''' </summary>
    Private Function Get_Components(ByVal Components As ComponentCollection, ByVal strParentName As String) As List(Of String)
        Dim lsc As New List(Of String)

        If IsNothing(Components) Then Return lsc
        ' Only the controls among the components (the context menus) are read; a timer or tool
        ' tip is passed over.
        For Each ctrl As Control In Components.OfType(Of Control)()
            If Not TagContains(ctrl, "IGNORE_LANGUAGE") Then
                Select Case True
                    Case TypeOf ctrl Is ContextMenuStrip
                        For Each item As ToolStripItem In CType(ctrl, ContextMenuStrip).Items
                            lsc.Add(strParentName + "." & item.Name & "|" & item.Text)
                        Next
                End Select
            End If
        Next
        lsc.Sort()
        Return lsc
    End Function

    Private Sub Set_Controls(ByVal xmlDoc As XmlDocument, ByVal ParentControl As Control)
        For Each ctrl As Control In CollectedControls(ParentControl)
            If Not TagContains(ctrl, "IGNORE_LANGUAGE") Then
                Dim ndItem As XmlNode = Nothing

                Select Case True
                    Case TypeOf ctrl Is Label, TypeOf ctrl Is CheckBox, TypeOf ctrl Is RadioButton,
                         TypeOf ctrl Is Button, TypeOf ctrl Is GroupBox, TypeOf ctrl Is TabPage
                        ' Only these plain-text controls keep their current text when the file has
                        ' no entry for them.
                        ndItem = xmlDoc.SelectSingleNode("Language/Controls").Item(ParentControl.Name & "." & ctrl.Name)
                        If IsNothing(ndItem) = False Then
                            ctrl.Text = GetAttribute(ndItem, "Value")
                        End If
                    Case TypeOf ctrl Is ListView
                        For Each item As ColumnHeader In CType(ctrl, ListView).Columns
                            ndItem = xmlDoc.SelectSingleNode("Language/Controls").Item(ParentControl.Name & "." & item.Name)
                            item.Text = GetAttribute(ndItem, "Value")
                        Next
                    Case TypeOf ctrl Is ContextMenuStrip
                        For Each item As ToolStripItem In CType(ctrl, ContextMenuStrip).Items
                            ndItem = xmlDoc.SelectSingleNode("Language/Controls").Item(ParentControl.Name & "." & item.Name)
                            item.Text = GetAttribute(ndItem, "Value")
                        Next
                    Case TypeOf ctrl Is ComboBox
                        ' The list is rebuilt from the file, so items added in the designer are
                        ' replaced by the stored ones.
                        CType(ctrl, ComboBox).Items.Clear()
                        ndItem = xmlDoc.SelectSingleNode("Language/Controls").Item(ParentControl.Name & "." & ctrl.Name)
                        Dim strAttribut As String = GetAttribute(ndItem, "Value")
                        ' Strips the leading {" and trailing "} and turns each ", " separator into
                        ' |, e.g. {"Low", "High"} (length 15) becomes Substring(2, 11) = Low",
                        ' "High and then Low|High; {""} leaves an empty string and therefore no
                        ' items.
                        strAttribut = strAttribut.Substring(2, strAttribut.Length - 4).Replace(""", """, "|")
                        Dim s() As String = strAttribut.Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries)
                        For Each item As String In s
                            CType(ctrl, ComboBox).Items.Add(item)
                        Next
                End Select
            End If
        Next
    End Sub

    Private Sub Set_Components(ByVal xmlDoc As XmlDocument, ByVal Components As ComponentCollection, ByVal strParentName As String)
        If IsNothing(Components) = False Then
            For Each ctrl As Control In Components.OfType(Of Control)()
                If Not TagContains(ctrl, "IGNORE_LANGUAGE") Then
                    Dim ndItem As XmlNode = Nothing
                    Select Case True
                        Case TypeOf ctrl Is ContextMenuStrip
                            For Each item As ToolStripItem In CType(ctrl, ContextMenuStrip).Items
                                ndItem = xmlDoc.SelectSingleNode("Language/Controls").Item(strParentName & "." & item.Name)
                                item.Text = GetAttribute(ndItem, "Value")
                            Next
                    End Select
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Match is a case-insensitive substring test on the Tag's text, so a Tag such as "x
    ''' ignore_language" also counts; a Tag of Nothing never matches.
    ''' </summary>
    Private Function TagContains(ByVal ctrl As Control, ByVal strContains As String) As Boolean
        Dim Keyword As String = ""
        If IsNothing(ctrl.Tag) = False Then Keyword = ctrl.Tag.ToString
        Return Keyword.ToUpper.Contains(strContains.ToUpper)
    End Function

    ''' <summary>
    ''' Each string is split at "|" into key and text; the key becomes an XML element name, so it
    ''' must be a valid element name or CreateElement throws. An entry with an empty text creates no
    ''' element, so it is tried again on the next run.
    ''' </summary>
    Private Sub AddLanguage(ByRef ndSegment As XmlNode, ByVal lo As List(Of String))
        For Each s As String In lo
            Dim item() As String = s.Split("|"c)
            ' The indexer finds the first child element with that name, which is how an already
            ' stored key is recognised.
            If IsNothing(ndSegment(item(0))) Then
                AddAttribute(AddNode(ndSegment, item(0), item(1)), "Value", item(1))
            End If
        Next
    End Sub

    ''' <summary>
    ''' The value is not written here; callers store it as the Value attribute. Returning Nothing
    ''' for an empty name or value lets AddAttribute pass over the entry.
    ''' </summary>
    Public Function AddNode(ByVal nd As XmlNode, ByVal strElement As String, ByVal strValue As String) As XmlNode
        If strElement <> "" AndAlso strValue <> "" Then
            Return nd.AppendChild(nd.OwnerDocument.CreateElement(strElement))
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' By default existing attributes are removed first, so the node ends with this single
    ''' attribute; a Nothing node or empty name changes nothing.
    ''' </summary>
    Public Sub AddAttribute(ByVal nd As XmlNode, ByVal Attribute_Name As String, ByVal Attribute_Value As String, Optional ByVal bolClearBefore As Boolean = True)
        If Attribute_Name <> "" AndAlso IsNothing(nd) = False Then
            If bolClearBefore Then
                nd.Attributes.RemoveAll()
            End If

            Dim xmlAtt As XmlAttribute = nd.OwnerDocument.CreateAttribute(Attribute_Name)
            xmlAtt.Value = Attribute_Value
            nd.Attributes.Append(xmlAtt)
        End If
    End Sub

    ''' <summary>
    ''' Names are compared case-sensitively; a Nothing node or an absent attribute yields an empty
    ''' string rather than Nothing, so callers can use the result directly.
    ''' </summary>
    Public Function GetAttribute(ByVal nd As XmlNode, ByVal strName As String) As String
        If IsNothing(nd) = False Then
            For Each xmlAtt As XmlAttribute In nd.Attributes
                If xmlAtt.Name = strName Then Return xmlAtt.Value
            Next
        End If
        Return ""
    End Function

#End Region

#Region "Public Function CollectedControls(ByVal Container As Control) As ArrayList"
    ''' <summary>
    ''' Returns every control nested at any depth, parents before their children, but not the
    ''' container itself.
    ''' </summary>
    Public Function CollectedControls(ByVal Container As Control) As ArrayList
        Dim li As New ArrayList
        AddContainedControls(Container, li)
        Return li
    End Function
#End Region

#Region "Private Sub AddContainedControls(ByVal Container As Control, ByVal CollControls As ArrayList)"
    ''' <summary>
    ''' Depth-first: each child is added and then fully descended into before its next sibling.
    ''' </summary>
    Private Sub AddContainedControls(ByVal Container As Control, ByVal CollControls As ArrayList)
        For Each c As Control In Container.Controls
            CollControls.Add(c)
            AddContainedControls(c, CollControls)
        Next
    End Sub
#End Region

End Module

#Region "XML-Klassen"
''' <summary>
''' Holds the message texts; the constructor's English strings are the defaults written to the
''' Messages section the first time a property appears there.
''' </summary>
Public Class Language
    Public Property Waiting As String
    Public Property Select_Search_Folder As String
    Public Property Select_MKVToolnix_Folder As String
    Public Property Select_FFmpeg_Folder As String
    Public Property MsgBox_Information_Title As String
    Public Property MsgBox_Question_Title As String
    Public Property MKVToolnix_not_found As String
    Public Property FFmpeg_not_found As String
    Public Property MKVToolNix_New_Version As String
    Public Property Folder_not_found As String
    Public Property Searching_in_Folder As String
    Public Property Reading_File_Info As String
    Public Property No_Files_Found As String
    Public Property Only_DragDrop_Folder As String
    Public Property Error_TrackID_Audio As String
    Public Property Error_TrackID_Subtitle As String
    Public Property Remove_Audiostream As String
    Public Property Progress As String
    Public Property MKVToolNix_GUI_not_found As String
    Public Property Convert_File As String
    Public Property Delete_Profile As String
    Public Property MKVToolNix_Wrong_Version As String
    Public Property DriveSpace_Insufficient As String

    Public Sub New()
        Waiting = "Waiting for user..."
        Select_Search_Folder = "Please enter the folder where you want to search:"
        Select_MKVToolnix_Folder = "Please specify the folder to mkvtoolnix:"
        Select_FFmpeg_Folder = "Please specify the folder to FFmpeg:"
        MsgBox_Information_Title = "Information"
        MsgBox_Question_Title = "Question"
        MKVToolnix_not_found = "MKVToolNix not found."
        FFmpeg_not_found = "FFmpeg not found."
        ' The {0} placeholder is meant to be filled by String.Format, so a translation should keep
        ' it.
        MKVToolNix_New_Version = "MKVToolNix {0} available."
        Folder_not_found = "The folder does not exist."
        Searching_in_Folder = "Searching files in folder"
        Reading_File_Info = "Reading fileinfo"
        No_Files_Found = "No files were found."
        Only_DragDrop_Folder = "You can only drop a folder."
        Error_TrackID_Audio = "You can only use numeric char and comma in the audiofield when you select track-id."
        Error_TrackID_Subtitle = "You can only use numeric char and comma in the subtitlefield when you select track-id."
        Remove_Audiostream = "Remove unwanted streams from"
        Progress = "Progress"
        MKVToolNix_GUI_not_found = "The program 'MKVToolNix GUI' could not be found."
        Convert_File = "Convert file:"
        Delete_Profile = "Are you sure you want to delete the selected profile?"
        MKVToolNix_Wrong_Version = "You need at least the MKVToolNix version 22."
        DriveSpace_Insufficient = "Drive space insufficient. Please free more drive space."
    End Sub
End Class
#End Region
