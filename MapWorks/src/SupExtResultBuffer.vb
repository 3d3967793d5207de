Imports System.Runtime.CompilerServices
Imports Autodesk.AutoCAD.DatabaseServices

''' <summary>
''' DotNetSupp extensions for the 
''' Autodesk.AutoCAD.DatabaseServices.ResultBuffer class
''' </summary>
''' <remarks></remarks>
Public Module SupExtResultBuffer


#Region "Get Functions"
    ''' <summary>
    ''' Return the Autodesk.AutoCAD.DatabaseServices.ObjectId for the given
    ''' Autodesk.AutoCAD.DatabaseServices.ResultBuffer hexadecimal object handle record
    ''' </summary>
    ''' <param name="ResBuf">Autodesk.AutoCAD.DatabaseServices.ResultBuffer</param>
    ''' <param name="RecInd">Integer (Typed value record index position of the Autodesk.AutoCAD.DatabaseServices.ResultBuffer)</param>
    ''' <returns>Autodesk.AutoCAD.DatabaseServices.ObjectId</returns>
    ''' <remarks></remarks>
    <Extension()> _
    Public Function GetObjectId(ByVal ResBuf As ResultBuffer, _
                                ByVal RecInd As Integer) As ObjectId

        'Parse the handle value into an integer value
        Dim IntHdl As Int64 = _
            Convert.ToInt64(ResBuf.AsArray(RecInd).Value.ToString, 16)

        'Return the object id
        Return ActDbs.GetObjectId(False, New Handle(IntHdl), 0)

    End Function
#End Region

#Region "Boolean Functions"
    ''' <summary>
    ''' Returns the length of the given result buffer
    ''' </summary>
    ''' <param name="ResBuf">Autodesk.AutoCAD.DatabaseServices.ResultBuffer</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ByteCount(ByVal ResBuf As ResultBuffer) As Integer

        'Declare the return
        Dim RtnLen As Integer = 0

        'Iterate the given result buffer
        For Each TypVal As Autodesk.AutoCAD.DatabaseServices.TypedValue In ResBuf

            'Add the length based upon the record type
            Select Case TypVal.TypeCode

                'Integer
                Case 1070

                    'Add the length for this record
                    RtnLen += 2

                    'Integer of 4 bytes
                Case 1071

                    'Add the length for this record
                    RtnLen += 4

                    'Double of 8 bytes
                Case 1040

                    'Add the length for this record
                    RtnLen += 8

                    'String
                Case 1000

                    'Add the length for this record
                    RtnLen += (TypVal.Value.ToString.Length + 1)

            End Select

            'Add the length of the record type code
            RtnLen += 2

        Next TypVal

        'Pass it back
        Return RtnLen

    End Function
    ''' <summary>
    ''' Returns True if the given Autodesk.AutoCAD.DatabaseServices.TypedValue 
    ''' hexadecimal handle value matches the given Autodesk.AutoCAD.DatabaseServices.ObjectId
    ''' </summary>
    ''' <param name="TypVal">Autodesk.AutoCAD.DatabaseServices.TypedValue</param>
    ''' <param name="CmpOid">Autodesk.AutoCAD.DatabaseServices.ObjectId</param>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <Extension()> _
    Public Function HandleEquals(ByVal TypVal As TypedValue, _
                                 ByVal CmpOid As ObjectId) As Boolean

        'Make sure the type code is a hexadecimal handle
        If TypVal.TypeCode = 1005 Then

            'Return if the value matches the object id handle value
            Return IIf(TypVal.Value = CmpOid.Handle.Value.ToString("X"), _
                           True, False)

        Else

            'Return the failure condition
            Return False

        End If

    End Function
#End Region

End Module
