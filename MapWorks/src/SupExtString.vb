Imports System.Runtime.CompilerServices

''' <summary>
''' String members the code calls that .NET Framework lacks.
''' </summary>
Public Module SupExtString

    ''' <summary>
    ''' Splits at each occurrence of the separator string.
    ''' </summary>
    <Extension()>
    Public Function Split(PrcStr As String, SepStr As String, Optional SplOpt As StringSplitOptions = StringSplitOptions.None) As String()
        Return PrcStr.Split(New String() {SepStr}, SplOpt)
    End Function

End Module
