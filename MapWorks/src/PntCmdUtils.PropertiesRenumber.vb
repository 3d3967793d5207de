' Two point-editing commands that work on survey point block references inside one transaction on
' the active drawing, each committed once at the end. Properties takes a selection of points and,
' by a chosen option, moves them to a layer, rotates them about their insertion points, or scales
' them about their insertion points. Renumber renames points by one of three options and then
' writes the new names into the name attributes of the renamed blocks. Each prompt's default is
' read from the registry and the accepted answer is saved back, so the next run offers the last
' choice.
Imports System.Collections.Generic
Imports Autodesk.AutoCAD
Imports Db = Autodesk.AutoCAD.DatabaseServices
Imports EdI = Autodesk.AutoCAD.EditorInput
Imports MathGeom = Autodesk.AutoCAD.Geometry

Imports DotNetSupp

Partial Public Module PntCmdUtils

    ''' <summary>
    ''' Points are selected before the option is asked, so cancelling the option prompt leaves the
    ''' drawing unchanged while the empty transaction is still committed. Each branch stores its
    ''' keyword in the registry as soon as it is accepted, even if a later prompt in that branch is
    ''' cancelled.
    ''' </summary>
    Public Sub Properties()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        ' Every ForWrite open below belongs to this transaction, and the changes take effect only
        ' through the Commit at the end of the Using block.
        Using lcTrans As Db.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Points to Process ...", True)
            Dim lstPnts As List(Of SurveyPoint) = Points.SelectPoints("")
            ' An empty selection skips every prompt and goes straight to the commit.
            If lstPnts.Count > 0 Then
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Total of (" & lstPnts.Count.ToString & ") Points Selected.", True)

                Dim lcOPr As EdI.PromptKeywordOptions = New EdI.PromptKeywordOptions(vbCrLf & "DS> Property Option:")
                lcOPr.Keywords.Add("Layer")
                lcOPr.Keywords.Add("Rotation")
                lcOPr.Keywords.Add("Scale")
                lcOPr.Keywords.Default = GenRegistry.RegGetValue("MapWorks", "PntEdtPrp", "PrpOpt", "Rotation")
                Dim lcRes As EdI.PromptResult = SupExtEditor.ActEdt.GetKeywords(lcOPr)

                If lcRes.Status = EdI.PromptStatus.OK Then

                    GenRegistry.RegPutValue("MapWorks", "PntEdtPrp", "PrpOpt", lcRes.StringResult)

                    Select Case lcRes.StringResult
                        Case "Layer"

                            Dim lcOStr As EdI.PromptStringOptions = New EdI.PromptStringOptions(vbCrLf & "DS> New Layer: ")
                            lcOStr.DefaultValue = GenRegistry.RegGetValue("MapWorks", "PntEdtPrp", "LayNam", "Points")
                            lcRes = SupExtEditor.ActEdt.GetString(lcOStr)
                            If lcRes.Status <> EdI.PromptStatus.OK Then Exit Select
                            GenRegistry.RegPutValue("MapWorks", "PntEdtPrp", "LayNam", lcRes.StringResult)

                            ' The layer ID comes from SupExtDatabase.LayerAdd, and the same ID is
                            ' then assigned to every selected point.
                            Dim lcLayId As Db.ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, lcRes.StringResult, -1)
                            For Each lcPnt As SurveyPoint In lstPnts
                                Dim lcPntId As Db.ObjectId = lcPnt.ObjectId
                                ' The object is cast to BlockReference, so each selected point
                                ' must be a block reference.
                                Dim lcent As Db.Entity = CType(lcPntId.GetObject(Db.OpenMode.ForWrite), Db.BlockReference)
                                lcent.LayerId = lcLayId
                            Next

                        Case "Rotation"

                            ' All four methods rotate with TransformBy about the block's own
                            ' Position around the Z axis. This changes Rotation by lcRot and turns
                            ' any attributes with the block.
                            Dim lcOKey As EdI.PromptKeywordOptions = New EdI.PromptKeywordOptions(vbCrLf & "DS> Rotation Method:")
                            lcOKey.Keywords.Add("Absolute")
                            lcOKey.Keywords.Add("Linework")
                            lcOKey.Keywords.Add("Relative")
                            lcOKey.Keywords.Add("Twisthorz")
                            lcOKey.Keywords.Default = GenRegistry.RegGetValue("MapWorks", "PntEdtPrp", "RotOpt", "Absolute")
                            lcRes = SupExtEditor.ActEdt.GetKeywords(lcOKey)
                            If lcRes.Status <> EdI.PromptStatus.OK Then Exit Select
                            GenRegistry.RegPutValue("MapWorks", "PntEdtPrp", "RotOpt", lcRes.StringResult)

                            Select Case lcRes.StringResult
                                Case "Absolute"

                                    Dim lcOAng As EdI.PromptDoubleOptions = New EdI.PromptDoubleOptions(vbCrLf & "DS> Rotation (Azimuth)")
                                    lcOAng.DefaultValue = GenRegistry.RegGetValue("MapWorks", "PntEdtPrp", "RotAbs", 90.0)
                                    Dim lcDub As EdI.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(lcOAng)
                                    If lcDub.Status <> EdI.PromptStatus.OK Then Exit Select
                                    ' The typed azimuth is converted once, outside the loop, into
                                    ' the angle space that BlockReference.Rotation uses (radians),
                                    ' so it can be compared with each block's current rotation.
                                    Dim lcAng As Double = GenMath.Azimuth2Math(lcDub.Value)
                                    GenRegistry.RegPutValue("MapWorks", "PntEdtPrp", "RotAbs", lcDub.Value)
                                    For Each lcPnt As SurveyPoint In lstPnts
                                        Dim lcPntId As Db.ObjectId = lcPnt.ObjectId
                                        Dim lcent As Db.BlockReference = CType(lcPntId.GetObject(Db.OpenMode.ForWrite), Db.BlockReference)
                                        ' Blocks already within 0.0001 of the target are left
                                        ' alone. Otherwise the delta target − current turns the
                                        ' block to the absolute angle whatever its start: with a
                                        ' target of 1.5708 and a current rotation of 0.5, lcRot =
                                        ' 1.0708, giving 1.5708.
                                        If Not GenDouble.FuzzEqual(lcent.Rotation, lcAng, 0.0001) Then
                                            Dim lcRot As Double = lcAng - lcent.Rotation
                                            lcent.TransformBy(MathGeom.Matrix3d.Rotation(lcRot, New MathGeom.Vector3d(0, 0, 1), lcent.Position))
                                        End If
                                    Next

                                Case "Linework"

                                    Dim lcOPnt As EdI.PromptEntityOptions = New EdI.PromptEntityOptions(vbLf & "DS> Select Linear Object: ")
                                    lcOPnt.SetRejectMessage(vbLf & "DS> Selection Error !")
                                    Dim lcSel As EdI.PromptEntityResult = SupExtEditor.ActEdt.GetEntity(lcOPnt)
                                    If lcSel.Status <> EdI.PromptStatus.OK Then Exit Select
                                    Dim lcPntId3 As Db.ObjectId = lcSel.ObjectId
                                    ' One curve is picked for all the points, and each point takes
                                    ' the curve's direction near its own location.
                                    Dim lcCur As Db.Curve = TryCast(CType(lcPntId3.GetObject(Db.OpenMode.ForRead), Db.Entity), Db.Curve)
                                    For Each lcPnt As SurveyPoint In lstPnts
                                        ' A NaN direction, with 0.01 passed as the tolerance,
                                        ' causes that point to be skipped, so a point whose
                                        ' direction cannot be found keeps its rotation.
                                        Dim lcAng As Double = SupExtCurve.DirectionAtPoint(lcCur, lcPnt.Location, 0.01)
                                        If Not Double.IsNaN(lcAng) Then
                                            Dim lcPntId As Db.ObjectId = lcPnt.ObjectId
                                            Dim lcent As Db.BlockReference = CType(lcPntId.GetObject(Db.OpenMode.ForWrite), Db.BlockReference)
                                            ' The curve direction goes through Azimuth2Math like
                                            ' the Absolute angle, and then the current rotation is
                                            ' subtracted, so the point is aligned to the line
                                            ' rather than turned by that amount.
                                            Dim lcRot As Double = GenMath.Azimuth2Math(lcAng) - lcent.Rotation
                                            lcent.TransformBy(MathGeom.Matrix3d.Rotation(lcRot, New MathGeom.Vector3d(0, 0, 1), lcent.Position))
                                        End If
                                    Next

                                Case "Relative"

                                    Dim lcOAng As EdI.PromptDoubleOptions = New EdI.PromptDoubleOptions(vbCrLf & "DS> Rotation Angle")
                                    ' Zero is refused because a relative rotation of zero would
                                    ' change nothing.
                                    lcOAng.AllowZero = False
                                    lcOAng.DefaultValue = GenRegistry.RegGetValue("MapWorks", "PntEdtPrp", "RotRel", 90.0)
                                    Dim lcDub As EdI.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(lcOAng)
                                    If lcDub.Status <> EdI.PromptStatus.OK Then Exit Select
                                    GenRegistry.RegPutValue("MapWorks", "PntEdtPrp", "RotRel", lcDub.Value)
                                    For Each lcPnt As SurveyPoint In lstPnts
                                        Dim lcPntId As Db.ObjectId = lcPnt.ObjectId
                                        Dim lcent As Db.BlockReference = CType(lcPntId.GetObject(Db.OpenMode.ForWrite), Db.BlockReference)
                                        ' The angle is in degrees and is converted with Deg2Rad
                                        ' before GenDouble.Inverted is applied. Unlike Absolute,
                                        ' the current rotation is not subtracted, so the amount is
                                        ' added on top of whatever rotation each point already
                                        ' has.
                                        Dim lcRot As Double = GenDouble.Inverted(GenMath.Deg2Rad(lcDub.Value))
                                        lcent.TransformBy(MathGeom.Matrix3d.Rotation(lcRot, New MathGeom.Vector3d(0, 0, 1), lcent.Position))
                                    Next

                                Case "Twisthorz"

                                    ' VIEWTWIST is the twist angle of the current view, in
                                    ' radians.
                                    Dim lcTwi As Double = ApplicationServices.Core.Application.GetSystemVariable("VIEWTWIST")
                                    For Each lcPnt As SurveyPoint In lstPnts
                                        Dim lcPntId As Db.ObjectId = lcPnt.ObjectId
                                        Dim lcent As Db.BlockReference = CType(lcPntId.GetObject(Db.OpenMode.ForWrite), Db.BlockReference)
                                        ' The subtraction cancels the block's current rotation and
                                        ' then subtracts the view twist, so each block ends at a
                                        ' rotation of −VIEWTWIST. With a twist of 0.3 and a
                                        ' current rotation of 1.0, lcRot = −1.3 and the final
                                        ' rotation is −0.3, which reads level on the twisted
                                        ' screen.
                                        Dim lcRot As Double = 0 - lcent.Rotation - lcTwi
                                        lcent.TransformBy(MathGeom.Matrix3d.Rotation(lcRot, New MathGeom.Vector3d(0, 0, 1), lcent.Position))
                                    Next

                            End Select

                        Case "Scale"

                            Dim lcOScl As EdI.PromptDoubleOptions = New EdI.PromptDoubleOptions(vbCrLf & "DS> Scale Factor:")
                            ' Zero and negative factors are refused, so the scaling never
                            ' collapses or mirrors the blocks.
                            lcOScl.AllowZero = False
                            lcOScl.AllowNegative = False
                            lcOScl.DefaultValue = GenRegistry.RegGetValue("MapWorks", "PntEdtPrp", "SclFac", 0.5)
                            Dim lcDub As EdI.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(lcOScl)
                            If lcDub.Status = EdI.PromptStatus.OK Then
                                GenRegistry.RegPutValue("MapWorks", "PntEdtPrp", "SclFac", lcDub.Value)
                                Dim lcScl As Double = GenMath.Azimuth2Math(lcDub.Value)
                                For Each lcPnt As SurveyPoint In lstPnts
                                    Dim lcPntId As Db.ObjectId = lcPnt.ObjectId
                                    Dim lcent As Db.BlockReference = CType(lcPntId.GetObject(Db.OpenMode.ForWrite), Db.BlockReference)
                                    ' Scaling is about each block's Position and multiplies its
                                    ' current scale, so entering 0.5 twice leaves a block at a
                                    ' quarter of its original size.
                                    lcent.TransformBy(MathGeom.Matrix3d.Scaling(lcDub.Value, lcent.Position))
                                Next
                            End If

                    End Select

                End If

            End If

            lcTrans.Commit()

        End Using

    End Sub

    ''' <summary>
    ''' Only points placed in lstPs2 get their attributes rewritten at the end, so the three options
    ''' differ only in which points they rename and what names they give.
    ''' </summary>
    Public Sub Renumber()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        Using lcTrans As Db.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Collecting Points ... ", False)
            ' All points in the drawing are collected before any prompt, because every option
            ' checks new names against the full set of names.
            Dim lstPs1 As List(Of SurveyPoint) = Points.GetAll()
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Collecting Points ... Done.", True)

            'D> Make list of existing point names
            Dim lstPNs As List(Of String) = New List(Of String)
            ' The names are captured once, before any renaming, so the checks below compare
            ' against names as they were when the command started.
            For Each lcPnt As SurveyPoint In lstPs1
                lstPNs.Add(lcPnt.Point)
            Next

            Dim lcOKey As EdI.PromptKeywordOptions = New EdI.PromptKeywordOptions(vbCrLf & "DS> Renumber Option ")
            lcOKey.Keywords.Add("Database")
            lcOKey.Keywords.Add("Increment")
            lcOKey.Keywords.Add("Sequential")
            lcOKey.Keywords.Default = GenRegistry.RegGetValue("MapWorks", "PntEdtRen", "DefOpt", "Database")
            Dim lcRes As EdI.PromptResult = SupExtEditor.ActEdt.GetKeywords(lcOKey)

            If lcRes.Status = EdI.PromptStatus.OK Then

                GenRegistry.RegPutValue("MapWorks", "PntEdtRen", "DefOpt", lcRes.StringResult)
                Dim lstPs2 As List(Of SurveyPoint) = New List(Of SurveyPoint)

                Select Case lcRes.StringResult
                    Case "Database"

                        Dim lcOInt As EdI.PromptIntegerOptions = New EdI.PromptIntegerOptions(vbCrLf & "DS> Starting Number: ")
                        lcOInt.AllowZero = False
                        lcOInt.AllowNegative = False
                        lcOInt.DefaultValue = 1
                        lcOInt.UseDefaultValue = True
                        Dim lcInt As EdI.PromptIntegerResult = SupExtEditor.ActEdt.GetInteger(lcOInt)
                        If lcInt.Status <> EdI.PromptStatus.OK Then Exit Select
                        Dim lcStn As Integer = lcInt.Value
                        ' Points are numbered in the order GetAll returns them, starting at lcStn.
                        ' Starting at 1 with three points gives 1, 2 and 3. This option does not
                        ' check lstPNs, so it renames every point.
                        For Each lcPnt As SurveyPoint In lstPs1
                            lcPnt.Point = lcStn.ToString
                            lstPs2.Add(lcPnt)
                            lcStn += 1
                        Next

                    Case "Increment"

                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Points to Process ...", True)
                        Dim lstPs3 As List(Of SurveyPoint) = Points.SelectPoints("")
                        ' An empty selection leaves lstPs2 empty, so nothing is written.
                        If lstPs3.Count > 0 Then
                            Dim lcOInt As EdI.PromptIntegerOptions = New EdI.PromptIntegerOptions(vbCrLf & "DS> Amount to add (- to subtract): ")
                            lcOInt.AllowZero = False
                            lcOInt.AllowNegative = True
                            Dim lcInt As EdI.PromptIntegerResult = SupExtEditor.ActEdt.GetInteger(lcOInt)
                            If lcInt.Status <> EdI.PromptStatus.OK Then Exit Select
                            Dim lcAdd As Integer = lcInt.Value
                            ' A zero amount ends the option, leaving every point unchanged.
                            If lcAdd = 0 Then Exit Select
                            Dim lcErr As Boolean = False
                            For Each lcPnt As SurveyPoint In lstPs3
                                ' The new name is GenStrings.ToInteger of the current name plus
                                ' the amount: point 105 with an amount of −5 becomes 100.
                                Dim lcStn As Integer = GenStrings.ToInteger(lcPnt.Point) + lcAdd
                                Dim lcNam As String = lcStn.ToString
                                ' A point whose new name already belongs to some point in the
                                ' drawing keeps its old name and is left out of lstPs2, and one
                                ' message afterwards reports that any point was skipped.
                                If Not lstPNs.Contains(lcNam) Then
                                    lcPnt.Point = lcNam
                                    lstPs2.Add(lcPnt)
                                Else
                                    lcErr = True
                                End If
                            Next
                            If lcErr Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Unable to renumber one or more points !!!", True)
                        End If

                    Case "Sequential"

                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Points to Process ...", True)
                        Dim lstPs3 As List(Of SurveyPoint) = Points.SelectPoints("")
                        If lstPs3.Count > 0 Then
                            Dim lcOInt As EdI.PromptIntegerOptions = New EdI.PromptIntegerOptions(vbCrLf & "DS> Starting Number: ")
                            lcOInt.AllowZero = False
                            lcOInt.AllowNegative = False
                            lcOInt.DefaultValue = 1
                            lcOInt.UseDefaultValue = True
                            Dim lcInt As EdI.PromptIntegerResult = SupExtEditor.ActEdt.GetInteger(lcOInt)
                            If lcInt.Status = EdI.PromptStatus.OK Then
                                Dim lcStn As Integer = lcInt.Value
                                Dim lcErr As Boolean = False
                                ' The counter advances even when a name is refused, so skipped
                                ' numbers are not reused. Starting at 10 with 11 already taken,
                                ' the first point becomes 10, the second is skipped, and the third
                                ' becomes 12.
                                For Each lcPnt As SurveyPoint In lstPs3
                                    Dim lcNam As String = lcStn.ToString
                                    If Not lstPNs.Contains(lcNam) Then
                                        lcPnt.Point = lcNam
                                        lstPs2.Add(lcPnt)
                                    Else
                                        lcErr = True
                                    End If
                                    lcStn += 1
                                Next
                                If lcErr Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Unable to renumber one or more points !!!", True)
                            End If
                        End If

                End Select

                ' This step is shared by all three options and writes each point's new Point value
                ' into the drawing through its block attributes.
                If lstPs2.Count > 0 Then

                    'D> Make Point Attributes List
                    Dim lstPNM As List(Of String) = New List(Of String)
                    ' The comma-separated names in MapDefault.PntAttNam list the attribute tags
                    ' that hold a point's name. Empty entries are kept by StringSplitOptions.None.
                    lstPNM.AddRange(MapDefault.PntAttNam.Split(",", StringSplitOptions.None))

                    For Each lcPnt As SurveyPoint In lstPs2
                        Dim lcPntId As Db.ObjectId = lcPnt.ObjectId
                        ' Points without a valid ObjectId are renamed in memory only, and their
                        ' attributes are not touched.
                        If lcPntId.IsValid Then
                            Dim lcBlk As Db.BlockReference = lcPntId.GetObject(Db.OpenMode.ForWrite)
                            For Each lcElm As Db.ObjectId In lcBlk.AttributeCollection
                                Dim lcRef As Db.AttributeReference = lcElm.GetObject(Db.OpenMode.ForWrite)
                                ' The tag is upper-cased before the exact Contains check, so
                                ' entries in the list match only when they are written in upper
                                ' case without extra spaces. Every matching attribute on the block
                                ' receives the same name.
                                If lstPNM.Contains(lcRef.Tag.ToUpper) Then lcRef.TextString = lcPnt.Point
                            Next
                        End If
                    Next

                End If

            End If

            ' The commit is reached on every path, including a cancelled option prompt, in which
            ' case no object was opened for write.
            lcTrans.Commit()

        End Using

    End Sub

End Module
