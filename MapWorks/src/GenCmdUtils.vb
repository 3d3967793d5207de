Imports System.Globalization
Imports System.IO
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

''' <summary>
''' The general drawing tools: coordinate transform of objects (ObjCrdTrn), hyperlink show (GenLnkSho),
''' AutoCAD point export and import (GenPntExp, GenPntImp), drawing rotation (GenRotDwg), X/Y/Z scaling
''' (GenSclXyz), drawing units change (GenSclUni), the transparent unit converter (UC) and named views
''' from frames (GenVueFrm).
''' </summary>
Public Module GenCmdUtils

    ''' <summary>
    ''' Unit keywords (no spaces, as prompts take them) and their INSUNITS codes.
    ''' </summary>
    Private ReadOnly UnitKeys As New Dictionary(Of String, Integer) From {
        {"Inches", 1}, {"Feet", 2}, {"Miles", 3}, {"Millimeters", 4}, {"Centimeters", 5}, {"Meters", 6},
        {"Kilometers", 7}, {"Yards", 10}, {"Decimeters", 14}, {"USFeet", 21}}

#Region "Commands"

    ''' <summary>
    ''' ObjCrdTrn: moves the selected objects from one coordinate system into another, point by point
    ''' (line ends, polyline vertices, insertion points, centers).
    ''' </summary>
    Public Sub Transform()
        SetCommandHelp(ActEdt)
        Const RegKey As String = "ObjCrdTrn"
        ' Passing Nothing as the type accepts objects of any type. An empty result ends the
        ' command before the system codes are asked for.
        Dim SelIds As ObjectId() = SelectEntities("DS> Select Objects to Transform: ", Nothing)
        If SelIds.Length = 0 Then Exit Sub
        ' The defaults are the last codes saved under ObjCrdTrn. The first time, the source falls
        ' back to "LL84" and the target to the drawing's own code. A cancelled prompt returns
        ' Nothing.
        Dim SrcCod As String = AskString("DS> Source System Code:", GenRegistry.RegGetValue("MapWorks", RegKey, "SrcCod", "LL84"))
        If SrcCod Is Nothing Then Exit Sub
        Dim TarCod As String = AskString("DS> Target System Code:", GenRegistry.RegGetValue("MapWorks", RegKey, "TarCod", Project.DwgCodeGet()))
        If TarCod Is Nothing Then Exit Sub
        ' Both codes are checked before anything changes. The first code that
        ' Project.SystemDetails does not find stops the command, so a bad code is never saved as a
        ' default.
        For Each SysCod As String In {SrcCod, TarCod}
            If Not Project.SystemDetails(SysCod).ValRes Then
                EchoString(ActEdt, "DS> System " & SysCod & " Not Found !!!", True)
                Exit Sub
            End If
        Next
        ' The comparison ignores case, so "ll84" and "LL84" count as the same system and nothing
        ' is moved.
        If SrcCod.ToUpper.Equals(TarCod.ToUpper) Then
            EchoString(ActEdt, "DS> Source and Target Systems are the Same !!!", True)
            Exit Sub
        End If
        ' The codes are stored only after both checks pass, so they become the defaults for the
        ' next run.
        GenRegistry.RegPutValue("MapWorks", RegKey, "SrcCod", SrcCod)
        GenRegistry.RegPutValue("MapWorks", RegKey, "TarCod", TarCod)
        ' Every defining point goes through Project.TransformPoint with the two codes. MapEntities
        ' runs its own transaction, and its count includes objects moved only by the extents
        ' fallback.
        Dim EntCnt As Integer = MapEntities(SelIds, Function(Pnt) Project.TransformPoint(SrcCod, TarCod, Pnt))
        EchoString(ActEdt, "DS> " & EntCnt & " Object(s) Transformed from " & SrcCod & " to " & TarCod, True)
    End Sub

    ''' <summary>
    ''' GenLnkSho: shows the hyperlink of a picked object and opens it.
    ''' </summary>
    Public Sub HyperShow()
        SetCommandHelp(ActEdt)
        Dim EntOpt As New PromptEntityOptions(vbLf & "DS> Select Object with Hyperlink:")
        Dim EntRes As PromptEntityResult = ActEdt.GetEntity(EntOpt)
        ' A cancelled or missed pick ends the command quietly.
        If EntRes.Status <> PromptStatus.OK Then Exit Sub
        Dim HypStr As String
        ' The transaction only reads the object. The commit just closes it, and the drawing is not
        ' changed.
        Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            HypStr = SupExtEntity.GetHyperlink(CurTrn.GetObject(EntRes.ObjectId, OpenMode.ForRead))
            CurTrn.Commit()
        End Using
        ' Text that GenStrings.IsValid rejects is reported as no hyperlink, and nothing is
        ' launched.
        If Not GenStrings.IsValid(HypStr) Then
            EchoString(ActEdt, "DS> No Hyperlink Attached !!!", True)
            Exit Sub
        End If
        EchoString(ActEdt, "DS> Hyperlink: " & HypStr, True)
        ' A failed launch is caught and echoed with its message, so the command ends with a notice
        ' rather than an exception.
        Try
            GenSystem.FileLaunch(HypStr)
        Catch ex As System.Exception
            EchoString(ActEdt, "DS> Unable to Open " & HypStr & " (" & ex.Message & ")", True)
        End Try
    End Sub

    ''' <summary>
    ''' GenPntExp: writes the selected AutoCAD points to a text file, one "X,Y,Z" line each.
    ''' </summary>
    Public Sub PointExport()
        SetCommandHelp(ActEdt)
        ' The "POINT" filter admits only point objects, which lets the DirectCast to DBPoint below
        ' succeed for every selected ID.
        Dim SelIds As ObjectId() = SelectEntities("DS> Select Points to Export: ", "POINT")
        If SelIds.Length = 0 Then
            EchoString(ActEdt, "DS> No Points Selected !!!", True)
            Exit Sub
        End If
        Using SavDlg As New SaveFileDialog
            SavDlg.Filter = "Comma Delimited (*.csv)|*.csv|Text File (*.txt)|*.txt"
            SavDlg.Title = "Export Points"
            If SavDlg.ShowDialog <> DialogResult.OK Then Exit Sub
            ' Lines are collected while the transaction is open and written to disk only after it
            ' closes.
            Dim OutLst As New List(Of String)
            Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                For Each SelId As ObjectId In SelIds
                    Dim PntLoc As Point3d = DirectCast(CurTrn.GetObject(SelId, OpenMode.ForRead), DBPoint).Position
                    ' The invariant culture keeps a dot as the decimal mark, so commas only
                    ' separate values. Example: (1234.5, 6.78901, 0) gives
                    ' "1234.5000,6.7890,0.0000".
                    OutLst.Add(String.Join(",", {PntLoc.X, PntLoc.Y, PntLoc.Z}.Select(Function(Val) Val.ToString("0.0000", CultureInfo.InvariantCulture))))
                Next
                CurTrn.Commit()
            End Using
            ' File.WriteAllLines creates the file, or replaces the contents of an existing one.
            File.WriteAllLines(SavDlg.FileName, OutLst)
            EchoString(ActEdt, "DS> " & OutLst.Count & " Point(s) Exported to " & SavDlg.FileName, True)
        End Using
    End Sub

    ''' <summary>
    ''' GenPntImp: draws an AutoCAD point for each "X,Y[,Z]" line of a text file (commas, spaces or tabs
    ''' between the values); lines that hold no coordinates are counted and skipped.
    ''' </summary>
    Public Sub PointImport()
        SetCommandHelp(ActEdt)
        Using OpnDlg As New OpenFileDialog
            OpnDlg.Filter = "Point Files (*.csv;*.txt;*.xyz)|*.csv;*.txt;*.xyz|All Files (*.*)|*.*"
            OpnDlg.Title = "Import Points"
            If OpnDlg.ShowDialog <> DialogResult.OK Then Exit Sub
            Dim PntCnt As Integer = 0
            Dim BadCnt As Integer = 0
            ' All points go into one transaction. An exception before the commit, for example
            ' while reading the file, discards every point added in this run.
            Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim MdlSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                For Each LinStr As String In File.ReadAllLines(OpnDlg.FileName)
                    ' Lines that GenStrings.IsValid rejects after trimming are passed over without
                    ' adding to the skipped count.
                    If Not GenStrings.IsValid(LinStr.Trim) Then Continue For
                    ' RemoveEmptyEntries stops runs of separators from making empty tokens.
                    ' Example: "1, 2" yields two values, not three.
                    Dim ValLst As String() = LinStr.Split({","c, " "c, vbTab(0), ";"c}, StringSplitOptions.RemoveEmptyEntries)
                    Dim ValDbl As New List(Of Double)
                    ' Only the first three tokens are read, and parsing stops at the first one
                    ' that is not a number. Example: "10,20,abc" gives X and Y with Z 0, while a
                    ' header "X,Y,Z" gives nothing and is counted as skipped.
                    For Each ValStr As String In ValLst.Take(3)
                        Dim ValNum As Double
                        If Not Double.TryParse(ValStr, NumberStyles.Float, CultureInfo.InvariantCulture, ValNum) Then Exit For
                        ValDbl.Add(ValNum)
                    Next
                    ' At least X and Y are needed. Example: "5,abc,7" stops after one value, so
                    ' the line is skipped.
                    If ValDbl.Count < 2 Then
                        BadCnt += 1
                        Continue For
                    End If
                    ' A missing Z becomes 0.
                    SupExtBlockRec.AddPoint(MdlSpc, New Point3d(ValDbl(0), ValDbl(1), If(ValDbl.Count > 2, ValDbl(2), 0.0)))
                    PntCnt += 1
                Next
                CurTrn.Commit()
            End Using
            EchoString(ActEdt, "DS> " & PntCnt & " Point(s) Imported, " & BadCnt & " Line(s) Skipped", True)
        End Using
    End Sub

    ''' <summary>
    ''' GenRotDwg: rotates every object of model space about a base point.
    ''' </summary>
    Public Sub RotateDwg()
        SetCommandHelp(ActEdt)
        Const RegKey As String = "GenRotDwg"
        Dim BasRes As PromptPointResult = ActEdt.GetPoint(New PromptPointOptions(vbLf & "DS> Base Point:"))
        If BasRes.Status <> PromptStatus.OK Then Exit Sub
        Dim AngOpt As New PromptDoubleOptions(vbLf & "DS> Rotation Angle (Degrees):")
        ' The last angle used is offered as the default, or 0 the first time.
        AngOpt.DefaultValue = GenRegistry.RegGetValue("MapWorks", RegKey, "RotAng", 0.0#)
        Dim AngRes As PromptDoubleResult = ActEdt.GetDouble(AngOpt)
        If AngRes.Status <> PromptStatus.OK Then Exit Sub
        ' A zero answer ends the command before the registry is written, so the previous default
        ' stays.
        If AngRes.Value = 0 Then
            EchoString(ActEdt, "DS> Zero Rotation, Nothing To Do !!!", True)
            Exit Sub
        End If
        GenRegistry.RegPutValue("MapWorks", RegKey, "RotAng", AngRes.Value)
        ' The rotation is about the Z axis through the base point, with a positive angle turning
        ' counter-clockwise. Example: 90 degrees about (10,0) takes (20,0) to (10,10).
        Dim RotMat As Matrix3d = Matrix3d.Rotation(GenMath.Deg2Rad(AngRes.Value), Vector3d.ZAxis, BasRes.Value)
        ' TransformAll ignores any selection and changes every object in model space.
        Dim EntCnt As Integer = TransformAll(RotMat)
        EchoString(ActEdt, "DS> " & EntCnt & " Object(s) Rotated " & AngRes.Value & " Degrees", True)
    End Sub

    ''' <summary>
    ''' GenSclXyz: scales the selected objects from a base point by separate X, Y and Z factors, point by
    ''' point (line ends, polyline vertices and elevation, insertion points, centers).
    ''' </summary>
    Public Sub ScaleXYZ()
        SetCommandHelp(ActEdt)
        Const RegKey As String = "GenSclXyz"
        Dim SelIds As ObjectId() = SelectEntities("DS> Select Objects to Scale: ", Nothing)
        If SelIds.Length = 0 Then Exit Sub
        Dim BasRes As PromptPointResult = ActEdt.GetPoint(New PromptPointOptions(vbLf & "DS> Base Point:"))
        If BasRes.Status <> PromptStatus.OK Then Exit Sub
        Dim SclFac(2) As Double
        Dim AxsNam As String() = {"X", "Y", "Z"}
        For AxsIdx As Integer = 0 To 2
            Dim SclOpt As New PromptDoubleOptions(vbLf & "DS> " & AxsNam(AxsIdx) & " Scale Factor:")
            ' Zero and negative answers are refused by the prompt, so every factor is above zero.
            SclOpt.AllowZero = False
            SclOpt.AllowNegative = False
            ' The defaults are saved per axis under XFac, YFac and ZFac, or 1 the first time.
            SclOpt.DefaultValue = GenRegistry.RegGetValue("MapWorks", RegKey, AxsNam(AxsIdx) & "Fac", 1.0#)
            Dim SclRes As PromptDoubleResult = ActEdt.GetDouble(SclOpt)
            ' Cancelling at any axis exits before the save loop runs, so answers already given are
            ' not stored.
            If SclRes.Status <> PromptStatus.OK Then Exit Sub
            SclFac(AxsIdx) = SclRes.Value
        Next
        For AxsIdx As Integer = 0 To 2
            GenRegistry.RegPutValue("MapWorks", RegKey, AxsNam(AxsIdx) & "Fac", SclFac(AxsIdx))
        Next
        Dim BasPnt As Point3d = BasRes.Value
        ' Each axis is scaled about the base on its own. Example: base (100,100,0) with factors 2,
        ' 0.5, 1 takes (110,120,5) to (120,110,5). Only positions move; radii and text heights
        ' keep their sizes.
        Dim EntCnt As Integer = MapEntities(SelIds, Function(Pnt) New Point3d(BasPnt.X + (Pnt.X - BasPnt.X) * SclFac(0),
                                                                           BasPnt.Y + (Pnt.Y - BasPnt.Y) * SclFac(1),
                                                                           BasPnt.Z + (Pnt.Z - BasPnt.Z) * SclFac(2)))
        EchoString(ActEdt, "DS> " & EntCnt & " Object(s) Scaled", True)
    End Sub

    ''' <summary>
    ''' GenSclUni: changes the drawing's units (INSUNITS), scaling every object of model space about the
    ''' origin by the factor between the old and the new unit.
    ''' </summary>
    Public Sub ScaleUnits()
        SetCommandHelp(ActEdt)
        Dim SrcUni As Integer = SupExtUnits.InsUniVal()
        ' A code missing from UnitKeys, such as 0 for unitless, stops the command, because no
        ' scale can be taken from it.
        If Not UnitKeys.ContainsValue(SrcUni) Then
            EchoString(ActEdt, "DS> Drawing Units (INSUNITS) Not Set !!!", True)
            Exit Sub
        End If
        EchoString(ActEdt, "DS> Drawing Units: " & SupExtUnits.UnitName(SrcUni), True)
        ' The default keyword is the last target unit saved, or "Meters" the first time.
        Dim TarUni As Integer = AskUnit("DS> New Drawing Units", GenRegistry.RegGetValue("MapWorks", "GenSclUni", "TarUni", "Meters"))
        If TarUni < 0 Then Exit Sub
        If TarUni = SrcUni Then
            EchoString(ActEdt, "DS> Drawing Already in " & SupExtUnits.UnitName(SrcUni) & " !!!", True)
            Exit Sub
        End If
        ' The keyword is saved, not the code. First cannot fail here, because AskUnit only returns
        ' values taken from UnitKeys.
        GenRegistry.RegPutValue("MapWorks", "GenSclUni", "TarUni", UnitKeys.First(Function(Par) Par.Value = TarUni).Key)
        Dim SclFac As Double = SupExtUnits.UnitScale(SrcUni, TarUni)
        ' The scaling is uniform about the world origin, so sizes change along with positions.
        Dim EntCnt As Integer = TransformAll(Matrix3d.Scaling(SclFac, Point3d.Origin))
        ' INSUNITS is changed only after the geometry has been scaled.
        Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("INSUNITS", TarUni)
        ' The format "0.########" keeps up to eight decimals and drops trailing zeros.
        EchoString(ActEdt, "DS> " & EntCnt & " Object(s) Scaled by " & SclFac.ToString("0.########", CultureInfo.InvariantCulture) &
                   ", Drawing Units: " & SupExtUnits.UnitName(TarUni), True)
    End Sub

    ''' <summary>
    ''' UC (transparent): converts a value from one unit into another, echoes it, and sends the result
    ''' to the prompt that waits.
    ''' </summary>
    Public Sub UnitConvert()
        Const RegKey As String = "GenUniCnv"
        Dim ValOpt As New PromptDoubleOptions(vbLf & "DS> Value to Convert:")
        Dim ValRes As PromptDoubleResult = ActEdt.GetDouble(ValOpt)
        If ValRes.Status <> PromptStatus.OK Then Exit Sub
        ' The units are asked for after the value. Each defaults to the last keyword saved, or
        ' Feet and Meters the first time.
        Dim SrcUni As Integer = AskUnit("DS> From Units", GenRegistry.RegGetValue("MapWorks", RegKey, "SrcUni", "Feet"))
        If SrcUni < 0 Then Exit Sub
        Dim TarUni As Integer = AskUnit("DS> To Units", GenRegistry.RegGetValue("MapWorks", RegKey, "TarUni", "Meters"))
        If TarUni < 0 Then Exit Sub
        GenRegistry.RegPutValue("MapWorks", RegKey, "SrcUni", UnitKeys.First(Function(Par) Par.Value = SrcUni).Key)
        GenRegistry.RegPutValue("MapWorks", RegKey, "TarUni", UnitKeys.First(Function(Par) Par.Value = TarUni).Key)
        Dim CnvVal As Double = ValRes.Value * SupExtUnits.UnitScale(SrcUni, TarUni)
        ' The invariant culture keeps a dot decimal in the text sent to the prompt. Example: 3.50
        ' gives "3.5".
        Dim CnvStr As String = CnvVal.ToString("0.########", CultureInfo.InvariantCulture)
        EchoString(ActEdt, "DS> " & ValRes.Value.ToString(CultureInfo.InvariantCulture) & " " & SupExtUnits.UnitName(SrcUni) &
                   " = " & CnvStr & " " & SupExtUnits.UnitName(TarUni), True)
        ' The result plus a carriage return is sent to the command line, so the waiting prompt
        ' receives it as if it were typed.
        SendCommand(ActEdt, CnvStr & vbCr, False, True, True)
    End Sub

    ''' <summary>
    ''' GenVueFrm: makes a named view of each selected closed polyline (a frame), named by a prefix and
    ''' its number in the selection; a view of that name already held is replaced.
    ''' </summary>
    Public Sub ViewFrameViews()
        SetCommandHelp(ActEdt)
        ' The "LWPOLYLINE" filter lets the lightweight polyline cast below succeed for each
        ' selected ID.
        Dim SelIds As ObjectId() = SelectEntities("DS> Select Frames (Closed Polylines): ", "LWPOLYLINE")
        If SelIds.Length = 0 Then Exit Sub
        Dim PreStr As String = AskString("DS> View Name Prefix:", GenRegistry.RegGetValue("MapWorks", "GenVueFrm", "VuePre", "Frame"))
        If PreStr Is Nothing Then Exit Sub
        GenRegistry.RegPutValue("MapWorks", "GenVueFrm", "VuePre", PreStr)
        Dim VueCnt As Integer = 0
        Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            ' The table is opened for write because records are erased from it and added to it.
            Dim VueTbl As ViewTable = CurTrn.GetObject(ActDbs.ViewTableId, OpenMode.ForWrite)
            For Each SelId As ObjectId In SelIds
                Dim FrmPly As Polyline = CurTrn.GetObject(SelId, OpenMode.ForRead)
                ' An open polyline is echoed by handle and skipped before the counter moves, so
                ' numbers stay contiguous. Example: closed, open, closed gives Frame1 and Frame2.
                If Not FrmPly.Closed Then
                    EchoString(ActEdt, "DS> Polyline " & SelId.Handle.ToString & " Not Closed, Ignored !!!", True)
                    Continue For
                End If
                VueCnt += 1
                Dim VueNam As String = PreStr & VueCnt
                ' An existing view of the same name is erased first, so the new record takes that
                ' name.
                If VueTbl.Has(VueNam) Then
                    CurTrn.GetObject(VueTbl(VueNam), OpenMode.ForWrite).Erase()
                End If
                Dim FrmExt As Extents3d = FrmPly.GeometricExtents
                Dim VueRec As New ViewTableRecord
                VueRec.Name = VueNam
                ' The view is centred on the frame's extents and sized to them. Example: extents
                ' (0,0) to (100,50) give center (50,25), width 100 and height 50.
                VueRec.CenterPoint = New Point2d((FrmExt.MinPoint.X + FrmExt.MaxPoint.X) / 2, (FrmExt.MinPoint.Y + FrmExt.MaxPoint.Y) / 2)
                VueRec.Width = FrmExt.MaxPoint.X - FrmExt.MinPoint.X
                VueRec.Height = FrmExt.MaxPoint.Y - FrmExt.MinPoint.Y
                VueTbl.Add(VueRec)
                ' Registering the record with the transaction makes it part of the commit below.
                CurTrn.AddNewlyCreatedDBObject(VueRec, True)
                EchoString(ActEdt, "DS> View " & VueNam & ": " & VueRec.Width.ToString("0.###", CultureInfo.InvariantCulture) & " x " &
                           VueRec.Height.ToString("0.###", CultureInfo.InvariantCulture), True)
            Next
            ' A single commit covers every view, so an exception before it leaves the table as it
            ' was.
            CurTrn.Commit()
        End Using
        EchoString(ActEdt, "DS> " & VueCnt & " View(s) Created", True)
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>
    ''' The objects the user selects (only of DXF type EntTyp when given); empty when none.
    ''' </summary>
    Private Function SelectEntities(PrmStr As String, EntTyp As String) As ObjectId()
        Dim SelOpt As New PromptSelectionOptions
        SelOpt.MessageForAdding = vbLf & PrmStr
        Dim SelRes As PromptSelectionResult
        If EntTyp Is Nothing Then
            SelRes = ActEdt.GetSelection(SelOpt)
        Else
            ' DxfCode.Start matches the entity type name, such as "POINT".
            SelRes = ActEdt.GetSelection(SelOpt, New SelectionFilter({New TypedValue(DxfCode.Start, EntTyp)}))
        End If
        ' Cancel or an empty result gives an empty array rather than Nothing, so callers only test
        ' Length.
        If SelRes.Status <> PromptStatus.OK OrElse SelRes.Value Is Nothing Then Return New ObjectId() {}
        Return SelRes.Value.GetObjectIds()
    End Function

    ''' <summary>
    ''' A string answer (spaces not allowed), DefStr on Enter; Nothing when cancelled.
    ''' </summary>
    Private Function AskString(PrmStr As String, DefStr As String) As String
        Dim StrOpt As New PromptStringOptions(vbLf & PrmStr)
        ' With spaces not allowed, a space ends the input in the same way as Enter.
        StrOpt.AllowSpaces = False
        StrOpt.DefaultValue = DefStr
        StrOpt.UseDefaultValue = True
        Dim StrRes As PromptResult = ActEdt.GetString(StrOpt)
        If StrRes.Status <> PromptStatus.OK Then Return Nothing
        ' An answer that GenStrings.IsValid rejects, such as a bare Enter, falls back to DefStr.
        Return If(GenStrings.IsValid(StrRes.StringResult), StrRes.StringResult, DefStr)
    End Function

    ''' <summary>
    ''' A unit picked by its keyword: its INSUNITS code, -1 when cancelled.
    ''' </summary>
    Private Function AskUnit(PrmStr As String, DefKey As String) As Integer
        Dim KeyOpt As New PromptKeywordOptions(vbLf & PrmStr & ":")
        For Each KeyNam As String In UnitKeys.Keys
            KeyOpt.Keywords.Add(KeyNam)
        Next
        ' The saved key is set as the default only if it is still one of the keywords.
        If UnitKeys.ContainsKey(DefKey) Then KeyOpt.Keywords.Default = DefKey
        Dim KeyRes As PromptResult = ActEdt.GetKeywords(KeyOpt)
        ' Cancel, or an answer that is not a unit keyword, gives -1. Callers treat any negative
        ' value as a stop.
        If KeyRes.Status <> PromptStatus.OK OrElse Not UnitKeys.ContainsKey(KeyRes.StringResult) Then Return -1
        Return UnitKeys(KeyRes.StringResult)
    End Function

    ''' <summary>
    ''' Applies a transformation matrix to every object of model space; gives their count.
    ''' </summary>
    Private Function TransformAll(TrnMat As Matrix3d) As Integer
        Dim EntCnt As Integer = 0
        Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            ' Model space itself is only read here. Each entity in it is opened for write.
            For Each EntId As ObjectId In ModelSpace(ActDbs, OpenMode.ForRead)
                ' TryCast leaves Nothing for anything that is not an Entity, and such objects are
                ' neither changed nor counted.
                Dim CurEnt As Entity = TryCast(CurTrn.GetObject(EntId, OpenMode.ForWrite), Entity)
                If CurEnt Is Nothing Then Continue For
                ' TransformBy applies the whole matrix, so unlike MapEntities it also changes
                ' sizes and rotations.
                CurEnt.TransformBy(TrnMat)
                EntCnt += 1
            Next
            CurTrn.Commit()
        End Using
        Return EntCnt
    End Function

    ''' <summary>
    ''' Moves the defining points of each object through MapFnc: line ends, polyline vertices (a
    ''' lightweight polyline's elevation with its first vertex), point positions, insertion points
    ''' (block, text), centers (circle, arc, ellipse); any other object is moved by the shift of its
    ''' extents' center. Gives the count of objects moved.
    ''' </summary>
    Private Function MapEntities(SelIds As ObjectId(), MapFnc As Func(Of Point3d, Point3d)) As Integer
        Dim EntCnt As Integer = 0
        Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            For Each SelId As ObjectId In SelIds
                Dim CurEnt As Entity = CurTrn.GetObject(SelId, OpenMode.ForWrite)
                ' With Select Case True, the first TypeOf test that matches decides how the object
                ' is moved.
                Select Case True
                    Case TypeOf CurEnt Is Line
                        Dim CurLin As Line = CurEnt
                        ' Both ends are mapped before either is set, so the second mapping still
                        ' reads the original end point.
                        Dim StrPnt As Point3d = MapFnc(CurLin.StartPoint)
                        Dim EndPnt As Point3d = MapFnc(CurLin.EndPoint)
                        CurLin.StartPoint = StrPnt : CurLin.EndPoint = EndPnt
                    Case TypeOf CurEnt Is Polyline
                        Dim CurPly As Polyline = CurEnt
                        ' The elevation starts at its old value, so a polyline with no vertices
                        ' keeps it.
                        Dim NewElv As Double = CurPly.Elevation
                        For VtxIdx As Integer = 0 To CurPly.NumberOfVertices - 1
                            Dim VtxPnt As Point2d = CurPly.GetPoint2dAt(VtxIdx)
                            ' Each vertex is fed in at the current elevation, but only its X and Y
                            ' are stored. The mapped Z of the first vertex becomes the single new
                            ' elevation. Example: Z factor 2 about base Z 0 turns elevation 5 into
                            ' 10.
                            Dim NewPnt As Point3d = MapFnc(New Point3d(VtxPnt.X, VtxPnt.Y, CurPly.Elevation))
                            CurPly.SetPointAt(VtxIdx, New Point2d(NewPnt.X, NewPnt.Y))
                            If VtxIdx = 0 Then NewElv = NewPnt.Z
                        Next
                        CurPly.Elevation = NewElv
                    Case TypeOf CurEnt Is Polyline3d
                        ' Enumerating a Polyline3d yields the IDs of its vertices, and each vertex
                        ' is opened for write and moved on its own.
                        For Each VtxId As ObjectId In DirectCast(CurEnt, Polyline3d)
                            Dim CurVtx As PolylineVertex3d = CurTrn.GetObject(VtxId, OpenMode.ForWrite)
                            CurVtx.Position = MapFnc(CurVtx.Position)
                        Next
                    Case TypeOf CurEnt Is DBPoint
                        DirectCast(CurEnt, DBPoint).Position = MapFnc(DirectCast(CurEnt, DBPoint).Position)
                    Case TypeOf CurEnt Is BlockReference
                        ' Only the insertion point moves. Rotation and scale factors are left as
                        ' they were.
                        DirectCast(CurEnt, BlockReference).Position = MapFnc(DirectCast(CurEnt, BlockReference).Position)
                    Case TypeOf CurEnt Is MText
                        DirectCast(CurEnt, MText).Location = MapFnc(DirectCast(CurEnt, MText).Location)
                    Case TypeOf CurEnt Is DBText
                        DirectCast(CurEnt, DBText).Position = MapFnc(DirectCast(CurEnt, DBText).Position)
                    Case TypeOf CurEnt Is Circle
                        ' Only the center moves, so the radius stays the same.
                        DirectCast(CurEnt, Circle).Center = MapFnc(DirectCast(CurEnt, Circle).Center)
                    Case TypeOf CurEnt Is Arc
                        DirectCast(CurEnt, Arc).Center = MapFnc(DirectCast(CurEnt, Arc).Center)
                    Case Else
                        ' For any other type, the center of the extents is mapped, and the object
                        ' is shifted rigidly by the difference. Example: a center at (10,10,0)
                        ' mapped to (13,14,0) moves the object by (3,4,0).
                        Dim EntExt As Extents3d = CurEnt.GeometricExtents
                        Dim CtrPnt As Point3d = New Point3d((EntExt.MinPoint.X + EntExt.MaxPoint.X) / 2,
                                                            (EntExt.MinPoint.Y + EntExt.MaxPoint.Y) / 2,
                                                            (EntExt.MinPoint.Z + EntExt.MaxPoint.Z) / 2)
                        CurEnt.TransformBy(Matrix3d.Displacement(MapFnc(CtrPnt) - CtrPnt))
                End Select
                ' Every selected object is counted, whichever branch moved it.
                EntCnt += 1
            Next
            ' A single commit covers all objects, so an exception before it leaves the whole
            ' selection unchanged.
            CurTrn.Commit()
        End Using
        Return EntCnt
    End Function

#End Region

End Module
