' Provides four AutoCAD commands that move geometry between the drawing and outside files.
' ExportHtml turns selected entities into an HTML page whose script draws them on a 2D canvas,
' scaling drawing coordinates to the browser window. FileExtents reads chosen data files only to
' measure their extents and draws one labelled tile box per file, then zooms to the tiles.
' ImportIFC makes two passes over an IFC text file: it first sorts records into point, point-list
' and raw-text dictionaries, then resolves colours, loops, polylines and triangle sets into
' IfcObject values and adds polylines and faces to model space. TrimbleFXL reads an FXL XML file
' into layers and into blocks built from arc and line components, then reports counts.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Public Module GenFileUtils

    ''' <summary>
    ''' Brackets the export with AppCommand.UpdatePush and UpdatePop; a cancelled selection, a
    ''' cancelled save dialog or an empty result all fall through to the pop at the end.
    ''' </summary>
    Public Sub ExportHtml()

        SetCommandHelp(ActEdt, $"")

        AppCommand.UpdatePush()

        '*** Get selection set
        Dim mTvs As New List(Of TypedValue) From {
            New TypedValue(DxfCode.Start, Supported)
        }
        ' The filter keeps only entities whose DXF start code matches the Supported pattern.
        Dim mSsFl As New SelectionFilter(mTvs.ToArray)
        Dim mSsPr As PromptSelectionResult = ActEdt.GetSelection(mSsFl)

        If mSsPr.Status = PromptStatus.OK Then

            '*** Set default file name
            Dim mFlNam As String = "D:\Temp\Output.htm"

            '*** Prompt user for selected filename
            If Not Debugger.IsAttached Then
                ' Cancelling the dialog sets the name empty, which is meant to fail the IsValid
                ' test below and end the command without writing anything; under a debugger the
                ' fixed path is used and no dialog is shown.
                Dim mSvFlDlg As New SaveFileDialog
                mSvFlDlg.Filter = "Hypertext Markup Files (*.htm)|*.htm"
                mSvFlDlg.Title = "Specify Output File"
                mSvFlDlg.FileName = Path.ChangeExtension(DwgFull(ActEdt), ".htm")
                If mSvFlDlg.ShowDialog = DialogResult.OK Then
                    mFlNam = mSvFlDlg.FileName
                Else
                    mFlNam = ""
                End If
                mSvFlDlg.Dispose()
            Else
                mFlNam = "D:\Temp\Output.htm"
            End If

            If mFlNam.IsValid Then

                Dim mGrfInfLst As New List(Of GraphicInfo)

                '*** Compile selected objects
                Dim mObjIdLst As New List(Of ObjectId)(mSsPr.Value.GetObjectIds)
                ' Entities are only read, so the transaction is disposed without a commit;
                ' ToGraphics may return several GraphicInfo items for one entity, and all of them
                ' are gathered into one flat list before any output is written.
                Using mTrans = ActDbs.TransactionManager.StartTransaction
                    For Each mObjId In mObjIdLst
                        Dim mLclLst = ToGraphics(mObjId.GetObject(OpenMode.ForRead))
                        mGrfInfLst.AddRange(mLclLst)
                    Next
                End Using

                '*** Get extents to get page ratio
                If mGrfInfLst.Count > 0 Then
                    ' The grown extents drive every coordinate below, so all drawn points map
                    ' inside the canvas with a border of half the text size.
                    Dim mExtPnt As Extents3d = ObjectExtract.Extents(mGrfInfLst)
                    mExtPnt = mExtPnt.ExpandBy(TextSize(ActEdt) * 0.5)
                    Dim mHgtVal As Double = mExtPnt.Height
                    Dim mWidVal As Double = mExtPnt.Width
                    ' The ratio sets the canvas height from its width: extents of 200 wide by 100
                    ' high give 0.5, so the page writes hgt = wid * 0.5 * 0.97. A zero width would
                    ' make the ratio and every X fraction divide by zero.
                    Dim mHwRat As Double = mHgtVal / mWidVal
                    ' Margin is 2.5 percent of the smaller side; for the 200 by 100 extents it is
                    ' 2.5 drawing units.
                    Dim mMrjVal As Double = Math.Min(mHgtVal, mWidVal) * 0.025

                    Dim mDefCol As Color = BackColor(ActEdt)
                    Dim mEmpCol As Color = Color.Empty

                    '*** Write objects to HTML file
                    Using mStrWtr As New StreamWriter(mFlNam, False, Encoding.Default)
                        mStrWtr.WriteLine("<html>")
                        mStrWtr.WriteLine("<body>")
                        mStrWtr.WriteLine("<canvas id='AlreMex'>")
                        mStrWtr.WriteLine("<script>")
                        mStrWtr.WriteLine("var c = document.getElementById('AlreMex');")
                        mStrWtr.WriteLine("var ctx = c.getContext('2d');")
                        ' The script sizes the canvas to 97 percent of the window width at load
                        ' time, and every point is written as a fraction of wid and hgt, so the
                        ' drawing rescales to whatever window opens it.
                        mStrWtr.WriteLine("wid = window.innerWidth * 0.97;")
                        ' Invariant culture keeps a dot as the decimal separator, which JavaScript
                        ' needs whatever the user's regional settings are.
                        mStrWtr.WriteLine("hgt = wid * " & mHwRat.ToString(CultureInfo.InvariantCulture) & " * 0.97;")
                        mStrWtr.WriteLine("ctx.canvas.width = wid;")
                        mStrWtr.WriteLine("ctx.canvas.height = hgt;")
                        ' Paints the whole canvas in the editor background colour before any
                        ' object is drawn, so later fills appear on top of it.
                        mStrWtr.WriteLine("ctx.fillStyle = '#" & mDefCol.ToHexSix & "';")
                        mStrWtr.WriteLine("ctx.fillRect(0, 0, c.width, c.height);")

                        For Each mGrfObj In mGrfInfLst
                            Dim mBdrCol = mGrfObj.BdrCol
                            Dim mFilCol = mGrfObj.FilCol

                            ' Region objects draw every loop in PriCol and SecCol as subpaths of
                            ' one path, so a single fill and stroke cover all of them; other
                            ' objects draw their one PntLst.
                            If mGrfObj.RegAct Then
                                mStrWtr.WriteLine("ctx.beginPath();")

                                For Each mPntLst In mGrfObj.PriCol
                                    For mInd = 0 To mPntLst.Count - 1
                                        Dim mPthStr = CStr(IIf(mInd = 0, "move", "line"))
                                        ' X maps to |(X + margin - minX) / width| * 0.95, and Y is
                                        ' flipped because canvas Y grows downward: |(maxY - (Y -
                                        ' margin)) / height| * 0.95. With extents (0,0)-(200,100)
                                        ' and margin 2.5, the point (97.5, 52.5) gives
                                        ' (100/200)*0.95 and (50/100)*0.95, both written as
                                        ' 0.4750.
                                        Dim mPtx = CDbl(Math.Abs((mPntLst(mInd).X + mMrjVal - mExtPnt.MinPoint.X) / mWidVal)) * 0.95
                                        Dim mPty = CDbl(Math.Abs((mExtPnt.MaxPoint.Y - (mPntLst(mInd).Y - mMrjVal)) / mHgtVal)) * 0.95
                                        mStrWtr.WriteLine("ctx." & mPthStr & "To(wid * " & mPtx.ToString("0.0000", CultureInfo.InvariantCulture) & ",hgt * " & mPty.ToString("0.0000", CultureInfo.InvariantCulture) & ");")
                                    Next
                                    mStrWtr.WriteLine("ctx.closePath();")
                                Next

                                For Each mPntLst In mGrfObj.SecCol
                                    For mInd = 0 To mPntLst.Count - 1
                                        Dim mPthStr = CStr(IIf(mInd = 0, "move", "line"))
                                        Dim mPtx = CDbl(Math.Abs((mPntLst(mInd).X + mMrjVal - mExtPnt.MinPoint.X) / mWidVal)) * 0.95
                                        Dim mPty = CDbl(Math.Abs((mExtPnt.MaxPoint.Y - (mPntLst(mInd).Y - mMrjVal)) / mHgtVal)) * 0.95
                                        mStrWtr.WriteLine("ctx." & mPthStr & "To(wid * " & mPtx.ToString("0.0000", CultureInfo.InvariantCulture) & ",hgt * " & mPty.ToString("0.0000", CultureInfo.InvariantCulture) & ");")
                                    Next
                                    mStrWtr.WriteLine("ctx.closePath();")
                                Next

                                ' Regions are filled whether or not FilCol is empty, unlike the
                                ' non-region branch below.
                                mStrWtr.WriteLine("ctx.fillStyle = '#" & mFilCol.ToHexSix & "';")
                                mStrWtr.WriteLine("ctx.fill();")

                                If Not mBdrCol.IsEmpty Then
                                    mStrWtr.WriteLine("ctx.strokeStyle = '#" & mBdrCol.ToHexSix & "';")
                                    ' Region stroke width is the border width times 5 written as a
                                    ' raw double, so a border width of 0.35 gives lineWidth = 1.75
                                    ' and a width of 0 gives 0.
                                    mStrWtr.WriteLine("ctx.lineWidth = " & (mGrfObj.BdrWid * 5).ToString(CultureInfo.InvariantCulture) & ";")
                                    mStrWtr.WriteLine("ctx.stroke();")
                                End If

                            ElseIf Not mGrfObj.RegAct Then
                                If mGrfObj.PntLst.Count > 0 Then
                                    mStrWtr.WriteLine("ctx.beginPath();")
                                    For mInd = 0 To mGrfObj.PntLst.Count - 1
                                        Dim mPthStr = CStr(IIf(mInd = 0, "move", "line"))
                                        Dim mPtx = CDbl(Math.Abs((mGrfObj.PntLst(mInd).X + mMrjVal - mExtPnt.MinPoint.X) / mWidVal)) * 0.95
                                        Dim mPty = CDbl(Math.Abs((mExtPnt.MaxPoint.Y - (mGrfObj.PntLst(mInd).Y - mMrjVal)) / mHgtVal)) * 0.95
                                        mStrWtr.WriteLine("ctx." & mPthStr & "To(wid * " & mPtx.ToString("0.0000", CultureInfo.InvariantCulture) & ",hgt * " & mPty.ToString("0.0000", CultureInfo.InvariantCulture) & ");")
                                    Next
                                    ' A closing subpath is written only when the last vertex
                                    ' Equals the first, so open polylines stay open in the
                                    ' drawing.
                                    If SupExtPoint3d.Last(mGrfObj.PntLst).Equals(SupExtPoint3d.First(mGrfObj.PntLst)) Then mStrWtr.WriteLine("ctx.closePath();")
                                End If

                                ' Non-region objects are filled only when they carry a fill
                                ' colour, so plain curves are only stroked.
                                If Not mFilCol.IsEmpty Then
                                    mStrWtr.WriteLine("ctx.fillStyle = '#" & mFilCol.ToHexSix & "';")
                                    mStrWtr.WriteLine("ctx.fill();")
                                End If

                                If Not mBdrCol.IsEmpty Then
                                    mStrWtr.WriteLine("ctx.strokeStyle = '#" & mBdrCol.ToHexSix & "';")
                                    ' Here the width is turned into an integer and a border width
                                    ' of zero or less falls back to 1, so such outlines still
                                    ' show.
                                    Dim mLinWid = CInt(IIf(mGrfObj.BdrWid > 0, mGrfObj.BdrWid.MultiplyBy(5).ToInteger, 1))
                                    mStrWtr.WriteLine("ctx.lineWidth = " & CStr(mLinWid) & ";")
                                    mStrWtr.WriteLine("ctx.stroke();")
                                End If

                            End If

                        Next

                        mStrWtr.WriteLine("</script>")
                        mStrWtr.WriteLine("</body>")
                        mStrWtr.WriteLine("</html>")
                        mStrWtr.Close()
                    End Using

                    '*** Open HTML file in browser
                    FileLaunch(mFlNam)
                End If
            End If
        End If

        ' Must pair with the UpdatePush at the start of the command.
        AppCommand.UpdatePop()

    End Sub

    Public Sub FileExtents()

        SetCommandHelp(ActEdt, $"")

        Using mFlDlg As New OpenFileDialog
            '*** Filter and Title
            Dim mExtLst As New List(Of String)
            ' The dialog offers the union of the cloud, grid, map and TIN import filters, sorted
            ' and turned into one filter string by ExtFilters.
            mExtLst.AddRange(MapSupport.MapImportFilters.ToArray)
            mExtLst.AddRange(CloudSupport.CldImportFilters.ToArray)
            mExtLst.AddRange(GridSupport.GrdImportFilters.ToArray)
            mExtLst.AddRange(TinSupport.TinImportFilters.ToArray)
            mExtLst.Sort()
            mFlDlg.Filter = mExtLst.ExtFilters
            mFlDlg.Title = "Select Files"

            '*** Multiselect for selection
            mFlDlg.Multiselect = True

            ' Collects the extents of every tile drawn, across all files, for the final zoom; it
            ' stays invalid if no tile is made.
            Dim mAllExt As New Extents3d

            '*** Get current project code
            DwgCodeGet()

            If mFlDlg.ShowDialog = DialogResult.OK Then
                ' Passes the upper bound of the file array, which is the file count minus one.
                ProgressInit(ActEdt, "Processing:", mFlDlg.FileNames.GetUpperBound(0))

                '*** Make sure to start in model space
                Using mTrans = ActDbs.TransactionManager.StartTransaction
                    ModelSpace(ActDbs, OpenMode.ForWrite)

                    '*** Loop through selected files
                    For Each mFlNam In mFlDlg.FileNames

                        '*** Set variables
                        Dim mObjCnt As UInt32 = 0
                        ' Count, projection and extents are reset for each file so one file's
                        ' values never reach the next title.
                        Dim mObjPrj As String = ""
                        Dim mObjExt As New Extents3d

                        '*** Single object files
                        If CloudSupport.CldImportFilters.ExtContains(Path.GetExtension(mFlNam)) Then
                            ' The extension is tested against the cloud, grid, map and TIN filters
                            ' in that order, and the first list that contains it decides the
                            ' reader; only the cloud reader is disposed through Using.
                            Using mTrFil As New CloudFile
                                mTrFil.Import(mFlNam, True)
                                mObjExt = mTrFil.Extents
                                mObjCnt = mTrFil.HeaderCount
                                mObjPrj = mTrFil.ProjectCode
                            End Using

                            '*** Grid files
                        ElseIf GridSupport.GrdImportFilters.ExtContains(Path.GetExtension(mFlNam)) Then
                            ' Grid results are used only when the grid reports IsValid; the count
                            ' is rows times columns, so 100 rows by 50 columns gives 5000 items.
                            Dim mTrFil As New GridFile
                            mTrFil.Import(mFlNam, True)
                            If mTrFil.IsValid Then
                                mObjExt = mTrFil.Extents
                                mObjCnt = CUInt(mTrFil.RowCount * mTrFil.ColumnCount)
                                mObjPrj = mTrFil.ProjectCode
                            End If
                            mTrFil = Nothing

                            '*** Multiple vectors
                        ElseIf MapSupport.MapImportFilters.ExtContains(Path.GetExtension(mFlNam)) Then
                            ' No project code is read from map files here, so they rely on the
                            ' FindProjection fallback below.
                            Dim mTrFil As New MapFile
                            mTrFil.Import(mFlNam, True)
                            mObjExt = mTrFil.Extents
                            mObjCnt = CUInt(mTrFil.Count)

                            '*** Import tin files
                        ElseIf TinSupport.TinImportFilters.ExtContains(Path.GetExtension(mFlNam)) Then
                            ' TIN files report their point count as the item count.
                            Dim mTrFil As New TinFile
                            mTrFil.Import(mFlNam, True)
                            mObjExt = mTrFil.Extents
                            mObjCnt = CUInt(mTrFil.PointCount)
                            mObjPrj = mTrFil.ProjectCode

                        End If

                        ' A file with invalid extents gets no tile, only a modal error box, and
                        ' the loop carries on with the next file.
                        If mObjExt.IsValid Then
                            ' When the reader gave no usable projection code, it is looked up from
                            ' the file itself by FindProjection.
                            If mObjPrj.IsInvalid Then mObjPrj = FindProjection(mFlNam)

                            '*** Add Title Lines
                            Dim mTitStr As String = Path.GetFileNameWithoutExtension(mFlNam)
                            ' Each line of the title is separated by CR LF. A file named Site with
                            ' extents X 0 to 120.5, Y 0 to 80 and Z 10 to 15 gives Site, then
                            ' (120.50w 80.00h 5.00d), then 10.00 to 15.00.
                            Dim mMinWid = Format(mObjExt.MaxPoint.X - mObjExt.MinPoint.X, "0.00")
                            Dim mMinHgt = Format(mObjExt.MaxPoint.Y - mObjExt.MinPoint.Y, "0.00")
                            Dim mMinDep = Format(mObjExt.MaxPoint.Z - mObjExt.MinPoint.Z, "0.00")
                            mTitStr &= vbCrLf & "(" & mMinWid & "w " & mMinHgt & "h"
                            ' The depth suffix tests the formatted text, but the Z range line
                            ' below tests the raw difference, so a depth of 0.004 shows no d
                            ' suffix yet still adds the 0.00-style Z range line.
                            If Math.Abs(mMinDep.ToDouble) > 0 Then mTitStr &= " " & mMinDep & "d"
                            mTitStr &= ")"
                            If mObjExt.MaxPoint.Z - mObjExt.MinPoint.Z > 0 Then
                                mTitStr &= vbCrLf & Format(mObjExt.MinPoint.Z, "0.00") & " to " & Format(mObjExt.MaxPoint.Z, "0.00")
                            End If
                            ' Zero counts add no Items line; 5000 items add (5000) Items.
                            If mObjCnt > 0 Then mTitStr &= vbCrLf & "(" & Format(mObjCnt, "0") & ") Items"
                            If mObjPrj.IsValid Then mTitStr &= vbCrLf & "PROJ: " & mObjPrj

                            '*** Add current date
                            mTitStr &= vbCrLf & "DATE: " & FileDateTime(mFlNam)

                            '*** Draw tile box
                            Dim mTilId As ObjectId = DrawTileBox(mFlNam, mObjPrj, mObjExt, mTitStr)
                            ' Only a valid tile id is opened, as a Group, and its extents are
                            ' merged into the running total.
                            If mTilId.IsValid Then
                                Dim mTilGrp As Group = mTilId.GetObject(OpenMode.ForRead)
                                mAllExt.AddExtents(mTilGrp.Extents)
                            End If
                        Else
                            MsgBox("Error: Unable to obtain file extents", MsgBoxStyle.ApplicationModal)
                        End If
                    Next
                    ' All tiles from all files are committed together, once the loop over files
                    ' has finished.
                    mTrans.Commit()
                End Using

                '*** Zoom to a 5% expanded extents
                If mAllExt.IsValid Then
                    ' The zoom passes a factor of 0.05 to ZoomWindow, and is skipped when no tile
                    ' was drawn.
                    ZoomWindow(ActEdt, mAllExt.MinPoint, mAllExt.MaxPoint, 0.05F)
                End If

                ' Progress is stopped only on the dialog-OK path, the same path that started it.
                ProgressStop(ActEdt)

            End If
        End Using

    End Sub

    Public Sub ImportIFC()

        '*** Set command line helper
        SetCommandHelp(ActEdt, "")

        '*** Prompt user for IFC file
        Using mFlDlg As New OpenFileDialog
            ' Only the first selected file is read, since Multiselect is not set.
            mFlDlg.Filter = "Industry Foundation Classes (*.ifc)|*.ifc"
            mFlDlg.Title = "Select IFC Files"
            If mFlDlg.ShowDialog = DialogResult.OK Then

                '*** Get cutoff value
                Dim mVtxOpt As PromptIntegerOptions = New PromptIntegerOptions("DS> Vertex Minimum:") With {
                    .DefaultValue = 2
                }
                ' The minimum vertex count, 2 by default, filters polylines and poly loops only;
                ' triangles from face sets bypass it.
                Dim mVtxRes As PromptIntegerResult = ActEdt.GetInteger(mVtxOpt)
                If mVtxRes.Status = PromptStatus.OK Then

                    Dim mObjKey As Integer = 0
                    Dim mLinStr As String = ""
                    Dim mObjTok As New List(Of String)

                    ' First-pass stores keyed by entity number: mInfDct keeps the text after the
                    ' equals sign for every record that is neither a point nor a point list,
                    ' mPntDct holds single points and mCldDct holds point lists; a repeated entity
                    ' number makes Add throw.
                    Dim mInfDct As New Dictionary(Of Integer, String)
                    Dim mPntDct As New Dictionary(Of Integer, Point3d)
                    Dim mCldDct As New Dictionary(Of Integer, List(Of Point3d))

                    '*** Separate file into working dictionaries
                    Dim mFilLin() As String = IO.File.ReadAllLines(mFlDlg.FileName, Encoding.Default)
                    For mInd = 0 To mFilLin.Length - 1

                        '*** Line string
                        mLinStr = mFilLin(mInd)

                        '*** Object number
                        If mLinStr.Contains("=") Then
                            ' For a line such as #12=IFCCARTESIANPOINT((1.,2.,3.)); the key is the
                            ' text between the first character and the equals sign, 12, and the
                            ' rest is the record body. Lines without an equals sign are skipped.
                            mObjKey = mLinStr.Substring(1, mLinStr.IndexOf("=") - 1).ToInteger
                            mLinStr = mLinStr.Substring(mLinStr.IndexOf("=") + 1).Trim

                            '*** Point list
                            If mLinStr.StartsWith("IFCCARTESIANPOINT(") Then
                                ' Dropping the 17 characters of IFCCARTESIANPOINT and the outer
                                ' brackets turns ((1.,2.,3.)); into 1.,2.,3.; two tokens give Z =
                                ' 0, and any other count stores a default Point3d.
                                mLinStr = mLinStr.Substring(17).Replace("((", "").Replace("));", "")
                                mObjTok = New List(Of String)(mLinStr.Split(","))
                                Dim mNewPnt As Point3d
                                If mObjTok.Count = 2 Then
                                    mNewPnt = New Point3d(CDbl(mObjTok(0)), CDbl(mObjTok(1)), 0)
                                ElseIf mObjTok.Count = 3 Then
                                    mNewPnt = New Point3d(CDbl(mObjTok(0)), CDbl(mObjTok(1)), CDbl(mObjTok(2)))
                                End If
                                mPntDct.Add(mObjKey, mNewPnt)

                            ElseIf mLinStr.ToUpper.StartsWith("IFCCARTESIANPOINTLIST3D") Then
                                ' After removing the 23-character tag, each ),( becomes | and the
                                ' other brackets are removed, so (0.,0.,0.),(1.,0.,1.) becomes
                                ' 0.,0.,0.|1.,0.,1. and yields two points; every point must have
                                ' three tokens.
                                mLinStr = mLinStr.Substring(23).Replace("((", "").Replace("));", "")
                                mLinStr = mLinStr.Replace("),(", "|").Replace("(", "").Replace(")", "")
                                mObjTok = New List(Of String)(mLinStr.Split("|"))
                                Dim mLclPtS As New List(Of Point3d)
                                Dim mStrTok As New List(Of String)
                                For Each mStrPtx In mObjTok
                                    mStrTok = New List(Of String)(mStrPtx.Split(","))
                                    mLclPtS.Add(New Point3d(CDbl(mStrTok(0)), CDbl(mStrTok(1)), CDbl(mStrTok(2))))
                                Next
                                mCldDct.Add(mObjKey, mLclPtS)

                            Else
                                ' Everything else is kept as raw text for the second pass, which
                                ' needs all points and point lists to be loaded first.
                                mInfDct.Add(mObjKey, mLinStr)
                            End If

                        End If

                    Next
                    mFilLin = Nothing

                    '*** Normalize attributes and create objects
                    Dim mObjDct As New Dictionary(Of Integer, IfcObject)
                    ' Starts ByLayer and becomes the current colour at each IFCCOLOURRGB record;
                    ' polylines made later take it directly.
                    Dim mObjCol As Autodesk.AutoCAD.Colors.Color = Autodesk.AutoCAD.Colors.Color.FromColorIndex(Autodesk.AutoCAD.Colors.ColorMethod.ByLayer, 0)

                    '*** Start transaction to add entity
                    Using mTrans = ActDbs.TransactionManager.StartTransaction
                        ' Every created entity is appended to this model space record within the
                        ' one transaction.
                        Dim mOwnRec = ModelSpace(ActDbs, OpenMode.ForWrite)
                        For Each mInfPar In mInfDct

                            '*** Get string value and object number
                            mObjKey = mInfPar.Key
                            mLinStr = mInfPar.Value

                            '*** Colour by object information
                            If mLinStr.ToUpper.StartsWith("IFCCOLOURRGB") Then
                                ' After the 12-character tag, the brackets, the closing semicolon
                                ' and a leading $, are removed, so ($,0.5,0.25,1.); becomes
                                ' 0.5,0.25,1. and gives about 128, 64, 255. Four tokens mean a
                                ' name came first, and that first token is skipped. Components
                                ' above 1 would exceed the byte range of FromRgb.
                                mLinStr = mLinStr.Substring(12).Replace("(", "").Replace(");", "")
                                mLinStr = mLinStr.Replace("$,", "")
                                mObjTok = New List(Of String)(mLinStr.Split(","))
                                If mObjTok.Count = 3 Then
                                    mObjCol = Autodesk.AutoCAD.Colors.Color.FromRgb(CDbl(mObjTok(0)) * 255, (mObjTok(1)).ToSingle * 255, (mObjTok(2)).ToSingle * 255)
                                ElseIf mObjTok.Count = 4 Then
                                    mObjCol = Autodesk.AutoCAD.Colors.Color.FromRgb(CDbl(mObjTok(1)) * 255, (mObjTok(2)).ToSingle * 255, (mObjTok(3)).ToSingle * 255)
                                End If

                                '*** Check color map for object color
                                If mObjDct.Count > 0 Then

                                    '*** If there is a current object with ByLayer color, then make temp list with ObjectKey
                                    Dim mKeyLst As New List(Of Integer)
                                    For Each mLclObj In mObjDct
                                        If mLclObj.Value.ColVal.ColorMethod = Autodesk.AutoCAD.Colors.ColorMethod.ByLayer Then mKeyLst.Add(mLclObj.Key)
                                    Next

                                    '*** If there are keys with ByLayer color, loop through and update with correct color
                                    For Each mObjNum In mKeyLst
                                        ' IfcObject is a Structure, so Item returns a copy; the
                                        ' changed copy must be stored back or the recolouring is
                                        ' lost.
                                        Dim mLclObj = mObjDct.Item(mObjNum)
                                        mLclObj.ColVal = mObjCol
                                        mObjDct.Item(mObjNum) = mLclObj
                                    Next
                                End If

                                '*** Check face indexer for object type
                            ElseIf mLinStr.ToUpper.StartsWith("IFCFACEOUTERBOUND") Then
                                ' IFCFACEOUTERBOUND(#45,.T.); reduces to 45,T, whose first token
                                ' names the loop to turn into a face. This works only if that loop
                                ' was already added, meaning it was visited earlier and met the
                                ' vertex minimum.
                                mLinStr = mLinStr.Substring(17).Replace("(", "").Replace(");", "")
                                mLinStr = mLinStr.Replace("#", "").Replace(".", "")
                                mObjTok = New List(Of String)(mLinStr.Split(","))
                                Dim mLinNum = mObjTok(0).ToInteger
                                If mObjDct.ContainsKey(mLinNum) Then
                                    Dim mLocLin = mObjDct(mLinNum)
                                    mLocLin.ObjTyp = "3F"
                                    mObjDct(mLinNum) = mLocLin
                                End If

                            ElseIf mLinStr.ToUpper.StartsWith("IFCPOLYLOOP") OrElse mLinStr.ToUpper.StartsWith("IFCPOLYLINE") Then
                                ' Both tags are 11 characters long; only POLYLOOP sets the closed
                                ' flag. IFCPOLYLOOP((#10,#11,#12)); becomes 10,11,12, and each
                                ' number must already be a key in mPntDct or the lookup throws.
                                Dim mClsFlg = mLinStr.Contains("POLYLOOP")
                                mLinStr = mLinStr.Substring(11).Replace("((", "").Replace("));", "")
                                mLinStr = mLinStr.Replace("#", "")
                                mObjTok = New List(Of String)(mLinStr.Split(","))
                                Dim mLclPnt As New List(Of Point3d)
                                For Each mStrPnt In mObjTok
                                    mLclPnt.Add(mPntDct(mStrPnt.ToInteger))
                                Next

                                '*** Must have a minumum number of vertices
                                If mLclPnt.Count >= mVtxRes.Value Then
                                    Dim mNewObj As New IfcObject
                                    With mNewObj
                                        ' IsFlat decides between a lightweight polyline (P2) and a
                                        ' 3D polyline (P3).
                                        .ObjTyp = IIf(mLclPnt.IsFlat(-1), "P2", "P3")
                                        .ColVal = mObjCol
                                        .PntLst = mLclPnt
                                        .PntCls = mClsFlg
                                    End With

                                    mObjDct.Add(mObjKey, mNewObj)

                                End If

                            ElseIf mLinStr.ToUpper.StartsWith("IFCTRIANGULATEDFACESET") Then
                                ' For IFCTRIANGULATEDFACESET(#20,$,$,((1,2,3),(2,3,4)),$); the
                                ' replacements give #20|1,2,3|2,3,4: the first token names the
                                ' point list, and each further token is one triangle. The parse
                                ' relies on exactly this pattern of two $ fields before the index
                                ' list.
                                mLinStr = mLinStr.Substring(22).Replace(",$,$,(", "),").Replace("),$);", "")
                                mLinStr = mLinStr.Replace("),(", "|").Replace("(", "").Replace(")", "")
                                mObjTok = New List(Of String)(mLinStr.Split("|"))
                                Dim mCldIdx As Integer = mObjTok(0).Replace("#", "").ToInteger
                                If mCldDct.ContainsKey(mCldIdx) Then
                                    Dim mLocPts = mCldDct(mCldIdx)
                                    For mNxt As Integer = 1 To mObjTok.Count - 1
                                        Dim mLclTok = mObjTok(mNxt)
                                        Dim mLclPtL As New List(Of String)(mLclTok.Split(","))
                                        Dim mNewObj As New IfcObject
                                        With mNewObj
                                            .ObjTyp = "3F"
                                            .ColVal = Autodesk.AutoCAD.Colors.Color.FromColorIndex(Autodesk.AutoCAD.Colors.ColorMethod.ByLayer, 0)
                                            .PntCls = False
                                            .PntLst = New List(Of Point3d)
                                            For Each mPntTxt In mLclPtL
                                                ' Indices in the face set are 1-based, so 1 picks
                                                ' the first point of the list; triangles start
                                                ' ByLayer so a later colour record recolours them.
                                                .PntLst.Add(mLocPts(mPntTxt.ToInteger() - 1))
                                            Next
                                        End With
                                        ' Triangles get negative keys from the running dictionary
                                        ' count, so they never meet positive entity numbers.
                                        mObjDct.Add(-(mObjDct.Count + 1), mNewObj)
                                    Next
                                End If
                            End If

                        Next

                        ' Output pass: the type tag chooses the entity kind, and the stored colour
                        ' and closed flag are copied onto it.
                        For Each mLinObj In mObjDct
                            Dim mLocTyp As String = mLinObj.Value.ObjTyp
                            Dim mLocLst = mLinObj.Value.PntLst
                            Dim mLocClo = mLinObj.Value.PntCls

                            Select Case mLocTyp
                                Case "P2"

                                    ' Writes an LwPolyline from the points, then sets its colour
                                    ' and closed state.
                                    Dim mNewPly = AddLwPolyline(mOwnRec, mLocLst, Nothing)
                                    mNewPly.Color = mLinObj.Value.ColVal
                                    mNewPly.Closed = mLocClo

                                Case "P3"

                                    Dim mNewPly = Add3dPolyline(mOwnRec, mLocLst)
                                    mNewPly.Color = mLinObj.Value.ColVal
                                    mNewPly.Closed = mLocClo

                                Case "3F"

                                    ' A triangle repeats its first point as the fourth corner;
                                    ' faces with any count other than three or four points are
                                    ' dropped without notice.
                                    If mLocLst.Count = 3 Then
                                        Dim mNewFac = AddFace(mOwnRec, mLocLst(0), mLocLst(1), mLocLst(2), mLocLst(0))
                                        mNewFac.Color = mLinObj.Value.ColVal
                                    ElseIf mLocLst.Count = 4 Then
                                        Dim mNewFac = AddFace(mOwnRec, mLocLst(0), mLocLst(1), mLocLst(2), mLocLst(3))
                                        mNewFac.Color = mLinObj.Value.ColVal
                                    End If

                            End Select


                        Next
                        ' All entities from the file are committed together.
                        mTrans.Commit()
                    End Using

                End If
            End If
        End Using

    End Sub

    Public Sub TrimbleFXL()

        '*** Set command line helper
        SetCommandHelp(ActEdt, "")

        '*** Get XML file
        Using mFlDlg As New OpenFileDialog
            mFlDlg.Filter = "Trimble Feature Definition File (*.fxl)|*.fxl"
            mFlDlg.Title = "Select Definition File"
            If mFlDlg.ShowDialog = DialogResult.OK Then

                '*** Set initial layer and block counters
                Dim mBlkIdx As Integer = 0
                Dim mLyrIdx As Integer = 0
                Dim mKeyIdx As Integer = 0

                '*** Start XML
                Dim mDocXml As New XmlDocument
                ' Normalize merges adjacent text nodes, so each FirstChild.Value read below
                ' returns the whole element text.
                mDocXml.Load(mFlDlg.FileName)
                mDocXml.Normalize()
                Dim mDocRot As XmlElement = mDocXml.DocumentElement

                '*** Start transaction to add layers and symbols
                Using mTrans = ActDbs.TransactionManager.StartTransaction

                    '*** Get layer table
                    Dim mTrnId As ObjectId = ActDbs.LayerTableId
                    ' The layer table is used to skip names that already exist, so the colour of
                    ' an existing layer is never changed.
                    Dim mLayTab As LayerTable = mTrnId.GetObject(OpenMode.ForWrite)

                    '*** Get layer defs
                    Dim mLynNod As XmlNodeList = mDocRot.GetElementsByTagName("LayerDefinition")
                    For Each mLynDef As XmlNode In mLynNod
                        Dim mLynNam As String = ""
                        Dim mColRGB As String = ""
                        Dim mLinStl As String = ""
                        For Each mDefNod As XmlNode In mLynDef.ChildNodes
                            If mDefNod.Name = "Name" Then
                                mLynNam = mDefNod.FirstChild.Value
                            ElseIf mDefNod.Name = "Color" Then
                                mColRGB = mDefNod.FirstChild.Value
                            ElseIf mDefNod.Name = "LineStyleName" Then
                                If mDefNod.FirstChild.Value <> "Solid" Then
                                    mLinStl = mDefNod.FirstChild.Value
                                End If
                            End If
                        Next

                        '*** Add layer if it doesn't exist
                        If mLynNam.IsValid Then
                            If Not mLayTab.Has(mLynNam) Then
                                Dim mLayLnk = LayerAdd(ActDbs, mLynNam, -1)
                                Dim mLayRec As LayerTableRecord = mLayLnk.GetObject(OpenMode.ForWrite)
                                If mColRGB.IsValid Then
                                    ' The stored colour is hex text given a # prefix and parsed by
                                    ' ColorTranslator.FromHtml, so FF0000 becomes #FF0000 (red),
                                    ' which System2Color converts for the layer.
                                    Dim mNetCol As System.Drawing.Color = Drawing.ColorTranslator.FromHtml("#" & mColRGB)
                                    mLayRec.Color = System2Color(mNetCol)
                                End If
                            End If
                        End If

                        '*** Increment layer counter
                        mLyrIdx += 1
                    Next

                    '*** Get symbol defs
                    Dim mSymNod As XmlNodeList = mDocRot.GetElementsByTagName("SymbolDefinition")
                    For Each mDefXml As XmlNode In mSymNod

                        '*** Get block name
                        Dim mBlkNam As String = mDefXml.Attributes("Name").Value

                        '*** Add block if it doesn't exist
                        Dim mBlkLnk = BlockAdd(ActDbs, mBlkNam)
                        Dim mBlkDef As BlockTableRecord = mBlkLnk.GetObject(OpenMode.ForWrite)
                        For Each mOrdNod As XmlNode In mDefXml.ChildNodes

                            '*** Parse components
                            If mOrdNod.Name = "Component" Then
                                ' Only Arc and Line children of a Component are drawn, into the
                                ' block definition returned by BlockAdd.
                                For Each mCmpNod As XmlNode In mOrdNod.ChildNodes

                                    '*** Add element based on type
                                    Dim mCmpNam = mCmpNod.Name
                                    Select Case mCmpNam

                                        Case "Arc"
                                            Dim mCtrPnt As New Point3d
                                            Dim mRadWid As Double = 0
                                            Dim mStrAng As Double = 0
                                            Dim mEndAng As Double = 0
                                            Dim mDelAng As Double = 0
                                            For Each mArcNod As XmlNode In mCmpNod.ChildNodes
                                                If mArcNod.Name = "Location" Then
                                                    mCtrPnt = New Point3d(CDbl(mArcNod.Attributes("X").Value), CDbl(mArcNod.Attributes("Y").Value), 0)
                                                ElseIf mArcNod.Name = "Radius" Then
                                                    mRadWid = mArcNod.FirstChild.Value
                                                ElseIf mArcNod.Name = "StartAngle" Then
                                                    mStrAng = mArcNod.FirstChild.Value.ToDouble
                                                ElseIf mArcNod.Name = "DeltaAngle" Then
                                                    mDelAng = mArcNod.FirstChild.Value.ToDouble
                                                ElseIf mArcNod.Name = "EndAngle" Then
                                                    mEndAng = mArcNod.FirstChild.Value.ToDouble
                                                End If
                                            Next

                                            '*** Assume 360 arc is a circle
                                            If mDelAng.FuzzEqual(360, 0.0001) Then
                                                ' A delta within 0.0001 of 360 becomes a full circle
                                                ' at the centre and radius.
                                                Dim mCirLnk = AddCircle(mBlkDef, mCtrPnt, mRadWid)
                                                Dim mCirCrv As Circle = mCirLnk.GetObject(OpenMode.ForWrite)
                                            ElseIf mEndAng.Equals(0) And Not mDelAng.Equals(0) Then
                                                mEndAng = mStrAng + mDelAng
                                                SwapWith(mEndAng, mStrAng)
                                                Dim mArcLnk = AddArc(mBlkDef, mCtrPnt, mRadWid, mStrAng.ToRadians, mEndAng.ToRadians)
                                            Else
                                                ' Explicit start and end angles are used as given,
                                                ' converted from degrees to radians.
                                                Dim mArcLnk = AddArc(mBlkDef, mCtrPnt, mRadWid, mStrAng.ToRadians, mEndAng.ToRadians)
                                            End If

                                        Case "Line"
                                            ' The first and last child nodes supply the two
                                            ' endpoints from their X and Y attributes, with Z = 0.
                                            Dim mP01Nod As XmlNode = mCmpNod.FirstChild
                                            Dim mP02Nod As XmlNode = mCmpNod.LastChild
                                            Dim mStrPnt As New Point3d(CDbl(mP01Nod.Attributes("X").Value), CDbl(mP01Nod.Attributes("Y").Value), 0)
                                            Dim mEndPnt As New Point3d(CDbl(mP02Nod.Attributes("X").Value), CDbl(mP02Nod.Attributes("Y").Value), 0)
                                            Dim mLinLnk = AddLine(mBlkDef, mStrPnt, mEndPnt)
                                            Dim mLinCrv As Line = mLinLnk.GetObject(OpenMode.ForWrite)

                                        Case Else
                                            '*** Ignore anything else
                                    End Select
                                Next
                            End If
                        Next

                        '*** Increment block counter
                        mBlkIdx += 1
                    Next
                    ' Layers and blocks are committed before the feature definitions are counted;
                    ' that count only reads the XML.
                    mTrans.Commit()
                End Using

                '*** Count the feature codes (keys) the file defines
                For Each mKeyTag As String In {"PointFeatureDefinition", "LineFeatureDefinition", "PolygonFeatureDefinition"}
                    ' Counts point, line and polygon feature definitions anywhere in the document.
                    mKeyIdx += mDocRot.GetElementsByTagName(mKeyTag).Count
                Next

                ' Reports the three counters on the command line.
                EchoString(ActEdt, $"DS> Imported {mLyrIdx} Layers, {mBlkIdx} Blocks, {mKeyIdx} Keys", True)

            End If
        End Using

    End Sub

End Module
