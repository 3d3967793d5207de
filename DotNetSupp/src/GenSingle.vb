Option Explicit On 

''' <summary>
''' ToInteger rounds to nearest with ties to even, so 2.5 gives 2 and 3.5 gives 4. NaN or values
''' outside the Int32 range throw OverflowException.
''' </summary>
Public Module GenSingle
'===============================================================================
' GenSingle.vb - Single variable procedures

Public Function ToInteger(ByVal ChkVal As Single) As Integer
  '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' ToInteger          Convert single to integer variable
  '
  '-> ChkVal =          Single to convert
  '<-                   Resulting integer
  '++------------------------------------------------------------------------++
  ToInteger = Convert.ToInt32(ChkVal)
End Function

''' <summary>
''' The widening is exact but shows Single's rounding: 0.1 gives 0.100000001490116.
''' </summary>
Public Function ToDouble(ByVal ChkVal As Single) As Double
  '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' ToDouble           Convert single to double variable
  '
  '-> ChkVal =          Single to convert
  '<-                   Resulting double
  '++------------------------------------------------------------------------++
  ToDouble = Convert.ToDouble(ChkVal)
End Function

End Module
