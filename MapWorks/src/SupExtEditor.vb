' Gathers editor-level helpers for the active drawing: reading and setting system variables,
' window and view geometry, opening, closing and saving documents, layouts, temporary on-screen
' graphics, dragging entities, help lookup, file searches on the drawing folder and support paths,
' zooms and coordinate transforms. Most methods take an Editor argument but work on the active
' document through ActEdt or DocumentManager. Module fields carry state between calls. MrkCol
' keeps every transient the Draw methods add until DrawClear erases and disposes them. NewLoc
' passes the base point from DragMove and DragCopy to DragMoveCallback. UseTrn and NewTrn pair
' TransPush with TransPop, and AcdPrg must be built by ProgressInit before ProgressBump or
' ProgressStop runs.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports Autodesk.AutoCAD.DatabaseServices.Database
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Internal.Utils

Imports DotNetSupp

Imports System.IO
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Text

Imports Microsoft.Win32
Imports System.Windows.Forms.Screen
Imports System.Runtime.InteropServices
Imports System.Reflection

Public Module SupExtEditor
    'Editor Structures
    Public Structure PntLabType
        ''' <summary>
        ''' Where the label sits: an attribute's Position, a leader's start point, an MLeader's
        ''' first vertex, or the center of a text entity's extents, as VisibleLabels fills it.
        ''' </summary>
        Public PntLoc As Point3d
        Public LabStr As String
        ''' <summary>
        ''' Id of the text object that holds the label, except for MLeaders, where it is the
        ''' MLeader's own id.
        ''' </summary>
        Public LabOid As ObjectId
    End Structure

    ''' <summary>
    ''' Plain holder for drawing summary fields, all kept as strings, with custom entries in a
    ''' string array.
    ''' </summary>
    Structure DsProps
        Public Title As String
        Public Subject As String
        Public Author As String
        Public Keywords As String
        Public Comments As String
        Public LastSavedBy As String
        Public RevisionNumber As String
        Public TotalEditingTime As String
        Public Created As String
        Public Modified As String
        Public HyperlinkBase As String
        Public Custom As String()
    End Structure

    'Editor Enumerations
    Public Enum ProductEnum
        ''' <summary>
        ''' Values start at 1, so a zero ProductEnum matches no member; ProductType in this module
        ''' returns only this member.
        ''' </summary>
        AutoCAD = 1
        BricsCAD = 2
        IntelliCAD = 3
    End Enum

    'Editor Variables
    Dim UsrInt As EditorUserInteraction
    ''' <summary>
    ''' The single shared progress meter: ProgressInit replaces it, ProgressBump advances it and
    ''' ProgressStop disposes it and sets it to Nothing, so only one meter can run at a time.
    ''' </summary>
    Dim AcdPrg As ProgressMeter

    'Native Functions
    <DllImport("accore.dll", EntryPoint:="acedRedraw", CallingConvention:=CallingConvention.Cdecl)>
    Private Function acedRedraw(ByVal name As Long(), ByVal mode As Integer) As Integer
    End Function

    ''' <summary>
    ''' Takes a pointer to an unmanaged result buffer; RunCommand passes
    ''' ResultBuffer.UnmanagedObject, so the managed buffer has to stay alive until the call
    ''' returns.
    ''' </summary>
    <DllImport("accore.dll", EntryPoint:="acedCmdS", CharSet:=CharSet.Auto, CallingConvention:=CallingConvention.Cdecl, BestFitMapping:=True)>
    Private Function acedCmdS(ByVal BufPtr As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Declared with the same cdecl convention as the other accore.dll imports; both arguments are
    ''' raw result-buffer pointers.
    ''' </summary>
    <DllImport("accore.dll", EntryPoint:="acedInvoke", CallingConvention:=CallingConvention.Cdecl)>
    Private Function acedInvoke(ByVal args As IntPtr, ByRef result As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Registers a help file and topic for a named function; SetCommandHelp calls it with the
    ''' command name prefixed by "C:".
    ''' </summary>
    <DllImport("accore.dll", EntryPoint:="acedSetFunHelp", CharSet:=CharSet.Auto, CallingConvention:=CallingConvention.Cdecl)>
    Private Function acedSetFunHelp(ByVal functionName As String, ByVal helpFile As String, ByVal helpTopic As String, ByVal cmd As Integer) As Integer
    End Function

    ''' <summary>
    ''' Converts the three doubles in point between the systems named by the two result buffers and
    ''' writes them to result; TransPaperToModel passes the same array for both, so the conversion
    ''' happens in place.
    ''' </summary>
    <DllImport("accore.dll", EntryPoint:="acedTrans", CallingConvention:=CallingConvention.Cdecl)>
    Private Function acedTrans(ByVal point As Double(), ByVal fromRb As IntPtr, ByVal toRb As IntPtr, ByVal disp As Integer, ByVal result As Double()) As Integer
    End Function

    ''' <summary>
    ''' Owns every entity DrawAdd shows as a transient; they never enter a database, so DrawClear
    ''' must erase them from the transient manager and dispose them.
    ''' </summary>
    Dim MrkCol As New DBObjectCollection()
    ''' <summary>
    ''' Base point read by DragMoveCallback; it has to be set before Editor.Drag starts, because the
    ''' callback measures each cursor move from it.
    ''' </summary>
    Dim NewLoc As Point3d = Point3d.Origin
    ''' <summary>
    ''' Help file base name without folder or ".chm"; an empty value makes HelpFile fall back to the
    ''' default file.
    ''' </summary>
    Dim HlpFil As String = ""
    ''' <summary>
    ''' True only while UseTrn holds a transaction that TransPush started itself, which tells
    ''' TransCommit and TransPop they own it.
    ''' </summary>
    Dim NewTrn As Boolean = False
    ''' <summary>
    ''' Transaction handed out by TransPush: either the caller's top transaction or a new one, as
    ''' NewTrn records.
    ''' </summary>
    Dim UseTrn As Transaction = Nothing

    'Editor Functions
    Public Function ActEdt() As Editor
        'Returns Current Editor Object
        ActEdt = DocumentManager.MdiActiveDocument.Editor
    End Function

    ''' <summary>
    ''' Returns Nothing when no document is active, as the callers that use it assume one is.
    ''' </summary>
    Public Function ActDoc() As Document
        'Returns Current Document Object
        ActDoc = DocumentManager.MdiActiveDocument
    End Function

    ''' <summary>
    ''' The caller owns the returned lock and must dispose it to release the document.
    ''' </summary>
    Public Function AcadDocumentLock() As DocumentLock
        'Locks the Current Document (for a modeless form's edits)
        AcadDocumentLock = DocumentManager.MdiActiveDocument.LockDocument
    End Function

    ''' <summary>
    ''' Returns the same fingerprint GUID string as DwgGuid.
    ''' </summary>
    Public Function ActSig() As String
        'Returns Current Drawing Identification String
        ActSig = DocumentManager.MdiActiveDocument.Database.FingerprintGuid
    End Function

    ''' <summary>
    ''' ObjectId.GetObject uses the top transaction, so a transaction must be open; the record comes
    ''' back open for write.
    ''' </summary>
    Public Function ActMod() As BlockTableRecord
        'Returns Current Model
        ActMod = SymbolUtilityServices.GetBlockModelSpaceId(SupExtDatabase.ActDbs).GetObject(OpenMode.ForWrite)
    End Function

    ''' <summary>
    ''' Opens whichever space is current, model or a paper layout, for write in the top transaction.
    ''' </summary>
    Public Function ActSpc() As BlockTableRecord
        'Returns Current Space
        ActSpc = SupExtDatabase.ActDbs.CurrentSpaceId.GetObject(OpenMode.ForWrite)
    End Function

    ''' <summary>
    ''' Nothing when no transaction is open; DragCopy depends on a caller having started one.
    ''' </summary>
    Public Function ActTrn() As Transaction
        'Returns Top Level Transaction
        ActTrn = DocumentManager.MdiActiveDocument.Database.TransactionManager.TopTransaction
    End Function

    ''' <summary>
    ''' CECOLOR is a string such as "BYLAYER" or a number, so SupExtColor.String2Index turns it into
    ''' an index.
    ''' </summary>
    Public Function ActiveColor() As Long
        'Returns Active Color Index
        ActiveColor = SupExtColor.String2Index(Application.GetSystemVariable("CECOLOR"))
    End Function

    Public Function ActiveLayer() As String
        'Returns Active Layer Name
        ActiveLayer = Application.GetSystemVariable("CLAYER")
    End Function

    Public Function PapSpc() As BlockTableRecord
        'Returns Current Layout
        PapSpc = SymbolUtilityServices.GetBlockPaperSpaceId(SupExtDatabase.ActDbs).GetObject(OpenMode.ForWrite)
    End Function

    ''' <summary>
    ''' Matches the full document name, path included, case-insensitively; the first match becomes
    ''' active and the result is False when nothing matches.
    ''' </summary>
    Public Function Activate(ByVal CurEdt As Editor, ByVal DwgNam As String) As Boolean
        'Activate a Currently Open Drawing
        Activate = False
        For Each DocObj As Document In DocumentManager
            If DocObj.Name.ToUpper = DwgNam.ToUpper Then
                DocumentManager.MdiActiveDocument = DocObj
                Activate = True
                Exit Function
            End If
        Next
    End Function

    ''' <summary>
    ''' Attaches the drawing as an xref whose block name is the file name without extension, so
    ''' "C:\Maps\Base.dwg" becomes block "Base", and inserts one reference at the origin of the
    ''' current space.
    ''' </summary>
    Public Function Attach(ByVal CurEdt As Editor, ByVal DwgNam As String) As Boolean
        'Attach an Xref to the Current Space
        Attach = False
        Dim LocXrf As String = DwgNam
        Dim LocBlk As String = Path.GetFileNameWithoutExtension(DwgNam)
        Dim ActDbs As Database = DocumentManager.MdiActiveDocument.Database
        'Start Current Transaction
        Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
            Try
                Dim ActSpc As BlockTableRecord = CurTrn.GetObject(ActDbs.CurrentSpaceId, OpenMode.ForWrite)
                ' AttachXref throws on failure, which skips the append and leaves the result
                ' False.
                Dim ActBrf As New BlockReference(New Point3d(0, 0, 0), ActDbs.AttachXref(LocXrf, LocBlk))
                ActSpc.AppendEntity(ActBrf)
                CurTrn.AddNewlyCreatedDBObject(ActBrf, True)
                Attach = True
            Catch ex As Autodesk.AutoCAD.Runtime.Exception
            End Try
            ' The commit runs whether or not the attach succeeded; on failure nothing was
            ' appended, so the result value is what tells the caller.
            CurTrn.Commit()
        End Using
    End Function

    ''' <summary>
    ''' Returns an empty string unless the block editor is open, in which case it names the block
    ''' being edited.
    ''' </summary>
    Public Function BlockSpace(ByVal CurEdt As Editor) As String
        'Returns Current Block Name
        BlockSpace = ""
        If IsInBlockEditor() = True Then
            BlockSpace = Autodesk.AutoCAD.Internal.AcAeUtilities.GetBlockName()
        End If
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function BackColor(ByVal CurEdt As Editor) As Drawing.Color
        'Returns Model Background Color
        BackColor = System.Drawing.Color.White
        ' FromOle turns the preference's OLE color integer into a System.Drawing.Color.
        BackColor = System.Drawing.ColorTranslator.FromOle(Application.Preferences.Display.GraphicsWinModelBackgrndColor)
    End Function

    ''' <summary>
    ''' IntPtr is 8 bytes in a 64-bit process and 4 in a 32-bit one, so the result is 64 or 32.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function BitDepth(ByVal CurEdt As Editor) As Int16
        'Returns AutoCAD Platform 32/64-Bit
        BitDepth = Marshal.SizeOf(GetType(IntPtr)) * 8
    End Function

    Public Function Caption(ByVal CurEdt As Editor) As String
        'AutoCAD Window Caption
        Caption = Application.MainWindow.Text
    End Function

    Public Function Center(ByVal CurEdt As Editor) As Point3d
        'Get Current User View Center
        Center = Application.GetSystemVariable("VIEWCTR")
    End Function

    ''' <summary>
    ''' Builds the COM program id from the major version, e.g. major 24 gives
    ''' "AutoCAD.Application.24"; Save and SaveAll bind to the running application with it.
    ''' </summary>
    Public Function ComAppString(ByVal CurEdt As Editor) As String
        'Get Com Application String
        ComAppString = "AutoCAD.Application." + Application.Version.Major.ToString.Trim
    End Function

    ''' <summary>
    ''' Starts from an empty Extents3d and grows it by the four window corners from CurrWindow.
    ''' </summary>
    Public Function CurrExtents(ByVal CurEdt As Editor) As Extents3d
        'Get Screen Extents
        CurrExtents = New Extents3d
        For Each CorPnt As Point3d In CurrWindow(ActEdt)
            CurrExtents.AddPoint(CorPnt)
        Next
    End Function

    ''' <summary>
    ''' VIEWSIZE is the view height in drawing units and SCREENSIZE the viewport in pixels, so width
    ''' is height times pixel aspect; with VIEWCTR (100,50), VIEWSIZE 20 and SCREENSIZE 1600×800,
    ''' width is 40 and the corners are (80,40), (80,60), (120,60), (120,40).
    ''' </summary>
    Public Function CurrWindow(ByVal CurEdt As Editor) As List(Of Point3d)
        'Get Current Graphic Window
        CurrWindow = New List(Of Point3d)
        Dim WrkPnt As Point3d = Application.GetSystemVariable("VIEWCTR")
        Dim WrkSiz As Double = Application.GetSystemVariable("VIEWSIZE")
        Dim WrkScr As Point2d = Application.GetSystemVariable("SCREENSIZE")
        Dim WrkWid As Double = WrkSiz * (WrkScr.X / WrkScr.Y)
        ' Corners run lower-left, upper-left, upper-right, lower-right, all at Z 0.
        CurrWindow.Add(New Point3d(WrkPnt.X - (WrkWid * 0.5), WrkPnt.Y - (WrkSiz * 0.5), 0))
        CurrWindow.Add(New Point3d(WrkPnt.X - (WrkWid * 0.5), WrkPnt.Y + (WrkSiz * 0.5), 0))
        CurrWindow.Add(New Point3d(WrkPnt.X + (WrkWid * 0.5), WrkPnt.Y + (WrkSiz * 0.5), 0))
        CurrWindow.Add(New Point3d(WrkPnt.X + (WrkWid * 0.5), WrkPnt.Y - (WrkSiz * 0.5), 0))
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function DarkTheme(ByVal CurEdt As Editor) As Boolean
        'Returns True if Dark Theme is Current
        DarkTheme = False
        ' From version 20.1 the COLORTHEME variable decides, with 0 meaning dark; older versions
        ' judge the model background color instead.
        If GenSystem.ToSingle(Application.Version) >= 20.1 Then
            DarkTheme = IIf(Application.GetSystemVariable("COLORTHEME") = 0, True, False)
        Else
            Dim BasCol As Drawing.Color = BackColor(ActEdt)
            ' CInt makes the sum Integer, since adding three Byte channels would overflow past
            ' 255; e.g. (50,60,70) sums to 180, below 192, so the theme counts as dark.
            DarkTheme = IIf(CInt(BasCol.R) + BasCol.G + BasCol.B < 192, True, False)
        End If
    End Function

    ''' <summary>
    ''' DELOBJ zero gives False; any other value, negative ones included, gives True.
    ''' </summary>
    Public Function DeleteObjects(ByVal CurEdt As Editor) As Boolean
        'Verifies Deletion of Objects
        If CInt(Application.GetSystemVariable("DELOBJ")) = 0 Then
            DeleteObjects = False
        Else
            DeleteObjects = True
        End If
    End Function

    Public Function DocumentCount(ByVal CurEdt As Editor) As Integer
        'Returns Number of Open Documents
        DocumentCount = Application.DocumentManager.Count
    End Function

    Public Function Decimals(ByVal CurEdt As Editor) As Integer
        'Returns Document Decimal Units
        Decimals = Application.GetSystemVariable("LUPREC")
    End Function

    ''' <summary>
    ''' Names come in DocumentManager order and include each document's full path.
    ''' </summary>
    Public Function Documents(ByVal CurEdt As Editor) As List(Of String)
        'Returns List of Open Documents
        Documents = New List(Of String)
        For Each DocObj As Document In Application.DocumentManager
            Documents.Add(DocObj.Name)
        Next
    End Function

    ''' <summary>
    ''' Needs an open top transaction, because ActSpc, ActTrn and GetObject all rely on it; a
    ''' cancelled drag returns an empty list and copies nothing.
    ''' </summary>
    Public Function DragCopy(ByVal CurEdt As Editor, ByVal SelSet As SelectionSet,
                             ByVal BasPnt As Point3d) As List(Of ObjectId)
        'Drag Multiple Object and Copy, from a Base Point
        'Note: Drag Function has Internal Transaction Manager Conflicts.
        'Copies Require use of Active Transaction, Copy then Transform
        DragCopy = New List(Of ObjectId)

        'Promt User for Displacement
        NewLoc = BasPnt
        ' The preview moves the selected originals through DragMoveCallback; nothing is copied
        ' until the user picks a point.
        Dim DspRes As PromptPointResult = ActEdt.Drag(SelSet, vbLf + "DS> Copy Location: ", AddressOf DragMoveCallback)

        If DspRes.Status = PromptStatus.OK Then
            'Normalize Displacement
            Dim MovObj As Matrix3d = Matrix3d.Displacement(NewLoc.GetVectorTo(DspRes.Value))
            For Each SelOid As ObjectId In SelSet.GetObjectIds
                ' Clone makes an in-memory copy that belongs to no database until it is appended.
                Dim NewEnt As Entity = CType(SelOid.GetObject(OpenMode.ForRead), Entity).Clone
                ' Copies go into the current space, whatever space held the originals.
                ActSpc.AppendEntity(NewEnt)
                ActTrn.AddNewlyCreatedDBObject(NewEnt, True)
                ' The transform comes after the append, so it acts on the copy now held by the
                ' transaction, leaving the originals where they are.
                NewEnt.TransformBy(MovObj)
                ' The ObjectId is only valid once the clone has been appended, which is why it is
                ' read last.
                DragCopy.Add(NewEnt.ObjectId)
            Next
        End If

    End Function

    ''' <summary>
    ''' Moves the selected entities themselves, opened for write in the caller's transaction; False
    ''' means the drag was cancelled and nothing moved.
    ''' </summary>
    Public Function DragMove(ByVal CurEdt As Editor, ByVal SelSet As SelectionSet,
                             ByVal BasPnt As Point3d) As Boolean
        'Drag Multiple Object, from a Base Point
        DragMove = False

        'Set New Location
        NewLoc = BasPnt

        'Promt User for Displacement
        Dim DspRes As PromptPointResult = ActEdt.Drag(SelSet, vbLf + "DS> New Location: ", AddressOf DragMoveCallback)

        'Normalize Displacement
        If DspRes.Status = PromptStatus.OK Then
            ' BasPnt equals NewLoc here, so the final move matches the preview the callback
            ' showed.
            Dim MovObj As Vector3d = BasPnt.GetVectorTo(DspRes.Value)
            For Each SelOid As ObjectId In SelSet.GetObjectIds
                CType(SelOid.GetObject(OpenMode.ForWrite), Entity).TransformBy(Matrix3d.Displacement(MovObj))
            Next
            DragMove = True
        End If
    End Function

    ''' <summary>
    ''' Returning NoChange when the cursor sits on the base point skips redrawing the preview;
    ''' otherwise the matrix carries the selection from NewLoc to the cursor.
    ''' </summary>
    Private Function DragMoveCallback(ByVal TmpPnt As Point3d,
                                      ByRef TmpMat As Matrix3d) As SamplerStatus
        'Used for Point Queries
        DragMoveCallback = SamplerStatus.OK
        If NewLoc = TmpPnt Then
            DragMoveCallback = SamplerStatus.NoChange
        Else
            TmpMat = Matrix3d.Displacement(NewLoc.GetVectorTo(TmpPnt))
            DragMoveCallback = SamplerStatus.OK
        End If
    End Function

    ''' <summary>
    ''' Every transient passes through here so MrkCol keeps a reference that DrawClear can later
    ''' erase; the entity is shown in the Main drawing mode.
    ''' </summary>
    Public Sub DrawAdd(ByVal CurEdt As Editor, ByRef DrwEnt As Entity)
        'Insert Entity as a JIG
        MrkCol.Add(DrwEnt)
        Autodesk.AutoCAD.GraphicsInterface.TransientManager.CurrentTransientManager.AddTransient(DrwEnt, Autodesk.AutoCAD.GraphicsInterface.TransientDrawingMode.Main, 0, New IntegerCollection())
    End Sub
    ''' <summary>
    ''' Radius is the distance from CenPnt to BegPnt, so EndPnt only sets the end angle; both
    ''' azimuths go through GenMath.Azimuth2Math into the angle form the Arc constructor takes, and
    ''' the arc runs counterclockwise from start to end.
    ''' </summary>
    Public Sub DrawArc(ByVal CurEdt As Editor, ByVal BegPnt As Point3d, ByVal CenPnt As Point3d, ByVal EndPnt As Point3d, Optional ByVal DrwCol As Integer = 7)
        'Draws an Arc between Two Points
        Dim BegAzi As Double = GenMath.Azimuth2Math(ExtMath.Azimuth(CenPnt, BegPnt))
        Dim EndAzi As Double = GenMath.Azimuth2Math(ExtMath.Azimuth(CenPnt, EndPnt))
        Dim CrvRad As Double = ExtMath.Distance(CenPnt, BegPnt, False)
        Dim ArcObj As Autodesk.AutoCAD.DatabaseServices.Arc = New Arc(CenPnt, CrvRad, BegAzi, EndAzi)
        ArcObj.ColorIndex = DrwCol
        DrawAdd(ActEdt, ArcObj)
    End Sub
    ''' <summary>
    ''' Size is in screen pixels, turned into drawing units by PixelUnits, so the arrow keeps its
    ''' on-screen size at any zoom; the tip lies one size unit from MrkPnt along ForAzi.
    ''' </summary>
    Public Sub DrawArrow(ByVal CurEdt As Editor, ByVal MrkPnt As Point3d,
                         ByVal ForAzi As Double, ByVal NumPix As Integer)
        'Draws an Arrow
        Dim LocPln As List(Of Point3d) = New List(Of Point3d)
        Dim PntSiz As Double = PixelUnits(NumPix)
        LocPln.Add(SupExtPoint3d.PointPolar(MrkPnt, ForAzi, PntSiz * 1))
        ' The two base corners come from SupExtPoint3d.PointLeft and PointRight, built from the
        ' tip and MrkPnt with 1.5 and 0.5 size units.
        LocPln.Add(SupExtPoint3d.PointLeft(LocPln(0), MrkPnt, PntSiz * 1.5, PntSiz * 0.5))
        LocPln.Add(SupExtPoint3d.PointRight(LocPln(0), MrkPnt, PntSiz * 1.5, PntSiz * 0.5))
        ' Repeating the first point as the fourth corner makes the Solid a filled triangle.
        Dim LocSol As New Solid(LocPln(0), LocPln(1), LocPln(2), LocPln(0))
        LocSol.ColorIndex = 4
        DrawAdd(ActEdt, LocSol)
        ' A closed outline over the same three points draws a border around the filled triangle.
        Dim LocPly As Polyline = New Polyline
        LocPly.ColorIndex = 7
        For PolIdx = 0 To LocPln.Count - 1
            LocPly.AddVertexAt(PolIdx, SupExtPoint3d.To2D(LocPln(PolIdx)), 0, 0, 0)
        Next
        LocPly.Closed = True
        DrawAdd(ActEdt, LocPly)
    End Sub
    ''' <summary>
    ''' The normal is the Z axis, so the circle lies flat in a plane parallel to XY through CenPnt.
    ''' </summary>
    Public Sub DrawCircle(ByVal CurEdt As Editor, ByVal CenPnt As Point3d, ByVal RadDis As Double, Optional ByVal DrwCol As Integer = 7)
        'Draws a Circle
        Dim CirObj As Circle = New Circle(CenPnt, New Vector3d(0, 0, 1), RadDis)
        CirObj.ColorIndex = DrwCol
        DrawAdd(ActEdt, CirObj)
    End Sub
    <System.Runtime.CompilerServices.Extension()>
    Public Sub DrawClear(ByVal CurEdt As Editor)
        'Clear all Transient Drawings
        If MrkCol.Count > 0 Then
            For Each MrkObj As DBObject In MrkCol
                Autodesk.AutoCAD.GraphicsInterface.TransientManager.CurrentTransientManager.EraseTransient(MrkObj, New IntegerCollection())
                MrkObj.Dispose()
            Next
            MrkCol.Dispose()
            MrkCol = New DBObjectCollection
        End If
    End Sub
    ''' <summary>
    ''' Counts only transients added since the last DrawClear.
    ''' </summary>
    Public Function DrawCount(ByVal CurEdt As Editor) As Integer
        'Returns the number of Transient Drawings
        DrawCount = MrkCol.Count
    End Function
    ''' <summary>
    ''' Two diagonals of a square PntSiz wide; with VIEWSIZE 100, a SCREENSIZE height of 1000 and
    ''' NumPix 10, PntSiz is 1 and the first stroke runs from (x-0.5, y-0.5) to (x+0.5, y+0.5), at Z
    ''' 0 whatever MrkPnt.Z is.
    ''' </summary>
    Public Sub DrawCross(ByVal CurEdt As Editor, ByVal MrkPnt As Point3d, ByVal NumPix As Integer)
        'Draws a Cross
        Dim PntSiz As Double = PixelUnits(NumPix)
        Dim MrkLin As Line = New Line
        MrkLin.StartPoint = New Point3d(MrkPnt.X - (PntSiz * 0.5), MrkPnt.Y - (PntSiz * 0.5), 0)
        MrkLin.EndPoint = New Point3d(MrkPnt.X + (PntSiz * 0.5), MrkPnt.Y + (PntSiz * 0.5), 0)
        MrkLin.ColorIndex = 4
        DrawAdd(ActEdt, MrkLin)
        MrkLin = New Line
        MrkLin.StartPoint = New Point3d(MrkPnt.X - (PntSiz * 0.5), MrkPnt.Y + (PntSiz * 0.5), 0)
        MrkLin.EndPoint = New Point3d(MrkPnt.X + (PntSiz * 0.5), MrkPnt.Y - (PntSiz * 0.5), 0)
        MrkLin.ColorIndex = 4
        DrawAdd(ActEdt, MrkLin)
    End Sub
    ''' <summary>
    ''' Both vertices carry bulge 1, so the closed two-vertex polyline is two half circles of radius
    ''' 0.25·PntSiz; a width of 0.5·PntSiz thickens it into a filled disc of outer radius
    ''' 0.5·PntSiz.
    ''' </summary>
    Public Sub DrawDot(ByVal CurEdt As Editor, ByVal MrkPnt As Point3d,
                       ByVal NumPix As Integer)
        'Draws a Dot
        Dim PntSiz As Double = PixelUnits(NumPix)
        Dim DotPly As New Polyline
        DotPly.ColorIndex = 4
        DotPly.AddVertexAt(0, New Point2d(MrkPnt.X - PntSiz * 0.25, MrkPnt.Y), 1, PntSiz * 0.5, PntSiz * 0.5)
        DotPly.AddVertexAt(1, New Point2d(MrkPnt.X + PntSiz * 0.25, MrkPnt.Y), 1, PntSiz * 0.5, PntSiz * 0.5)
        ' Elevation keeps the dot at the point's Z, which the 2D vertices alone would lose.
        DotPly.Elevation = MrkPnt.Z
        DotPly.Closed = True
        DrawAdd(ActEdt, DotPly)
        ' A white circle at the disc's outer radius outlines the filled dot.
        Dim CirObj As New Circle(MrkPnt, New Vector3d(0, 0, 1), PntSiz * 0.5)
        CirObj.ColorIndex = 7
        DrawAdd(ActEdt, CirObj)
    End Sub
    Public Sub DrawLine(ByVal CurEdt As Editor, ByVal BegPnt As Point3d, ByVal EndPnt As Point3d, Optional ByVal DrwCol As Integer = 7)
        'Draws a Single Line
        Dim LinObj As Line = New Line(BegPnt, EndPnt)
        LinObj.ColorIndex = DrwCol
        DrawAdd(ActEdt, LinObj)
    End Sub
    ''' <summary>
    ''' N points give N−1 lines between neighbours; a list with fewer than two points draws nothing.
    ''' </summary>
    Public Sub DrawLines(ByVal CurEdt As Editor, ByVal PntLst As List(Of Point3d), Optional ByVal DrwCol As Integer = 7)
        'Draws Lines between Consecutive Points
        For LinIdx = 0 To PntLst.Count - 1
            If LinIdx > 0 Then
                Dim LinObj As Line = New Line(PntLst(LinIdx - 1), PntLst(LinIdx))
                LinObj.ColorIndex = DrwCol
                DrawAdd(ActEdt, LinObj)
            End If
        Next
    End Sub
    ''' <summary>
    ''' A horizontal and a vertical stroke, each PntSiz long and centered on MrkPnt, at Z 0.
    ''' </summary>
    Public Sub DrawPlus(ByVal CurEdt As Editor, ByVal MrkPnt As Point3d,
                        ByVal NumPix As Integer)
        'Draws a Plus
        Dim PntSiz As Double = PixelUnits(NumPix)
        Dim MrkLin As Line = New Line
        MrkLin.StartPoint = New Point3d(MrkPnt.X - (PntSiz * 0.5), MrkPnt.Y, 0)
        MrkLin.EndPoint = New Point3d(MrkPnt.X + (PntSiz * 0.5), MrkPnt.Y, 0)
        MrkLin.ColorIndex = 4
        DrawAdd(ActEdt, MrkLin)
        MrkLin = New Line
        MrkLin.StartPoint = New Point3d(MrkPnt.X, MrkPnt.Y - (PntSiz * 0.5), 0)
        MrkLin.EndPoint = New Point3d(MrkPnt.X, MrkPnt.Y + (PntSiz * 0.5), 0)
        MrkLin.ColorIndex = 4
        DrawAdd(ActEdt, MrkLin)
    End Sub
    ''' <summary>
    ''' Combines a dot the same as DrawDot, without the elevation, with an arrowhead twice as far
    ''' out, a half arc and an outline tying them together.
    ''' </summary>
    Public Sub DrawPointer(ByVal CurEdt As Editor, ByVal MrkPnt As Point3d,
                           ByVal ForAzi As Double, ByVal NumPix As Integer)
        'Draws a Pointer
        Dim DotPly As New Polyline
        Dim PntSiz As Double = PixelUnits(NumPix)
        DotPly.ColorIndex = 4
        DotPly.AddVertexAt(0, New Point2d(MrkPnt.X - PntSiz * 0.25, MrkPnt.Y), 1, PntSiz * 0.5, PntSiz * 0.5)
        DotPly.AddVertexAt(1, New Point2d(MrkPnt.X + PntSiz * 0.25, MrkPnt.Y), 1, PntSiz * 0.5, PntSiz * 0.5)
        DotPly.Closed = True
        DrawAdd(ActEdt, DotPly)
        'Draws an Arrow
        Dim LocPln As List(Of Point3d) = New List(Of Point3d)
        ' The tip lies 2·PntSiz from MrkPnt along ForAzi, so the arrowhead sits beyond the dot.
        LocPln.Add(SupExtPoint3d.PointPolar(MrkPnt, ForAzi, PntSiz * 2.0))
        LocPln.Add(SupExtPoint3d.PointLeft(LocPln(0), MrkPnt, PntSiz * 1.95, PntSiz * 0.5))
        LocPln.Add(SupExtPoint3d.PointRight(LocPln(0), MrkPnt, PntSiz * 1.95, PntSiz * 0.5))
        Dim LocSol As New Solid(LocPln(0), LocPln(1), LocPln(2), LocPln(0))
        LocSol.ColorIndex = 4
        DrawAdd(ActEdt, LocSol)
        ' The arc spans from ForAzi+270 to ForAzi+90, converted with GenMath.Azimuth2Math, with
        ' radius half a size unit around MrkPnt.
        Dim BegAzi As Double = GenMath.Azimuth2Math(ForAzi + 270)
        Dim EndAzi As Double = GenMath.Azimuth2Math(ForAzi + 90)
        Dim ArcObj As New Arc(MrkPnt, New Vector3d(0, 0, 1), PntSiz * 0.5, BegAzi, EndAzi)
        ArcObj.ColorIndex = 7
        DrawAdd(ActEdt, ArcObj)
        ' The outline runs arc start, one base corner, tip, other base corner, arc end, joining
        ' the arc's ends to the arrowhead; the constructor's 3 is only a starting capacity, and
        ' five vertices are added.
        Dim PntPly As Polyline = New Polyline(3)
        PntPly.AddVertexAt(0, SupExtPoint3d.To2D(ArcObj.StartPoint), 0, 0, 0)
        PntPly.AddVertexAt(1, SupExtPoint3d.To2D(LocPln(2)), 0, 0, 0)
        PntPly.AddVertexAt(2, SupExtPoint3d.To2D(LocPln(0)), 0, 0, 0)
        PntPly.AddVertexAt(3, SupExtPoint3d.To2D(LocPln(1)), 0, 0, 0)
        PntPly.AddVertexAt(4, SupExtPoint3d.To2D(ArcObj.EndPoint), 0, 0, 0)
        PntPly.ColorIndex = 7
        DrawAdd(ActEdt, PntPly)
        ' A near-zero circle marks the exact point under the pointer.
        Dim PntCir As New Circle(MrkPnt, New Vector3d(0, 0, 1), PntSiz * 0.01)
        PntCir.ColorIndex = 7
        DrawAdd(ActEdt, PntCir)
    End Sub
    ''' <summary>
    ''' The corners need not be lower-left and upper-right; any two opposite corners give the same
    ''' rectangle.
    ''' </summary>
    Public Sub DrawRectangle(ByVal CurEdt As Editor, ByVal CorOne As Point3d, ByVal CorTwo As Point3d, Optional ByVal DrwCol As Integer = 7)
        'Draws a Rectangle between Two Corners
        Dim RecObj As New Polyline(4)
        ' Each vertex is inserted at index 0, pushing earlier ones back, so the final order is
        ' (CorTwo.X, CorOne.Y), CorTwo, (CorOne.X, CorTwo.Y), CorOne.
        RecObj.AddVertexAt(0, SupExtPoint3d.To2D(CorOne), 0, 0, 0)
        RecObj.AddVertexAt(0, New Point2d(CorOne.X, CorTwo.Y), 0, 0, 0)
        RecObj.AddVertexAt(0, SupExtPoint3d.To2D(CorTwo), 0, 0, 0)
        RecObj.AddVertexAt(0, New Point2d(CorTwo.X, CorOne.Y), 0, 0, 0)
        RecObj.ColorIndex = DrwCol
        RecObj.Closed = True
        DrawAdd(ActEdt, RecObj)
    End Sub
    ''' <summary>
    ''' One transient line per Segment from its BegPnt to EndPnt, with no joining between segments.
    ''' </summary>
    Public Sub DrawSegments(ByVal CurEdt As Editor, ByVal SegLst As List(Of Segment), Optional ByVal DrwCol As Integer = 7)
        'Draw a series of 2D Lines between WPNts
        For Each SegObj As Segment In SegLst
            Dim LinObj As Line = New Line(SegObj.BegPnt, SegObj.EndPnt)
            LinObj.ColorIndex = DrwCol
            DrawAdd(ActEdt, LinObj)
        Next
    End Sub
    ''' <summary>
    ''' Draws a filled square PntSiz wide centered on MrkPnt with a white outline, at Z 0.
    ''' </summary>
    Public Sub DrawSquare(ByVal CurEdt As Editor, ByVal MrkPnt As Point3d,
                          ByVal NumPix As Integer)
        'Draws a Square
        Dim PntSiz As Double = PixelUnits(NumPix)
        Dim LocPln As New List(Of Point3d)
        LocPln.Add(New Point3d(MrkPnt.X - (PntSiz * 0.5), MrkPnt.Y - (PntSiz * 0.5), 0))
        LocPln.Add(New Point3d(MrkPnt.X - (PntSiz * 0.5), MrkPnt.Y + (PntSiz * 0.5), 0))
        LocPln.Add(New Point3d(MrkPnt.X + (PntSiz * 0.5), MrkPnt.Y + (PntSiz * 0.5), 0))
        LocPln.Add(New Point3d(MrkPnt.X + (PntSiz * 0.5), MrkPnt.Y - (PntSiz * 0.5), 0))
        ' A Solid's third and fourth corners are filled in crossed order, so the upper-right and
        ' lower-right points are swapped here to get a square instead of a bow tie.
        Dim LocSol As New Solid(LocPln(0), LocPln(1), LocPln(3), LocPln(2))
        LocSol.ColorIndex = 4
        DrawAdd(ActEdt, LocSol)
        Dim LocPly As Polyline = New Polyline
        LocPly.ColorIndex = 7
        For PolIdx = 0 To LocPln.Count - 1
            LocPly.AddVertexAt(PolIdx, SupExtPoint3d.To2D(LocPln(PolIdx)), 0, 0, 0)
        Next
        LocPly.Closed = True
        DrawAdd(ActEdt, LocPly)
    End Sub
    ''' <summary>
    ''' MiddleCenter attachment makes InsPnt the center of the text; RotAng is in radians, as
    ''' MText.Rotation takes.
    ''' </summary>
    Public Sub DrawText(ByVal CurEdt As Editor, ByVal InsPnt As Point3d, TxtStr As String, ByVal TxtSiz As Double, ByVal RotAng As Double, Optional ByVal DrwCol As Integer = 7)
        'Draws an MText Object as a Transient
        Dim TxtObj As New MText
        ' SetDatabaseDefaults gives the text the current drawing's style settings before the
        ' specific values overwrite some of them.
        TxtObj.SetDatabaseDefaults()
        TxtObj.Attachment = AttachmentPoint.MiddleCenter
        TxtObj.ColorIndex = DrwCol
        TxtObj.TextHeight = TxtSiz
        TxtObj.Location = InsPnt
        TxtObj.Rotation = RotAng
        SupExtText.SetContents(TxtObj, TxtStr)
        ' The background mask uses the drawing background color, scaled 1.1 around the text, so
        ' the label hides what is under it.
        TxtObj.BackgroundFill = True
        TxtObj.BackgroundScaleFactor = 1.1
        TxtObj.UseBackgroundColor = True
        DrawAdd(ActEdt, TxtObj)
    End Sub
    ''' <summary>
    ''' Corners at (−0.583, −0.333), (0, 0.666) and (0.583, −0.333) size units make a nearly
    ''' equilateral triangle whose centroid lies on MrkPnt.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub DrawTriangle(ByVal CurEdt As Editor, ByVal MrkPnt As Point3d,
                            ByVal NumPix As Integer)
        'Draws a Triangle
        Dim PntSiz As Double = PixelUnits(NumPix)
        Dim LocPln As List(Of Point3d) = New List(Of Point3d)
        LocPln.Add(New Point3d(MrkPnt.X - (PntSiz * 0.583), MrkPnt.Y - (PntSiz * 0.333), 0))
        LocPln.Add(New Point3d(MrkPnt.X, MrkPnt.Y + (PntSiz * 0.666), 0))
        LocPln.Add(New Point3d(MrkPnt.X + (PntSiz * 0.583), MrkPnt.Y - (PntSiz * 0.333), 0))
        Dim LocSol As New Solid(LocPln(0), LocPln(1), LocPln(2), LocPln(0))
        LocSol.ColorIndex = 4
        DrawAdd(ActEdt, LocSol)
        Dim LocPly As Polyline = New Polyline
        LocPly.ColorIndex = 7
        For PolIdx = 0 To LocPln.Count - 1
            LocPly.AddVertexAt(PolIdx, SupExtPoint3d.To2D(LocPln(PolIdx)), 0, 0, 0)
        Next
        LocPly.Closed = True
        DrawAdd(ActEdt, LocPly)
    End Sub
    ''' <summary>
    ''' Closes the first open document whose full name matches case-insensitively; with SavFil it
    ''' saves under its current name first, and False means no document matched.
    ''' </summary>
    Public Function DwgClose(ByVal CurEdt As Editor, ByVal DwgNam As String, ByVal SavFil As Boolean) As Boolean
        'Close Open Drawing
        DwgClose = False
        For Each DocObj As Document In DocumentManager
            If DocObj.Name.ToUpper = DwgNam.ToUpper Then
                If SavFil Then
                    DocObj.CloseAndSave(DocObj.Name)
                Else
                    DocObj.CloseAndDiscard()
                End If
                DwgClose = True
                Exit Function
            End If
        Next
    End Function

    ''' <summary>
    ''' Opens through the COM document collection with read-only off; SetAct then activates by
    ''' comparing DwgNam with Document.Name, so the path must match that form to take effect.
    ''' </summary>
    Public Function DwgOpen(ByVal CurEdt As Editor, ByVal DwgNam As String, Optional ByVal SetAct As Boolean = False) As Boolean
        'Opens an AutoCAD Drawing
        DwgOpen = False
        Application.AcadApplication.Documents.Open(DwgNam, False)
        DwgOpen = True
        If SetAct = True Then Activate(ActEdt, DwgNam)
    End Function

    ''' <summary>
    ''' DWGPREFIX ends with a folder separator; FindInPath and FindFilesInPath strip it before
    ''' adding their own.
    ''' </summary>
    Public Function DwgPath(ByVal CurEdt As Editor) As String
        'Returns Current Drawing Path
        DwgPath = Application.GetSystemVariable("DWGPREFIX")
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function DwgName(ByVal CurEdt As Editor) As String
        'Returns Current Drawing Name
        DwgName = Application.GetSystemVariable("DWGNAME")
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function DwgFull(ByVal CurEdt As Editor) As String
        'Returns Current Drawing and Path
        DwgFull = Application.GetSystemVariable("DWGPREFIX") & Application.GetSystemVariable("DWGNAME")
    End Function

    Public Function DwgGuid(ByVal CurEdt As Editor) As String
        'Return Current Drawing GUID
        DwgGuid = Application.DocumentManager.MdiActiveDocument.Database.FingerprintGuid
    End Function

    ''' <summary>
    ''' Writes only when at least one document is open; the text starts with a carriage return and
    ''' ends with a line feed when EndRet is True, otherwise with another carriage return.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub EchoString(ByVal CurEdt As Editor, ByVal Prompt As String, Optional ByVal EndRet As Boolean = True)
        'Prints string to command line
        If Application.DocumentManager.Count > 0 Then
            Dim RetTxt As String = CStr(IIf(EndRet = True, vbCr + Prompt + vbLf, vbCr + Prompt + vbCr))
            CurEdt.WriteMessage(RetTxt)
        End If
    End Sub

    Public Function EnginePath(ByVal CurEdt As Editor) As String
        'Return the Current AutoCAD Install Folder
        EnginePath = ""
        ' Reads AcadLocation from the product's machine root key, given relative to
        ' HKEY_LOCAL_MACHINE by ProductKeyFull.
        Dim DatKey As String = ProductKeyFull(CurEdt)
        EnginePath = My.Computer.Registry.LocalMachine.OpenSubKey(DatKey).GetValue("AcadLocation")
    End Function

    ''' <summary>
    ''' Needs an open transaction; an empty list returns a new, unfilled Extents3d.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Extents(ByVal CurEdt As Editor, ByVal OidLst As List(Of ObjectId)) As Extents3d
        'Get Drawing Selection Set Extents
        Extents = New Extents3d
        Dim HasExt As Boolean = False
        For Each SelOid As ObjectId In OidLst
            ' The last argument forces entities on locked layers open for read, so those still
            ' count toward the extents.
            Dim SelEnt As Entity = SelOid.GetObject(OpenMode.ForRead, False, True)
            If HasExt Then
                Extents.AddExtents(SelEnt.GeometricExtents)
            Else
                ' The first entity's extents replace the starting value instead of being added to
                ' it, so the result is built only from the listed entities.
                Extents = SelEnt.GeometricExtents
                HasExt = True
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns the extents of the four view corners from CurrWindow, via SupExtPoint3d.Extents.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Extents(ByVal CurEdt As Editor) As Extents3d
        'Get Screen Extents
        Extents = SupExtPoint3d.Extents(CurrWindow(ActEdt))
    End Function

    ''' <summary>
    ''' The crossings of the fence BegPnt-EndPnt, in plan, with the entities of the DXF types in
    ''' DxfNam (comma-separated), each keyed by its point on the entity (so with the entity's
    ''' elevation) and in order from BegPnt. Needs an open transaction.
    ''' </summary>
    Public Function FencePoints(ByVal CurEdt As Editor, ByVal BegPnt As Point3d, ByVal EndPnt As Point3d, ByVal DxfNam As String) As Dictionary(Of Point3d, ObjectId)
        Dim FndLst As New List(Of KeyValuePair(Of Point3d, ObjectId))
        ' The fence is picked on screen, so only entities the current view can select are found;
        ' DxfCode.Start takes a comma-separated list such as "LINE,LWPOLYLINE".
        Dim SelRes As PromptSelectionResult = CurEdt.SelectFence(New Point3dCollection({BegPnt, EndPnt}),
                                                  New SelectionFilter({New TypedValue(DxfCode.Start, DxfNam)}))
        If SelRes.Status = PromptStatus.OK Then
            ' A temporary line flattened to Z 0 stands for the fence; it never enters the database
            ' and is disposed at the end of the block.
            Using FncLin As New Line(New Point3d(BegPnt.X, BegPnt.Y, 0), New Point3d(EndPnt.X, EndPnt.Y, 0))
                For Each SelOid As ObjectId In SelRes.Value.GetObjectIds
                    Dim CurEnt As Entity = SelOid.GetObject(OpenMode.ForRead)
                    Dim IntPts As New Point3dCollection
                    ' Projecting onto the XY plane finds crossings in plan even when the entity
                    ' sits at another elevation, and OnBothOperands keeps only hits within both
                    ' the entity and the fence segment.
                    CurEnt.IntersectWith(FncLin, Intersect.OnBothOperands, New Plane(Point3d.Origin, Vector3d.ZAxis), IntPts, IntPtr.Zero, IntPtr.Zero)
                    For Each IntPnt As Point3d In IntPts
                        ' For curves the plan crossing is moved along Z onto the curve itself, so
                        ' the key carries the entity's own elevation.
                        If TypeOf CurEnt Is Curve Then IntPnt = CType(CurEnt, Curve).GetClosestPointTo(IntPnt, Vector3d.ZAxis, False)
                        FndLst.Add(New KeyValuePair(Of Point3d, ObjectId)(IntPnt, SelOid))
                    Next
                Next
            End Using
        End If
        FencePoints = New Dictionary(Of Point3d, ObjectId)
        ' Sorted by plan distance from BegPnt; hits at (5,0) and (2,0) with BegPnt (0,0) come out
        ' as (2,0), then (5,0).
        For Each FndPar As KeyValuePair(Of Point3d, ObjectId) In FndLst.OrderBy(Function(P) Math.Sqrt((P.Key.X - BegPnt.X) ^ 2 + (P.Key.Y - BegPnt.Y) ^ 2))
            ' When two entities cross at exactly the same point only the first in sorted order is
            ' kept, since the point is the key.
            If Not FencePoints.ContainsKey(FndPar.Key) Then FencePoints.Add(FndPar.Key, FndPar.Value)
        Next
    End Function

    ''' <summary>
    ''' With a valid BegFol only that folder tree is searched, subfolders included, and the first
    ''' match wins; otherwise the support folders and then the drawing folder are searched top level
    ''' only.
    ''' </summary>
    Public Function FindDrawing(ByVal CurEdt As Editor, ByVal BasNam As String, Optional ByVal BegFol As String = "") As String
        'Attempt to Find a Drawing on the Support Path
        FindDrawing = ""
        Dim DwgFil() As String
        If GenStrings.IsValid(BegFol) = True Then
            If System.IO.Directory.Exists(BegFol) Then
                DwgFil = System.IO.Directory.GetFiles(BegFol, BasNam + ".dwg", IO.SearchOption.AllDirectories)
                If DwgFil.Length > 0 Then FindDrawing = DwgFil(0)
            End If
        Else
            Dim SupStr As String = SupportPath(ActEdt)
            Dim DwgStr As String = Application.GetSystemVariable("DWGPREFIX")
            ' The drawing folder loses its trailing separator so it joins the list like the
            ' support entries.
            If DwgStr.EndsWith("\") Then DwgStr = DwgStr.ToString.Substring(0, DwgStr.ToString.Length - 1)
            ' Empty entries from the split fail Directory.Exists and are skipped, so an empty
            ' support path still leaves the drawing folder searched.
            Dim DirArr As System.Array = String.Concat(SupStr, ";", DwgStr).Split(";")
            For Each FolStr As String In DirArr
                If System.IO.Directory.Exists(FolStr) Then
                    DwgFil = System.IO.Directory.GetFiles(FolStr, BasNam + ".dwg", IO.SearchOption.TopDirectoryOnly)
                    If DwgFil.Length > 0 Then
                        FindDrawing = DwgFil(0)
                        Exit Function
                    End If
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Searches the drawing folder first when IncDwg is True, then each support folder in order,
    ''' returning the first "folder\file" that exists or an empty string.
    ''' </summary>
    Public Function FindInPath(ByVal CurEdt As Editor, ByVal FndFil As String, Optional ByVal IncDwg As Boolean = True) As String
        'Searches Drawing Path, then Support Path for Specified File

        'Building Out Complete Path
        FindInPath = ""
        Dim PthLst As List(Of String) = New List(Of String)
        If IncDwg = True Then
            Dim PthDwg As String = DwgPath(ActEdt)
            If PthDwg.EndsWith("\") Then PthDwg = PthDwg.ToString.Substring(0, PthDwg.ToString.Length - 1)
            PthLst.Add(PthDwg)
        End If
        PthLst.AddRange(SupportPaths(ActEdt).ToArray)

        'Search all Paths
        For Each PthStr As String In PthLst
            If System.IO.Directory.Exists(PthStr) Then
                Dim FilNam As String = PthStr & "\" & FndFil
                If File.Exists(FilNam) Then
                    FindInPath = FilNam
                    Exit Function
                End If
            End If
        Next

    End Function

    ''' <summary>
    ''' Collects every file with the extension from the drawing folder, when IncDwg is True, and all
    ''' support folders; a folder listed twice yields its files twice.
    ''' </summary>
    Public Function FindFilesInPath(ByVal CurEdt As Editor, ByVal FilExt As String, Optional ByVal IncDwg As Boolean = True) As List(Of String)
        'Return a List of available Files (By Extension) from the Search Path
        FindFilesInPath = New List(Of String)
        Dim PthLst As List(Of String) = New List(Of String)
        Dim PthDwg As String
        If IncDwg = True Then
            PthDwg = DwgPath(ActEdt)
            If PthDwg.EndsWith("\") Then PthDwg = PthDwg.ToString.Substring(0, PthDwg.ToString.Length - 1)
            PthLst.Add(PthDwg)
        End If
        PthLst.AddRange(SupportPaths(ActEdt).ToArray)
        For Each PthStr As String In PthLst
            If System.IO.Directory.Exists(PthStr) Then
                For Each SpgStr In System.IO.Directory.GetFiles(PthStr, "*." & FilExt, SearchOption.TopDirectoryOnly)
                    ' A three-letter pattern such as "*.pat" also matches longer extensions like
                    ' ".patx" in Directory.GetFiles, so the ending is checked again.
                    If SpgStr.ToUpper.EndsWith(FilExt.ToUpper) Then
                        FindFilesInPath.Add(SpgStr)
                    End If
                Next
            End If
        Next
    End Function

    ''' <summary>
    ''' Acts only on a visible form that does not fit wholly inside any screen's working area,
    ''' moving it to the center of the main window.
    ''' </summary>
    Public Sub FormCenter(ByVal CurEdt As Editor, ByVal FrmObj As Form)
        'Centers a Form within the active Window
        Dim IsVisible As Boolean
        If FrmObj.Visible = True Then
            IsVisible = False
            For Each ScrIdx As Screen In AllScreens
                If ScrIdx.WorkingArea.Contains(New Rectangle(FrmObj.Left, FrmObj.Top, FrmObj.Width, FrmObj.Height)) Then
                    IsVisible = True
                    Exit For
                End If
            Next
            If IsVisible = False Then
                Dim CadRec As Rectangle = WindowsRect(ActEdt)
                ' Integer division centers the form; a 1600×900 window at (0,0) and a 400×300 form
                ' give the location (600,300).
                Dim NewPnt As New System.Drawing.Point(CadRec.Left + CadRec.Width \ 2 - FrmObj.Width \ 2, CadRec.Top + CadRec.Height \ 2 - FrmObj.Height \ 2)
                FrmObj.Location = NewPnt
            End If
        End If
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Sub FormHide(ByVal CurEdt As Editor, ByVal FrmObj As Form, Optional ByVal UseInt As Boolean = False)
        'Hide Form
        FrmObj.Visible = False
        FrmObj.Enabled = False
        FrmObj.Hide()
        GenSystem.DoEvents()
    End Sub

    ''' <summary>
    ''' The form's Tag names its registry subkey; the stored value is read back in the order Left,
    ''' Top, Height, Width that FormSave writes.
    ''' </summary>
    Public Sub FormLoad(ByVal CurEdt As Editor, ByVal FrmObj As Form)
        'Load Form Configuration
        If GenStrings.IsValid(FrmObj.Tag.ToString) Then
            Dim FrmLoc As String = GenRegistry.RegGetValue("MapWorks", FrmObj.Tag, "AllCrd", "")
            If GenStrings.IsValid(FrmLoc) Then
                ' The parameterless Split breaks the string at whitespace, and each token goes
                ' through GenStrings.ToInteger.
                Dim TmpLst As New List(Of String)(FrmLoc.Split)
                FrmObj.Left = GenStrings.ToInteger(TmpLst(0).Trim)
                FrmObj.Top = GenStrings.ToInteger(TmpLst(1).Trim)
                FrmObj.Height = GenStrings.ToInteger(TmpLst(2).Trim)
                FrmObj.Width = GenStrings.ToInteger(TmpLst(3).Trim)
            End If
        End If
    End Sub

    Public Sub FormSave(ByVal CurEdt As Editor, ByVal FrmObj As Form)
        'Save Form Configuration
        If GenStrings.IsValid(FrmObj.Tag.ToString) Then
            ' Saved as "Left, Top, Height, Width", with Height before Width, the order FormLoad
            ' reads.
            Dim FrmLoc As String = $"{FrmObj.Left}, {FrmObj.Top}, {FrmObj.Height}, {FrmObj.Width}"
            GenRegistry.RegPutValue("MapWorks", FrmObj.Tag, "AllCrd", FrmLoc)
        End If
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Sub FormShow(ByVal CurEdt As Editor, ByVal FrmObj As Form, Optional ByVal UseInt As Boolean = False)
        'Show Form
        FrmObj.Visible = True
        FrmObj.Enabled = True
        ' Shows a modeless form and lets pending messages run so it paints before the caller
        ' continues.
        FrmObj.Show()
        GenSystem.DoEvents()
    End Sub

    Public Function FullName(ByVal CurEdt As Editor) As String
        'Returns Current Drawing and Path
        FullName = Application.GetSystemVariable("DWGPREFIX") & Application.GetSystemVariable("DWGNAME")
    End Function

    ''' <summary>
    ''' Maps hatch pattern names to descriptions, read from the header lines of every .pat file the
    ''' search path yields, drawing folder first.
    ''' </summary>
    Public Function HatchDictionary() As Dictionary(Of String, String)
        HatchDictionary = New Dictionary(Of String, String)
        Dim PatLst As List(Of String) = FindFilesInPath(ActEdt, "pat", True)
        For Each PatStr As String In PatLst
            Using RdrObj = New System.IO.StreamReader(PatStr, Text.Encoding.Default)
                While RdrObj.Peek >= 0
                    Dim RdaBuf As String = RdrObj.ReadLine()
                    If RdaBuf.StartsWith("*") Then
                        ' A header line with no comma takes the whole line as the name and
                        ' has an empty description.
                        Dim ComIdx As Integer = RdaBuf.IndexOf(",")
                        If ComIdx < 0 Then ComIdx = RdaBuf.Length
                        ' The name is the text between the asterisk and the comma, so "*ANSI31,
                        ' ANSI Iron" gives key "ANSI31" and description "ANSI Iron", and "*SOLID"
                        ' gives key "SOLID".
                        Dim HatKey As String = RdaBuf.Substring(1, ComIdx - 1).Trim
                        Dim HatDsc As String = If(ComIdx + 2 <= RdaBuf.Length, RdaBuf.Substring(ComIdx + 2).Trim, "")
                        ' The first file that defines a name wins; later duplicates are skipped.
                        If HatchDictionary.ContainsKey(HatKey) = False Then HatchDictionary.Add(HatKey, HatDsc)
                    End If
                End While
                RdrObj.Close()
            End Using
        Next
    End Function

    ''' <summary>
    ''' Existence is checked by exact, case-sensitive name through LayoutList, so that needs an open
    ''' transaction too.
    ''' </summary>
    Public Function LayoutDelete(ByVal CurEdt As Editor, ByVal LyoNam As String) As Boolean
        'Deletes an Existing Layout and it Tab
        LayoutDelete = False
        If LayoutList(ActEdt).Contains(LyoNam) Then
            LayoutManager.Current.DeleteLayout(LyoNam)
            LayoutDelete = True
        End If
    End Function

    ''' <summary>
    ''' Copies only when the source layout exists and the target name is free; with SetAct the copy
    ''' becomes the current layout.
    ''' </summary>
    Public Function LayoutCopy(ByVal CurEdt As Editor, ByVal SrcLyo As String, ByVal TarLyo As String, Optional ByVal SetAct As Boolean = False) As Boolean
        'Makes a copy of existing layout
        LayoutCopy = False
        Dim SrcLst As List(Of String) = LayoutList(ActEdt)
        If SrcLst.Contains(SrcLyo) = True Then
            If SrcLst.Contains(TarLyo) = False Then
                Dim LocMan As LayoutManager = LayoutManager.Current
                LocMan.CopyLayout(SrcLyo, TarLyo)
                If SetAct = True Then LocMan.CurrentLayout = TarLyo
                LayoutCopy = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Walks the block table and keeps records that are layouts, so the model tab's layout appears
    ''' along with the paper layouts, in block table order; needs an open transaction.
    ''' </summary>
    Public Function LayoutList(ByVal CurEdt As Editor) As List(Of String)
        'Return List of Layout Names
        LayoutList = New List(Of String)
        Dim BtrId As ObjectId = ActDbs.BlockTableId
        Using BtrObj As BlockTable = BtrId.GetObject(OpenMode.ForRead)
            For Each BtrOid In BtrObj
                Dim BtrAct As BlockTableRecord = BtrOid.GetObject(OpenMode.ForRead)
                If BtrAct.IsLayout = True Then
                    Dim LytId As ObjectId = BtrAct.LayoutId
                    Dim LytAct As Layout = LytId.GetObject(OpenMode.ForRead)
                    LayoutList.Add(LytAct.LayoutName)
                End If
            Next
        End Using
    End Function

    Public Function LayoutRename(ByVal CurEdt As Editor, ByVal OldNam As String, ByVal NewNam As String) As Boolean
        'Rename an Existing Layout
        LayoutRename = False
        Dim SrcLst As List(Of String) = LayoutList(ActEdt)
        If SrcLst.Contains(OldNam) = True Then
            If SrcLst.Contains(NewNam) = False Then
                Dim LocMan As LayoutManager = LayoutManager.Current
                LocMan.RenameLayout(OldNam, NewNam)
                LayoutRename = True
            End If
        End If
    End Function

    ''' <summary>
    ''' An empty SnpStr is built from the running OSMODE bits; OSMODE 35 (1+2+32) gives
    ''' "_END,_MID,_INT", and bit 1024 adds nothing.
    ''' </summary>
    Public Function GetOsnap(ByVal CurEdt As Editor, ByVal BegPnt As Point3d,
                             ByVal SnpStr As String, Optional ByVal ShoErr As Boolean = True) As Point3d
        'Process a Specified Osnap
        GetOsnap = New Point3d
        Dim OvrRid As Boolean = False
        ' If OSMODE is 0 as well, the string stays empty, Snap is not called and the origin is
        ' returned.
        If GenStrings.IsValid(SnpStr) = False Then
            Dim OsnInt As Integer = Application.GetSystemVariable("OSMODE")
            If (OsnInt And 1).Equals(1) Then SnpStr = SnpStr & IIf(GenStrings.IsValid(SnpStr), ",", "") & "_END"
            If (OsnInt And 2).Equals(2) Then SnpStr = SnpStr & IIf(GenStrings.IsValid(SnpStr), ",", "") & "_MID"
            If (OsnInt And 4).Equals(4) Then SnpStr = SnpStr & IIf(GenStrings.IsValid(SnpStr), ",", "") & "_CEN"
            If (OsnInt And 8).Equals(8) Then SnpStr = SnpStr & IIf(GenStrings.IsValid(SnpStr), ",", "") & "_NOD"
            If (OsnInt And 16).Equals(16) Then SnpStr = SnpStr & IIf(GenStrings.IsValid(SnpStr), ",", "") & "_QUA"
            If (OsnInt And 32).Equals(32) Then SnpStr = SnpStr & IIf(GenStrings.IsValid(SnpStr), ",", "") & "_INT"
            If (OsnInt And 64).Equals(64) Then SnpStr = SnpStr & IIf(GenStrings.IsValid(SnpStr), ",", "") & "_INS"
            If (OsnInt And 128).Equals(128) Then SnpStr = SnpStr & IIf(GenStrings.IsValid(SnpStr), ",", "") & "_PER"
            If (OsnInt And 256).Equals(256) Then SnpStr = SnpStr & IIf(GenStrings.IsValid(SnpStr), ",", "") & "_TAN"
            If (OsnInt And 512).Equals(512) Then SnpStr = SnpStr & IIf(GenStrings.IsValid(SnpStr), ",", "") & "_NEA"
            If (OsnInt And 2048).Equals(2048) Then SnpStr = SnpStr & IIf(GenStrings.IsValid(SnpStr), ",", "") & "_APP"
            If (OsnInt And 4096).Equals(4096) Then SnpStr = SnpStr & IIf(GenStrings.IsValid(SnpStr), ",", "") & "_EXT"
            If (OsnInt And 8192).Equals(8192) Then SnpStr = SnpStr & IIf(GenStrings.IsValid(SnpStr), ",", "") & "_PAR"
        End If
        If GenStrings.IsValid(SnpStr) Then
            Try
                ' Snap returns BegPnt moved to the snap found; either exception type leaves the
                ' origin as the result and flags the failure.
                GetOsnap = CurEdt.Snap(SnpStr, BegPnt)
            Catch Exc As SEHException
                OvrRid = True
            Catch Exc As Autodesk.AutoCAD.Runtime.Exception
                OvrRid = True
            End Try
        End If
        If OvrRid = True Then
            If ShoErr = True Then EchoString(ActEdt, "DS> Error Snapping Point at " + SupExtPoint3d.ToStringXYZ(BegPnt, ""))
        End If
    End Function

    ''' <summary>
    ''' Running object snaps are turned off while the user drags the radius and restored afterwards;
    ''' a cancelled drag returns 0.
    ''' </summary>
    Public Function GetRadius(ByVal CurEdt As Editor, ByVal BasPnt As Point3d) As Double
        'Get a Radius Point from User
        Dim OsmVal As Int32 = Application.GetSystemVariable("OSMODE")
        Application.SetSystemVariable("OSMODE", 0)
        GetRadius = 0
        Dim TmpCir As Circle = New Circle
        TmpCir.ColorIndex = 8
        TmpCir.Center = BasPnt
        TmpCir.Radius = 1
        ' The jig is built on TmpCir, and the radius is read from that same circle after the drag.
        Dim CirJig As CircleJig = New CircleJig(TmpCir)
        Dim CrsRes As PromptResult = ActEdt.Drag(CirJig)
        If CrsRes.Status = PromptStatus.OK Then
            GetRadius = TmpCir.Radius
        End If
        TmpCir.Dispose()
        ' MODEMACRO is cleared after the jig, blanking any status text shown during the drag.
        Application.SetSystemVariable("MODEMACRO", "")
        Application.SetSystemVariable("OSMODE", OsmVal)
    End Function

    Public Function GetSnapUnit(ByVal CurEdt As Editor) As Point3d
        'Returns Current SnapUnit as Vector
        Dim SnpUnt As Point2d = Application.GetSystemVariable("SNAPUNIT")
        GetSnapUnit = New Point3d(SnpUnt.X, SnpUnt.Y, 0)
    End Function

    Public Sub SetSnapUnit(ByVal CurEdt As Editor, ByVal UsePnt As Point3d)
        'Set SnapUnit
        Application.SetSystemVariable("SNAPUNIT", SupExtPoint3d.To2D(UsePnt))
    End Sub

    ''' <summary>
    ''' The shaft is VIEWSIZE/20 long along inAzimuth, and two barbs of half that length run back
    ''' from the tip at inAzimuth+160 and +200; with VIEWSIZE 100 the shaft is 5 and each barb 2.5.
    ''' </summary>
    Public Sub GrArrow(ByVal MrkPnt As Point3d, ByVal inAzimuth As Double, Optional ByVal UseCol As Integer = 1)
        'Draw Directional Marker on Screen
        Dim PtSt1 As New Point3d
        Dim PtEd1 As New Point3d
        Dim MapHgt As Double = Application.GetSystemVariable("VIEWSIZE") / 20
        PtSt1 = MrkPnt
        PtEd1 = ExtMath.PntPolar(MrkPnt, inAzimuth, MapHgt, Double.MinValue)
        ' DrawVector draws temporary screen vectors that are not entities and do not survive a
        ' regeneration.
        ActEdt.DrawVector(PtSt1, PtEd1, UseCol, False)

        PtSt1 = ExtMath.PntPolar(PtEd1, inAzimuth + 180 - 20, MapHgt / 2, Double.MinValue)
        ActEdt.DrawVector(PtSt1, PtEd1, UseCol, False)

        PtSt1 = ExtMath.PntPolar(PtEd1, inAzimuth + 180 + 20, MapHgt / 2, Double.MinValue)
        ActEdt.DrawVector(PtSt1, PtEd1, UseCol, False)
        Application.UpdateScreen()
    End Sub

    Public Sub GrDraw(ByVal BegPnt As Point3d, ByVal EndPnt As Point3d, ByVal UseCol As Short, Optional ByVal HiLite As Boolean = False)
        'Draws a Vector on the screen in Specified Color
        Dim PtSt1 As New Point3d(BegPnt.X, BegPnt.Y, BegPnt.Z)
        Dim PtEd1 As New Point3d(EndPnt.X, EndPnt.Y, EndPnt.Z)
        ActEdt.DrawVector(PtSt1, PtEd1, UseCol, HiLite)
        ActEdt.UpdateScreen()
    End Sub

    ''' <summary>
    ''' Two strokes of VIEWSIZE/100 through MrkPnt, along azimuths 0–180 and 90–270, so the marker
    ''' keeps its screen size at any zoom.
    ''' </summary>
    Public Sub GrMarker(ByVal MrkPnt As Point3d, Optional ByVal UseCol As Integer = 1)
        'Draw Point Marker on Screen with an X
        Dim PtSt1 As New Point3d
        Dim PtEd1 As New Point3d
        Dim MapHgt As Double = Application.GetSystemVariable("VIEWSIZE") / 100
        PtSt1 = ExtMath.PntPolar(MrkPnt, 0, MapHgt / 2, Double.MinValue)
        PtEd1 = ExtMath.PntPolar(MrkPnt, 180, MapHgt / 2, Double.MinValue)
        ActEdt.DrawVector(PtSt1, PtEd1, UseCol, False)
        PtSt1 = ExtMath.PntPolar(MrkPnt, 90, MapHgt / 2, Double.MinValue)
        PtEd1 = ExtMath.PntPolar(MrkPnt, 270, MapHgt / 2, Double.MinValue)
        ActEdt.DrawVector(PtSt1, PtEd1, UseCol, False)

        ActEdt.UpdateScreen()
    End Sub

    ''' <summary>
    ''' Five formats are always listed; two more are added when the product and version check
    ''' passes, and the list ends sorted alphabetically.
    ''' </summary>
    Public Function ImageFormats(ByVal CurEdt As Editor) As List(Of String)
        'Returns List Raster Image Export File Types by AutoCAD Version
        ImageFormats = New List(Of String)
        'Add Known Formats
        ImageFormats.Add("Windows Bitmap (*.bmp)")
        ImageFormats.Add("CompuServe Gif (*.gif)")
        ImageFormats.Add("Joint Photographic Experts Group (*.jpg)")
        ImageFormats.Add("Portable Network Graphics (*.png)")
        ImageFormats.Add("Tagged Image File (*.tif)")
        'Add Newer Formats
        If ProductType(ActEdt) = ProductEnum.AutoCAD And VersionNum(ActEdt) >= 19 Then
            ImageFormats.Add("Jpeg 2000 Format File (*.jp2)")
            ImageFormats.Add("LizardTech MrSID Images (*.sid)")
        ElseIf ProductType(ActEdt) = ProductEnum.BricsCAD And VersionNum(ActEdt) >= 17 Then
            ImageFormats.Add("Jpeg 2000 Format File (*.jp2)")
            ImageFormats.Add("LizardTech MrSID Images (*.sid)")
        ElseIf ProductType(ActEdt) = ProductEnum.IntelliCAD Then
            ImageFormats.Add("Jpeg 2000 Format File (*.jp2)")
            ImageFormats.Add("LizardTech MrSID Images (*.sid)")
        End If
        ImageFormats.Sort()
    End Function

    ''' <summary>
    ''' True when the drawing's raster image dictionary exists, judged by a non-null id.
    ''' </summary>
    Public Function HasImages(ByVal CurEdt As Editor) As Boolean
        'Test for Attached Raster Images
        HasImages = Not RasterImageDef.GetImageDictionary(Application.DocumentManager.MdiActiveDocument.Database).IsNull
    End Function

    Public Sub SetHelpFile(ByVal CurEdt As Editor, ByVal FilNam As String)
        'Set Default Help File
        HlpFil = FilNam
    End Sub

    ''' <summary>
    ''' With no topic the names of the running commands from CMDNAMES are used; the help is
    ''' registered under "C:" plus that name.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub SetCommandHelp(ByVal CurEdt As Editor, Optional ByVal TopStr As String = "")
        'Set Help for Specified Command
        If TopStr = "" Then TopStr = Application.GetSystemVariable("CMDNAMES")
        acedSetFunHelp("C:" & TopStr, HelpFile(), TopStr, 0)
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Sub ShowHelp(ByVal CurEdt As Editor, ByVal Topic As String)
        'Display Default or Custom Help File using the Built-in Method
        'Use External Help Function
        If Topic.ToLower.EndsWith(".htm") Then Topic = Path.GetFileNameWithoutExtension(Topic)
        ' The alias table lives beside the help file; each line holds three fields split by "|",
        ' and a match on the first field opens the third as the topic.
        Dim LkpFil As String = Path.GetDirectoryName(HelpFile()) & "\help.xrf"
        If File.Exists(LkpFil) = True Then
            'Locate the appropriate Alias
            Using LkpRdr As New StreamReader(LkpFil, Text.Encoding.GetEncoding(1252))
                While LkpRdr.Peek >= 0
                    Dim CurLin As String = LkpRdr.ReadLine.Trim
                    ' Lines that do not split into exactly three fields are skipped.
                    Dim LinLst As New List(Of String)(CurLin.Split("|"))
                    If LinLst.Count = 3 Then
                        If LinLst(0) = Topic Then
                            Topic = LinLst(2)
                            System.Windows.Forms.Help.ShowHelp(Nothing, HelpFile, HelpNavigator.Topic, Topic)
                            Exit Sub
                        End If
                    End If
                End While
                LkpRdr.Close()
            End Using
            ' No alias matched, so the help file opens at its index instead.
            System.Windows.Forms.Help.ShowHelp(Nothing, HelpFile, HelpNavigator.Index)
        Else
            'Use Built-in Help Function
            Application.InvokeHelp(HelpFile, Topic)
        End If
    End Sub

    ''' <summary>
    ''' With a help name set, the assembly folder is tried first and then its Help subfolder; with
    ''' none, the default name is used the same way, or inside a ".bundle" folder every "\Windows"
    ''' is removed and Help appended, so "...\X.bundle\Contents\Windows" becomes
    ''' "...\X.bundle\Contents\Help\MapWorks.chm".
    ''' </summary>
    Private Function HelpFile() As String
        'Current Help File
        HelpFile = ""
        If GenStrings.IsValid(HlpFil) Then
            HelpFile = My.Application.Info.DirectoryPath & "\" & HlpFil & ".chm"
            ' The fallback path is returned whether or not that file exists.
            If File.Exists(HelpFile) = False Then HelpFile = My.Application.Info.DirectoryPath & "\Help\" & HlpFil & ".chm"
        Else
            If Not My.Application.Info.DirectoryPath.Contains(".bundle") Then
                HelpFile = My.Application.Info.DirectoryPath & "\MapWorks.chm"
                If File.Exists(HelpFile) = False Then HelpFile = My.Application.Info.DirectoryPath & "\Help\MapWorks.chm"
            Else
                HelpFile = My.Application.Info.DirectoryPath.Replace("\Windows", "") & "\Help\MapWorks.chm"
            End If
        End If
    End Function

    ''' <summary>
    ''' The loop variable is typed Object, so GetObject binds late; the ids must be readable in the
    ''' open top transaction.
    ''' </summary>
    Public Sub Highlight(ByVal CurEdt As Editor, ByVal PrcLst As List(Of ObjectId))
        'Set Highlight to Existing Objects
        For Each ObjLoc As Object In PrcLst
            CType(ObjLoc.GetObject(OpenMode.ForRead), Entity).Highlight()
        Next
    End Sub

    Public Sub Unhighlight(ByVal CurEdt As Editor, ByVal PrcLst As List(Of ObjectId))
        'Remove Highlight to Existing Objects
        For Each ObjLoc As Object In PrcLst
            CType(ObjLoc.GetObject(OpenMode.ForRead), Entity).Unhighlight()
        Next
    End Sub

    ''' <summary>
    ''' Collects text labels from the listed entities, skipping those on frozen layers; layers that
    ''' are only off still count. Needs an open transaction, and the progress meter advances once
    ''' per id whatever the type.
    ''' </summary>
    Public Function VisibleLabels(ByVal ChkLst As List(Of ObjectId)) As List(Of PntLabType)
        'Return List of All Visible Annotations
        VisibleLabels = New List(Of PntLabType)
        Dim LayOid As ObjectId = ActDbs.LayerTableId
        Dim LayObj As LayerTable = LayOid.GetObject(OpenMode.ForRead)
        ProgressInit(ActEdt, "Scanning Annotations: ", ChkLst.Count)
        For Each ChkOid As ObjectId In ChkLst
            ' Passing False for openErased means an erased id throws instead of being read.
            Dim CurEnt As Entity = ChkOid.GetObject(OpenMode.ForRead, False)
            LayOid = CurEnt.LayerId
            Dim LayAct As LayerTableRecord = LayOid.GetObject(OpenMode.ForRead)
            If Not LayAct.IsFrozen Then
                If TypeOf (CurEnt) Is BlockReference Then
                    Dim CurBlk As BlockReference = CType(CurEnt, BlockReference)
                    ' Each non-empty attribute becomes its own label at the attribute's position.
                    If CurBlk.AttributeCollection.Count > 0 Then
                        For Each AttOid As ObjectId In CurBlk.AttributeCollection
                            Dim AttRef As AttributeReference = CType(AttOid.GetObject(OpenMode.ForRead), AttributeReference)
                            If GenStrings.IsValid(AttRef.TextString) Then
                                Dim PntAnn As New PntLabType
                                PntAnn.LabOid = AttRef.ObjectId
                                PntAnn.PntLoc = AttRef.Position
                                PntAnn.LabStr = AttRef.TextString
                                VisibleLabels.Add(PntAnn)
                            End If
                        Next
                    End If
                ElseIf TypeOf (CurEnt) Is Leader Then
                    Dim CurLdr As Leader = CType(CurEnt, Leader)
                    ' A leader's annotation is used only when it is MText with text; the label
                    ' sits at the leader's start point.
                    Dim GscOid As ObjectId = CurLdr.Annotation
                    If GscOid.IsValid Then
                        Dim CurGsc As MText = TryCast(GscOid.GetObject(OpenMode.ForRead), MText)
                        If CurGsc IsNot Nothing AndAlso GenStrings.IsValid(CurGsc.Text) Then
                            Dim PntAnn As New PntLabType
                            PntAnn.LabOid = CurGsc.ObjectId
                            PntAnn.PntLoc = CurLdr.StartPoint
                            PntAnn.LabStr = CurGsc.Text
                            VisibleLabels.Add(PntAnn)
                        End If
                    End If
                ElseIf TypeOf (CurEnt) Is MLeader Then
                    Dim CurLdr As MLeader = CType(CurEnt, MLeader)
                    ' Only MLeaders with at least one leader line and MText content are read; line
                    ' breaks in the text become spaces.
                    If CurLdr.LeaderLineCount > 0 AndAlso CurLdr.ContentType = ContentType.MTextContent Then
                        ' The MText read from the MLeader is disposed when the block ends.
                        Using CurGsc As MText = CurLdr.MText
                            If GenStrings.IsValid(CurGsc.Text) Then
                                Dim PntAnn As New PntLabType
                                PntAnn.LabOid = ChkOid
                                PntAnn.LabStr = CurGsc.Text.Replace(vbCrLf, " ")
                                Try
                                    ' The position is the first vertex of leader 0, and the
                                    ' first vertex of the first listed leader line if that
                                    ' fails. The label is added even when the fallback
                                    ' throws as well.
                                    PntAnn.PntLoc = CurLdr.GetFirstVertex(0)
                                Catch ex As Autodesk.AutoCAD.Runtime.Exception
                                    PntAnn.PntLoc = CurLdr.GetFirstVertex(CInt(CurLdr.GetLeaderLineIndexes(CInt(CurLdr.GetLeaderIndexes()(0)))(0)))
                                Finally
                                    VisibleLabels.Add(PntAnn)
                                End Try
                            End If
                        End Using
                    End If
                ElseIf TypeOf (CurEnt) Is MText Then
                    Dim CurTxt As MText = CType(CurEnt, MText)
                    If GenStrings.IsValid(CurTxt.Text) Then
                        Dim PntAnn As New PntLabType
                        PntAnn.LabOid = CurTxt.ObjectId
                        ' The center of the text's extents is used instead of its Location, so the
                        ' attachment point makes no difference to where the label sits.
                        PntAnn.PntLoc = SupExtExtents3d.Center(CurTxt.GeometricExtents)
                        PntAnn.LabStr = CurTxt.Text
                        VisibleLabels.Add(PntAnn)
                    End If
                ElseIf TypeOf (CurEnt) Is DBText Then
                    Dim CurTxt As DBText = CType(CurEnt, DBText)
                    ' Single-line text is trimmed both for the emptiness test and for the stored
                    ' label.
                    If GenStrings.IsValid(CurTxt.TextString.Trim) Then
                        Dim PntAnn As New PntLabType
                        PntAnn.LabOid = CurTxt.ObjectId
                        PntAnn.PntLoc = SupExtExtents3d.Center(CurTxt.GeometricExtents)
                        PntAnn.LabStr = CurTxt.TextString.Trim
                        VisibleLabels.Add(PntAnn)
                    End If
                End If
            End If
            ProgressBump(ActEdt)
        Next
        ProgressStop(ActEdt)
    End Function

    ''' <summary>
    ''' Backslashes become forward slashes so the path works inside a LISP string; the load command
    ''' is queued and runs once the current command returns, not during this call.
    ''' </summary>
    Public Sub LoadLisp(ByVal FilNam As String)
        'Load a Lisp File
        If File.Exists(FilNam) Then
            'Open Temporary File and Insert Contents
            Dim CmdStr As String = "(load " & Chr(34) & FilNam.Replace("\", "/") & Chr(34) & ")" + vbCr
            DocumentManager.MdiActiveDocument.SendStringToExecute(CmdStr, False, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Writes the lines to "tempfile.lsp" in the temp folder, overwriting it on each call, then
    ''' queues a load of that file.
    ''' </summary>
    Public Sub LoadLisp(ByVal LspLst As List(Of String), Optional ByVal IncWrp As Boolean = True)
        'Execute Current List of Commands to AutoCAD
        'Create Temporary File and Add Lisp Calls
        Dim TmpLsp As String = Path.GetTempPath & "tempfile.lsp"
        Dim CmdStr As String
        Using WrtObj = New StreamWriter(TmpLsp, False, System.Text.Encoding.Default)
            ' The wrapper saves CMDECHO, turns echo off and opens an UNDO group so the whole batch
            ' undoes as one step; the closing lines end the group and restore the saved echo.
            If IncWrp = True Then
                WrtObj.WriteLine(";")
                WrtObj.WriteLine("; --- You may delete this temporary file !!!")
                WrtObj.WriteLine(";")
                WrtObj.WriteLine("(setq cmdecho (getvar " & Chr(34) & "CMDECHO" & Chr(34) & "))")
                WrtObj.WriteLine("(setvar " & Chr(34) & "CMDECHO" & Chr(34) & " 0)")
                WrtObj.WriteLine("(command " & Chr(34) & "_.UNDO" & Chr(34) & " " & Chr(34) & "_G" & Chr(34) & ")")
            End If
            For Each LspStr As String In LspLst
                WrtObj.WriteLine(LspStr)
            Next
            If IncWrp = True Then
                WrtObj.WriteLine("(command " & Chr(34) & "_.UNDO" & Chr(34) & " " & Chr(34) & "_E" & Chr(34) & ")")
                WrtObj.WriteLine("(setvar " & Chr(34) & "CMDECHO" & Chr(34) & " cmdecho)")
                ' The final (princ) keeps the load from echoing its last return value.
                WrtObj.WriteLine("(princ)")
            End If
            WrtObj.Close()
        End Using
        'Submit the File to LISP
        CmdStr = "(load " & Chr(34) & TmpLsp.Replace("\", "/") & Chr(34) & ")" + vbCr
        DocumentManager.MdiActiveDocument.SendStringToExecute(CmdStr, False, True, False)
    End Sub

    ''' <summary>
    ''' Prints the choices numbered from "01.", then asks for a positive integer with 1 as default;
    ''' a reply k refers to ShoLst(k−1).
    ''' </summary>
    Public Function ListSelect(ByVal CurEdt As Editor, ByVal ShoLst As List(Of String), Optional ByVal ShoPmt As String = "Enter Choice") As PromptIntegerResult
        'Prompt User for List Selection
        Dim CurVal As Integer
        EchoString(ActEdt, vbLf)
        CurVal = 0
        For Each LinTxt As String In ShoLst
            EchoString(ActEdt, Format(CurVal + 1, "00") & ". " & LinTxt)
            CurVal = CurVal + 1
        Next
        Dim IntOpt As New PromptIntegerOptions("DS> " & ShoPmt & ":")
        IntOpt.AllowZero = False
        IntOpt.AllowNegative = False
        IntOpt.DefaultValue = 1
        IntOpt.UseDefaultValue = True
        ListSelect = ActEdt.GetInteger(IntOpt)
    End Function

    ''' <summary>
    ''' Counts the ids in model space inside a borrowed or temporary transaction; a temporary one is
    ''' disposed without commit, which is harmless since nothing is changed.
    ''' </summary>
    Public Function ModelCount(ByVal CurEdt As Editor) As UInt32
        'Get Entity Count in Current Model
        ModelCount = 0
        TransPush(ActEdt)
        Dim MapBrt As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
        For Each EntOid As ObjectId In MapBrt
            ModelCount = ModelCount + 1
        Next
        TransPop(ActEdt)
    End Function

    ''' <summary>
    ''' Untitled drawings have no folder of their own, so the user's documents folder plus a
    ''' separator is returned instead.
    ''' </summary>
    Public Function Prefix(ByVal CurEdt As Editor) As String
        'Returns Current Drawing Path or Documents Folder
        Prefix = ""
        If Application.GetSystemVariable("DWGTITLED") = 1 Then
            Prefix = Application.GetSystemVariable("DWGPREFIX")
        Else
            Prefix = Application.GetSystemVariable("MYDOCUMENTSPREFIX") & "\"
        End If
    End Function

    ''' <summary>
    ''' The key is relative to HKEY_LOCAL_MACHINE; EnginePath opens it there.
    ''' </summary>
    Public Function ProductKeyFull(ByVal CurEdt As Editor) As String
        'Get Current Product Full Registry Path
        ProductKeyFull = HostApplicationServices.Current.MachineRegistryProductRootKey
    End Function

    Public Function ProductName(ByVal CurEdt As Editor) As String
        'Get Current Product Name
        ProductName = "AutoCAD"
    End Function

    ''' <summary>
    ''' Reads three numeric groups from _PKSER at positions 0–2, 5–8 and 9–12 and returns the first
    ''' plus the absolute difference of the other two; groups of 100, 50 and 30 give 120. The serial
    ''' must be at least 13 characters long.
    ''' </summary>
    Public Function ProductCode(ByVal CurEdt As Editor) As Integer
        'Get Current Product Code
        Dim LocSer As String = Application.GetSystemVariable("_PKSER")
        Dim LocFlg As Integer = GenStrings.ToInteger(LocSer.Substring(0, 3))
        Dim LocBeg As Integer = GenStrings.ToInteger(LocSer.Substring(5, 4))
        Dim LocLas As Integer = GenStrings.ToInteger(LocSer.Substring(9, 4))
        If LocBeg > LocLas Then
            ProductCode = LocBeg - LocLas + LocFlg
        Else
            ProductCode = LocLas - LocBeg + LocFlg
        End If
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function ProductType(ByVal CurEdt As Editor) As ProductEnum
        'Returns the Product Type
        ProductType = ProductEnum.AutoCAD
    End Function

    ''' <summary>
    ''' Converts APERTURE, in pixels, to drawing units at the current zoom.
    ''' </summary>
    Public Function PickSize(ByVal CurEdt As Editor) As Double
        'Converts the Aperture to Pixels - Used for Selection
        'Returns the Size of the Pixel and Aperture in Drawing Units
        'Used with Point3d.PntIncludeTest
        PickSize = PixelUnits(Application.GetSystemVariable("APERTURE"))
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Sub ProgressInit(ByVal CurEdt As Editor, ByVal Prompt As String, ByVal CtrQty As Long)
        'Initialize A ProgressMeter Object
        AcdPrg = New ProgressMeter
        ' SetLimit gives the number of ProgressBump calls that fill the meter.
        AcdPrg.Start(Prompt)
        AcdPrg.SetLimit(CtrQty)
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Sub ProgressBump(ByVal CurEdt As Editor)
        'Bump Progress Meter
        AcdPrg.MeterProgress()
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Sub ProgressStop(ByVal CurEdt As Editor)
        'Destroy the Progress Meter Object
        AcdPrg.Stop()
        ' The meter is stopped, disposed and cleared, so a new ProgressInit is needed before the
        ' next bump.
        AcdPrg.Dispose()
        AcdPrg = Nothing
    End Sub

    ''' <summary>
    ''' Sends a point to the running command as typed input, in the form that command accepts: X,Y,Z
    ''' for 3DPOLY, X,Y then Z as two entries for feature lines, X,Y for MLINE and PLINE. Other
    ''' commands or an invalid point return False.
    ''' </summary>
    Public Function PumpPntString(ByVal CurEdt As Editor, ByVal PrcPnt As Point3d) As Boolean
        'On Sloppy Commands and Entities - Pumps Values to Command Line
        PumpPntString = False
        Dim WrkStr As String = Application.GetSystemVariable("CMDNAMES").ToString.ToUpper
        If SupExtPoint3d.IsValid(PrcPnt) = True Then
            Dim CurStr As String = ""
            If WrkStr.StartsWith("3DPOLY") Then
                CurStr = SupExtPoint3d.ToStringXYZ(PrcPnt, "") & vbCr
            ElseIf WrkStr.StartsWith("AECCDRAWFEATURELINE") Then
                ' Invariant culture keeps a period as the decimal mark whatever the system locale.
                CurStr = SupExtPoint3d.ToStringXY(PrcPnt, "") & vbCr & PrcPnt.Z.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCr
            ElseIf WrkStr.StartsWith("MLINE") Then
                CurStr = SupExtPoint3d.ToStringXY(PrcPnt, "") & vbCr
            ElseIf WrkStr.StartsWith("PLINE") Then
                CurStr = SupExtPoint3d.ToStringXY(PrcPnt, "") & vbCr
            End If
            If GenStrings.IsValid(CurStr) Then
                ' Sent through SendStringToExecute, so the input is queued and echoed rather than
                ' applied immediately.
                SendCommand(ActEdt, CurStr, False, True, True)
                PumpPntString = True
            End If
        End If
    End Function

    Public Sub PurgeAll(ByVal CurEdt As Editor)
        'Purge the Current Drawing
        Application.AcadApplication.ActiveDocument.PurgeAll()
    End Sub

    ''' <summary>
    ''' With Name left Nothing the call applies to the screen rather than a single entity.
    ''' </summary>
    Public Sub Redraw(ByVal CurEdt As Editor, Optional ByVal Name As Long() = Nothing, Optional ByVal Mode As Integer = 1)
        'Refresh an Object for specified Entity
        acedRedraw(Name, Mode)
    End Sub

    ''' <summary>
    ''' The document lock lets this run from a modeless form; graphics are queued and flushed inside
    ''' a transaction, then the screen updates.
    ''' </summary>
    Public Sub Refresh(ByVal CurEdt As Editor)
        'Refresh Screen
        Using ActDoc.LockDocument()
            ActDoc.TransactionManager.EnableGraphicsFlush(True)
            Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
                ActDoc.TransactionManager.QueueForGraphicsFlush()
                ActDoc.TransactionManager.FlushGraphics()
                ActDoc.Editor.UpdateScreen()
                CurTrn.Commit()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Runs the command described by the result buffer and returns the native status code.
    ''' </summary>
    Public Function RunCommand(ByVal ResBuf As ResultBuffer) As Integer
        'Deprecated ObjectARX Function to Run Command
        RunCommand = acedCmdS(ResBuf.UnmanagedObject)
    End Function

    ''' <summary>
    ''' Looks the document up in the COM collection by file name only, so the folder part of DwgNam
    ''' is ignored; only runtime exceptions from the platform become False, others reach the caller.
    ''' </summary>
    Public Function Save(ByVal CurEdt As Editor, ByVal DwgNam As String) As Boolean
        'Save Current Object
        Save = False
        Try
            GetObject(ComAppString(ActEdt)).Documents(Path.GetFileName(DwgNam)).Save()
            Save = True
        Catch ex As Autodesk.AutoCAD.Runtime.Exception
            Save = False
        End Try
    End Function

    ''' <summary>
    ''' Saves only titled drawings with unsaved changes (DBMOD above 0) and returns how many were
    ''' saved.
    ''' </summary>
    Public Function SaveAll(ByVal CurEdt As Editor) As Integer
        'Save All Open Objects
        SaveAll = 0
        Dim AcdApp As Object = GetObject(ComAppString(ActEdt))
        For Each AcdDwg In AcdApp.Documents
            If AcdDwg.GetVariable("DwgTitled") = 1 Then
                If AcdDwg.GetVariable("DBMOD") > 0 Then
                    AcdDwg.Save()
                    SaveAll = SaveAll + 1
                End If
            End If
        Next
        AcdApp = Nothing
    End Function

    ''' <summary>
    ''' Maps the major version to its native format year, e.g. major 23 gives "2018"; majors outside
    ''' 17 to 25 give an empty string.
    ''' </summary>
    Public Function SaveFormat(ByVal CurEdt As Editor) As String
        'Returns the Binary Save Format Code (2007, 2010, 2013, 2018, etc.)
        SaveFormat = ""
        Select Case Application.Version.Major
            Case 17
                SaveFormat = "2007"
            Case 18
                SaveFormat = "2010"
            Case 19
                SaveFormat = "2013"
            Case 20
                SaveFormat = "2013"
            Case 21
                SaveFormat = "2013"
            Case 22
                SaveFormat = "2018"
            Case 23
                SaveFormat = "2018"
            Case 24
                SaveFormat = "2018"
            Case 25
                SaveFormat = "2018"
        End Select
    End Function

    ''' <summary>
    ''' Every version lists "2000", "2004" and "2007"; majors 18 to 25 add the newer years, and any
    ''' other major leaves just those three.
    ''' </summary>
    Public Function SaveFormats(ByVal CurEdt As Editor) As List(Of String)
        'Returns a List of valid Save Formats for Current Version
        'By Default the 2000 , 2004 and 2007 Formats are Available
        SaveFormats = New List(Of String)(New String() {"2000", "2004", "2007"})
        Select Case Application.Version.Major
            Case 18
                SaveFormats.AddRange(New String() {"2010"})
            Case 19
                SaveFormats.AddRange(New String() {"2010", "2013"})
            Case 20
                SaveFormats.AddRange(New String() {"2010", "2013"})
            Case 21
                SaveFormats.AddRange(New String() {"2010", "2013"})
            Case 22
                SaveFormats.AddRange(New String() {"2010", "2013", "2018"})
            Case 23
                SaveFormats.AddRange(New String() {"2010", "2013", "2018"})
            Case 24
                SaveFormats.AddRange(New String() {"2010", "2013", "2018"})
            Case 25
                SaveFormats.AddRange(New String() {"2010", "2013", "2018"})
        End Select
    End Function

    ''' <summary>
    ''' The arguments pass straight to SendStringToExecute: activate, wrap up an inactive document
    ''' and echo; the string runs after the current command returns.
    ''' </summary>
    Public Sub SendCommand(ByVal CurEdt As Editor, ByVal ComStr As String, ByVal ActApp As Boolean, ByVal WrpDoc As Boolean, ByVal CmdEch As Boolean)
        'Sends the Requested Command to the Application
        DocumentManager.MdiActiveDocument.SendStringToExecute(ComStr, ActApp, WrpDoc, CmdEch)
    End Sub

    Public Sub ShowPrompt(ByVal CurEdt As Editor)
        'Puts the Command Prompt
        PostCommandPrompt()
    End Sub

    Public Sub ShowTextScreen(ByVal CurEdt As Editor)
        'Shows the Text Screen
        ShowHideTextWindow(True)
    End Sub

    ''' <summary>
    ''' SetImpliedSelection makes the ids the pickfirst set and SelectImplied takes it up, so the
    ''' next command sees them as already selected.
    ''' </summary>
    Public Sub SetSelection(ByVal CurEdt As Editor, ByVal OidLst As List(Of ObjectId))
        'Implies Selection of Entities
        ActEdt.SetImpliedSelection(SelectionSet.FromObjectIds(OidLst.ToArray))
        ActEdt.SelectImplied()
        ActEdt.UpdateScreen()
        GenSystem.DoEvents()
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Sub SetStatus(ByVal CurEdt As Editor, Optional ByVal StrVal As String = "")
        'Updates the System Variable for the Status Bar Message
        Application.SetSystemVariable("MODEMACRO", StrVal)
    End Sub

    ''' <summary>
    ''' Appends the folder when the support path does not already contain it, compared
    ''' case-insensitively as a substring; the result is True either way.
    ''' </summary>
    Public Function SupportPathAdd(ByVal CurEdt As Editor, ByVal PthStr As String) As Boolean
        'Checks for Required Template and Adds to Search Path
        SupportPathAdd = False
        Dim CurPth As String = SupportPath(ActEdt)
        If CurPth.ToUpper.Contains(PthStr.ToUpper) = False Then
            ' A separator is added only when the current path does not already end with one.
            CurPth = CurPth & IIf(CurPth.EndsWith(";") = False, ";", "")
            CurPth = CurPth & PthStr
            Application.Preferences.Files.SupportPath = CurPth
            SupportPathAdd = True
        Else
            SupportPathAdd = True
        End If
    End Function

    ''' <summary>
    ''' Trailing semicolons are removed so splitting gives no empty last entries; "A;B;;" becomes
    ''' "A;B".
    ''' </summary>
    Public Function SupportPath(ByVal CurEdt As Editor) As String
        'Return Complete Semicolon Delimited String of all the Support Paths
        SupportPath = Application.GetSystemVariable("ACADPREFIX")
        While SupportPath.EndsWith(";")
            SupportPath = SupportPath.Substring(0, SupportPath.Length - 1)
        End While
    End Function

    Public Function SupportPaths(ByVal CurEdt As Editor) As List(Of String)
        'Return List of Available Paths Searched
        SupportPaths = New List(Of String)(SupportPath(CurEdt).Split(";"))
    End Function

    Public Function TextFill(ByVal CurEdt As Editor) As Boolean
        'Return the Multiline Text Flag
        TextFill = GenStrings.ToBoolean(Application.GetSystemVariable("TEXTFILL").ToString)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function TextSize(ByVal CurEdt As Editor) As Double
        'Return Character Height for AutoCAD Use
        TextSize = Application.GetSystemVariable("TEXTSIZE")
    End Function

    Public Function Titled(ByVal CurEdt As Editor) As Boolean
        'Returns if Current Session is saved to a File
        Titled = False
        ' DWGTITLED is 1 once the drawing has been saved to or opened from a file.
        If Application.GetSystemVariable("DWGTITLED") = 1 Then Titled = True
    End Function

    ''' <summary>
    ''' Commits only a transaction TransPush started; a borrowed top transaction is left for its
    ''' owner to end.
    ''' </summary>
    Public Sub TransCommit(ByVal CurEdt As Editor)
        'Commits the Top Transaction
        If NewTrn Then UseTrn.Commit()
    End Sub

    ''' <summary>
    ''' Reuses the caller's top transaction when there is one and only starts its own otherwise; a
    ''' second TransPush before TransPop finds that transaction as top and leaves NewTrn True, so
    ''' one TransPop still disposes it.
    ''' </summary>
    Public Sub TransPush(ByVal CurEdt As Editor)
        'Returns Top Level Transaction
        Dim DbsObj As Database = DocumentManager.MdiActiveDocument.Database
        UseTrn = DbsObj.TransactionManager.TopTransaction
        If UseTrn Is Nothing Then
            UseTrn = DbsObj.TransactionManager.StartTransaction()
            NewTrn = True
        End If
    End Sub

    ''' <summary>
    ''' Disposing without TransCommit aborts any changes made in the started transaction; NewTrn is
    ''' reset in every case.
    ''' </summary>
    Public Sub TransPop(ByVal CurEdt As Editor)
        'Disposes New Transactions
        If NewTrn Then
            UseTrn.Dispose()
            UseTrn = Nothing
        End If
        NewTrn = False
    End Sub

    'Transform Matrix
    Function DCS2WCS(ByVal VptObj As Viewport) As Matrix3d
        'Floating Viewport
        DCS2WCS = Matrix3d.Rotation(-VptObj.TwistAngle, VptObj.ViewDirection, VptObj.ViewTarget) _
         * Matrix3d.Displacement(VptObj.ViewTarget.GetAsVector()) _
         * Matrix3d.PlaneToWorld(VptObj.ViewDirection)
    End Function
    ''' <summary>
    ''' The inverse of DCS2WCS: the same three steps with negated values, applied in reverse order.
    ''' </summary>
    Function WCS2DCS(ByVal VptObj As Viewport) As Matrix3d
        'Floating Viewport
        WCS2DCS = Matrix3d.WorldToPlane(VptObj.ViewDirection) _
         * Matrix3d.Displacement(VptObj.ViewTarget.GetAsVector().Negate()) _
         * Matrix3d.Rotation(VptObj.TwistAngle, VptObj.ViewDirection, VptObj.ViewTarget)
    End Function
    ''' <summary>
    ''' Matrices apply right to left: the view center is shifted onto the viewport's paper center,
    ''' then scaled by CustomScale around that center.
    ''' </summary>
    Function DCS2PSDCS(ByVal VptObj As Viewport) As Matrix3d
        'Paper Space
        DCS2PSDCS = Matrix3d.Scaling(VptObj.CustomScale, VptObj.CenterPoint) _
         * Matrix3d.Displacement(SupExtPoint2d.To3D(VptObj.ViewCenter).GetVectorTo(VptObj.CenterPoint))
    End Function
    ''' <summary>
    ''' The inverse of DCS2PSDCS: unscale by 1/CustomScale around the paper center, then shift back
    ''' to the view center.
    ''' </summary>
    Function PSDCS2DCS(ByVal VptObj As Viewport) As Matrix3d
        'Paper Space
        PSDCS2DCS = Matrix3d.Displacement(VptObj.CenterPoint.GetVectorTo(SupExtPoint2d.To3D(VptObj.ViewCenter))) _
         * Matrix3d.Scaling(1 / VptObj.CustomScale, VptObj.CenterPoint)
    End Function

    ''' <summary>
    ''' Two acedTrans calls, the second taking the first's output in place; the Z slot starts at 0
    ''' and the result keeps Z 0.
    ''' </summary>
    Function TransPaperToModel(ByVal CurEdt As Editor, ByVal PapPnt As Point3d) As Point3d
        'Convert A Point from Paper Space to Model
        Dim PntLoc(2) As Double
        PntLoc(0) = PapPnt.X
        PntLoc(1) = PapPnt.Y
        Dim RbsDcs As New ResultBuffer(New TypedValue(5003, 3))
        Dim RbsUcs As New ResultBuffer(New TypedValue(5003, 2))
        acedTrans(PntLoc, RbsDcs.UnmanagedObject, RbsUcs.UnmanagedObject, 0, PntLoc)
        Dim RbsWcs As New ResultBuffer(New TypedValue(5003, 0))
        acedTrans(PntLoc, RbsUcs.UnmanagedObject, RbsWcs.UnmanagedObject, 0, PntLoc)
        TransPaperToModel = New Point3d(PntLoc(0), PntLoc(1), 0)
    End Function

    ''' <summary>
    ''' CurrentUserCoordinateSystem maps UCS to world, so its inverse takes world points into the
    ''' UCS.
    ''' </summary>
    Public Function TransformWCStoUCS(ByVal WCSPnt As Point3d) As Point3d
        '    The WorldToUCS matrix is the inverse of the UCSToWorld one
        Dim WCStoUCS As Matrix3d = Application.DocumentManager.MdiActiveDocument.Editor.CurrentUserCoordinateSystem.Inverse()
        'Now transform your point by the world-to-ucs matrix
        Return WCSPnt.TransformBy(WCStoUCS)
    End Function

    ''' <summary>
    ''' Multiplying by the UCS matrix maps UCS coordinates to world ones; with the UCS moved to
    ''' (10,0,0), the point (1,1,0) becomes (11,1,0).
    ''' </summary>
    Public Function TransformUCStoWCS(ByVal UCSPnt As Point3d) As Point3d
        'Transform a Selected Point to the current UCS
        Dim UCSOrigin As Matrix3d = Application.DocumentManager.MdiActiveDocument.Editor.CurrentUserCoordinateSystem
        Return UCSPnt.TransformBy(UCSOrigin)
    End Function

    ''' <summary>
    ''' Same transform as TransformUCStoWCS, using the passed editor instead of the active one.
    ''' </summary>
    Public Function ConvertUCS2WCS(ByVal CurEdt As Editor, ByVal CnvPnt As Point3d) As Point3d
        'Converts the User Coordinate System to World Coordinate System
        ConvertUCS2WCS = CnvPnt.TransformBy(CurEdt.CurrentUserCoordinateSystem)
    End Function

    Public Function ConvertWCS2UCS(ByVal CurEdt As Editor, ByVal CnvPnt As Point3d) As Point3d
        'Converts the World Coordinate System to User Coordinate System
        ConvertWCS2UCS = CnvPnt.TransformBy(CurEdt.CurrentUserCoordinateSystem.Inverse)
    End Function

    Public Function InsUnits(ByVal CurEdt As Editor) As Integer
        'Returns the Current Drawing Insert Units Value
        InsUnits = Application.GetSystemVariable("INSUNITS")
    End Function

    ''' <summary>
    ''' Rejects any name containing one of the listed characters; an empty name contains none and
    ''' passes.
    ''' </summary>
    Public Function ValidName(ByVal CurEdt As Editor, ByVal ChkNam As String) As Boolean
        'Used to verify correct Layer/Block names from characters
        ValidName = True
        Dim ChkLst As List(Of String) = New List(Of String)(New String() {"\", "<", ">", "/", "?", Chr(34), ":", ";", "*", "|", ",", "=", "`"})
        For Each ChkChr As String In ChkLst
            If ChkNam.Contains(ChkChr) Then
                ValidName = False
                Exit Function
            End If
        Next
    End Function

    Public Function VersionTrue(ByVal CurEdt As Editor) As System.Version
        'Return Version as System.Version
        VersionTrue = Application.Version
    End Function

    ''' <summary>
    ''' Adds a tenth of the minor number to the major, so 24.1 comes out as 24.1; the result is
    ''' compared with thresholds such as 19 in ImageFormats.
    ''' </summary>
    Public Function VersionNum(ByVal CurEdt As Editor) As Single
        'Return Current Version As Single
        Dim ProVer As Version = Application.Version
        Dim FirVer As Single = ProVer.Major
        Dim SecVer As Single = ProVer.Minor * 0.1
        VersionNum = Math.Round(FirVer + SecVer, 2)
    End Function

    ''' <summary>
    ''' Built from the main window's device-independent position and size, as FormCenter uses it.
    ''' </summary>
    Public Function WindowsRect(ByVal CurEdt As Editor) As Drawing.Rectangle
        'Return the Size and Position of the Main Window String
        Dim WinTop As Integer = Application.MainWindow.DeviceIndependentLocation.Y
        Dim WinLef As Integer = Application.MainWindow.DeviceIndependentLocation.X
        Dim WinWid As Integer = Application.MainWindow.DeviceIndependentSize.Width
        Dim WinHei As Integer = Application.MainWindow.DeviceIndependentSize.Height
        WindowsRect = New Drawing.Rectangle(WinLef, WinTop, WinWid, WinHei)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Sub WipeoutFrames(ByVal CurEdt As Editor, ByVal UseVal As Boolean)
        'Set the Boarders on the Wipeouts
        If UseVal = True Then
            Application.SetSystemVariable("WIPEOUTFRAME", 1)
        Else
            Application.SetSystemVariable("WIPEOUTFRAME", 0)
        End If
    End Sub

    ''' <summary>
    ''' Erases every entity carrying xdata for AppNam, not just the xdata, and returns WrkLst minus
    ''' the erased ids; with {a,b,c} where b holds the xdata, b is erased and {a,c} is returned. An
    ''' unregistered AppNam returns an empty list.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function XdataDelete(ByVal CurEdt As Editor, ByVal AppNam As String, ByVal WrkLst As List(Of ObjectId)) As List(Of ObjectId)
        'Searches active drawing for this string, then removes it
        XdataDelete = New List(Of ObjectId)
        If HasAppId(ActDbs, AppNam) = True Then
            If WrkLst Is Nothing = False Then XdataDelete.AddRange(WrkLst.ToArray)
            Dim FltTyp As New List(Of TypedValue)
            FltTyp.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, AppNam))
            Dim SelFlt As New SelectionFilter(FltTyp.ToArray)
            Dim SelRes As PromptSelectionResult = ActEdt.SelectAll(SelFlt)
            ' SelectAll gives no value when nothing matches, so nothing is erased.
            If Not SelRes.Value Is Nothing Then
                ObjectErase(ActDbs, SelRes.Value.GetObjectIds)
                For Each RemOid In SelRes.Value.GetObjectIds
                    XdataDelete.Remove(RemOid)
                Next
            End If
        End If
    End Function

    Public Sub ZoomAll(ByVal CurEdt As Editor)
        'Perform a Zoom All
        Application.AcadApplication.ZoomAll()
    End Sub

    Public Sub ZoomCenter(ByVal CurEdt As Editor, ByVal CenPnt As Point3d, Optional ByVal SclFac As Double = 0)
        'Perform a Zoom Centered on the CenPnt
        If SclFac = 0 Then SclFac = Application.GetSystemVariable("VIEWSIZE")
        Application.AcadApplication.ZoomCenter(New Double() {CenPnt.X, CenPnt.Y, 0}, SclFac)
    End Sub

    Public Sub ZoomExtents(ByVal CurEdt As Editor)
        'Perform a Zoom Extents in Current Drawing
        Application.AcadApplication.ZoomExtents()
    End Sub

    Public Sub ZoomObjects(ByVal CurEdt As Editor, ByVal OidLst As List(Of ObjectId))
        'Zoom to a list of object ids
        Dim DwgExt As New Extents3d
        Dim HasExt As Boolean = False
        ' Ids that fail to open are reported on the command line and skipped; the rest are joined
        ' into one extent, which is zoomed with 5% padding.
        For Each EntOid As ObjectId In OidLst
            Try
                Dim CurObj As Entity = EntOid.GetObject(OpenMode.ForRead)
                If HasExt Then
                    DwgExt.AddExtents(CurObj.GeometricExtents)
                Else
                    DwgExt = CurObj.GeometricExtents
                    HasExt = True
                End If
            Catch ex As Autodesk.AutoCAD.Runtime.Exception
                If EntOid.IsNull Then
                    EchoString(ActEdt, "DS > Object is null")
                Else
                    EchoString(ActEdt, "DS > Object handle " + EntOid.Handle.ToString)
                End If
            End Try
        Next
        ZoomWindow(ActEdt, DwgExt.MinPoint, DwgExt.MaxPoint, 0.05)
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Sub ZoomPrevious(ByVal CurEdt As Editor)
        'Perform a Zoom Prev
        Application.AcadApplication.ZoomPrevious()
    End Sub

    ''' <summary>
    ''' Pads each side by PadPer times the box size; (0,0)–(100,50) with 0.05 becomes
    ''' (−5,−2.5)–(105,52.5). CorPt1 has to be the lower-left corner for the padding to enlarge the
    ''' window.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub ZoomWindow(ByVal CurEdt As Editor, ByVal CorPt1 As Point3d, ByVal CorPt2 As Point3d, Optional ByVal PadPer As Single = 0)
        'Perform a Zoom Extents or Window in Current Drawing
        Dim MinPnt1 As Double = CorPt1.X - (CorPt2.X - CorPt1.X) * PadPer
        Dim MinPnt2 As Double = CorPt1.Y - (CorPt2.Y - CorPt1.Y) * PadPer
        Dim MaxPnt1 As Double = CorPt2.X + (CorPt2.X - CorPt1.X) * PadPer
        Dim MaxPnt2 As Double = CorPt2.Y + (CorPt2.Y - CorPt1.Y) * PadPer
        Application.AcadApplication.ZoomWindow(New Double() {MinPnt1, MinPnt2, 0}, New Double() {MaxPnt1, MaxPnt2, 0})
    End Sub

    ''' <summary>
    ''' VIEWSIZE over the viewport's pixel height gives drawing units per pixel; VIEWSIZE 200 and
    ''' height 800 give 0.25, so 10 pixels become 2.5 units.
    ''' </summary>
    Function PixelUnits(ByVal NumPix As Integer) As Double
        'Return the Pixel Resolution in Drawing Units
        Dim ScaPix As Point2d = Application.GetSystemVariable("SCREENSIZE")
        PixelUnits = Application.GetSystemVariable("VIEWSIZE") / ScaPix.Y * NumPix
    End Function

    ''' <summary>
    ''' The layers of the editor's drawing that are locked.
    ''' </summary>
    Public Function LockedLayers(ByVal CurEdt As Editor) As List(Of ObjectId)
        Dim LayLst As New List(Of ObjectId)
        ' Uses its own transaction on the editor's document, so it needs no caller transaction and
        ' returns ids that stay valid after it ends.
        Using AcTrn As Transaction = CurEdt.Document.Database.TransactionManager.StartTransaction
            Dim LayTbl As LayerTable = AcTrn.GetObject(CurEdt.Document.Database.LayerTableId, OpenMode.ForRead)
            For Each LayOid As ObjectId In LayTbl
                Dim LayRec As LayerTableRecord = AcTrn.GetObject(LayOid, OpenMode.ForRead)
                If LayRec.IsLocked Then LayLst.Add(LayOid)
            Next
            ' Nothing was changed, so the commit simply ends the transaction.
            AcTrn.Commit()
        End Using
        Return LayLst
    End Function

End Module
