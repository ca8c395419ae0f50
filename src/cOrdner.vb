''' <summary>
''' All four paths stay empty until SetVars runs. Profiles, Languages and Logging are created under
''' Main.
''' </summary>
Public Class cOrdner
  Property Main As String = ""
  Property Profiles As String = ""
  Property Languages As String = ""
  Property Logging As String = ""
End Class
