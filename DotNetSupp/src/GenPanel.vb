' Draws vector data given in map coordinates, plus text-encoded overlay commands, onto a WinForms
' Panel, keeping all state in module-level fields shared by every caller. SetWindow fixes the map
' extent and enables drawing, and AdjustRatio widens that extent so both axes share one scale.
' LoadVectors fills the polyline collection from a binary file and AddOverlay queues command
' strings, but nothing appears until RedrawAll repaints everything, converting map points to
' pixels through APX and APY. ResizeAll refits the window to a new panel size and redraws, while
' WPE and WPN turn pixel positions back into map coordinates.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Public Module GenPanel

    ''' <summary>
    ''' Map extent in map units after AdjustRatio, and panel size in pixels; every coordinate
    ''' conversion divides or scales by these, and they hold zero until SetWindow runs.
    ''' </summary>
    Private MapWid, MapHgt As Double
    Private PixWid, PixHgt As Double
    ''' <summary>
    ''' Window corners, with PX1/PY1 lower-left and PX2/PY2 upper-right; PY2 maps to pixel row 0
    ''' because panel Y grows downward.
    ''' </summary>
    Private PX1, PY1, PX2, PY2 As Double

    ''' <summary>
    ''' Stays False until SetWindow, so RedrawAll returns without drawing before a window exists.
    ''' </summary>
    Private CanDrw As Boolean = False
    ''' <summary>
    ''' Overlay colour used by RedrawAll until an S command changes it; S stores its colour here, so
    ''' later redraws start from that colour, while PenWid keeps its value.
    ''' </summary>
    Private PenCol As System.Drawing.Color = Color.White
    Private PenWid As Integer = 0
    Private DrwLst As New List(Of String)

    Private SclFac As Double = 1

    Private Structure PolyPath
        Public MinPnt As PointF
        Public MaxPnt As PointF
        Public VtxLst As List(Of PointF)
    End Structure

    Private PlnCnt As Long = 0
    Private PlnCol As New List(Of PolyPath)

    Public Sub AddOverlay(PicPan As Panel, DrwStr As String)

        DrwLst.Add(DrwStr)

    End Sub

    Public Sub ClearAll(PicPan As Panel)

        PlnCol = New List(Of PolyPath)
        DrwLst = New List(Of String)

    End Sub
    Public Sub ClearOverlays(PicPan As Panel)

        DrwLst = New List(Of String)

    End Sub

    ''' <summary>
    ''' Replaces the polyline collection from a binary file: an Int32 count, then for each polyline
    ''' a bounding box, a vertex count and the vertices. A positive count means Single values with
    ''' an Int32 vertex count, a negative count means Int16 hundredths with an Int16 vertex count,
    ''' and zero leaves the collection empty. The panel is not repainted.
    ''' </summary>
    Public Sub LoadVectors(PicPan As Panel, FilNam As String)

        Dim CurPln As PolyPath
        Dim PlnPnt As PointF

        Dim NumVtx, I, Z As Integer

        PlnCol = New List(Of PolyPath)

        Using FilRdr As New BinaryReader(File.Open(FilNam, FileMode.Open, FileAccess.Read))

            PlnCnt = FilRdr.ReadInt32

            If PlnCnt > 0 Then

                For I = 0 To PlnCnt - 1

                    CurPln = New PolyPath

                    CurPln.VtxLst = New List(Of PointF)

                    With CurPln
                        .MinPnt.X = FilRdr.ReadSingle
                        .MinPnt.Y = FilRdr.ReadSingle
                        .MaxPnt.X = FilRdr.ReadSingle
                        .MaxPnt.Y = FilRdr.ReadSingle
                    End With

                    NumVtx = FilRdr.ReadInt32

                    For Z = 0 To NumVtx - 1

                        PlnPnt = New PointF
                        PlnPnt.X = FilRdr.ReadSingle
                        PlnPnt.Y = FilRdr.ReadSingle
                        CurPln.VtxLst.Add(PlnPnt)

                    Next

                    PlnCol.Add(CurPln)

                Next

            ElseIf PlnCnt < 0 Then

                For I = 0 To Math.Abs(PlnCnt) - 1

                    CurPln = New PolyPath

                    CurPln.VtxLst = New List(Of PointF)

                    With CurPln
                        ' Stored integers are hundredths, so 12345 reads back as 123.45 and values
                        ' are limited to -327.68 through 327.67.
                        .MinPnt.X = FilRdr.ReadInt16 / 100
                        .MinPnt.Y = FilRdr.ReadInt16 / 100
                        .MaxPnt.X = FilRdr.ReadInt16 / 100
                        .MaxPnt.Y = FilRdr.ReadInt16 / 100
                    End With

                    NumVtx = FilRdr.ReadInt16

                    For Z = 0 To NumVtx - 1

                        PlnPnt = New PointF

                        If PlnCnt < 0 Then
                            PlnPnt.X = FilRdr.ReadInt16 / 100
                            PlnPnt.Y = FilRdr.ReadInt16 / 100
                        Else
                            PlnPnt.X = FilRdr.ReadSingle
                            PlnPnt.Y = FilRdr.ReadSingle
                        End If

                        CurPln.VtxLst.Add(PlnPnt)

                    Next

                    PlnCol.Add(CurPln)

                Next

            End If

            FilRdr.Close()

        End Using

    End Sub

    ''' <summary>
    ''' Clears the panel, paints the polylines in its ForeColor, then replays each overlay string in
    ''' the order added. Each string is split on '|' and its first field picks the command; numeric
    ''' fields convert implicitly from text and are map coordinates unless noted.
    ''' </summary>
    Public Sub RedrawAll(PicPan As Panel)

        If CanDrw = False Then Exit Sub

        Dim PlnPnt As PointF
        Dim XfmDat As PointF

        Dim MthArr() As Char = {"|"c}

        Dim DatStr As String : Dim DatArr As List(Of String)

        Dim DrwPth As List(Of PointF)
        Dim CurPln As PolyPath

        Dim Txt As String : Dim Fnt As Font
        Dim BxTxt As Single

        PicPan.CreateGraphics.Clear(PicPan.BackColor)

        Using Gra As Graphics = PicPan.CreateGraphics

            Dim TxtBrs As SolidBrush
            Dim OutPen As Pen

            If (PlnCol.Count > 0) Then

                ' A width of 0 gives one-pixel lines.
                Using PlnPen As New Pen(PicPan.ForeColor, 0)

                    For Each CurPln In PlnCol

                        DrwPth = New List(Of PointF)

                        For Each VtxPnt In CurPln.VtxLst
                            PlnPnt = New PointF
                            PlnPnt.X = APX(VtxPnt.X)
                            PlnPnt.Y = APY(VtxPnt.Y)
                            DrwPth.Add(PlnPnt)
                        Next

                        Gra.DrawLines(PlnPen, DrwPth.ToArray)

                    Next

                End Using

            End If

            TxtBrs = New SolidBrush(PenCol)
            OutPen = New Pen(PenCol, PenWid)

            ' Commands run in list order, so an S command affects only the commands after it.
            For Each DatStr In DrwLst
                DatArr = New List(Of String)(DatStr.Split(MthArr))
                Select Case DatArr(0)

                    ' A|x|y|size|text draws text with its top-left corner at the point, in
                    ' Consolas at the given em size.
                    Case "A"
                        XfmDat = New PointF
                        XfmDat.X = APX(DatArr(1))
                        XfmDat.Y = APY(DatArr(2))

                        BxTxt = GenStrings.ToSingle(DatArr(3))

                        Txt = DatArr(4)

                        Fnt = New System.Drawing.Font("Consolas", BxTxt, System.Drawing.FontStyle.Regular)
                        Gra.DrawString(Txt, Fnt, TxtBrs, XfmDat)


                    ' C|x|y|r draws a circle centred on the point; r is in pixels, so the circle
                    ' does not scale with the map.
                    Case "C"
                        BxTxt = GenStrings.ToSingle(DatArr(3))
                        XfmDat = New PointF
                        XfmDat.X = APX(DatArr(1))
                        XfmDat.Y = APY(DatArr(2))
                        Gra.DrawEllipse(OutPen, XfmDat.X - BxTxt, XfmDat.Y - BxTxt, BxTxt * 2, BxTxt * 2)

                    Case "L"
                        Gra.DrawLine(OutPen, APX(DatArr(1)), APY(DatArr(2)), APX(DatArr(3)), APY(DatArr(4)))

                    ' P|x,y|x,y|... draws a connected line through each comma-separated coordinate
                    ' pair.
                    Case "P"
                        Dim DatPrs() As Char : Dim CooPrs As New List(Of String) : Dim XfmPts As New List(Of PointF)
                        For Pnt = 1 To DatArr.Count - 1
                            DatPrs = New Char() {","c}
                            CooPrs = New List(Of String)(DatArr(Pnt).Split(DatPrs))
                            XfmPts.Add(PixPnt(CooPrs(0), CooPrs(1)))
                        Next
                        Gra.DrawLines(OutPen, XfmPts.ToArray)

                    ' R|x1|y1|x2|y2|a,r,g,b draws an outlined box, and an optional seventh a,r,g,b
                    ' field fills it.
                    Case "R"
                        Dim BoxPnt, BoxMxy As Point
                        Dim BxSiz As Size : Dim PntM As Point
                        Dim BxCol As List(Of String) : Dim BxCar() As Char = {","c}
                        Dim BxPen As Pen
                        Dim BxFil As SolidBrush
                        Dim CurCol As List(Of String)

                        BoxPnt = New Point(APX(DatArr(1)), APY(DatArr(2)))
                        BoxMxy = New Point(APX(DatArr(3)), APY(DatArr(4)))

                        ' The top-left pixel corner takes X from the first point and Y from the
                        ' second, which fits a lower-left then upper-right pair because map Y is
                        ' flipped.
                        PntM = New Point(BoxPnt.X, BoxMxy.Y)

                        BxSiz = New Size(Math.Abs(BoxMxy.X - BoxPnt.X), Math.Abs(BoxMxy.Y - BoxPnt.Y))

                        Dim DrawBox As New Rectangle(PntM, BxSiz)

                        BxCol = New List(Of String)(DatArr(5).Split(BxCar))

                        BxPen = New Pen(Color.FromArgb(BxCol(0), BxCol(1), BxCol(2), BxCol(3)))

                        If DatArr.Count = 7 Then

                            CurCol = New List(Of String)(DatArr(6).Split(BxCar))

                            BxFil = New SolidBrush(Color.FromArgb(CurCol(0), CurCol(1), CurCol(2), CurCol(3)))

                            ' The fill is painted first so the outline lands on top of its edge.
                            Gra.FillRectangle(BxFil, DrawBox)

                        End If

                        Gra.DrawRectangle(BxPen, DrawBox)

                    ' S|f1|f2|f3|f4|w sets the overlay colour from four 0-255 fields, passed to
                    ' Color.FromArgb in that order, and sets the pen width for the commands that
                    ' follow.
                    Case "S"
                        Dim ACol, RCol, GCol, BCol As Byte
                        Dim CurWid As Byte

                        ACol = DatArr(1)
                        BCol = DatArr(2)
                        GCol = DatArr(3)
                        RCol = DatArr(4)
                        CurWid = DatArr(5)

                        PenCol = Color.FromArgb(ACol, BCol, GCol, RCol)

                        OutPen = New Pen(PenCol, CurWid)
                        TxtBrs = New SolidBrush(PenCol)

                    ' T|x|y|s draws a plus-shaped tick centred on the point, with arms reaching s
                    ' pixels each way.
                    Case "T"

                        Dim TicSiz As Single

                        TicSiz = DatArr(3)

                        Gra.DrawLine(OutPen, APX(DatArr(1)) - TicSiz, APY(DatArr(2)), APX(DatArr(1)) + TicSiz, APY(DatArr(2)))
                        Gra.DrawLine(OutPen, APX(DatArr(1)), APY(DatArr(2)) - TicSiz, APX(DatArr(1)), APY(DatArr(2)) + TicSiz)

                End Select

            Next

        End Using

    End Sub

    ''' <summary>
    ''' Takes the panel's new pixel size, refits the current window around its centre, then
    ''' repaints.
    ''' </summary>
    Public Sub ResizeAll(PicPan As Panel)

        PixWid = PicPan.Width
        PixHgt = PicPan.Height
        AdjustRatio(PicPan)
        RedrawAll(PicPan)

    End Sub
    ''' <summary>
    ''' Takes the requested lower-left and upper-right corners; AdjustRatio may then enlarge one
    ''' axis, so the visible area always contains the request. Enables drawing but does not repaint.
    ''' </summary>
    Public Sub SetWindow(PicPan As Panel, LLX As Double, LLY As Double, URX As Double, URY As Double)

        PixWid = PicPan.Width
        PixHgt = PicPan.Height

        PX1 = LLX
        PX2 = URX
        PY1 = LLY
        PY2 = URY

        AdjustRatio(PicPan)

        CanDrw = True

    End Sub

    ''' <summary>
    ''' Same conversion as APX and APY together; with window X -50..150 on a 200-pixel-wide panel,
    ''' E=50 gives X=100.
    ''' </summary>
    Public Function PixPnt(E As Double, N As Double) As PointF

        PixPnt = New PointF With {
            .X = PixWid * ((E - PX1) / MapWid),
            .Y = PixHgt * ((PY2 - N) / MapHgt)
        }

    End Function
    Public Function APX(E As Double) As Single
        APX = PixWid * ((E - PX1) / MapWid)
    End Function
    Public Function APY(N As Double) As Single
        APY = PixHgt * ((PY2 - N) / MapHgt)
    End Function

    ''' <summary>
    ''' WPN and WPE invert APY and APX, turning a pixel position such as a mouse location back into
    ''' map northing and easting.
    ''' </summary>
    Public Function WPN(Y As Double) As Double
        WPN = PY2 - (Y / PixHgt) * MapHgt
    End Function
    Public Function WPE(X As Double) As Double
        WPE = PX1 + (X / PixWid) * MapWid
    End Function

    ''' <summary>
    ''' Takes the larger map-units-per-pixel ratio so the whole window fits, then recentres both
    ''' axes on that single scale so shapes keep their proportions. For example, a 0..100 by 0..100
    ''' window on a 200x100 panel gives ratios 0.5 and 1, so SclFac is 1, X becomes -50..150 and Y
    ''' stays 0..100.
    ''' </summary>
    Private Sub AdjustRatio(PicPan As Panel)
        Dim NewX As Double
        Dim NewY As Double
        Dim XScl As Double = (PX2 - PX1) / PicPan.Width
        Dim YScl As Double = (PY2 - PY1) / PicPan.Height
        Dim TmpDef As Double

        If XScl > YScl Then
            SclFac = XScl
        Else
            SclFac = YScl
        End If

        NewX = PX1 + ((PX2 - PX1) * 0.5)
        NewY = PY1 + ((PY2 - PY1) * 0.5)

        TmpDef = (PicPan.Width * SclFac) * 0.5
        PX1 = NewX - TmpDef
        PX2 = NewX + TmpDef

        TmpDef = (PicPan.Height * SclFac) * 0.5
        PY1 = NewY - TmpDef
        PY2 = NewY + TmpDef

        MapWid = PX2 - PX1
        MapHgt = PY2 - PY1

    End Sub

End Module
