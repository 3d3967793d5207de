' Provides drawing commands that split, explode, copy, clear, search and highlight entities by the
' tabular data that EntityData attaches to them, and that raise entities to an elevation read from
' that data. Each public Sub follows the same path: it prompts through the active editor, stops on
' any prompt status other than OK, then does its database work inside one transaction on the
' active database and commits it at the end. Break and Explode replace the source entity with new
' entities appended to model space. They copy the source's tables onto those new entities before
' the source is erased, so the attached data moves with the geometry.
Imports DotNetSupp
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports System.Data


Public Module EntDataCmds

    'Break Object Function
    Public Sub Break()

        ' Break asks for one entity and then for two points while its transaction is open; a
        ' selected entity that is not a curve only gets a message, and the transaction commits
        ' with nothing changed.
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        'Prompt for object to Break
        Dim objOpt As New PromptEntityOptions(vbLf & "DS> Select Object to Break:")
        objOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim objRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(objOpt)
        If objRes.Status <> PromptStatus.OK Then Exit Sub

        'Start New Transaction
        Using tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

            'Open Model Space 
            Dim ms As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

            'Open Object for Write
            Dim curve As Curve = TryCast(objRes.ObjectId.GetObject(OpenMode.ForWrite), Curve)
            ' TryCast yields Nothing for entities that do not derive from Curve, which sends
            ' control to the message in the Else branch instead of failing.
            If curve IsNot Nothing Then

                'Get First Break Point
                Dim ptOpt1 As New PromptPointOptions(vbCrLf & "DS> First Break Point:")
                Dim ptRes1 As PromptPointResult = SupExtEditor.ActEdt().GetPoint(ptOpt1)
                ' Cancelling either point prompt skips the split and the erase, so the curve stays
                ' as it was.
                If ptRes1.Status = PromptStatus.OK Then

                    'Get Second Break Point
                    Dim ptOpt2 As New PromptPointOptions(vbCrLf & "DS> Second Break Point:")
                    Dim ptRes2 As PromptPointResult = SupExtEditor.ActEdt().GetPoint(ptOpt2)
                    If ptRes2.Status = PromptStatus.OK Then

                        ' Any exception in this block leaves through Exit Sub without Commit, so
                        ' disposing the transaction at End Using rolls back any appended pieces,
                        ' and the source curve and its data stay intact.
                        Try
                            'Get Data Table List
                            Dim tables As List(Of String) = EntityData.TableList(objRes.ObjectId)

                            'Get closest points on curve
                            Dim break1 As Point3d = curve.GetClosestPointTo(ptRes1.Value, False)
                            ' Passing False keeps the projected points on the curve itself rather
                            ' than on its extension, so points picked off the curve still give
                            ' valid split parameters.
                            Dim break2 As Point3d = curve.GetClosestPointTo(ptRes2.Value, False)

                            'Set Breakpoints
                            Dim breakpts As New Point3dCollection
                            breakpts.Add(break1)
                            ' Equals is an exact comparison, so picking the same spot twice gives
                            ' a single split point and cuts the curve into two pieces with no gap
                            ' between them.
                            If Not break1.Equals(break2) Then breakpts.Add(break2)

                            'Generate Split Curves
                            Dim newobjs As DBObjectCollection = curve.GetSplitCurves(breakpts)
                            ' GetSplitCurves returns new entities that are not yet in the
                            ' database. On an open line, two distinct interior points give three
                            ' pieces, and every returned piece is appended and gets a copy of
                            ' every source table.
                            If newobjs.Count > 0 Then

                                'Add Entity Data
                                For Each newobj As DBObject In newobjs
                                    ms.AppendEntity(CType(newobj, Entity))
                                    ' The new piece only has a usable ObjectId once it has been
                                    ' appended, which is why the data copy comes after these two
                                    ' calls.
                                    tr.AddNewlyCreatedDBObject(newobj, True)

                                    'Add Table Data
                                    For Each table As String In tables

                                        'Get Data Dictionary
                                        Dim dic As Dictionary(Of String, String) = EntityData.GetDataDict(objRes.ObjectId, table)

                                        'Add Data Over
                                        EntityData.SetDataDict(newobj.ObjectId, table, dic)
                                    Next
                                Next
                            End If

                            'Erase Object
                            curve.Erase()
                            ' The source is erased only after its tables have been read through
                            ' objRes.ObjectId, because GetDataDict reads from the source entity.
                            curve.Dispose()
                        Catch ex As Exception
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Unable to break object: " & ex.Message, True)
                            Exit Sub
                        End Try
                    End If
                End If
            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Selected object is not linear !!!", True)
            End If

            'Commit Transaction
            tr.Commit()
		End Using
	End Sub

    'Copy Object Data Function
    Public Sub Copy()
        ' Copy takes one source by pick and the targets by selection, and calls CopyData once per
        ' target inside a single transaction. An exception from any target leaves the Using block
        ' without a commit, so none of the copies are kept.
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        'Prompt for objects
        Dim objOpt As New PromptEntityOptions(vbLf & "DS> Select Source Object:")
        Dim objRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(objOpt)
        If objRes.Status <> PromptStatus.OK Then Exit Sub

        'Prompt for objects
        SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Target Objects ...")
        Dim Filter As New List(Of TypedValue)
        ' A wildcard on DxfCode.Start matches every entity type name, so this filter admits any
        ' selectable entity; the same filter is used by the other selection prompts.
        Filter.Add(New TypedValue(DxfCode.Start, "*"))
        Dim SelFilter As New SelectionFilter(Filter.ToArray)
        Dim selobj As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelFilter)
        If selobj.Status <> PromptStatus.OK Then Exit Sub

        'Start New Transaction
        Using tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

            'Iterate through selected objects
            For Each id As ObjectId In selobj.Value.GetObjectIds

                'Copy Data
                EntityData.CopyData(objRes.ObjectId, id)

            Next

            'Commit Transaction
            tr.Commit()
		End Using
    End Sub


    'Delete Object Data Function
    Public Sub Delete()

        ' Delete clears attached data on the selected entities, either by removing each table from
        ' the entity or by blanking every value while keeping the field names.
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        'Declare Registry Key
        Dim sKey As String = "EntDatDel"

        'Prompt for objects
        SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Objects ...")
        Dim Filter As New List(Of TypedValue)
        Filter.Add(New TypedValue(DxfCode.Start, "*"))
        Dim SelFilter As New SelectionFilter(Filter.ToArray)
        Dim selobj As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelFilter)
        If selobj.Status <> PromptStatus.OK Then Exit Sub

        'Remove Field Names
        Dim Ropts As New PromptKeywordOptions(vbCrLf & "DS> Remove Field Names:")
        Ropts.Keywords.Add("Yes")
        Ropts.Keywords.Add("No")
        ' The default answer is read from the registry under MapWorks, EntDatDel, RemFld and falls
        ' back to "No" the first time. The answer the user gives is written back below, so the
        ' next run offers it again.
        Ropts.Keywords.Default = GenRegistry.RegGetValue("MapWorks", sKey, "RemFld", "No")
        Dim rRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(Ropts)
        If rRes.Status <> PromptStatus.OK Then Exit Sub
		Dim Modcnt As Integer = 0
		GenRegistry.RegPutValue("MapWorks", sKey, "RemFld", rRes.StringResult)

        'Start New Transaction
        Using tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

            'Iterate through selected objects

            For Each id As ObjectId In selobj.Value.GetObjectIds

                'Get Table List
                Dim tables As List(Of String) = EntityData.TableList(id)
                For Each sTable As String In tables

                    'Get Dictionary for the Object
                    Dim Odic As Dictionary(Of String, String) = EntityData.GetDataDict(id, sTable)

                    'Remove Field Names
                    If rRes.StringResult = "Yes" Then
                        ' "Yes" drops the whole table from the entity through TableRemove, so
                        ' neither its field names nor its values remain.
                        EntityData.TableRemove(sTable, id)
                    ElseIf rRes.StringResult = "No" Then
                        ' "No" rebuilds the dictionary with the same keys and empty values, so
                        ' that, for example, {Name: "Main", Width: "6"} is written back as {Name:
                        ' "", Width: ""}.
                        Dim ndic As New Dictionary(Of String, String)
                        For Each entry In Odic
                            ndic.Add(entry.Key, "")
                        Next
                        EntityData.SetDataDict(id, sTable, ndic)
                    End If

                    'Increment Modify Counter
                    Modcnt += 1
                Next

            Next

            'Commit Transaction
            tr.Commit()

        End Using

        'Echo 
        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Object data modified on " & Modcnt.ToString & " objects.", True)
    End Sub

    'Set Elevation from Object Data Function
    Public Sub Elevate()

        ' Elevate reads a table list that is not tied to any entity and lets the user pick a field
        ' from the first table. It then sets each selected entity's elevation from that field's
        ' value in the first table only.
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        'Prompt for objects
        SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Objects ...")
        Dim Filter As New List(Of TypedValue)
        Filter.Add(New TypedValue(DxfCode.Start, "*"))
        Dim SelFilter As New SelectionFilter(Filter.ToArray)
        Dim selobj As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelFilter)
        If selobj.Status <> PromptStatus.OK Then Exit Sub

        'Define Object Count
        Dim Objcnt As Integer = 0

        'Start New Transaction
        Using tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

            'Open Model Space Block
            SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

            'Get Table List
            Dim tables As List(Of String) = EntityData.TableList(ObjectId.Null)

            'Get Table Field List and Names
            Dim fields As List(Of DataColumn) = EntityData.FieldList(tables(0))
            ' Field names come only from the first table. An empty table list makes the tables(0)
            ' index throw ArgumentOutOfRangeException before any entity is touched, and the
            ' transaction is then disposed without a commit.
            Dim names As List(Of String) = GenDataTable.Names(fields)

            'Sort Names
            names.Sort()

            'Find Elevation Field
            Dim ElevField As String = GenSelectMod.SelectItem("Select Elevation Field", names, False)

            'Iterate through selected objects
            For Each id As ObjectId In selobj.Value.GetObjectIds

                ' The entity is opened for write because SetElevation modifies it. Entities whose
                ' first-table data lacks the chosen field are skipped and not counted.
                Dim ent As Entity = id.GetObject(OpenMode.ForWrite)

                'Get Dictionary for the Object
                Dim Odic As Dictionary(Of String, String) = EntityData.GetDataDict(id, tables(0))

                'Check Desired Field Value
                If Odic.ContainsKey(ElevField) Then

                    'Get Elevation Value
                    Dim elev As Double = GenStrings.ToDouble(Odic(ElevField))

                    'Set Elevation
                    SupExtEntity.SetElevation(ent, elev)

                    'Increment Object Count
                    Objcnt += 1

                End If

            Next

            'Commit Transaction
            tr.Commit()

            'Report Total Modified Objects
            If Objcnt > 0 Then
                ' The total is echoed only when at least one entity was elevated, so a run that
                ' changes nothing prints no message.
                SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Total of (" & Objcnt & ") Objects Elevated.", True)
            End If

        End Using

    End Sub

    'Explode Object Function
    Public Sub Explode()

        ' Explode handles each selected entity separately. A failure on one entity is caught and
        ' reported, and the loop moves on to the next entity while the shared transaction still
        ' commits the others.
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        'Prompt for objects
        SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Objects to Explode ...")
        Dim Filter As New List(Of TypedValue)
        Filter.Add(New TypedValue(DxfCode.Start, "*"))
        Dim SelFilter As New SelectionFilter(Filter.ToArray)
        Dim selobj As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelFilter)
        If selobj.Status <> PromptStatus.OK Then Exit Sub

        'Start New Transaction
        Using tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

            'Open Model Space 
            Dim ms As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

            'Iterate through selected objects
            For Each id As ObjectId In selobj.Value.GetObjectIds

                'Open Original Object
                Dim ent As Entity = id.GetObject(OpenMode.ForWrite)

                'Get Table List
                Dim tables As List(Of String) = EntityData.TableList(id)
                ' Tracks the pieces already appended for this entity, so the Catch block can erase
                ' exactly those if the explode or a data copy fails partway.
                Dim added As New List(Of DBObject)

                Try

                    'Define Collection and Explode 
                    Dim newobjs As New DBObjectCollection
                    ' Explode fills the collection with new entities that are not yet in the
                    ' database; the original is not changed by this call and is erased only after
                    ' every piece has been added.
                    ent.Explode(newobjs)

                    'Check New Object Count
                    If newobjs.Count > 0 Then

                        'Add Entity Data
                        For Each newobj As DBObject In newobjs
                            ms.AppendEntity(CType(newobj, Entity))
                            tr.AddNewlyCreatedDBObject(newobj, True)
                            added.Add(newobj)

                            'Add Table Data
                            For Each table As String In tables

                                'Get Data Dictionary
                                Dim dic As Dictionary(Of String, String) = EntityData.GetDataDict(id, table)

                                'Add Data Over
                                EntityData.CopyData(id, newobj.ObjectId)
                            Next
                        Next

                        'Erase Object
                        ent.Erase()
                    End If

                Catch ex As Exception
                    ' Erasing the pieces appended before the failure keeps the drawing from
                    ' holding both the original and a partial set of pieces. The original is
                    ' untouched here because its Erase comes after the loop.
                    For Each obj As DBObject In added
                        obj.Erase()
                    Next
                    SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Unable to explode object: " & ex.Message, True)
                End Try

            Next

            'Commit Transaction
            tr.Commit()
		End Using
	End Sub

    'Find Objects by Value
    Public Sub FindValue()
        ' FindValue collects the selected entities that have any field whose name matches a
        ' pattern and whose value contains the given text, and then makes those entities the
        ' current selection.
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        'Prompt for objects
        SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Objects to Evaluate ...")
        Dim Filter As New List(Of TypedValue)
        Filter.Add(New TypedValue(DxfCode.Start, "*"))
        Dim SelFilter As New SelectionFilter(Filter.ToArray)
        Dim selobj As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelFilter)
        If selobj.Status <> PromptStatus.OK Then Exit Sub

        'Get Field Name
        Dim fOpt As New PromptStringOptions(vbCrLf & "DS> Field Name: ")
        ' The default "*" used with the Like operator matches every field name, and a pattern such
        ' as "ST*" limits the search to fields starting with those characters.
        fOpt.DefaultValue = "*"
        Dim fRes As PromptResult = SupExtEditor.ActEdt.GetString(fOpt)
        If fRes.Status <> PromptStatus.OK Then Exit Sub

        'Get Field Value
        Dim vOpt As New PromptStringOptions(vbCrLf & "DS> Field Value: ")
        ' Allowing spaces lets values such as "Main St" be typed, since otherwise the space bar
        ' would end the input.
        vOpt.AllowSpaces = True
        Dim vRes As PromptResult = SupExtEditor.ActEdt.GetString(vOpt)
        If vRes.Status <> PromptStatus.OK Then Exit Sub


        'Start New Transaction
        Dim Serids As New List(Of ObjectId)
        ' Serids is declared outside the Using block so the matches survive the transaction and
        ' can be handed to SetSelection after the commit.
        Using tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

            'Open Current Space
            SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

            'Iternate through selection
            For Each id As Objectid In selobj.Value.GetObjectIds

                'Get Table List
                Dim tables As List(Of String) = EntityData.TableList(id)
                For Each sTable As String In tables

                    'Get Dictionary for the Object
                    Dim Odic As Dictionary(Of String, String) = EntityData.GetDataDict(id, sTable)

                    'Loop Through Values
                    If Odic.Count > 0 Then
                        ' Both sides are upper-cased before Contains, so value "main" matches a
                        ' field holding "Main St". An empty value text matches every field,
                        ' because any string contains the empty string.
                        For Each keyvalue In Odic
                            Dim Key As String = keyvalue.Key
                            Dim Value As String = keyvalue.Value

                            'Compare Key and Values
                            'Add ObjectID if Found
                            If Key Like fRes.StringResult AndAlso Value.ToUpper.Contains(vRes.StringResult.ToUpper) Then
                                ' An object is added only once, however many of its fields match.
                                If Not Serids.Contains(id) Then Serids.Add(id)
                            End If
                        Next
                    End If
                Next
            Next

            'Commit Transaction
            tr.Commit()
        End Using

        'Highlight Selected Objects
        If Serids.Count > 0 Then
            ' The selection is set only after the transaction is done, and only when at least one
            ' entity matched; otherwise the not-found message is shown.
            SupExtEditor.SetSelection(SupExtEditor.ActEdt(), Serids)
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Total of (" & Serids.Count & ") Figures Selected", True)
        Else
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> No Qualifying Figures Found !!!", True)
        End If

    End Sub

    'Highlight Objects with or without EntDat. Data
    Public Sub Highlight()
        ' Highlight marks the selected entities on screen according to whether they carry
        ' non-empty table data, and counts how many end up highlighted.
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        'Prompt Option
        Dim Ropts As New PromptKeywordOptions(vbCrLf & "DS> Highlight Objects with Entity Data:")
        Ropts.Keywords.Add("Absent")
        Ropts.Keywords.Add("Present")
        Ropts.Keywords.Default = "Present"
        Dim rRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(Ropts)
        If rRes.Status <> PromptStatus.OK Then Exit Sub
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        'Prompt for objects
        SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Objects to Evaluate ...")
        Dim Filter As New List(Of TypedValue)
        Filter.Add(New TypedValue(DxfCode.Start, "*"))
        Dim SelFilter As New SelectionFilter(Filter.ToArray)
        Dim selobj As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelFilter)
        If selobj.Status <> PromptStatus.OK Then Exit Sub

        'Highlight Objects
        Dim Objcnt As Integer = 0
        Using tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

            'Iterate through selected objects
            For Each id As ObjectId In selobj.Value.GetObjectIds

                'Reset Hi Light Status
                Dim Hilite As Boolean = (rRes.StringResult = "Absent")

                'Iterate through Tables
                Dim tables As List(Of String) = EntityData.TableList(id)
                ' Hilite starts True for "Absent", so an entity with no tables, or with only empty
                ' tables, is highlighted. It starts False for "Present" and becomes True once a
                ' table has at least one entry.
                For Each sTable As String In tables

                    'Get Dictionary for the Object
                    Dim Odic As Dictionary(Of String, String) = EntityData.GetDataDict(id, sTable)

                    'Check Existing Data
                    If Odic.Count > 0 Then
                        Select Case rRes.StringResult
                            Case "Absent"
                                Hilite = IIf(Odic.Count = 0, True, False)
                            Case "Present"
                                Hilite = IIf(Odic.Count > 0, True, False)
                        End Select
                    End If

                Next

                'Open Object
                Dim ent As Entity = id.GetObject(OpenMode.ForWrite)

                'Highlight Object
                If Hilite Then
                    ' Highlighting changes only the on-screen display and not the stored entity.
                    ' The Unhighlight branch clears any highlight left on entities that do not
                    ' qualify in this run.
                    ent.Highlight()
                Else
                    ent.Unhighlight()
                End If

                'Increment Object Count
                Objcnt += IIf(Hilite, 1, 0)

            Next

            'Commit Transaction
            tr.Commit()
        End Using

        'Echo Again
        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> " & Objcnt.ToString & " Qualifying Objects Found.", True)
    End Sub
End Module
