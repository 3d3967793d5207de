Imports System.IO
Imports Autodesk.AutoCAD.Geometry

''' <summary>
''' Functions the commands call by bare name: file names for derived files, the inverse report
''' between points, and field templates filled from a record.
''' </summary>
Public Module MapFunctions

    ''' <summary>
    ''' FilNam with AppStr added to its name, before the extension; NewExt (".laz") replaces the
    ''' extension, an empty NewExt keeps it. "C:\a\b.las", " (Cropped)", ".laz" gives "C:\a\b (Cropped).laz".
    ''' </summary>
    Public Function FileNameAppended(FilNam As String, AppStr As String, NewExt As String) As String
        Dim ExtStr As String = If(NewExt = "", Path.GetExtension(FilNam), NewExt)
        Return Path.Combine(Path.GetDirectoryName(FilNam), Path.GetFileNameWithoutExtension(FilNam) & AppStr & ExtStr)
    End Function

    ''' <summary>
    ''' Writes a point of an inverse to the command line: its name and its northing, easting and
    ''' elevation at the drawing's linear precision.
    ''' </summary>
    Public Sub InversePoint(PntNam As String, PntLoc As Point3d)
        Dim NumFmt As String = CStr(GenFormat.FormatStr(SupExtDatabase.ActDbs.Luprec, False))
        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Point: " & If(GenStrings.IsValid(PntNam), PntNam, "(none)") &
                                "  N: " & PntLoc.Y.ToString(NumFmt) & "  E: " & PntLoc.X.ToString(NumFmt) &
                                "  Z: " & PntLoc.Z.ToString(NumFmt), True)
    End Sub

    ''' <summary>
    ''' Writes the leg of an inverse between two points to the command line: its bearing, horizontal
    ''' distance, elevation difference and grade.
    ''' </summary>
    Public Sub InverseMiddle(BegPnt As Point3d, EndPnt As Point3d)
        Dim NumFmt As String = CStr(GenFormat.FormatStr(SupExtDatabase.ActDbs.Luprec, False))
        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS>   Bearing: " & GenFormat.FmtBearing(ExtMath.Azimuth(BegPnt, EndPnt), SupExtDatabase.ActDbs.Auprec) &
                                "  Distance: " & ExtMath.Distance(BegPnt, EndPnt, False).ToString(NumFmt) &
                                "  Elev Diff: " & (EndPnt.Z - BegPnt.Z).ToString(NumFmt) &
                                "  Grade: " & ExtMath.GradePerc(BegPnt, EndPnt).ToString("0.00") & "%", True)
    End Sub

    ''' <summary>
    ''' The template with each "[Field]" replaced by that field's value in the record; text with no
    ''' bracketed field comes back as it is.
    ''' </summary>
    Public Function FieldParse(FldTpl As String, DatRec As Dictionary(Of String, String)) As String
        Dim RetStr As String = FldTpl
        For Each DatKvp As KeyValuePair(Of String, String) In DatRec
            RetStr = RetStr.Replace("[" & DatKvp.Key & "]", DatKvp.Value)
        Next
        Return RetStr
    End Function

End Module
