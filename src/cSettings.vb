''' <summary>
''' XmlSerializer creates the object and then sets only the elements found in the file, so a setting
''' missing from an older file keeps the default given here.
''' </summary>
<Serializable> _
Public Class cSettings
  Property Last_Folder As String = ""
  Property Last_Folder_Conversion As String = ""
  Property Path_MKVToolnix As String = ""
  Property Path_FFmpeg As String = ""
  Property Rename_File As Boolean = True
  Property Move_File_to_REMUX As Boolean = False
  Property Delete_Original_File As Boolean = False
  Property Copy_File_to_new_Folder As Boolean = False
  Property nf_Save_Remuxed_Files_in As String = ""
  Property nf_Preserve_Folder_structure As Boolean = False
  Property nf_Delete_Original_File As Boolean = False
  Property nf_Rename_File As Boolean = False
  Property Optimize_Automatic As Boolean = False
  Property Keep_forced_subtitles As Boolean = True
  Property Keep_datetime_from_original_file As Boolean = True
  Property Remove_read_only As Boolean = True
  Property Clean_up_MKV As Boolean = True
  ''' <summary>
  ''' The default language code is "und".
  ''' </summary>
  Property Default_UND_value As String = "und"
  Property Keep_Language_Audio As String = ""
  Property Keep_Language_Subtitle As String = ""
  Property Keep_Language_Only As Boolean = False
  Property Reorder_TrackID As Boolean = True
  Property Clean_up_MKV_Title As Boolean = True
  Property Clean_up_MKV_TrackStatistics As Boolean = True
  Property Clean_up_MKV_Tags As Boolean = True
  Property Clean_up_MKV_VideoName As Boolean = True
  Property Clean_up_MKV_AudioName As Boolean = True
  Property Clean_up_MKV_SubtitleName As Boolean = True
  Property Clean_up_MKV_Attachments As Boolean = True
End Class
