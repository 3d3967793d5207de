''' <summary>
''' Conversions between AutoCAD Color, ACI numbers, RGB strings, colour names and
''' System.Drawing.Color.
''' </summary>
Public Module SupExtColor

#Region "Colors AutoCAD-System-Object By Number And Name"

  '///Constants
  Public Const ColorByLayer As Integer = 256
  ''' <summary>
  ''' ACI 0 means ByBlock and 256 means ByLayer; 1 to 255 are actual colours.
  ''' </summary>
  Public Const ColorByBlock As Integer = 0

  ''' <summary>
  ''' Convert Number To AutoCAD Color
  ''' </summary>
  ''' <param name="AciCol"></param>
  ''' <returns>AutoCAD Color From Color Index</returns>
  Public Function ACI2Color(ByVal AciCol As Integer) As Autodesk.AutoCAD.Colors.Color
    ' The sign is dropped, so −1 gives the same colour as 1.
    Return Autodesk.AutoCAD.Colors.Color.FromColorIndex(Autodesk.AutoCAD.Colors.ColorMethod.ByAci, Math.Abs(AciCol))
  End Function

  ''' <summary>
  ''' Convert Number To System Color
  ''' </summary>
  ''' <param name="AciCol"></param>
  ''' <returns>System Color From Color Index</returns>
  Public Function ACI2System(ByVal AciCol As Integer) As System.Drawing.Color
    ' There is no Abs here, unlike ACI2Color and ACI2RGB, so a negative index reaches
    ' FromColorIndex as given.
    Dim AcColor As Autodesk.AutoCAD.Colors.Color = Autodesk.AutoCAD.Colors.Color.FromColorIndex(Autodesk.AutoCAD.Colors.ColorMethod.ByAci, AciCol)
    Return AcColor.ColorValue
  End Function

  ''' <summary>
  ''' Convert Number To RGB Value
  ''' </summary>
  ''' <param name="AciCol"></param>
  ''' <returns>RGB Value From Color Index</returns>
  Public Function ACI2RGB(ByVal AciCol As Integer) As Long
    Return DotNetSupp.GenColor.ECL2RGB(Autodesk.AutoCAD.Colors.EntityColor.LookUpRgb(Math.Abs(AciCol)))
  End Function

  ''' <summary>
  ''' Return AutoCAD ByLayer Color
  ''' </summary>
  ''' <returns>Returns AutoCAD ByLayer Color</returns>
  Public Function ByLayerColor() As Autodesk.AutoCAD.Colors.Color
    Return Autodesk.AutoCAD.Colors.Color.FromColorIndex(Autodesk.AutoCAD.Colors.ColorMethod.ByAci, ColorByLayer)
  End Function

  ''' <summary>
  ''' Convert Color System Into AutoCAD Index Color
  ''' </summary>
  ''' <param name="ChkCol">Color For Conversion</param>
  ''' <returns>AutoCAD Index Color</returns>
  Public Function ClosestACI(ByVal ChkCol As System.Drawing.Color) As Integer

    ' Pure black returns 7, the index AutoCAD draws as black or white depending on the background,
    ' instead of using the nearest-match lookup.
    If ChkCol.R = 0 AndAlso ChkCol.G = 0 AndAlso ChkCol.B = 0 Then Return 7
    Return Autodesk.AutoCAD.Colors.EntityColor.LookUpAci(ChkCol.R, ChkCol.G, ChkCol.B)

  End Function

  ''' <summary>
  ''' Convert Color Value From AutoCAD Color To System Color
  ''' </summary>
  ''' <param name="ColVal">Color</param>
  ''' <returns>System Color</returns>
  Public Function Color2System(ByVal ColVal As Autodesk.AutoCAD.Colors.Color) As System.Drawing.Color

    ' The three-argument FromArgb gives an opaque colour (alpha 255).
    Return Drawing.Color.FromArgb(ColVal.Red, ColVal.Green, ColVal.Blue)

  End Function

  ''' <summary>
  ''' Convert String To AutoCAD Color
  ''' </summary>
  ''' <param name="ColStr">String Representing Color</param>
  ''' <returns>Returns AutoCAD Color</returns>
  <System.Runtime.CompilerServices.Extension()>
  Public Function String2Color(ByVal ColStr As String) As Autodesk.AutoCAD.Colors.Color

    ' A comma list with other than three or four parts returns this instance unchanged.
    Dim ColVal As New Autodesk.AutoCAD.Colors.Color

    ' Accepts "R,G,B", "Name,R,G,B" with the name ignored, or a bare ACI number. A non-numeric
    ' string without commas fails in CShort, and non-numeric parts fail in CInt.
    If ColStr.Contains(",") Then
      'Red,Green,Blue
      Dim ArrCol As List(Of String) = New List(Of String)(ColStr.Split(",", StringSplitOptions.None))
      Select Case ArrCol.Count
        Case 3
          ColVal = Autodesk.AutoCAD.Colors.Color.FromRgb(CInt(ArrCol(0)), CInt(ArrCol(1)), CInt(ArrCol(2)))
        Case 4
          'Name,Red,Green,Blue
          ColVal = Autodesk.AutoCAD.Colors.Color.FromRgb(CInt(ArrCol(1)), CInt(ArrCol(2)), CInt(ArrCol(3)))
      End Select
    Else
      ColVal = Autodesk.AutoCAD.Colors.Color.FromColorIndex(Autodesk.AutoCAD.Colors.ColorMethod.ByAci, CShort(ColStr))
    End If

    Return ColVal

  End Function

  ''' <summary>
  ''' Convert Color Name To AutoCAD Index Number
  ''' </summary>
  ''' <param name="ColStr">Color Name</param>
  ''' <returns>Returns AutoCAD Index Number</returns>
  Public Function String2Index(ByVal ColStr As String) As Integer

    ' Empty, unrecognised or non-numeric input falls back to 7.
    Dim IndCol As Integer = 7

    If DotNetSupp.GenStrings.IsValid(ColStr) Then

      ' Matching is case-insensitive. The names map to ACI 1 to 7, ByBlock to 0 and ByLayer to
      ' 256.
      Select Case ColStr.ToUpper
        Case "BYBLOCK"
          IndCol = ColorByBlock
        Case "RED"
          IndCol = 1
        Case "YELLOW"
          IndCol = 2
        Case "GREEN"
          IndCol = 3
        Case "CYAN"
          IndCol = 4
        Case "BLUE"
          IndCol = 5
        Case "MAGENTA"
          IndCol = 6
        Case "WHITE"
          IndCol = 7
        Case "BYLAYER"
          IndCol = ColorByLayer
        Case Else
          If Not ColStr.Contains(",") Then
            If IsNumeric(ColStr) Then
              'Index Number
              IndCol = DotNetSupp.GenStrings.ToInteger(ColStr)
            End If
          Else
            'RGB Color
            Dim ArrCol As List(Of String) = New List(Of String)(ColStr.Split(",", StringSplitOptions.None))
            ' A count other than three keeps 7.
            If ArrCol.Count = 3 Then
              ' Each part converts implicitly to Byte, so a part outside 0–255 or not numeric
              ' throws instead of falling back to 7.
              Dim Red As Byte = ArrCol(0)
              Dim Grn As Byte = ArrCol(1)
              Dim Blu As Byte = ArrCol(2)
              IndCol = Autodesk.AutoCAD.Colors.EntityColor.LookUpAci(Red, Grn, Blu)
            End If
          End If
      End Select

    End If

    Return IndCol

  End Function

  ''' <summary>
  ''' Convert String To System Color
  ''' </summary>
  ''' <param name="ColStr">String Representing Color</param>
  ''' <returns>Returns System Color</returns>
  Public Function String2System(ByVal ColStr As String) As System.Drawing.Color
    ' ColVal stays 0, which is black, when a comma list lacks exactly three parts. Without commas,
    ' the string must fit a Byte, 0 to 255.
    Dim ColVal As Long = 0
    If ColStr.Contains(",") Then
      'Red,Green,Blue
      Dim ArrCol() As String = ColStr.Split(",", StringSplitOptions.None)
      If ArrCol.Length = 3 Then
        ' RGB packs red + green·256 + blue·65536, the OLE order FromOle reads back, so "255,0,0"
        ' gives 255, pure red.
        ColVal = RGB(ArrCol(0), ArrCol(1), ArrCol(2))
      End If
    Else
      'Number
      ColVal = DotNetSupp.GenColor.ECL2RGB(Autodesk.AutoCAD.Colors.EntityColor.LookUpRgb(CByte(ColStr)))
    End If
    Return Drawing.ColorTranslator.FromOle(CInt(ColVal))
  End Function

  ''' <summary>
  ''' Convert Color Value From System Color To AutoCAD Color
  ''' </summary>
  ''' <param name="ColVal">Color</param>
  ''' <returns>AutoCAD Color</returns>
  Public Function System2Color(ByVal ColVal As System.Drawing.Color) As Autodesk.AutoCAD.Colors.Color

    ' Alpha is dropped.
    Return Autodesk.AutoCAD.Colors.Color.FromRgb(ColVal.R, ColVal.G, ColVal.B)

  End Function

#End Region


End Module
