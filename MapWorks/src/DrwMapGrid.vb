' Provides a Windows Forms dialog that draws a labelled coordinate grid over a rectangular window
' of the current AutoCAD drawing. Load restores the options from the registry under the MapWorks
' key and ObjKey, and FormClosing writes them back. Accept, Cancel and Escape all end in Close, so
' each of them saves the settings. The window corners are typed in, picked through CrdPik (two
' picks with snap spacing set to the grid intervals) or taken from the drawing extents by CrdExt.
' Accept builds all grid geometry inside a new block record, placed relative to the window's
' lower-left corner, then inserts one reference to that block in model space at that corner, all
' in a single transaction.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports ActApp = Autodesk.AutoCAD.ApplicationServices.Core.Application

Public Class DrwMapGrid
    '
    Dim ObjKey As String = "DrwMapGrd"
    '
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "LabTop", LabTop.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "LabBot", LabBot.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "LabLft", LabLft.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "LabRgt", LabRgt.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "HorDrw", HorDrw.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "HorInt", HorInt.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "HorPre", HorPre.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "HorSuf", HorSuf.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "VerDrw", VerDrw.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "VerInt", VerInt.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "VerPre", VerPre.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "VerSuf", VerSuf.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "TicTop", TicTop.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "TicBot", TicBot.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "TicLft", TicLft.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "TicRgt", TicRgt.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "TicSiz", TicSiz.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "IntLin", IntLin.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "IntTic", IntTic.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "NumDec", NumDec.Text)
    End Sub
    ''' <summary>
    ''' Escape closes the dialog from whichever control has focus, because Load sets KeyPreview and
    ''' the form sees the key first.
    ''' </summary>
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    ''' <summary>
    ''' Restores the options saved by FormClosing; the last argument of each RegGetValue is the
    ''' default used when nothing has been saved yet.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Applies the dark styling only when the editor reports a dark theme.
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) = True Then Call GenForms.SetDark(Me, AppSupport.AppUseBlu)
        ' Prefixes the title with the product name except when running under a debugger.
        If System.Diagnostics.Debugger.IsAttached = False Then Text = "MapWorks " & Text
        LabTop.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "LabTop", True)
        LabBot.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "LabBot", True)
        LabLft.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "LabLft", True)
        LabRgt.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "LabRgt", True)
        HorDrw.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "HorDrw", True)
        ' Defaults are 100.00-unit intervals both ways, no prefix, and suffixes " E" and " N"
        ' whose leading space separates them from the number.
        HorInt.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "HorInt", "100.00")
        HorPre.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "HorPre", "")
        HorSuf.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "HorSuf", " E")
        VerDrw.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "VerDrw", True)
        VerInt.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "VerInt", "100.00")
        VerPre.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "VerPre", "")
        VerSuf.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "VerSuf", " N")
        TicTop.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "TicTop", True)
        TicBot.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "TicBot", True)
        TicLft.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "TicLft", True)
        TicRgt.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "TicRgt", True)
        ' The default tick size of 10.0 gives cross arms reaching 5.0 units either side of each
        ' intersection (see TxHlf in Accept).
        TicSiz.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "TicSiz", "10.0")
        ' By default crosses are drawn rather than full lines, and the window outline is drawn.
        IntLin.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "IntLin", False)
        IntTic.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "IntTic", True)
        ' Decimal places for labels; Accept converts this text with CInt, so it must hold a number
        ' or the labels throw.
        NumDec.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "NumDec", "0")
        ' Routes key presses to the form before its child controls, which MainForm_KeyDown relies
        ' on for Escape.
        Me.KeyPreview = True
    End Sub
    ''' <summary>
    ''' Validates the window and intervals, then draws easting lines or crosses with bottom and top
    ''' labels, northing lines or crosses with left and right labels, and an optional outline into
    ''' one new block record, finally inserted at the window's lower-left corner. Every coordinate
    ''' inside the block has (WinEbg, WinNbg) subtracted, so for a window starting at (1000, 2000)
    ''' the intersection at absolute (1100, 2100) sits at block coordinates (100, 100).
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' Only emptiness of the four corner boxes is checked here; their text is parsed further
        ' down.
        If LowEas.Text.Length = 0 Or HghEas.Text.Length = 0 Or LowNor.Text.Length = 0 Or HghNor.Text.Length = 0 Then
            MsgBox("No Grid Window Designated", Microsoft.VisualBasic.MsgBoxStyle.Exclamation, Text)
            ' Clearing DialogResult keeps the dialog open for correction even if the button
            ' carries a close result.
            DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        ' A zero step would make the For loops below never advance, so it is rejected before any
        ' drawing starts.
        If GenStrings.ToDouble(HorInt.Text) = 0 Or GenStrings.ToDouble(VerInt.Text) = 0 Then
            MsgBox("Grid Interval Must Not Be Zero", Microsoft.VisualBasic.MsgBoxStyle.Exclamation, Text)
            DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        ' Working coordinates shared by all loops; several keep values between steps, and later
        ' code depends on what earlier steps left in them.
        Dim ValEb, ValNb, ValEt, ValNt, LinEs, LinSe, LinNs, LinNe As Double '       Line Defs
        ' All entities are created in one transaction; if anything throws before Commit, disposing
        ' the transaction discards the whole grid.
        Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()   'Start Transaction
            ' The label gap is 1.2 times the drawing's TEXTSIZE, e.g. a text size of 2.5 puts
            ' labels 3.0 units outside the window edge.
            Dim DisXof As Double = SupExtDatabase.ActDbs.Textsize * 1.2          'X Offset to Label
            Dim DisYof As Double = SupExtDatabase.ActDbs.Textsize * 1.2          'Y Offset to Label
            ' Model space is opened for write because the block reference is appended to it at the
            ' end.
            Dim ActBlk As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)   'Open Model Block Table
            Dim TexId As ObjectId = SupExtDatabase.ActDbs.BlockTableId           'Open Block Table
            Dim TexTyp As BlockTable = TexId.GetObject(OpenMode.ForRead, False)  'Open Block
            ' New block record that receives every line and label; its contents appear in the
            ' drawing through the reference appended to model space at the end.
            Dim TexBlk As BlockTableRecord = SupExtDatabase.BlockAddAnon(SupExtDatabase.ActDbs)   'Create Text Block
            ' Half the tick size is both the overshoot of full grid lines past the window edges
            ' and the arm length of each cross, e.g. TicSiz 10.0 gives 5.0.
            Dim TxHlf As Double = GenStrings.ToDouble(TicSiz.Text) * 0.5         'Half Tic Mark
            Dim WinEbg As Double = GenStrings.ToDouble(LowEas.Text)              'Window Lower Easting
            Dim WinEen As Double = GenStrings.ToDouble(HghEas.Text)              'Window Higher Easting
            Dim HorStp As Double = GenStrings.ToDouble(HorInt.Text)              'Horizontal Interval
            Dim WinNbg As Double = GenStrings.ToDouble(LowNor.Text)              'Window Lower Northing
            Dim WinNen As Double = GenStrings.ToDouble(HghNor.Text)              'Window Higher Northing
            Dim VerStp As Double = GenStrings.ToDouble(VerInt.Text)              'Vertical Interval
            ' Steps from the low easting, not from a rounded multiple of the interval: 1050 to
            ' 1300 by 100 gives 1050, 1150, 1250, and the high value is reached only if the steps
            ' land on it. A low value above the high one runs the loop zero times.
            For Eas As Double = WinEbg To WinEen Step HorStp                     'Draw Easting Grid Lines
                ' Both ends share one easting, so every line drawn in this pass is vertical.
                ValEb = Eas - WinEbg                                             'Lower Easting
                ValEt = Eas - WinEbg                                             'Top Easting
                ' Full-line mode draws one vertical line spanning the window plus TxHlf beyond
                ' each edge, e.g. a window 300 high with TxHlf 5 gives a line from -5 to 305.
                If IntLin.Checked = True Then
                    ValNb = WinNbg - TxHlf - WinNbg                              'Lower Northing
                    ValNt = WinNen + TxHlf - WinNbg                              'Upper Northing
                    Using CrdLin As New Line(New Point3d(ValEb, ValNb, 0.0), New Point3d(ValEt, ValNt, 0.0))
                        Call CrdLin.SetDatabaseDefaults()                        'Set Database Defaults
                        Call TexBlk.AppendEntity(CrdLin)                         'Add Entity
                        Call ActTrn.AddNewlyCreatedDBObject(CrdLin, True)        'New Database Object
                        ' Jumps past the cross loop to the labels; leaving the Using block this
                        ' way still disposes CrdLin.
                        GoTo DrwLin                                              'Next Easting
                    End Using                                                    'Dispose CrdLin
                End If
                ' Cross mode draws a vertical arm of length 2*TxHlf centred on each intersection
                ' of this easting; the horizontal arms come from the second pass, and together
                ' they form the crosses.
                For Nth As Double = WinNbg To WinNen Step VerStp                 'Draw Northing Grid Lines
                    ValNb = Nth - WinNbg - TxHlf                                 'Lower Northing
                    ValNt = Nth - WinNbg + TxHlf                                 'Upper Northing
                    Using CrdLin As New Line(New Point3d(ValEb, ValNb, 0.0), New Point3d(ValEt, ValNt, 0.0))
                        Call CrdLin.SetDatabaseDefaults()                        'Set Database Defaults
                        Call TexBlk.AppendEntity(CrdLin)                         'Add Entity
                        Call ActTrn.AddNewlyCreatedDBObject(CrdLin, True)        'New Database Object
                    End Using                                                    'Dispose CrdLin
                Next Nth
' Labels are drawn in both modes; the text shows the absolute easting while the position is
' relative to the block origin.
DrwLin:         LinEs = Eas - WinEbg                                             'Label Easting
                If LabBot.Checked = True Then                                    'Draw Label
                    Using EasNam As New MText                                    '{Easting Text}
                        Call EasNam.SetDatabaseDefaults()                        'SetDatabase Defaults
                        EasNam.Attachment = AttachmentPoint.TopCenter            'Top Center
                        ' The bottom label sits DisYof below the window's lower edge; TopCenter
                        ' attachment makes the text hang down from that point, away from the grid.
                        LinNs = WinNbg - WinNbg - DisYof                         'Label Northing
                        EasNam.Location = New Point3d(LinEs, LinNs, 0.0)         'Text Location
                        ' Joins prefix, number and suffix; the number format comes from
                        ' GenFormat.FormatStr for the NumDec decimal count.
                        EasNam.Contents = HorPre.Text &
                                          Format(Eas, GenFormat.FormatStr(CInt(NumDec.Text), False)) &     'Easting Number
                                          HorSuf.Text                                     'Easting Number
                        Call TexBlk.AppendEntity(EasNam)                         'Add Entity
                        Call ActTrn.AddNewlyCreatedDBObject(EasNam, True)        'New Database Object
                    End Using                                                    'Dispose EasNam
                End If
                If LabTop.Checked = True Then                                    'Draw Label
                    Using EasNam As New MText                                    '{Easting Text}
                        Call EasNam.SetDatabaseDefaults()                        'SetDatabase Defaults
                        EasNam.Attachment = AttachmentPoint.BottomCenter         'Bottom Center
                        ' The top label mirrors the bottom one: DisYof above the upper edge, with
                        ' BottomCenter so the text rises away from the grid.
                        LinNs = WinNen - WinNbg + DisYof                         'Label Northing
                        EasNam.Location = New Point3d(LinEs, LinNs, 0.0)         'Text Location
                        EasNam.Contents = HorPre.Text &
                                          Format(Eas, GenFormat.FormatStr(CInt(NumDec.Text), False)) &     'Easting Number
                                          HorSuf.Text                                     'Easting Number
                        Call TexBlk.AppendEntity(EasNam)                         'Add Entity
                        Call ActTrn.AddNewlyCreatedDBObject(EasNam, True)        'New Database Object
                    End Using                                                    'Dispose EasNam
                End If
            Next Eas                                                             'Next Easting 
            ' Second pass, with the same stepping rules as the easting pass, for the horizontal
            ' lines or arms and the northing labels.
            For Nth As Double = WinNbg To WinNen Step VerStp                     'Draw Northing Grid Lines
                ' Equal northings at both ends make every line in this pass horizontal.
                ValNb = Nth - WinNbg                                             'Lower Northing
                ValNt = Nth - WinNbg                                             'Top Northing
                If IntLin.Checked = True Then
                    ' Full-line mode draws one horizontal line across the window width plus TxHlf
                    ' beyond the left and right edges.
                    ValEb = WinEbg - TxHlf - WinEbg                              'Lower Easting
                    ValEt = WinEen + TxHlf - WinEbg                              'Higher Easting
                    Using CrdLin As New Line(New Point3d(ValEb, ValNb, 0.0), New Point3d(ValEt, ValNt, 0.0))
                        Call CrdLin.SetDatabaseDefaults()                        'Set Database Defaults
                        Call TexBlk.AppendEntity(CrdLin)                         'Add Entity
                        Call ActTrn.AddNewlyCreatedDBObject(CrdLin, True)        'New Database Object
                        ' Skips the horizontal arms and goes straight to the northing labels.
                        GoTo DrwNrt                                              'Next Northing
                    End Using                                                    'Dispose CrdLin
                End If
                ' Horizontal arm of each cross, 2*TxHlf long and centred on the intersection,
                ' matching the vertical arms from the first pass.
                For Eas As Double = WinEbg To WinEen Step HorStp                 'Draw Easting Grid Lines
                    ValEb = Eas - WinEbg - TxHlf                                 'Lower Easting
                    ValEt = Eas - WinEbg + TxHlf                                 'Higher Easting
                    Using CrdLin As New Line(New Point3d(ValEb, ValNb, 0.0), New Point3d(ValEt, ValNt, 0.0))
                        Call CrdLin.SetDatabaseDefaults()                        'Set Database Defaults
                        Call TexBlk.AppendEntity(CrdLin)                         'Add Entity
                        Call ActTrn.AddNewlyCreatedDBObject(CrdLin, True)        'New Database Object
                    End Using                                                    'Dispose CrdLin
                Next Eas
' LinEs is reused here to hold the relative northing, which is the y of both side labels.
DrwNrt:         LinEs = Nth - WinNbg                                             'Label Northing
                If LabLft.Checked = True Then                                    'Draw Label
                    Using EasNam As New MText                                    '{Northing Text}
                        Call EasNam.SetDatabaseDefaults()                        'SetDatabase Defaults
                        EasNam.Attachment = AttachmentPoint.MiddleRight          'MiddleRight
                        ' The left label sits DisXof left of the window; MiddleRight attachment
                        ' makes the text end at that point and extend away from the grid.
                        ValEb = WinEbg - WinEbg - DisXof                         'Label Easting
                        EasNam.Location = New Point3d(ValEb, LinEs, 0.0)         'Text Location
                        EasNam.Contents = VerPre.Text &
                                          Format(Nth, GenFormat.FormatStr(CInt(NumDec.Text), False)) &     'Northing Number
                                          VerSuf.Text                                     'Northing Number
                        Call TexBlk.AppendEntity(EasNam)                         'Add Entity
                        Call ActTrn.AddNewlyCreatedDBObject(EasNam, True)        'New Database Object
                    End Using                                                    'Dispose EasNam
                End If
                If LabRgt.Checked = True Then                                    'Draw Label
                    Using EasNam As New MText                                    '{Northing Text}
                        Call EasNam.SetDatabaseDefaults()                        'SetDatabase Defaults
                        EasNam.Attachment = AttachmentPoint.MiddleLeft           'MiddleLeft
                        ' The right label sits DisXof beyond the window width; MiddleLeft
                        ' attachment makes the text start there.
                        ValEb = WinEen - WinEbg + DisXof                         'Label Easting
                        EasNam.Location = New Point3d(ValEb, LinEs, 0.0)         'Text Location
                        EasNam.Contents = VerPre.Text &
                                          Format(Nth, GenFormat.FormatStr(CInt(NumDec.Text), False)) &     'Northing Number
                                          VerSuf.Text                                     'Northing Number
                        Call TexBlk.AppendEntity(EasNam)                         'Add Entity
                        Call ActTrn.AddNewlyCreatedDBObject(EasNam, True)        'New Database Object
                    End Using                                                    'Dispose EasNam
                End If
            Next Nth                                                             'Next Northing 
            ' Draws the window outline as four lines in the order left, top, right, bottom, each
            ' starting where the previous one ends.
            If IntTic.Checked = True Then                                        'Draw Tic Marks
                ' Left edge, from the block origin up to the window height.
                LinEs = 0.0                                                      'Left Start
                LinSe = 0.0                                                      'Left End
                LinNs = 0.0                                                      'Lower Northing
                LinNe = WinNen - WinNbg                                          'Upper Northing
                Using TicLin As New Line(New Point3d(LinEs, LinNs, 0.0), New Point3d(LinSe, LinNe, 0.0))
                    Call TicLin.SetDatabaseDefaults()                            'Set Database Defaults
                    Call TexBlk.AppendEntity(TicLin)                             'Add Entity
                    Call ActTrn.AddNewlyCreatedDBObject(TicLin, True)            'New Database Object
                End Using                                                        'Dispose of TicLin
                ' Top edge; its end northing is the window height still held in LinNe from the
                ' left edge.
                LinEs = 0.0                                                      'Left Start
                LinSe = WinEen - WinEbg                                          'Left End
                LinNs = WinNen - WinNbg                                          'Top Northing
                Using TicLin As New Line(New Point3d(LinEs, LinNs, 0.0), New Point3d(LinSe, LinNe, 0.0))
                    Call TicLin.SetDatabaseDefaults()                            'Set Database Defaults
                    Call TexBlk.AppendEntity(TicLin)                             'Add Entity
                    Call ActTrn.AddNewlyCreatedDBObject(TicLin, True)            'New Database Object
                End Using                                                        'Dispose of TicLin
                ' Right edge, from the top corner down to the lower edge.
                LinEs = WinEen - WinEbg                                          'Right Start
                LinSe = WinEen - WinEbg                                          'Right End
                LinNs = WinNen - WinNbg                                          'Upper Northing
                LinNe = 0.0                                                      'Lower Northing
                Using TicLin As New Line(New Point3d(LinEs, LinNs, 0.0), New Point3d(LinSe, LinNe, 0.0))
                    Call TicLin.SetDatabaseDefaults()                            'Set Database Defaults
                    Call TexBlk.AppendEntity(TicLin)                             'Add Entity
                    Call ActTrn.AddNewlyCreatedDBObject(TicLin, True)            'New Database Object
                End Using                                                        'Dispose of TicLin
                ' Bottom edge back to the origin, which closes the rectangle.
                LinEs = WinEen - WinEbg                                          'Right Start
                LinSe = 0.0                                                      'Right End
                LinNs = 0.0                                                      'Lower Northing
                LinNe = 0.0                                                      'Lower Northing
                Using TicLin As New Line(New Point3d(LinEs, LinNs, 0.0), New Point3d(LinSe, LinNe, 0.0))
                    Call TicLin.SetDatabaseDefaults()                            'Set Database Defaults
                    Call TexBlk.AppendEntity(TicLin)                             'Add Entity
                    Call ActTrn.AddNewlyCreatedDBObject(TicLin, True)            'New Database Object
                End Using                                                        'Dispose of TicLin
            End If
            ' Inserting at the lower-left corner with unit scale cancels the offset subtracted
            ' from every coordinate above, so the grid lands on its true eastings and northings.
            Dim BlkPlc As New Point3d(WinEbg, WinNbg, 0.0)                       'Block Location
            Using BlkRef As New BlockReference(BlkPlc, TexBlk.ObjectId)          'Select Block Reference
                Call BlkRef.SetDatabaseDefaults()                                'SetDatabase Defaults
                BlkRef.ScaleFactors = New Scale3d(1.0, 1.0, 1.0)                 'Scale Factors
                Call ActBlk.AppendEntity(BlkRef)                                 'Add Entity
                Call ActTrn.AddNewlyCreatedDBObject(BlkRef, True)                'New Database Object
            End Using                                                            'Dispose BlkRef
            ' Nothing is saved to the drawing until this commit.
            Call ActTrn.Commit()                                                 'Save Entity
        End Using                                                                'Dispose of ActTrn
        ' Closing runs FormClosing, which stores the options.
        Call Close()                                                             'Form Close
    End Sub
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Call Close()                                                                  'Form Close
    End Sub
    ''' <summary>
    ''' Lets the user pick the grid window with snap forced on and the snap spacing set to the grid
    ''' intervals. The dialog is hidden for the picks and shown again in the Finally block even if a
    ''' prompt throws.
    ''' </summary>
    Private Sub CrdPik_Click(sender As Object, e As EventArgs) Handles CrdPik.Click
        Call SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)                   'Form Hide
        ' The previous snap mode is kept so the Finally block can restore it.
        Dim SnpMod As Short = ActApp.GetSystemVariable("SNAPMODE")                   'Store Setting
        Try
        Call ActApp.SetSystemVariable("SNAPMODE", CShort(1))                         'Turn Snap On
        ' Snap spacing equals the horizontal and vertical intervals, e.g. intervals of 100.00 and
        ' 50.00 give a 100 by 50 snap.
        Call ActApp.SetSystemVariable("SNAPUNIT", New Point2d(GenStrings.ToDouble(HorInt.Text), GenStrings.ToDouble(VerInt.Text)))    'Set Snap Unit
        Call SupExtEditor.EchoString(SupExtEditor.ActEdt, "Snap Temporarily Set (" & HorInt.Text & "," & VerInt.Text & ")", True)    'Echo String To Screen
        Dim PntOpt As New PromptPointOptions(vbCrLf & "DS> Lower Left Corner:")      'Pick Point Options
        Dim LowLft As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PntOpt)       'Pick Lower Left Point
        ' If the first pick is cancelled, the corner boxes keep their previous text.
        If LowLft.Status = PromptStatus.OK Then                                      'Cancel Entered
            Dim CrnOpt As New PromptCornerOptions(vbCrLf & "DS> Upper Right Corner:", LowLft.Value) 'Corner Options
            ' The base point makes the second prompt draw a rectangle from the first corner while
            ' the cursor moves.
            CrnOpt.BasePoint = LowLft.Value                                          'Set Base Point
            Dim UpRgth As PromptPointResult = SupExtEditor.ActEdt.GetCorner(CrnOpt)  'Pick Upper Right Point
            If UpRgth.Status = PromptStatus.OK Then                                  'Cancel Entered
                ' Values are written rounded to two decimals, e.g. 1234.567 becomes 1234.57, and
                ' Accept later parses this rounded text.
                LowEas.Text = Format(LowLft.Value.X, "0.00")                         'Easting Text
                LowNor.Text = Format(LowLft.Value.Y, "0.00")                         'Southing Text
                HghEas.Text = Format(UpRgth.Value.X, "0.00")                         'Easting Text
                HghNor.Text = Format(UpRgth.Value.Y, "0.00")                         'Northing Text
            End If                                                                   'Cancel
        End If                                                                       'Cancel
        Finally
        ' Restores the stored snap mode whether the picks succeeded, were cancelled or threw.
        Call ActApp.SetSystemVariable("SNAPMODE", SnpMod)                            'Restore
        Call SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)                   'Form Show
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the horizontal interval, prefix and suffix boxes enabled only while the checkbox is
    ''' ticked, and gives disabled boxes the form's background color so they read as inactive.
    ''' </summary>
    Private Sub HorDrw_CheckedChanged(sender As Object, e As EventArgs) Handles HorDrw.CheckedChanged
        HorInt.Enabled = HorDrw.Checked                                             'Set Enable
        HorPre.Enabled = HorDrw.Checked                                             'Set Enable
        HorSuf.Enabled = HorDrw.Checked                                             'Set Enable
        If HorDrw.Checked = True Then                                               'Changed
            HorInt.BackColor = System.Drawing.SystemColors.Window                   'Window Color
            HorPre.BackColor = System.Drawing.SystemColors.Window                   'Window Color
            HorSuf.BackColor = System.Drawing.SystemColors.Window                   'Window Color
        Else                                                                        'Same
            HorInt.BackColor = BackColor                                            'Window Color
            HorPre.BackColor = BackColor                                            'Window Color
            HorSuf.BackColor = BackColor                                            'Window Color
        End If                                                                      'Same
    End Sub
    ''' <summary>
    ''' Applies the same enabling and coloring to the vertical interval, prefix and suffix boxes.
    ''' </summary>
    Private Sub VerDrw_CheckedChanged(sender As Object, e As EventArgs) Handles VerDrw.CheckedChanged
        VerInt.Enabled = VerDrw.Checked                                             'Set Enable
        VerPre.Enabled = VerDrw.Checked                                             'Set Enable
        VerSuf.Enabled = VerDrw.Checked                                             'Set Enable
        If VerDrw.Checked = True Then                                               'Changed
            VerInt.BackColor = System.Drawing.SystemColors.Window                   'Window Color
            VerPre.BackColor = System.Drawing.SystemColors.Window                   'Window Color
            VerSuf.BackColor = System.Drawing.SystemColors.Window                   'Window Color
        Else                                                                        'Same
            VerInt.BackColor = BackColor                                            'Window Color
            VerPre.BackColor = BackColor                                            'Window Color
            VerSuf.BackColor = BackColor                                            'Window Color
        End If                                                                      'Same
    End Sub
    ''' <summary>
    ''' Opens help for the topic keyed by ObjKey.
    ''' </summary>
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        Call SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)                      'Show Help File
    End Sub
    ''' <summary>
    ''' Fills the corner boxes from the EXTMIN and EXTMAX system variables, rounded to two decimals,
    ''' so the grid window covers the drawing's current extents.
    ''' </summary>
    Private Sub CrdExt_Click(sender As Object, e As EventArgs) Handles CrdExt.Click
        Dim DwgMin As Point3d = CType(ActApp.GetSystemVariable("EXTMIN"), Point3d)   'Minimum Point
        Dim DwgMax As Point3d = CType(ActApp.GetSystemVariable("EXTMAX"), Point3d)   'Maximum Point
        LowEas.Text = Format(DwgMin.X, "0.00")                                       'Easting Text
        LowNor.Text = Format(DwgMin.Y, "0.00")                                       'Southing Text
        HghEas.Text = Format(DwgMax.X, "0.00")                                       'Easting Text
        HghNor.Text = Format(DwgMax.Y, "0.00")                                       'Northing Text
    End Sub
End Class
