Friend Class cProgress
  ''' <summary>
  ''' MaxCount and MaxPercent both start at 100, so neither range is zero before it is set.
  ''' </summary>
  Property MaxCount As Integer = 100
  Property MaxPercent As Integer = 100
  Property Value_Percent As Double = 0
  Property Value_Single As Integer = 0
End Class
