Imports Autodesk.AutoCAD.ApplicationServices

''' <summary>
''' Drawing units: the INSUNITS codes (UnitEnum), their names and the scale between two of them.
''' </summary>
Public Module SupExtUnits

    ''' <summary>
    ''' The drawing's insertion unit codes, as INSUNITS holds them.
    ''' </summary>
    Public Enum UnitEnum
        acUnitsUndefined = 0
        acInches = 1
        acFeet = 2
        acMiles = 3
        acMillimeters = 4
        acCentimeters = 5
        acMeters = 6
        acKilometers = 7
        acYards = 10
        acDecimeters = 14
        acUSSurveyFeet = 21
    End Enum

    ''' <summary>
    ''' Length of one unit of each code, in meters.
    ''' </summary>
    Private ReadOnly UnitSize As New Dictionary(Of Integer, Double) From {
        {1, 0.0254}, {2, 0.3048}, {3, 1609.344}, {4, 0.001}, {5, 0.01}, {6, 1.0}, {7, 1000.0},
        {10, 0.9144}, {14, 0.1}, {21, 1200.0 / 3937.0}}

    ''' <summary>
    ''' Plural name of a unit code, e.g. 2 gives "Feet", 6 gives "Meters"; an unknown code gives "Units".
    ''' </summary>
    Public Function UnitName(UniVal As Integer) As String
        Select Case UniVal
            Case 1 : Return "Inches"
            Case 2 : Return "Feet"
            Case 3 : Return "Miles"
            Case 4 : Return "Millimeters"
            Case 5 : Return "Centimeters"
            Case 6 : Return "Meters"
            Case 7 : Return "Kilometers"
            Case 10 : Return "Yards"
            Case 14 : Return "Decimeters"
            Case 21 : Return "US Survey Feet"
            Case Else : Return "Units"
        End Select
    End Function

    ''' <summary>
    ''' Unit code of a LandXML unit name (linearUnit, diameterUnit: "meter", "USSurveyFoot", ...);
    ''' 0 (undefined, scales by 1) for a name not known or empty.
    ''' </summary>
    Public Function UnitValue(UniNam As String) As Integer
        Select Case If(UniNam, "").Trim.ToLowerInvariant
            Case "inch" : Return 1
            Case "foot", "internationalfoot" : Return 2
            Case "mile" : Return 3
            Case "millimeter" : Return 4
            Case "centimeter" : Return 5
            Case "meter" : Return 6
            Case "kilometer" : Return 7
            Case "ussurveyfoot" : Return 21
            Case Else : Return 0
        End Select
    End Function

    ''' <summary>
    ''' The drawing's INSUNITS code.
    ''' </summary>
    Public Function InsUniVal() As Integer
        Return CInt(Core.Application.GetSystemVariable("INSUNITS"))
    End Function

    ''' <summary>
    ''' Name of the drawing's units.
    ''' </summary>
    Public Function InsUniDes() As String
        Return UnitName(InsUniVal())
    End Function

    ''' <summary>
    ''' A setting's value name for the drawing's units, so that settings measured in drawing units
    ''' keep one value for imperial and one for metric drawings: metric drawings add "Met".
    ''' </summary>
    Public Function InsUniNam(ValNam As String) As String
        Select Case InsUniVal()
            Case 4, 5, 6, 7, 14 : Return ValNam & "Met"
            Case Else : Return ValNam
        End Select
    End Function

    ''' <summary>
    ''' Factor that turns a length in unit SrcUni into unit TrgUni, e.g. UnitScale(6, 2) = 3.2808...
    ''' A code of -1 stands for the drawing's units. Unknown codes scale by 1.
    ''' </summary>
    Public Function UnitScale(SrcUni As Integer, TrgUni As Integer) As Double
        If SrcUni = -1 Then SrcUni = InsUniVal()
        If TrgUni = -1 Then TrgUni = InsUniVal()
        If Not UnitSize.ContainsKey(SrcUni) OrElse Not UnitSize.ContainsKey(TrgUni) Then Return 1.0
        Return UnitSize(SrcUni) / UnitSize(TrgUni)
    End Function

    ''' <summary>
    ''' UnitScale of a length entered in feet, inches or fractions of an inch.
    ''' </summary>
    Public Function UnitScale(SrcUni As LinearUnits, TrgUni As Integer) As Double
        Return UnitScale(If(SrcUni = LinearUnits.Fraction, CInt(LinearUnits.Inch), CInt(SrcUni)), TrgUni)
    End Function

End Module
