' Solves a circular curve from two known values and fills in every other curve value. The user
' picks a pair of knowns in CmdLst, which unlocks just those two boxes. CalVal then reads them,
' passes them with a two-letter code to ExtCurveX and writes back each result it reports. Load
' applies the dark theme if the editor uses one, including an inverted diagram picture, then fills
' the list and locks every box. FilCol is shared state: Load sets it and the list handler paints
' unlocked boxes with it.
Imports System.Drawing.Imaging
Imports DotNetSupp
Imports DotNetSupp.GenStrings

Public Class CrvCalcDia
    ''' <summary>
    ''' Key passed to ShowHelp to pick this dialog's help topic.
    ''' </summary>
    Private ObjKey As String = "CrvCalDia"
    ''' <summary>
    ''' Background for boxes the user may type into; under the dark theme Load switches it to black.
    ''' </summary>
    Private FilCol As Color = SystemColors.Window

    Private Sub CalcAll()
        Dim FndVal As String = ""
        Dim KnoInp1 As Double = 0, KnoInp2 As Double = 0

        ' Only these eight labels set a code. With nothing chosen, FndVal stays empty and both
        ' inputs stay zero, and those values still go to ExtCurveX.
        Select Case CmdLst.Text
            Case "Bulge, Chord"
                FndVal = "BC" : KnoInp1 = ToDouble(BulFac.Text) : KnoInp2 = ToDouble(ChdLen.Text)

            Case "Delta, Chord"
                ' Input order follows the code letters, not the label: "Delta, Chord" gives "CD",
                ' so chord is first and angle second.
                FndVal = "CD" : KnoInp1 = ToDouble(ChdLen.Text) : KnoInp2 = ToDouble(DelAng.Text)

            Case "Delta, Radius"
                FndVal = "DR" : KnoInp1 = ToDouble(DelAng.Text) : KnoInp2 = ToDouble(RadDis.Text)

            Case "Delta, Length"
                FndVal = "DL" : KnoInp1 = ToDouble(DelAng.Text) : KnoInp2 = ToDouble(ArcLen.Text)

            Case "Delta, Tangent"
                FndVal = "DT" : KnoInp1 = ToDouble(DelAng.Text) : KnoInp2 = ToDouble(TanDis.Text)

            Case "Radius, Chord"
                FndVal = "CR" : KnoInp1 = ToDouble(ChdLen.Text) : KnoInp2 = ToDouble(RadDis.Text)

            Case "Radius, Length"
                FndVal = "LR" : KnoInp1 = ToDouble(ArcLen.Text) : KnoInp2 = ToDouble(RadDis.Text)

            Case "Radius, Tangent"
                FndVal = "RT" : KnoInp1 = ToDouble(RadDis.Text) : KnoInp2 = ToDouble(TanDis.Text)
        End Select

        Dim CrvObj As New ExtCurveX(FndVal, KnoInp1, KnoInp2)

        ' Boxes are rewritten only when CrvSol is true; otherwise they keep what the user typed.
        If CrvObj.CrvSol Then
            ' Each value appears twice: to eight decimals in its box and to three decimals on a
            ' diagram label prefixed by its letter.
            ArcLen.Text = CrvObj.ArcLen.ToString("n8") : LabLen.Text = "L=" & CrvObj.ArcLen.ToString("n3")
            BulFac.Text = Format(CrvObj.BulFac, FormatStr(12, False))
            ChdLen.Text = CrvObj.ChdDis.ToString("n8") : LabChd.Text = "C=" & CrvObj.ChdDis.ToString("n3")
            ' DelAng holds decimal degrees, while DelDms and LabAng show the same angle converted
            ' by Dd2Dms.
            DelAng.Text = CrvObj.TotDeg.ToString("n8") : LabAng.Text = "D=" & Dd2Dms(CrvObj.TotDeg, 0)
            DelDms.Text = Dd2Dms(CrvObj.TotDeg, 0) : DegCrv.Text = Dd2Dms(CrvObj.DegCrv, 0)
            ExtDis.Text = CrvObj.ExtDis.ToString("n8") : LabDel.Text = "E=" & CrvObj.ExtDis.ToString("n3")
            MidOrd.Text = CrvObj.MidOrd.ToString("n8") : LabMid.Text = "M=" & CrvObj.MidOrd.ToString("n3")
            RadDis.Text = CrvObj.Radius.ToString("n8") : LabRad.Text = "R=" & CrvObj.Radius.ToString("n3")
            TanDis.Text = CrvObj.TanLen.ToString("n8") : LabTan.Text = "T=" & CrvObj.TanLen.ToString("n3")
            SecAre.Text = CrvObj.SecAre.ToString("n8") : SegAre.Text = CrvObj.SegAre.ToString("n8")
        End If
    End Sub

    Private Sub CalVal_Click(sender As Object, e As EventArgs) Handles CalVal.Click
        CalcAll()
    End Sub

    Private Sub CmdLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmdLst.SelectedIndexChanged
        DoGray()
        ' DoGray locks every box first, so switching pairs leaves only the new pair editable. Word
        ' matching means "Delta, Length" unlocks DelAng and ArcLen.
        If CmdLst.Text.Contains("Bulge") Then BulFac.ReadOnly = False : BulFac.TabStop = True : BulFac.BackColor = FilCol
        If CmdLst.Text.Contains("Chord") Then ChdLen.ReadOnly = False : ChdLen.TabStop = True : ChdLen.BackColor = FilCol
        If CmdLst.Text.Contains("Delta") Then DelAng.ReadOnly = False : DelAng.TabStop = True : DelAng.BackColor = FilCol
        If CmdLst.Text.Contains("Length") Then ArcLen.ReadOnly = False : ArcLen.TabStop = True : ArcLen.BackColor = FilCol
        If CmdLst.Text.Contains("Radius") Then RadDis.ReadOnly = False : RadDis.TabStop = True : RadDis.BackColor = FilCol
        If CmdLst.Text.Contains("Tangent") Then TanDis.ReadOnly = False : TanDis.TabStop = True : TanDis.BackColor = FilCol
    End Sub

    Private Sub DelDms_Click(sender As Object, e As EventArgs) Handles EntDms.Click
        Dim TmpVal As String =
    InputBox("Enter delta angle in DDD.MMSS format:", Text, "")

        ' Only text passing IsValid is converted from DDD.MMSS to decimal degrees for DelAng;
        ' otherwise the box is left alone.
        If GenStrings.IsValid(TmpVal) Then
            DelAng.Text = Format(Dms2DD(TmpVal), FormatStr(8, False))
        End If
    End Sub

    ''' <summary>
    ''' Locks and recolours both the input boxes and the output-only ones; SecAre and DegCrv are not
    ''' touched here.
    ''' </summary>
    Private Sub DoGray()
        ArcLen.ReadOnly = True : ArcLen.TabStop = False : ArcLen.BackColor = BackColor
        BulFac.ReadOnly = True : BulFac.TabStop = False : BulFac.BackColor = BackColor
        ChdLen.ReadOnly = True : ChdLen.TabStop = False : ChdLen.BackColor = BackColor
        DelAng.ReadOnly = True : DelAng.TabStop = False : DelAng.BackColor = BackColor
        SegAre.ReadOnly = True : SegAre.TabStop = False : SegAre.BackColor = BackColor
        ExtDis.ReadOnly = True : ExtDis.TabStop = False : ExtDis.BackColor = BackColor
        MidOrd.ReadOnly = True : MidOrd.TabStop = False : MidOrd.BackColor = BackColor
        RadDis.ReadOnly = True : RadDis.TabStop = False : RadDis.BackColor = BackColor
        TanDis.ReadOnly = True : TanDis.TabStop = False : TanDis.BackColor = BackColor
        DelDms.ReadOnly = True : DelDms.TabStop = False : DelDms.BackColor = BackColor
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        'Check buttons here...
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            Exit Sub
        End If
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
            GenForms.SetDark(CType(Me, Control), AppUseBlu)

            ' Define ColorMatrix to invert colors
            Dim ColMat As New ColorMatrix(New Single()() {
            New Single() {-1, 0, 0, 0, 0},
            New Single() {0, -1, 0, 0, 0},
            New Single() {0, 0, -1, 0, 0},
            New Single() {0, 0, 0, 1, 0},
            New Single() {1, 1, 1, 1, 1}
        })
            ' Create new bitmap for inversion
            Dim InvImg As New Bitmap(CrvVue.InitialImage.Width, CrvVue.InitialImage.Height)
            ' The matrix negates red, green and blue and adds 1 in its last row, so each channel c
            ' becomes 1 minus c. White becomes black and black becomes white, while alpha is kept.
            Using g = Graphics.FromImage(InvImg)
                Dim ImgAtt As New ImageAttributes()
                ImgAtt.SetColorMatrix(ColMat)
                g.DrawImage(CrvVue.InitialImage, New Rectangle(0, 0, CrvVue.InitialImage.Width, CrvVue.InitialImage.Height), 0, 0, CrvVue.InitialImage.Width, CrvVue.InitialImage.Height, GraphicsUnit.Pixel, ImgAtt)
                ImgAtt.Dispose()
                CrvVue.BackColor = Color.Black
                CrvVue.BackgroundImageLayout = ImageLayout.Center
                ' A clone is assigned so the background keeps its own bitmap after InvImg is
                ' disposed below.
                CrvVue.BackgroundImage = CType(InvImg.Clone, Image)
            End Using
            InvImg.Dispose()

            'Set labels...
            LabLen.BackColor = Color.Black : LabLen.ForeColor = Color.LightSkyBlue
            LabChd.BackColor = Color.Black : LabChd.ForeColor = Color.LightSkyBlue
            LabAng.BackColor = Color.Black : LabAng.ForeColor = Color.LightSkyBlue
            LabDel.BackColor = Color.Black : LabDel.ForeColor = Color.LightSkyBlue
            LabMid.BackColor = Color.Black : LabMid.ForeColor = Color.LightSkyBlue
            LabRad.BackColor = Color.Black : LabRad.ForeColor = Color.LightSkyBlue
            LabTan.BackColor = Color.Black : LabTan.ForeColor = Color.LightSkyBlue

            ' Unlocked boxes painted later by the list handler now match the dark background.
            FilCol = Color.Black
        End If

        ' The product name is added to the title only when running outside the debugger.
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text

        ' These texts must match the Select Case labels in CalcAll exactly, and must contain the
        ' words the list handler looks for.
        CmdLst.Items.Add("Bulge, Chord")
        CmdLst.Items.Add("Delta, Chord")
        CmdLst.Items.Add("Delta, Length")
        CmdLst.Items.Add("Delta, Radius")
        CmdLst.Items.Add("Delta, Tangent")
        CmdLst.Items.Add("Radius, Chord")
        CmdLst.Items.Add("Radius, Length")
        CmdLst.Items.Add("Radius, Tangent")

        KeyPreview = True

        ' Every box starts locked, so nothing can be typed until a pair is chosen.
        DoGray() : CalVal.Focus()
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ' Opens the editor's help at the topic for ObjKey.
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub
End Class
