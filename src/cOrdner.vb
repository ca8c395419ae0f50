''' <summary>
''' All three paths stay empty until SetVars runs. Profiles and Languages are created under Main.
''' </summary>
Public Class cOrdner
  Property Main As String = ""
  Property Profiles As String = ""
  Property Languages As String = ""
End Class
