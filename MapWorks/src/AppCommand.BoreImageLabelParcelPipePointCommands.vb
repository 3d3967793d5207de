Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices.Application
Imports Autodesk.AutoCAD.EditorInput

Partial Public Class AppCommand

    ''' <summary>
    ''' Add Label Leader to Figure Vertex
    ''' </summary>
    <CommandMethod("FigVtxTag")> Public Shared Sub FigVtxTag()
        Const CmdNam As String = "FigVtxTag"                                    '×Command name
        ' Every command here checks VersionValid first. When it fails, the command returns without
        ' creating a dialog, calling a tool or touching the drawing. Keep any new step below this
        ' line.
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' All of the vertex tag work, including prompts and drawing changes, happens inside
        ' FigCmdUtils.Vertex.TagEdit. This command adds only the version check.
        FigCmdUtils.Vertex.TagEdit()                                            '×Edit tag
    End Sub

    ''' <summary>
    ''' Weed Figure Vertices by Closeness or Minor Angle
    ''' </summary>
    <CommandMethod("FigVtxWed")> Public Shared Sub FigVtxWed()
        Const CmdNam As String = "FigVtxWed"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' The weed options named in the summary, closeness or minor angle, are chosen inside
        ' Vertex.Weed, not here.
        FigCmdUtils.Vertex.Weed()                                               '×Weed by closeness
    End Sub

    ''' <summary>
    ''' Process Geo Bore Columns
    ''' </summary>
    <CommandMethod("GeoBorCol")> Public Shared Sub GeoBorCol()
        Const CmdNam As String = "GeoBorCol"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim BorCol As New GeoBoreColumns                                        '×Column Processing
        ' ShowModalDialog blocks until the form closes and parents it to the AutoCAD main window.
        ' A new form is built on each run, so nothing on the form carries over from an earlier
        ' run.
        Application.ShowModalDialog(BorCol)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Process Geo Bore Cylinders
    ''' </summary>
    <CommandMethod("GeoBorCyl")> Public Shared Sub GeoBorCyl()
        Const CmdNam As String = "GeoBorCyl"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim BorCyl As New GeoBoreCylinders                                      '×Create dialog
        Application.ShowModalDialog(BorCyl)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Edit Geo Bore Data
    ''' </summary>
    <CommandMethod("GeoBorEdt")> Public Shared Sub GeoBorEdt()
        Const CmdNam As String = "GeoBorEdt"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim BorEdt As New GeoBoreEditor                                         '×Create dialog
        Application.ShowModalDialog(BorEdt)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Export Geo Bore Data
    ''' </summary>
    <CommandMethod("GeoBorExp")> Public Shared Sub GeoBorExp()
        Const CmdNam As String = "GeoBorExp"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim BorExp As New GeoBoreExport                                         '×Create dialog
        Application.ShowModalDialog(BorExp)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Import Geo Bore Data
    ''' </summary>
    <CommandMethod("GeoBorImp")> Public Shared Sub GeoBorImp()
        Const CmdNam As String = "GeoBorImp"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim BorImp As New GeoBoreImport                                         '×Create dialog
        Application.ShowModalDialog(BorImp)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Process Geo Bore Points
    ''' </summary>
    <CommandMethod("GeoBorPts")> Public Shared Sub GeoBorPts()
        Const CmdNam As String = "GeoBorPts"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim BorPts As New GeoBorePoints                                         '×Create dialog
        Application.ShowModalDialog(BorPts)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Zoom Geo Bore Points
    ''' </summary>
    <CommandMethod("GeoBorZom")> Public Shared Sub GeoBorZom()
        Const CmdNam As String = "GeoBorZom"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim BorZom As New GeoBoreZoom                                           '×Create dialog
        ' The only bore tool shown modeless. The call returns at once and the form stays open
        ' while the user keeps working in the drawing. No reference to it is kept, so each run
        ' opens another GeoBoreZoom window.
        Application.ShowModelessDialog(BorZom)                                  '×Show modeless
    End Sub

    ''' <summary>
    ''' Edit geo boring strata
    ''' </summary>
    <CommandMethod("GeoStrEdt")> Public Shared Sub GeoStrEdt()
        Const CmdNam As String = "GeoStrEdt"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim StrEdt As New GeoStrataEditor                                       '×Create dialog
        Application.ShowModalDialog(StrEdt)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Change image resolution
    ''' </summary>
    <CommandMethod("ImgChgRes")> Public Shared Sub ImgChgRes()
        Const CmdNam As String = "ImgChgRes"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' Unlike the neighbouring image commands, the resolution change has no drawing-system
        ' guard here. It runs whenever the version check passes.
        ImgCmdUtils.Resolution()                                                '×Change resolution
    End Sub

    ''' <summary>
    ''' Image insert
    ''' </summary>
    <CommandMethod("ImgGeoIns")> Public Shared Sub ImgGeoIns()
        Const CmdNam As String = "ImgGeoIns"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' Inserting a geo-referenced image needs a drawing system assigned to the current drawing.
        ' Without one, the message is echoed on the command line and the command ends with no
        ' other effect.
        If Project.SystemAssigned Then                                          '×→system assigned
            ImgCmdUtils.GeoInsert()                                             '×Do insert
        Else                                                                    '×Else
            ' This exact text is echoed by every command that shares the drawing-system guard.
            ' Changing it here leaves the others unchanged.
            SupExtEditor.EchoString(SupExtEditor.ActEdt, _
                "DS> Current Drawing System Not Assigned!", True)               '×Echo string
        End If                                                                  '×End check

    End Sub

    ''' <summary>
    ''' GPS update
    ''' </summary>
    <CommandMethod("ImgGpsUpd")> Public Shared Sub ImgGpsUpd()
        Const CmdNam As String = "ImgGpsUpd"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' The GPS update has the same precondition as the image insert: no assigned drawing system
        ' means no update, only the echoed message.
        If Project.SystemAssigned Then                                          '×→system assigned
            ImgCmdUtils.GpsUpdate()                                             '×Do the update
        Else                                                                    '×Else
            SupExtEditor.EchoString(SupExtEditor.ActEdt, _
                "DS> Current Drawing System Not Assigned!", True)               '×Echo string
        End If                                                                  '×End check
    End Sub

    ''' <summary>
    ''' Image Link Inspector
    ''' </summary>
    <CommandMethod("ImgLnkIns")> Public Shared Sub ImgLnkIns()
        Const CmdNam As String = "ImgLnkIns"                                    '×Command name
        Dim InsGui As ImgLinkInspect                                            '×GUI form
        Dim InsPts As Autodesk.AutoCAD.Windows.PaletteSet                       '×Palette set
        ' The version check runs before anything is built. When it fails, LnkIns is left exactly
        ' as it was, whether it is Nothing or an existing palette.
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' A repeat run only re-shows the palette it already has and returns. Building a new one
        ' each time would create several palette sets under the same name and Guid, and the form
        ' in the first one would be orphaned.
        If Not LnkIns Is Nothing Then                                           '×→already created
            ' Closing a palette set hides it rather than destroying it, so setting Visible brings
            ' back one the user closed. If it is already showing, nothing changes.
            LnkIns.Visible = True                                               '×Make visible.
            Exit Sub                                                            '×  and quit
        Else                                                                    '×Else not created
            ' The Guid gives AutoCAD a fixed identity for this palette set. AutoCAD saves and
            ' restores the palette's docking, position and size under it between sessions, so
            ' changing it drops the saved layout. It must also differ from the Guid of the
            ' thumbnail review palette set, or the two would share one saved state.
            InsPts = New Autodesk.AutoCAD.Windows.PaletteSet(CmdNam, New Guid("DC9210A5-BF76-4053-9A8D-D5D906111573")) '×  Create palette set
            InsGui = New ImgLinkInspect                                         '×  Create form
            ' CmdNam is used as both the palette set name and the tab caption. Renaming the
            ' command here also renames what the user sees in the palette.
            InsPts.Add(CmdNam, InsGui)                                          '×  Add to palette set
            ' Stops the user from shrinking the palette below 100 by 100.
            InsPts.MinimumSize = New Size(100, 100)                             '×  Establish minimum size
            ' Stored only after the form has been added and the minimum size set, so LnkIns never
            ' holds a half-built palette set.
            LnkIns = InsPts                                                     '×  Save as palette set
        End If                                                                  '×End
        ' Reached only on the creation path, because the reuse branch exits early. A newly built
        ' palette set stays hidden until this line runs.
        LnkIns.Visible = True                                                   '×Flag as visible.
    End Sub

    ''' <summary>
    ''' Plot rasters
    ''' </summary>
    <CommandMethod("ImgPltRas")> Public Shared Sub ImgPltRas()
        Const CmdNam As String = "ImgPltRas"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New ImgPltRasters                                         '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Symbol report
    ''' </summary>
    <CommandMethod("ImgSymRep")> Public Shared Sub ImgSymRep()
        Const CmdNam As String = "ImgSymRep"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New ImgSymReport                                          '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Symbol placement
    ''' </summary>
    <CommandMethod("ImgSymPlc")> Public Shared Sub ImgSymPlc()
        Const CmdNam As String = "ImgSymPlc"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' The symbol placement dialog is only created once a drawing system is assigned. Otherwise
        ' it is never built.
        If Project.SystemAssigned Then                                          '×→system assigned
            Dim DlgBox As New ImgSymPlace                                       '×  Create dialog
            Application.ShowModalDialog(DlgBox)                                 '×  Show modal
        Else                                                                    '×Else
            SupExtEditor.EchoString(SupExtEditor.ActEdt, _
                "DS> Current Drawing System Not Assigned!", True)               '×Echo string
        End If                                                                  '×End check
    End Sub

    ''' <summary>
    ''' Thumbnail review
    ''' </summary>
    <CommandMethod("ImgThmRev")> Public Shared Sub ImgThmRev()
        Const CmdNam As String = "ImgThmRev"                                    '×Command name
        Dim RevGui As ImgThumbReview                                            '×Palette form
        Dim RevPts As Autodesk.AutoCAD.Windows.PaletteSet                       '×Palette set
        ' As in ImgLnkIns, a failed version check leaves ThuRev untouched and shows nothing.
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        If Not ThuRev Is Nothing Then                                           '×→already created
            ' Re-shows the existing palette, including one the user closed, and skips building a
            ' second one.
            ThuRev.Visible = True                                               '×  make visible.
            Exit Sub                                                            '×  and quit
        Else                                                                    '×Else not created
            ' Same rule as the image link inspector: this Guid keys the saved layout of the
            ' thumbnail review palette. It must stay fixed, and distinct from the Guid used in
            ' ImgLnkIns.
            RevPts = New Autodesk.AutoCAD.Windows.PaletteSet(CmdNam, New Guid("FF118473-BAC8-425C-ADCC-B3FE4E71319E")) '×  Create palette set
            RevGui = New ImgThumbReview                                         '×  Create form
            RevPts.Add(CmdNam, RevGui)                                          '×  Add to palette set
            ' A floor of 120 by 100, a little wider than the link inspector palette's.
            RevPts.MinimumSize = New Size(120, 100)                             '×  Establish minimum size
            ' Assigned last, after the form has been added and sized, so ThuRev is never left
            ' pointing at an incomplete palette set.
            ThuRev = RevPts                                                     '×  Save as palette set
        End If                                                                  '×End
        ' Only the creation branch reaches this line. It is what first makes the new palette
        ' appear.
        ThuRev.Visible = True                                                   '×Flag as visible.
    End Sub

    ''' <summary>
    ''' Tiles (i.e., cropping available images)
    ''' </summary>
    <CommandMethod("ImgTmsTil")> Public Shared Sub ImgTmsTil()
        Const CmdNam As String = "ImgTmsTil"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' The tiles dialog has the same drawing-system guard as the other geo-referenced image
        ' commands.
        If Project.SystemAssigned Then                                          '×→system assigned
            Dim DlgBox As New ImgTmsTiles                                       '×  Create dialog
            Application.ShowModalDialog(DlgBox)                                 '×  Show modal
        Else                                                                    '×Else
            SupExtEditor.EchoString(SupExtEditor.ActEdt, _
                "DS> Current Drawing System Not Assigned!", True)               '×Echo string
        End If                                                                  '×End check
    End Sub

    ''' <summary>
    ''' World file 'create' command
    ''' </summary>
    <CommandMethod("ImgWldCmd")> Public Shared Sub ImgWldCmd()
        Const CmdNam As String = "ImgWldCmd"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' The world file command has no drawing-system guard either. Any such check would be
        ' inside ImgCmdUtils.WorldCommand.
        ImgCmdUtils.WorldCommand()                                              '×Create world file
    End Sub

    ''' <summary>
    ''' WMS Server Invocation
    ''' </summary>
    <CommandMethod("ImgWmsGet")> Public Shared Sub ImgWmsGet()
        Const CmdNam As String = "ImgWmsGet"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' The WMS dialog is created only when a drawing system is assigned. Without one, no dialog
        ' is built and only the message is echoed.
        If Project.SystemAssigned Then                                          '×→system assigned
            Dim DlgBox As New ImgWmsBuild                                       '×  Create dialog
            Application.ShowModalDialog(DlgBox)                                 '×  Show modal
        Else                                                                    '×Else
            SupExtEditor.EchoString(SupExtEditor.ActEdt, _
                "DS> Current Drawing System Not Assigned!", True)               '×Echo string
        End If                                                                  '×End check
    End Sub

    ''' <summary>
    ''' Coordinate block label
    ''' </summary>
    <CommandMethod("LabCrdPnt")> Public Shared Sub LabCrdPnt()
        Const CmdNam As String = "LabCrdPnt"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        MapLabels.CoordBlock()                                                  '×Block insert
    End Sub

    ''' <summary>
    ''' Label point leader (as a TRUE AutoCAD leader)
    ''' </summary>
    <CommandMethod("LabCrdLea")> Public Shared Sub LabCrdLea()
        Const CmdNam As String = "LabCrdLea"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' LeaderTools serves both leader commands. The argument passed here is the only thing that
        ' separates LabCrdLea from LabSegLea, which passes "LS1".
        MapLabels.LeaderTools("LC1")                                            '×Build leader
    End Sub

    ''' <summary>
    ''' Label single curve data
    ''' </summary>
    <CommandMethod("LabCrvOne")> Public Shared Sub LabCrvOne()
        Const CmdNam As String = "LabCrvOne"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        MapLabels.CrvLabOne()                                                   '×Do curve label
    End Sub

    ''' <summary>
    ''' Label curves by picking parcels
    ''' </summary>
    <CommandMethod("LabCrvPik")> Public Shared Sub LabCrvPik()
        Const CmdNam As String = "LabCrvPik"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        MapLabels.CrvLabPik()                                                   '×Curve label by pick
    End Sub

    ''' <summary>
    ''' Curve table generation
    ''' </summary>
    <CommandMethod("LabCrvTbl")> Public Shared Sub LabCrvTbl()
        Const CmdNam As String = "LabCrvTbl"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' LineCurveTable builds both table kinds. "C" here and "L" in LabLinTbl are the only
        ' difference between the two commands.
        MapLabels.LineCurveTable("C")                                           '×Table generation
    End Sub

    ''' <summary>
    ''' Line direction between two picked points
    ''' </summary>
    <CommandMethod("LabDirOne")> Public Shared Sub LabDirOne()
        Const CmdNam As String = "LabDirOne"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' LabDirOne and LabDirTwo call separate routines. The summaries say the second gives the
        ' inverse direction between the same two picked points.
        MapLabels.DirDisOne()                                                   '×Do line direction label
    End Sub

    ''' <summary>
    ''' Line direction between two picked points (inverse direction)
    ''' </summary>
    <CommandMethod("LabDirTwo")> Public Shared Sub LabDirTwo()
        Const CmdNam As String = "LabDirTwo"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        MapLabels.DirDisTwo()                                                   '×Do inverse line
    End Sub

    ''' <summary>
    ''' Legal dimensions for figures
    ''' </summary>
    <CommandMethod("LabFigDim")> Public Shared Sub LabFigDim()
        Const CmdNam As String = "LabFigDim"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        MapLabels.DimFigureDims()                                               '×Do the figures
    End Sub

    ''' <summary>
    ''' Line labels of all kinds
    ''' </summary>
    <CommandMethod("LabLinObj")> Public Shared Sub LabLinObj()
        Const CmdNam As String = "LabLinObj"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        MapLabels.Objects()                                                     '×Do line labels
    End Sub

    ''' <summary>
    ''' Line legal tables
    ''' </summary>
    <CommandMethod("LabLinTbl")> Public Shared Sub LabLinTbl()
        Const CmdNam As String = "LabLinTbl"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' The line table counterpart of LabCrvTbl: same routine with "L" passed instead of "C".
        MapLabels.LineCurveTable("L")                                           '×Table build
    End Sub

    ''' <summary>
    ''' Two-point perpendicular offsets
    ''' </summary>
    <CommandMethod("LabPerOfs")> Public Shared Sub LabPerOfs()
        Const CmdNam As String = "LabPerOfs"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        MapLabels.DimPerpOffsets()                                              '×Do offsets
    End Sub

    ''' <summary>
    ''' Add parcel label
    ''' </summary>
    <CommandMethod("LabPlnPrm")> Public Shared Sub LabPlnPrm()
        Const CmdNam As String = "LabPlnPrm"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        MapLabels.PlnLabAdd()                                                   '×Add parcel label
    End Sub

    ''' <summary>
    ''' Label segment leader (as a TRUE AutoCAD leader)
    ''' </summary>
    <CommandMethod("LabSegLea")> Public Shared Sub LabSegLea()
        Const CmdNam As String = "LabSegLea"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' Same routine as LabCrdLea, selected by the different argument. Both strings must stay in
        ' step with what LeaderTools accepts.
        MapLabels.LeaderTools("LS1")                                            '×Build leader
    End Sub

    ''' <summary>
    ''' Surface slope label
    ''' </summary>
    <CommandMethod("LabSlpPrm")> Public Shared Sub LabSlpPrm()
        Const CmdNam As String = "LabSlpPrm"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        MapLabels.SlopeLabel()                                                  '×Slope label operation
    End Sub

    ''' <summary>
    ''' Break all parcels
    ''' </summary>
    <CommandMethod("ParBrkAll")> Public Shared Sub ParBrkAll()
        Const CmdNam As String = "ParBrkAll"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ParCmdUtils.BreakAll()                                                  '×Parcel break
    End Sub

    ''' <summary>
    ''' Convert graphics to parcels
    ''' </summary>
    <CommandMethod("ParCnvObj")> Public Shared Sub ParCnvObj()
        Const CmdNam As String = "ParCnvObj"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ParCmdUtils.Convert()                                                   '×Convert to parcels
    End Sub

    ''' <summary>
    ''' Deed entry
    ''' </summary>
    <CommandMethod("ParDedInp")> Public Shared Sub ParDedInp()
        Const CmdNam As String = "ParDedInp"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ParCmdUtils.DeedEntry()                                                 '×Deed entry
    End Sub

    ''' <summary>
    ''' Parcel detail report
    ''' </summary>
    <CommandMethod("ParDetRep")> Public Shared Sub ParDetRep()
        Const CmdNam As String = "ParDetRep"                                    '×Command name
        Dim HasPar As Boolean                                                   '×Has parcels
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' The parcel count is read with a transaction open on the active drawing's database. The
        ' transaction is closed again before the dialog is shown, so the report dialog does not
        ' run inside it.
        Using Trx As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction() '×Use transaction
            ' Only whether at least one parcel exists is kept. No list or count is passed to the
            ' dialog from here.
            HasPar = (Parcels.List.Count > 0)                                   '×Any parcels?
            ' Nothing is changed inside the transaction. Committing it, rather than letting Using
            ' dispose it uncommitted, is the usual AutoCAD practice, because aborting costs more
            ' than committing.
            Trx.Commit()                                                        '×Commit
        End Using                                                               '×End using
        ' With zero parcels a message box appears and no dialog is created. ParDetReport is only
        ' built when the active drawing has at least one parcel.
        If HasPar Then                                                          '×→have parcels
            Dim DlgBox As New ParDetReport                                      '×  Create dialog
            Application.ShowModalDialog(DlgBox)                                 '×  Show modal
        Else                                                                    '×Else
            ' The message box blocks until the user dismisses it. Unlike the drawing-system guard
            ' in the image commands, this message goes to a dialog, not the command line.
            MsgBox("No Parcels Defined", MsgBoxStyle.Exclamation, "MapWorks")   '×  Complain
        End If                                                                  '×End parcel check
    End Sub

    ''' <summary>
    ''' Parcel setbacks & offsets
    ''' </summary>
    <CommandMethod("ParDrwSet")> Public Shared Sub ParDrwSet()
        Const CmdNam As String = "ParDrwSet"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ParCmdUtils.SetbackOffsets()                                            '×Setbacks or offsets
    End Sub

    ''' <summary>
    ''' Parcel manager
    ''' </summary>
    <CommandMethod("ParManDia")> Public Shared Sub ParManDia()
        Const CmdNam As String = "ParManDia"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim TypMgr As New ParManager                                            '×Create dialog
        ' ParManager is shown modally, so the command does not return until the manager is closed.
        Application.ShowModalDialog(TypMgr)                                     '×Do it
    End Sub

    ''' <summary>
    ''' Reduce legal text to a reader file
    ''' </summary>
    <CommandMethod("ParRedTxt")> Public Shared Sub ParRedTxt()
        Const CmdNam As String = "ParRedTxt"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DedMgr As New ParLegReader                                          '×New dialog
        Application.ShowModalDialog(DedMgr)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Parcel shapefile read
    ''' </summary>
    <CommandMethod("ParShpRed")> Public Shared Sub ParShpRed()
        Const CmdNam As String = "ParShpRed"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim Shp As New ParShapeRead                                             '×New dialog
        Application.ShowModalDialog(Shp)                                        '×Show modal
    End Sub

    ''' <summary>
    ''' Parcel shapefile write
    ''' </summary>
    <CommandMethod("ParShpWrt")> Public Shared Sub ParShpWrt()
        Const CmdNam As String = "ParShpWrt"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim Shp As New ParShapeWrite                                            '×New dialog
        Application.ShowModalDialog(Shp)                                        '×Show modal
    End Sub

    ''' <summary>
    ''' Parcel summary report
    ''' </summary>
    <CommandMethod("ParSumRep")> Public Shared Sub ParSumRep()
        Const CmdNam As String = "ParSumRep"                                    '×Command name
        Dim HasPar As Boolean                                                   '×Has parcels
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' Same check as ParDetRep: the transaction is only open long enough to read whether any
        ' parcels exist, and it is closed before the dialog opens.
        Using Trx As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction() '×Use transaction
            HasPar = (Parcels.List.Count > 0)                                   '×Any parcels?
            ' Read-only transaction, committed for the same reason as in ParDetRep.
            Trx.Commit()                                                        '×Commit
        End Using                                                               '×End using
        ' ParSumReport opens only when at least one parcel exists. Otherwise the same message box
        ' as ParDetRep appears.
        If HasPar Then                                                          '×→have parcels
            Dim DlgBox As New ParSumReport                                      '×  Create dialog
            Application.ShowModalDialog(DlgBox)                                 '×  Show modal
        Else                                                                    '×Else
            MsgBox("No Parcels Defined", MsgBoxStyle.Exclamation, "MapWorks")   '×  Complain
        End If                                                                  '×End parcel check
    End Sub

    ''' <summary>
    ''' Write parcel description
    ''' </summary>
    <CommandMethod("ParWrtDes")> Public Shared Sub ParWrtDes()
        Const CmdNam As String = "ParWrtDes"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DedMgr As New ParLegWriter                                          '×New dialog
        Application.ShowModalDialog(DedMgr)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Connect features with Bezier curves
    ''' </summary>
    <CommandMethod("PipConFea")> Public Shared Sub PipConFea()
        Const CmdNam As String = "PipConFea"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PipCmdUtils.Connect()                                                   '×Do connections
    End Sub

    ''' <summary>
    ''' Draw 3D Solids
    ''' </summary>
    <CommandMethod("PipDrwSol")> Public Shared Sub PipDrwSol()
        Const CmdNam As String = "PipDrwSol"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PipCmdUtils.Draw3DGeom()                                                '×Do draw
    End Sub

    ''' <summary>
    ''' Convert cartographic to 3D geometry
    ''' </summary>
    <CommandMethod("PipNetCnv")> Public Shared Sub PipNetCnv()
        Const CmdNam As String = "PipNetCnv"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' The conversion dialog is modal and built fresh on each run, like the other dialog-driven
        ' commands.
        Dim Cnv As New NetConvGeom                                              '×Create dialog
        Application.ShowModalDialog(Cnv)                                        '×Show modal
    End Sub

    ''' <summary>
    ''' Import cartographic data
    ''' </summary>
    <CommandMethod("PipNetImp")> Public Shared Sub PipNetImp()
        Const CmdNam As String = "PipNetImp"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' Import runs straight from the command with no dialog created here. Any file prompt is
        ' inside NetCmdUtils.Import.
        NetCmdUtils.Import()                                                    '×Do import
    End Sub

    ''' <summary>
    ''' Adjust Segment Properties
    ''' </summary>
    <CommandMethod("PipSegPrp")> Public Shared Sub PipSegPrp()
        Const CmdNam As String = "PipSegPrp"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PipCmdUtils.SegmentProps()
    End Sub

    ''' <summary>
    ''' Rename structure symbols
    ''' </summary>
    <CommandMethod("PipStrRen")> Public Shared Sub PipStrRen()
        Const CmdNam As String = "PipStrRen"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        StrCmdUtils.Rename()                                                    '×Rename 'em
    End Sub

    ''' <summary>
    ''' Hover Point Pump (Transparent Command)
    ''' </summary>
    <CommandMethod("HPP", CommandFlags.Transparent)> Public Shared Sub PointPump()
        ' HPP is registered as transparent, so it can be typed while another command is waiting
        ' for input. GenTrnCmd is tested before the version check. When generic transparent
        ' commands are switched off, only the AppTrnCmd text is echoed and nothing else runs, not
        ' even VersionValid.
        If MapDefault.GenTrnCmd Then                                            '×Generic transparent commands
            If AppSupport.VersionValid() Then                                   '×Valid Version?
                ' Cleared on every run, whether the pump is being switched on or off. The last
                ' point OID is always empty after a toggle.
                AppSupport.AppLstOid = Nothing                                  '×Null last point OID
                ' AppHovPnt must track the editor's forced-pick state. Each branch changes the
                ' editor first and then the flag, so the two flip together. Running HPP twice
                ' returns to the starting state.
                If Not AppSupport.AppHovPnt Then                                '×→point pump to be activated
                    SupExtEditor.ActEdt.TurnForcedPickOn()                      '×  Turn on hover point picker.
                    AppSupport.AppHovPnt = True                                 '×  Enable point pump
                Else                                                            '×Else
                    ' Turns forced picking off only when AppHovPnt says it was turned on by an
                    ' earlier HPP run.
                    SupExtEditor.ActEdt.TurnForcedPickOff()                     '×  Turn off hover point picker.
                    AppSupport.AppHovPnt = False                                '×  Disable point pump
                End If                                                          '×End point pump
                ' The text is built after the toggle, so it reports the new state. Chr(13) comes
                ' before the text so the message starts at the beginning of the line, even when
                ' echoed in the middle of another command's prompt.
                SupExtEditor.EchoString(SupExtEditor.ActEdt, _
                    "" & Chr(13) & "DS> Hover Point Pump ... " & _
                    IIf(AppSupport.AppHovPnt, "Enabled.", "Disabled"), True)    '×Tell user status
            End If                                                              '×End app version check
        Else                                                                    '×Else
            ' With GenTrnCmd off, AppHovPnt, AppLstOid and the forced-pick state are all left
            ' unchanged. The user only sees the AppTrnCmd text.
            SupExtEditor.EchoString(SupExtEditor.ActEdt, AppSupport.AppTrnCmd, True) '×Echo transparent
        End If                                                                  '×End generic transparent check
    End Sub

    ''' <summary>
    ''' Transparent point transform
    ''' </summary>
    <CommandMethod("PN2", CommandFlags.Transparent)> Public Shared Sub TransPoint2D()
        If MapDefault.GenTrnCmd Then                                            '×Generic transparent commands
            ' If VersionValid fails, nothing runs and nothing is echoed. The argument 2 is the
            ' only difference from PN3, which passes 3 to the same routine.
            If AppSupport.VersionValid() Then PntCmdUtils.TransCmd(2)           '×2D label
        Else                                                                    '×Else
            ' Reached only when generic transparent commands are off. It echoes AppTrnCmd, the
            ' same text HPP and PN3 use.
            SupExtEditor.EchoString(SupExtEditor.ActEdt, AppSupport.AppTrnCmd, True) '×Echo transparent
        End If                                                                  '×End generic transparent check
    End Sub

    ''' <summary>
    ''' Transparent point transform
    ''' </summary>
    <CommandMethod("PN3", CommandFlags.Transparent)> Public Shared Sub TransPoint3D()
        If MapDefault.GenTrnCmd Then                                            '×Generic transparent commands
            ' Same flow as PN2 with 3 passed instead of 2. A failed version check again ends the
            ' command silently.
            If AppSupport.VersionValid() Then PntCmdUtils.TransCmd(3)           '×3D label
        Else                                                                    '×Else
            ' Same fallback echo as HPP and PN2 when generic transparent commands are switched
            ' off.
            SupExtEditor.EchoString(SupExtEditor.ActEdt, AppSupport.AppTrnCmd, True) '×Echo transparent
        End If                                                                  '×End generic transparent check
    End Sub

    ''' <summary>
    ''' Point label reset
    ''' </summary>
    <CommandMethod("PntLblRes")> Public Shared Sub PntLblRes()
        Const CmdNam As String = "PntLblRes"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PntCmdUtils.LabelReset()                                                '×Reset labels
    End Sub

    ''' <summary>
    ''' Center of gravity
    ''' </summary>
    <CommandMethod("PntAddCen")> Public Shared Sub PntAddCen()
        Const CmdNam As String = "PntAddCen"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PntCmdUtils.Centroids()                                                 '×Centroids
    End Sub

    ''' <summary>
    ''' Point add differential
    ''' </summary>
    <CommandMethod("PntAddDif")> Public Shared Sub PntAddDif()
        Const CmdNam As String = "PntAddDif"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntAddDiff                                            '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Add points by grid
    ''' </summary>
    <CommandMethod("PntAddGrd")> Public Shared Sub PntAddGrd()
        Const CmdNam As String = "PntAddGrd"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntAddGrid                                            '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Point add interpolate
    ''' </summary>
    <CommandMethod("PntAddInt")> Public Shared Sub PntAddInt()
        Const CmdNam As String = "PntAddInt"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PntCmdUtils.Interp()                                                    '×Interpolation
    End Sub

    ''' <summary>
    ''' On-line point add
    ''' </summary>
    <CommandMethod("PntAddLin")> Public Shared Sub PntAddLin()
        Const CmdNam As String = "PntAddLin"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PntCmdUtils.OnLine()                                                    '×On line end point add
    End Sub

    ''' <summary>
    ''' Horizontal/vertical offsets
    ''' </summary>
    <CommandMethod("PntAddOfs")> Public Shared Sub PntAddOfs()
        Const CmdNam As String = "PntAddOfs"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PntCmdUtils.Offset()                                                    '×Do offsets
    End Sub

    ''' <summary>
    ''' Add points by objects
    ''' </summary>
    <CommandMethod("PntAddObj")> Public Shared Sub PntAddObj()
        Const CmdNam As String = "PntAddObj"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntAddObjects                                         '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Add points by radial
    ''' </summary>
    <CommandMethod("PntAddRad")> Public Shared Sub PntAddRad()
        Const CmdNam As String = "PntAddRad"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntAddRadial                                          '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' On-slope add
    ''' </summary>
    <CommandMethod("PntAddSlp")> Public Shared Sub PntAddSlp()
        Const CmdNam As String = "PntAddSlp"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PntCmdUtils.OnSlope()                                                   '×Add point on slope
    End Sub

    ''' <summary>
    ''' Add points singly
    ''' </summary>
    <CommandMethod("PntAddSng")> Public Shared Sub PntAddSng()
        Const CmdNam As String = "PntAddSng"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntAddDialog                                          '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Add points by traverse
    ''' </summary>
    <CommandMethod("PntAddTrv")> Public Shared Sub PntAddTrv()
        Const CmdNam As String = "PntAddTrv"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntAddTraverse                                        '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Convert point block to label
    ''' </summary>
    <CommandMethod("PntCnvBlk")> Public Shared Sub PntCnvBlk()
        Const CmdNam As String = "PntCnvBlk"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntConvBlock                                          '×Make dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Convert points from blocks to text
    ''' </summary>
    <CommandMethod("PntCnvExp")> Public Shared Sub PntCnvExp()
        Const CmdNam As String = "PntCnvExp"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PntCmdUtils.ConvertExplode()                                            '×Explode points
    End Sub

    ''' <summary>
    ''' Convert points by layer-by-layer procedure
    ''' </summary>
    <CommandMethod("PntCnvLay")> Public Shared Sub PntCnvLay()
        Const CmdNam As String = "PntCnvLay"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PntCmdUtils.ConvertLayers()                                             '×Convert layers
    End Sub

    ''' <summary>
    ''' Convert point labels to leaders
    ''' </summary>
    <CommandMethod("PntCnvLea")> Public Shared Sub PntCnvLea()
        Const CmdNam As String = "PntCnvLea"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PntCmdUtils.ConvertLeaders()                                            '×Convert leaders
    End Sub

    ''' <summary>
    ''' Convert points from nodes to XData
    ''' </summary>
    <CommandMethod("PntCnvNod")> Public Shared Sub PntCnvNod()
        Const CmdNam As String = "PntCnvNod"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PntCmdUtils.ConvertNodes()                                              '×Convert nodes
    End Sub

    ''' <summary>
    ''' Convert relative nodes
    ''' </summary>
    <CommandMethod("PntCnvRel")> Public Shared Sub PntCnvRel()
        Const CmdNam As String = "PntCnvRel"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntConvRelative                                       '×Make dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Convert points from text to blocks
    ''' </summary>
    <CommandMethod("PntCnvTxt")> Public Shared Sub PntCnvTxt()
        Const CmdNam As String = "PntCnvTxt"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntConvText                                           '×Make dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Draw linear features
    ''' </summary>
    <CommandMethod("PntDrwLin")> Public Shared Sub PntDrwLin()
        Const CmdNam As String = "PntDrwLin"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PntCmdUtils.DrawLinear()                                                '×Draw linear graphics
    End Sub

    ''' <summary>
    ''' Point draw auto
    ''' </summary>
    <CommandMethod("PntDrwAut")> Public Shared Sub PntDrwAut()
        Const CmdNam As String = "PntDrwAut"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntAutoDraw                                           '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Add or edit points by attribute search
    ''' </summary>
    <CommandMethod("PntEdtAtt")> Public Shared Sub PntEdtAtt()
        Const CmdNam As String = "PntEdtAtt"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PntCmdUtils.Attribute()                                                 '×Add or edit
    End Sub

    ''' <summary>
    ''' Average points by number, closeness, and theme
    ''' </summary>
    <CommandMethod("PntEdtAvg")> Public Shared Sub PntEdtAvg()
        Const CmdNam As String = "PntEdtAvg"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' The summary lists averaging by number, closeness and theme. The choice among these is
        ' made inside PntCmdUtils.Average.
        PntCmdUtils.Average()                                                   '×Take averages
    End Sub

    ''' <summary>
    ''' Point cloud editor
    ''' </summary>
    <CommandMethod("PntEdtClu")> Public Shared Sub PntEdtClu()
        Const CmdNam As String = "PntEdtClu"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntEditClusters                                       '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Duplicate points
    ''' </summary>
    <CommandMethod("PntEdtDup")> Public Shared Sub PntEdtDup()
        Const CmdNam As String = "PntEdtDup"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' Duplicate handling is entirely inside PntCmdUtils.Duplicates. This command adds only the
        ' version check.
        PntCmdUtils.Duplicates()                                                '×Do duplicates
    End Sub

    ''' <summary>
    ''' Elevate points
    ''' </summary>
    <CommandMethod("PntEdtElv")> Public Shared Sub PntEdtElv()
        Const CmdNam As String = "PntEdtElv"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PntCmdUtils.Elevation()                                                 '×Elevate
    End Sub

    ''' <summary>
    ''' Property edit
    ''' </summary>
    <CommandMethod("PntEdtPrp")> Public Shared Sub PntEdtPrp()
        Const CmdNam As String = "PntEdtPrp"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PntCmdUtils.Properties()                                                '×Properties
    End Sub

    ''' <summary>
    ''' Renumber points
    ''' </summary>
    <CommandMethod("PntEdtRen")> Public Shared Sub PntEdtRen()
        Const CmdNam As String = "PntEdtRen"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PntCmdUtils.Renumber()                                                  '×Renumber
    End Sub

    ''' <summary>
    ''' Rotate points
    ''' </summary>
    <CommandMethod("PntEdtRot")> Public Shared Sub PntEdtRot()
        Const CmdNam As String = "PntEdtRot"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PntCmdUtils.Rotate()                                                    '×Rotate
    End Sub

    ''' <summary>
    ''' Scale points
    ''' </summary>
    <CommandMethod("PntEdtScl")> Public Shared Sub PntEdtScl()
        Const CmdNam As String = "PntEdtScl"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PntCmdUtils.Scale()                                                     '×Scaling
    End Sub

    ''' <summary>
    ''' Point snap
    ''' </summary>
    <CommandMethod("PntEdtSnp")> Public Shared Sub PntEdtSnp()
        Const CmdNam As String = "PntEdtSnp"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PntCmdUtils.Snap()                                                      '×Snap
    End Sub

    ''' <summary>
    ''' Spread out points
    ''' </summary>
    <CommandMethod("PntEdtSpr")> Public Shared Sub PntEdtSpr()
        Const CmdNam As String = "PntEdtSpr"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntEditSpread                                         '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Transform point locations
    ''' </summary>
    <CommandMethod("PntEdtTrn")> Public Shared Sub PntEdtTrn()
        Const CmdNam As String = "PntEdtTrn"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntEditTransform                                      '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Combine point files
    ''' </summary>
    <CommandMethod("PntFilCmb")> Public Shared Sub PntFilCmb()
        Const CmdNam As String = "PntFilCmb"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntFileCombine                                        '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Compare two point files
    ''' </summary>
    <CommandMethod("PntFilCmp")> Public Shared Sub PntFilCmp()
        Const CmdNam As String = "PntFilCmp"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntFileCompare                                        '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Convert point files
    ''' </summary>
    <CommandMethod("PntFilCnv")> Public Shared Sub PntFilCnv()
        Const CmdNam As String = "PntFilCnv"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntFileConvert                                        '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Export point data
    ''' </summary>
    <CommandMethod("PntFilExp")> Public Shared Sub PntFilExp()
        Const CmdNam As String = "PntFilExp"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntFileExport                                         '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Harvest point database from drawing graphics
    ''' </summary>
    <CommandMethod("PntFilHar")> Public Shared Sub PntFilHar()
        Const CmdNam As String = "PntFilHar"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntFileHarvest                                        '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Import point data
    ''' </summary>
    <CommandMethod("PntFilImp")> Public Shared Sub PntFilImp()
        Const CmdNam As String = "PntFilImp"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntFileImport                                         '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Write point CSV file
    ''' </summary>
    <CommandMethod("PntFilTxt")> Public Shared Sub PntFilTxt()
        Const CmdNam As String = "PntFilTxt"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntFileText                                           '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' View point files
    ''' </summary>
    <CommandMethod("PntFilVue")> Public Shared Sub PntFilVue()
        Const CmdNam As String = "PntFilVue"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntFileView                                           '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Process point groups by commands
    ''' </summary>
    <CommandMethod("PntGrpCmd")> Public Shared Sub PntGrpCmd()
        Const CmdNam As String = "PntGrpCmd"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' Group commands run on the command line through PntCmdUtils. The dialog-based group
        ' manager is the separate PntGrpMgr command.
        PntCmdUtils.GroupCommands()                                             '×Do groups commands
    End Sub

    ''' <summary>
    ''' Process point groups by manager
    ''' </summary>
    <CommandMethod("PntGrpMgr")> Public Shared Sub PntGrpMgr()
        Const CmdNam As String = "PntGrpMgr"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        ' A fresh PntGroupMgr is created on each run and shown modally. Nothing from an earlier
        ' session of the manager is kept by this command.
        Dim DlgBox As New PntGroupMgr                                           '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Inquiry comparison
    ''' </summary>
    <CommandMethod("PntInqCmp")> Public Shared Sub PntInqCmp()
        Const CmdNam As String = "PntInqCmp"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        Dim DlgBox As New PntInqCompare                                         '×Create dialog
        Application.ShowModalDialog(DlgBox)                                     '×Show modal
    End Sub

    ''' <summary>
    ''' Hyper link assignment
    ''' </summary>
    <CommandMethod("PntInqHyp")> Public Shared Sub PntInqHyp()
        Const CmdNam As String = "PntInqHyp"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PntCmdUtils.HyperLink()                                                 '×Do hyper link assignment
    End Sub

    ''' <summary>
    ''' Inverse computation
    ''' </summary>
    <CommandMethod("PntInqInv")> Public Shared Sub PntInqInv()
        Const CmdNam As String = "PntInqInv"                                    '×Command name
        If Not AppSupport.VersionValid() Then Exit Sub                          '×Valid Version?
        PntCmdUtils.Inverse()                                                   '×Do inverse
    End Sub


End Class
