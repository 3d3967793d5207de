' Converts drawing entities into ADO.NET tables and writes edited tables back onto those entities.
' PropertyDetails reads one entity into a dictionary whose keys pack a column name, a type letter
' and an RO or RW flag, separated by '|'. GetDataSet, GetFieldNames and GetProperties all build on
' that dictionary. GetDataSet makes one table per object class, named by the class, and stores
' each type letter as the column type and each flag as the column caption. PutDataSet reverses the
' trip: it finds each row's entity by its Handle, skips RO columns, turns degree columns back into
' radians, writes only values that differ, and then selects the changed entities.
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

''' <summary>
''' Holds no fields. The routines share only the 'Name|Type|Access' key format that PropertyDetails
''' produces, and the class-name table names that GetDataSet builds and PutDataSet checks rows
''' against.
''' </summary>
Public Module ExtProperties
    ' Purpose: This module has routines to handle the extracting and storing of
    '   entity property level data into a DataSet and the corresponding DataTables.

    Public Function GetDataSet(ByVal OidLst As List(Of ObjectId)) As DataSet
        ' Purpose: Returns a dataset of table data for the entities in the list.

        Dim DatSet As New DataSet(SupExtEditor.DwgName(SupExtEditor.ActEdt).ToUpper.Replace(".DWG", ""))

        ' Each entity's class name, for example AcDbLine, picks its table, so a mixed selection
        ' gives one table per class. The DataSet is named after the active drawing, upper-cased
        ' with .DWG removed, so SITE.DWG gives SITE. An empty list returns a DataSet with no
        ' tables.
        For Each Oid In OidLst
            ' ObjectClass is read from the id itself, so the table name is known before
            ' PropertyDetails opens the entity.
            Dim TypName As String = Oid.ObjectClass.Name
            ' The order in which this dictionary enumerates decides the column order of a new
            ' table. That puts Handle, added first by PropertyDetails, in column 0, and
            ' PutDataSet's column loop relies on that position.
            Dim PrpDct = PropertyDetails(Oid)

            ' get or add table with typename
            Dim DatTbl As DataTable = Nothing
            ' Entities of the same class share one table, so the second AcDbLine reuses the table
            ' created for the first.
            If Not DatSet.Tables.Contains(TypName) Then
                DatTbl = DatSet.Tables.Add(TypName)
            Else
                DatTbl = DatSet.Tables(TypName)
            End If

            ' make sure columns are all present 
            For Each Itm In PrpDct
                ' Every key built by PropertyDetails has three parts. For example, 'Center.X|D|RW'
                ' gives the name Center.X, the type D and the access RW. The dot stays in the
                ' column name here and is split apart only by PutDataSet.
                Dim aryKey As New List(Of String)(Itm.Key.Split("|"))
                Dim colFnd As Boolean = False
                ' Columns are added per entity as they appear. Block references with different
                ' attribute tags therefore widen the shared table, and rows added earlier hold
                ' DBNull in the columns that arrive later.
                For Each ColChk As DataColumn In DatTbl.Columns
                    ' String.Equals without options compares ordinally and case-sensitively, so a
                    ' name differing only in case does not count as found.
                    If String.Equals(ColChk.ColumnName, aryKey(0)) Then colFnd = True
                Next
                If Not colFnd Then
                    Dim DatCol As New DataColumn
                    DatCol.ColumnName = aryKey(0)
                    ' Add data type
                    Select Case aryKey(1)
                        Case "B" : DatCol.DataType = GetType(Boolean)
                        Case "D" : DatCol.DataType = GetType(Double)
                        Case "I" : DatCol.DataType = GetType(Int32)
                        Case "S" : DatCol.DataType = GetType(String)
                    End Select
                    ' The RO or RW flag is kept in the column Caption because PutDataSet reads the
                    ' Caption back to decide which columns it may write.
                    DatCol.Caption = aryKey(2)
                    DatTbl.Columns.Add(DatCol)
                End If
            Next

            ' add data row with values
            Dim RowNew As DataRow = DatSet.Tables(TypName).Rows.Add

            ' Cells are assigned by column name, so a row fills correctly even when the shared
            ' table's columns are in a different order. Columns this entity does not supply stay
            ' DBNull.
            For Each Itm In PrpDct
                ' Example: Itm.Key = "Handle|S|RO"
                Dim aryKey As New List(Of String)(Itm.Key.Split("|"))
                ' The DataRow converts the boxed value to the column's type. A class whose value
                ' type differs from the type chosen by the first entity must still convert, for
                ' example a Double into a Double column.
                RowNew(aryKey(0)) = Itm.Value
            Next
        Next

        ' The result depends on input order: the first entity of each class fixes the order of
        ' that table's initial columns.
        Return DatSet
    End Function

    ''' <summary>
    ''' Returns only the names of the columns PropertyDetails would produce for one entity, for
    ''' example Handle, Area, Center.X and so on up to Layer for a circle, without their values. The
    ''' list follows the dictionary's enumeration order.
    ''' </summary>
    Public Function GetFieldNames(ByVal OidVal As ObjectId) As List(Of String)
        ' Purpose: Returns a list of property field names for the entity.

        Dim lst As New List(Of String)
        Dim PrpDct = PropertyDetails(OidVal)

        ' There is one entry per key. Attribute tags that repeat after upper-casing have already
        ' been merged into one key by PropertyDetails, so they appear once.
        For Each Itm In PrpDct
            Dim fldNam As String = DotNetSupp.GenStrings.SplitFirst(Itm.Key, "|")
            lst.Add(fldNam)
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Flattens one entity's properties to text. Angles stay in the degrees PropertyDetails stored,
    ''' and numbers use the current culture's ToString format, so a radius of 2.5 may read "2,5"
    ''' under some cultures.
    ''' </summary>
    Public Function GetProperties(ByVal OidVal As ObjectId) As Dictionary(Of String, String)
        ' Purpose: Returns the properties and their values for the entity.

        Dim dct As New Dictionary(Of String, String)
        Dim PrpDct = PropertyDetails(OidVal)

        For Each Itm In PrpDct
            Dim fldNam As String = DotNetSupp.GenStrings.SplitFirst(Itm.Key, "|")
            Dim valStr As String = ""

            ' A Nothing value, such as an unset Notes string, becomes an empty string instead of
            ' failing on ToString.
            If Not Itm.Value Is Nothing Then
                valStr = Itm.Value.ToString
            End If

            dct.Add(fldNam, valStr)
        Next
        Return dct
    End Function

    ''' <summary>
    ''' Writes edited values from every table back to the drawing. A row is applied only when its
    ''' handle resolves to a valid ObjectId whose class name equals the table name, so a row placed
    ''' in another class's table is ignored. The result is True whenever the loops finish; an
    ''' exception from any step leaves the method instead of giving False.
    ''' </summary>
    Public Function PutDataSet(ByVal DatSet As DataSet) As Boolean
        ' Purpose: Returns t/f to indicate success on put dataset.

        Dim Succeeded As Boolean = False
        ' Collects each entity that has at least one changed cell, through CheckAdd, so those
        ' entities can be selected in the editor at the end.
        Dim OidsChg As New List(Of ObjectId)
        ' ttlHdl counts matched entities and ttlVal counts changed cells. A line whose
        ' StartPoint.X and StartPoint.Y were both edited adds 1 to ttlHdl and 2 to ttlVal.
        Dim ttlHdl As Integer
        Dim ttlVal As Integer

        For Each DatTbl As DataTable In DatSet.Tables
            ' check for handle column
            If DatTbl.Columns.Contains("Handle") Then
                ' Tables without a Handle column are skipped entirely, including all their rows.
                For Each Row As DataRow In DatTbl.Rows
                    ' The Handle cell holds the text that HandleString produced in PropertyDetails
                    ' when the table came from GetDataSet, and it is resolved back to an ObjectId
                    ' here.
                    Dim Oid = SupExtObjectId.ObjMix2Oid(Row("Handle"))

                    ' AndAlso keeps ObjectClass from being read on an invalid id.
                    If (Oid.IsValid) AndAlso Oid.ObjectClass.Name.Equals(DatTbl.TableName) Then
                        ' The entity is opened for write before any column is checked, so every
                        ' matched row opens its entity for write even when none of its cells
                        ' differ.
                        Dim Ent As Entity = Oid.GetObject(OpenMode.ForWrite)
                        ' Writable properties are found by reflection on the runtime type. A
                        ' column reaches a property only when its name, minus any final dotted
                        ' part, matches a public property name exactly, with case counting.
                        Dim PrpInf = Ent.GetType.GetProperties

                        Dim PrpDct As New Dictionary(Of String, Reflection.PropertyInfo)
                        For Each Nfo In PrpInf
                            PrpDct.Add(Nfo.Name, Nfo)
                        Next

                        ' loop through columns
                        For tblIdx As Integer = 1 To DatTbl.Columns.Count - 1
                            ' The column loop starts at index 1 because GetDataSet tables carry
                            ' Handle at index 0. Whatever column sits at index 0 is never written.
                            Dim colNam As String = DatTbl.Columns(tblIdx).ColumnName
                            ' Only a Caption of exactly RO blocks writing. Any other caption,
                            ' including an empty one, lets the column through.
                            If (IIf(DatTbl.Columns(tblIdx).Caption = "RO", False, True)) Then
                                ' check column name contains "."
                                Dim prpNam As String = colNam
                                Dim prpBse As String = ""
                                ' The text after the last dot selects a part. 'Center.X' gives the
                                ' property Center and the part X, and 'Rotation.A' gives Rotation
                                ' with the angle flag A. Names without a dot, such as Radius,
                                ' leave prpBse empty.
                                If colNam.Contains(".") Then
                                    prpNam = colNam.Substring(0, colNam.LastIndexOf("."))
                                    prpBse = colNam.Substring(colNam.LastIndexOf(".") + 1)
                                End If

                                ' does property dictionary have property
                                If PrpDct.ContainsKey(prpNam) Then
                                    ' Cases are chosen by PropertyType.Name, and only
                                    ' setter-bearing properties are considered. A property whose
                                    ' type name is not one of the six below, such as an enum or a
                                    ' vector, is left unchanged even when its cell was edited.
                                    Dim PrpNfo = PrpDct(prpNam)
                                    ' can write?
                                    If PrpNfo.CanWrite Then
                                        ' read current property value > compare equal to dataset value
                                        Select Case PrpNfo.PropertyType.Name
                                            Case "Double"
                                                ' CallByName performs a late-bound get by property
                                                ' name. This case serves columns like Radius or
                                                ' Rotation.A whose property is itself a Double.
                                                Dim curVal As Double = CallByName(Ent, prpNam, CallType.Get)
                                                ' The cell is converted to Double by late binding.
                                                ' With the A flag the value is in degrees and is
                                                ' turned back to radians on the next step, so 90
                                                ' becomes 1.5707963.
                                                Dim nxtVal As Double = Row(tblIdx)
                                                ' Handles 'A' (for angle) flag
                                                nxtVal = IIf(prpBse = "A", nxtVal * Math.PI / 180.0, nxtVal)
                                                ' The value is written only when FuzzEqual, given a
                                                ' tolerance of 0.00001, reports the new and current
                                                ' values as different. Otherwise the cell neither
                                                ' changes the entity nor adds to the totals.
                                                If Not DotNetSupp.GenDouble.FuzzEqual(nxtVal, curVal, 0.00001) Then
                                                    ' modify Entity
                                                    If Oid.ObjectClass.Name = "AcDbBlockReference" AndAlso prpNam = "Rotation" Then
                                                        ' rotate accordingly
                                                        Dim BlkRef As BlockReference = Ent
                                                        ' A block reference's rotation is changed by
                                                        ' rotating the whole reference about its insertion
                                                        ' point around the Z axis by the difference, rather
                                                        ' than by setting Rotation. Going from 0.5 to
                                                        ' 1.5707963 radians rotates it by 1.0707963.
                                                        Dim RotAdj As Double = nxtVal - BlkRef.Rotation
                                                        BlkRef.TransformBy(Matrix3d.Rotation(RotAdj, New Vector3d(0, 0, 1), BlkRef.Position))
                                                    Else
                                                        ' update entity property
                                                        CallByName(Ent, prpNam, CallType.Set, nxtVal)
                                                    End If

                                                    ' CheckAdd is called once per changed cell, while
                                                    ' ttlVal rises by one for each such cell.
                                                    SupExtObjectId.CheckAdd(OidsChg, Oid)
                                                    ttlVal += 1
                                                End If
                                            Case "Point2d"
                                                Dim curVal As Point2d = CallByName(Ent, prpNam, CallType.Get)
                                                ' The point is rebuilt from its current coordinates
                                                ' with only the edited part replaced, so the X and Y
                                                ' columns of one point are applied one cell at a
                                                ' time.
                                                Dim relVal As New List(Of Double)({curVal.X, curVal.Y})

                                                ' Asc of the part letter minus 88 gives the
                                                ' coordinate index. X is 88, so index 0; Y is 89, so
                                                ' index 1; Z is 90, giving index 2, which only the
                                                ' three-element list of the Point3d case can hold.
                                                relVal(Asc(prpBse) - 88) = Row(tblIdx)

                                                Dim nxtVal As New Point2d(relVal(0), relVal(1))
                                                ' The new point and the current point both pass
                                                ' through Rounded with 5 before Equals, so the
                                                ' comparison uses those results rather than the raw
                                                ' doubles.
                                                Dim nxtRnd As Point2d = SupExtPoint2d.Rounded(nxtVal, 5)

                                                If Not nxtRnd.Equals(SupExtPoint2d.Rounded(curVal, 5)) Then
                                                    ' modify Entity
                                                    CallByName(Ent, prpNam, CallType.Set, nxtVal)
                                                    SupExtObjectId.CheckAdd(OidsChg, Oid)
                                                    ttlVal += 1
                                                End If
                                            Case "Point3d"
                                                ' Each cell re-reads the property, so a Center.Y
                                                ' cell sees the X value already written by the
                                                ' Center.X cell before it.
                                                Dim curVal As Point3d = CallByName(Ent, prpNam, CallType.Get)
                                                Dim relVal As New List(Of Double)({curVal.X, curVal.Y, curVal.Z})

                                                ' This uses the same index rule as the Point2d case;
                                                ' for example, a Position.Z cell replaces relVal(2).
                                                relVal(Asc(prpBse) - 88) = Row(tblIdx)

                                                Dim nxtVal As New Point3d(relVal(0), relVal(1), relVal(2))
                                                Dim nxtRnd As Point3d = SupExtPoint3d.Rounded(nxtVal, 5)

                                                If Not nxtRnd.Equals(SupExtPoint3d.Rounded(curVal, 5)) Then
                                                    ' modify Entity
                                                    If Oid.ObjectClass.Name = "AcDbBlockReference" AndAlso prpNam = "Position" Then
                                                        ' block ref needs to have simple move
                                                        Dim BlkRef As BlockReference = Ent
                                                        ' A block reference is moved by the vector from its
                                                        ' old position to its new one instead of having
                                                        ' Position set. Going from (0,0,0) to (10,5,0)
                                                        ' displaces it by (10,5,0).
                                                        Dim Disp As Vector3d = curVal.GetVectorTo(nxtVal)
                                                        BlkRef.TransformBy(Matrix3d.Displacement(Disp))
                                                    Else
                                                        ' update entity property
                                                        CallByName(Ent, prpNam, CallType.Set, nxtVal)
                                                    End If

                                                    SupExtObjectId.CheckAdd(OidsChg, Oid)
                                                    ttlVal += 1
                                                End If
                                            Case "String"
                                                ' A Nothing current value compares as an empty
                                                ' string, and a DBNull cell gives an empty string
                                                ' from ToString, so an empty cell against a Nothing
                                                ' property counts as no change.
                                                Dim curVal As Object = CallByName(Ent, prpNam, CallType.Get)
                                                Dim curStr As String = If(curVal IsNot Nothing, curVal.ToString, "")
                                                Dim newStr As String = Row(tblIdx).ToString

                                                If Not newStr.Equals(curStr) Then
                                                    CallByName(Ent, prpNam, CallType.Set, newStr)
                                                    SupExtObjectId.CheckAdd(OidsChg, Oid)
                                                    ttlVal += 1
                                                End If
                                            Case "Boolean"
                                                ' Boolean and Int32 cells are converted by late
                                                ' binding, so these columns need real values in
                                                ' every matched row; a DBNull cell cannot be
                                                ' converted.
                                                Dim curVal As Boolean = CallByName(Ent, prpNam, CallType.Get)
                                                Dim nxtVal As Boolean = Row(tblIdx)
                                                If nxtVal <> curVal Then
                                                    CallByName(Ent, prpNam, CallType.Set, nxtVal)
                                                    SupExtObjectId.CheckAdd(OidsChg, Oid)
                                                    ttlVal += 1
                                                End If
                                            Case "Int32"
                                                Dim curVal As Integer = CallByName(Ent, prpNam, CallType.Get)
                                                Dim nxtVal As Integer = Row(tblIdx)
                                                If nxtVal <> curVal Then
                                                    CallByName(Ent, prpNam, CallType.Set, nxtVal)
                                                    SupExtObjectId.CheckAdd(OidsChg, Oid)
                                                    ttlVal += 1
                                                End If
                                        End Select
                                    End If

                                ElseIf Oid.ObjectClass.Name = "AcDbBlockReference" Then
                                    ' Columns that match no reflected property are tried as
                                    ' attribute tags, but only on block references. The column
                                    ' name is the tag PropertyDetails upper-cased.
                                    Dim BlkRef As BlockReference = Ent
                                    Dim dctAtt = SupExtBlockRef.GetAttributes(BlkRef)
                                    ' A tag missing from this block is skipped, so a column that
                                    ' came from another block's attributes in the shared table
                                    ' leaves this block untouched.
                                    If dctAtt.ContainsKey(prpNam) Then
                                        Dim curStr As String = If(dctAtt(prpNam) IsNot Nothing, dctAtt(prpNam).ToString, "")
                                        Dim newStr As String = Row(tblIdx).ToString
                                        dctAtt(prpNam) = newStr
                                        ' SetAttributes runs for every matching tag cell, even
                                        ' when the text is unchanged. Only differing text adds to
                                        ' ttlVal and puts the entity in the selection.
                                        SupExtBlockRef.SetAttributes(BlkRef, dctAtt)
                                        If Not newStr.Equals(curStr) Then
                                            SupExtObjectId.CheckAdd(OidsChg, Oid)
                                            ttlVal += 1
                                        End If
                                    End If
                                End If
                            End If
                        Next

                        ' update AutoCAD regardless
                        SupExtEntity.Update(Ent)
                        ' Update is called, and ttlHdl incremented, for every matched row, whether
                        ' or not any of its cells changed.
                        ttlHdl += 1
                    End If
                Next
            End If
        Next

        ' Reports both totals on the command line, for example 'DS: Total of (12) Valid Handles
        ' (3) Changes Processed.'
        SupExtEditor.EchoString(SupExtEditor.ActEdt,
            "DS: Total of (" & ttlHdl & ") Valid Handles (" & ttlVal & ") Changes Processed.", True)

        ' make changed Oids selected
        If OidsChg.Count > 0 Then SupExtEditor.SetSelection(SupExtEditor.ActEdt, OidsChg)

        Succeeded = True
        Return Succeeded
    End Function

    ''' <summary>
    ''' Builds the key/value set the other routines use: Handle first, then entries chosen by the
    ''' class name, then Layer last. A dotted name such as Center.X names one coordinate of a point
    ''' property. A trailing .A marks an angle stored in degrees, which PutDataSet multiplies by
    ''' pi/180 to restore radians.
    ''' </summary>
    Private Function PropertyDetails(ByVal OidVal As ObjectId) As Dictionary(Of String, Object)
        ' Purpose: Returns a dictionary with property names and values for entity.

        Dim TypNam As String = OidVal.ObjectClass.Name
        Dim PrpDct As New Dictionary(Of String, Object)

        ' Column Name | Data Type (S| I| D| B) | RW or RO (read-write or read-only)
        PrpDct.Add("Handle|S|RO", SupExtObjectId.HandleString(OidVal))

        ' Matching is on the exact class name. Classes not listed here, such as the dimension or
        ' Civil classes in DxfNameDict, get only Handle and Layer.
        Select Case TypNam
            Case "AcDbArc"
                Using Arc As Arc = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("Area|D|RO", Arc.Area)
                    PrpDct.Add("Center.X|D|RW", Arc.Center.X)
                    PrpDct.Add("Center.Y|D|RW", Arc.Center.Y)
                    PrpDct.Add("Center.Z|D|RW", Arc.Center.Z)
                    ' These angles go through Rad2Deg for display, so an end angle of pi radians
                    ' appears as 180.
                    PrpDct.Add("EndAngle.A|D|RW", DotNetSupp.GenMath.Rad2Deg(Arc.EndAngle))
                    PrpDct.Add("Radius|D|RW", Arc.Radius)
                    PrpDct.Add("StartAngle.A|D|RW", DotNetSupp.GenMath.Rad2Deg(Arc.StartAngle))
                    PrpDct.Add("Thickness|D|RW", Arc.Thickness)
                End Using

            Case "AcDbBlockReference"
                Using Block As BlockReference = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("Name|S|RW", Block.Name)
                    PrpDct.Add("Position.X|D|RW", Block.Position.X)
                    PrpDct.Add("Position.Y|D|RW", Block.Position.Y)
                    PrpDct.Add("Position.Z|D|RW", Block.Position.Z)
                    PrpDct.Add("Rotation.A|D|RW", DotNetSupp.GenMath.Rad2Deg(Block.Rotation))

                    Dim AttCol As AttributeCollection = Block.AttributeCollection
                    ' Each attribute becomes an RW string column named by its upper-cased tag.
                    For Each Nxt As ObjectId In AttCol
                        ' add the attribute values
                        Dim AttRef As AttributeReference = Nxt.GetObject(OpenMode.ForRead)
                        Dim keyNam As String = String.Concat(AttRef.Tag.ToUpper, "|S|RW")
                        ' Attributes whose tags match after upper-casing share one entry, with
                        ' their texts joined by a space; 'NOTE' holding A and 'note' holding B
                        ' give 'A B'.
                        If PrpDct.ContainsKey(keyNam) Then
                            PrpDct(keyNam) += " " & AttRef.TextString
                        Else
                            PrpDct.Add(keyNam, AttRef.TextString)
                        End If
                    Next
                End Using

            Case "AcDbCircle"
                Using Circ As Circle = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("Area|D|RO", Circ.Area)
                    PrpDct.Add("Center.X|D|RW", Circ.Center.X)
                    PrpDct.Add("Center.Y|D|RW", Circ.Center.Y)
                    PrpDct.Add("Center.Z|D|RW", Circ.Center.Z)
                    PrpDct.Add("Radius|D|RW", Circ.Radius)
                    PrpDct.Add("Circumference|D|RO", Circ.Circumference)
                    PrpDct.Add("Diameter|D|RO", Circ.Diameter)
                    PrpDct.Add("Thickness|D|RW", Circ.Thickness)
                End Using

            Case "AcDbEllipse"
                Using Ellipse As Ellipse = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("Area|D|RO", Ellipse.Area)
                    PrpDct.Add("Center.X|D|RW", Ellipse.Center.X)
                    PrpDct.Add("Center.Y|D|RW", Ellipse.Center.Y)
                    PrpDct.Add("Center.Z|D|RW", Ellipse.Center.Z)
                    PrpDct.Add("MajorRadius|D|RO", Ellipse.MajorRadius)
                    PrpDct.Add("MinorRadius|D|RO", Ellipse.MinorRadius)
                    PrpDct.Add("RadiusRatio|D|RO", Ellipse.RadiusRatio)
                End Using

            Case "AcDbFace"
                Using Face As Face = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("IsPlanar|B|RO", Face.IsPlanar)
                    PrpDct.Add("NormalX|D|RO", SupExtFace.Normal(Face).X)
                    PrpDct.Add("NormalY|D|RO", SupExtFace.Normal(Face).Y)
                    PrpDct.Add("NormalZ|D|RO", SupExtFace.Normal(Face).Z)
                End Using

            Case "AcDbGeoPositionMarker"
                Using GeoPosMrk As GeoPositionMarker = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("GeoPosition.X|D|RW", GeoPosMrk.GeoPosition.X)
                    PrpDct.Add("GeoPosition.Y|D|RW", GeoPosMrk.GeoPosition.Y)
                    PrpDct.Add("GeoPosition.Z|D|RW", GeoPosMrk.GeoPosition.Z)
                    PrpDct.Add("Position.X|D|RW", GeoPosMrk.Position.X)
                    PrpDct.Add("Position.Y|D|RW", GeoPosMrk.Position.Y)
                    PrpDct.Add("Position.Z|D|RW", GeoPosMrk.Position.Z)
                    PrpDct.Add("LandingGap|D|RW", GeoPosMrk.LandingGap)
                    PrpDct.Add("Notes|S|RW", GeoPosMrk.Notes)
                    PrpDct.Add("Radius|D|RW", GeoPosMrk.Radius)
                    PrpDct.Add("Text|S|RW", GeoPosMrk.Text)
                End Using

            Case "AcDbHatch"
                Using Hatch As Hatch = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("Area|D|RO", Hatch.Area)
                    ' Enum values are stored as their names through ToString, which is why these
                    ' columns are read-only text.
                    PrpDct.Add("Annotative|S|RO", Hatch.Annotative.ToString)
                    PrpDct.Add("Elevation|D|RW", Hatch.Elevation)
                    PrpDct.Add("IsPlanar|B|RO", Hatch.IsPlanar)
                    PrpDct.Add("Origin.X|D|RW", Hatch.Origin.X)
                    PrpDct.Add("Origin.Y|D|RW", Hatch.Origin.Y)
                    ' PatternAngle carries no .A suffix, so it stays in radians both when read and
                    ' when written back.
                    PrpDct.Add("PatternAngle|D|RW", Hatch.PatternAngle)
                    PrpDct.Add("PatternScale|D|RW", Hatch.PatternScale)
                    PrpDct.Add("PatternName|S|RO", Hatch.PatternName)
                    PrpDct.Add("PatternType|S|RO", Hatch.PatternType.ToString)
                End Using

            Case "AcDbLeader"
                Using Leader As Leader = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("StartPoint.X|D|RW", Leader.StartPoint.X)
                    PrpDct.Add("StartPoint.Y|D|RW", Leader.StartPoint.Y)
                    PrpDct.Add("StartPoint.Z|D|RW", Leader.StartPoint.Z)
                End Using

            Case "AcDbLine"
                Using Line As Line = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("AngleDegrees|D|RO", DotNetSupp.GenMath.Rad2Deg(Line.Angle))
                    PrpDct.Add("Length|D|RO", Line.Length)
                    PrpDct.Add("StartPoint.X|D|RW", Line.StartPoint.X)
                    PrpDct.Add("StartPoint.Y|D|RW", Line.StartPoint.Y)
                    PrpDct.Add("StartPoint.Z|D|RW", Line.StartPoint.Z)
                    PrpDct.Add("EndPoint.X|D|RW", Line.EndPoint.X)
                    PrpDct.Add("EndPoint.Y|D|RW", Line.EndPoint.Y)
                    PrpDct.Add("EndPoint.Z|D|RW", Line.EndPoint.Z)
                    PrpDct.Add("Thickness|D|RW", Line.Thickness)
                End Using

            Case "AcDbMline"
                Using MLn As Mline = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("Closed|B|RW", MLn.IsClosed)

                    ' create a perimeter measure
                    Dim dblSum As Double = 0.0
                    ' The length sums the distances between consecutive vertices, so (0,0), (3,0),
                    ' (3,4) give 3 + 4 = 7. With fewer than two vertices the loop does not run and
                    ' the length is 0. No closing segment is added for a closed mline.
                    For idx As Integer = 0 To MLn.NumberOfVertices - 2
                        dblSum += MLn.VertexAt(idx).DistanceTo(MLn.VertexAt(idx + 1))
                    Next

                    PrpDct.Add("Length|D|RO", dblSum)
                    PrpDct.Add("NumberOfVertices|I|RO", MLn.NumberOfVertices)
                    PrpDct.Add("Scale|D|RW", MLn.Scale)

                End Using

            Case "AcDbMLeader"
                Using MLdr As MLeader = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("ArrowSize|D|RW", MLdr.ArrowSize)
                    PrpDct.Add("BlockScale.X|D|RW", MLdr.BlockScale.X)
                    PrpDct.Add("BlockScale.Y|D|RW", MLdr.BlockScale.Y)
                    PrpDct.Add("BlockScale.Z|D|RW", MLdr.BlockScale.Z)
                    PrpDct.Add("TextHeight|D|RW", MLdr.TextHeight)
                    PrpDct.Add("TextLocation.X|D|RW", MLdr.TextLocation.X)
                    PrpDct.Add("TextLocation.Y|D|RW", MLdr.TextLocation.Y)
                    PrpDct.Add("TextLocation.Z|D|RW", MLdr.TextLocation.Z)
                End Using

            Case "AcDbMPolygon"
                Using MPoly As MPolygon = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("Area|D|RO", MPoly.Area)
                    PrpDct.Add("Elevation|D|RO", MPoly.Elevation)
                    PrpDct.Add("NumMPolygonLoops|I|RO", MPoly.NumMPolygonLoops)
                    PrpDct.Add("PatternName|S|RW", MPoly.PatternName)
                    PrpDct.Add("PatternAngle|D|RW", MPoly.PatternAngle)

                    'get Pattern Color
                    Dim tmpObject As Object = MPoly.AcadObject.PatternFillTrueColor
                    ' The fill colour is read late-bound through the COM object. An index outside
                    ' 0 to 255 is replaced by SupExtColor.ClosestACI applied to the colour's red,
                    ' green and blue values.
                    Dim ACI As Integer = tmpObject.ColorIndex
                    If ACI < 0 Or ACI > 255 Then
                        Dim bluVal As Byte = tmpObject.Blue
                        Dim grnVal As Byte = tmpObject.Green
                        ACI = SupExtColor.ClosestACI(Drawing.Color.FromArgb(
                                                     CByte(tmpObject.Red),
                                                     grnVal,
                                                     bluVal))
                    End If

                    PrpDct.Add("PatternColor|I|RW", ACI)

                    PrpDct.Add("Perimeter|S|RO", MPoly.Perimeter)
                End Using

            Case "AcDbMText"
                Using Txt As MText = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("ActualHeight|D|RO", Txt.ActualHeight)
                    PrpDct.Add("ActualWidth|D|RO", Txt.ActualWidth)
                    PrpDct.Add("Attachment|I|RW", Txt.Attachment)
                    PrpDct.Add("Contents|S|RW", Txt.Contents)
                    PrpDct.Add("Height|D|RW", Txt.Height)
                    PrpDct.Add("Location.X|D|RW", Txt.Location.X)
                    PrpDct.Add("Location.Y|D|RW", Txt.Location.Y)
                    PrpDct.Add("Location.Z|D|RW", Txt.Location.Z)
                    PrpDct.Add("Rotation.A|D|RW", DotNetSupp.GenMath.Rad2Deg(Txt.Rotation))
                    PrpDct.Add("Text|S|RO", Txt.Text)
                    PrpDct.Add("Width|D|RW", Txt.Width)
                End Using

            Case "AcDbPoint"
                Using Pnt As DBPoint = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("Position.X|D|RW", Pnt.Position.X)
                    PrpDct.Add("Position.Y|D|RW", Pnt.Position.Y)
                    PrpDct.Add("Position.Z|D|RW", Pnt.Position.Z)
                    PrpDct.Add("Thickness|D|RW", Pnt.Thickness)
                End Using

            Case "AcDbPolyline"
                Using PLn As Polyline = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("Area|D|RO", PLn.Area)
                    PrpDct.Add("Closed|B|RW", PLn.Closed)
                    PrpDct.Add("ConstantWidth|D|RW", SupExtPolyline.Width(PLn))
                    PrpDct.Add("Elevation|D|RW", PLn.Elevation)
                    PrpDct.Add("Length|D|RW", PLn.Length)
                    PrpDct.Add("NumberOfVertices|I|RO", PLn.NumberOfVertices)
                    PrpDct.Add("Plinegen|B|RW", PLn.Plinegen)
                    PrpDct.Add("Thickness|D|RW", PLn.Thickness)
                End Using

            Case "AcDb2dPolyline"
                Using PLn As Polyline2d = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("Area|D|RO", PLn.Area)
                    PrpDct.Add("Closed|B|RW", PLn.Closed)
                    PrpDct.Add("ConstantWidth|D|RW", PLn.ConstantWidth)
                    PrpDct.Add("Elevation|D|RW", PLn.Elevation)
                    PrpDct.Add("Length|D|RO", PLn.Length)
                    PrpDct.Add("Thickness|D|RW", PLn.Thickness)
                End Using

            Case "AcDb3dPolyline"
                Using PLn As Polyline3d = OidVal.GetObject(OpenMode.ForRead)
                    ' IIf evaluates both of its arguments, so the point-based area is computed for
                    ' open polylines too and then replaced by 0.0. Only closed polylines report a
                    ' nonzero area.
                    PrpDct.Add("Area|D|RO", IIf(PLn.Closed, SupExtPoint3d.Area(SupExtCurve.Points(PLn, New PointParms(-1))), 0.0))
                    PrpDct.Add("Length|D|RO", PLn.Length)
                End Using

            ' No entries are listed for polygon meshes, so their rows hold only Handle and Layer.
            Case "AcDbPolygonMesh"

            Case "AcDbRasterImage"
                Using Img As RasterImage = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("Position.X|D|RW", Img.Position.X)
                    PrpDct.Add("Position.Y|D|RW", Img.Position.Y)
                    PrpDct.Add("Position.Z|D|RW", Img.Position.Z)
                    PrpDct.Add("Brightness|D|RW", Img.Brightness)
                    PrpDct.Add("Contrast|D|RW", Img.Contrast)
                    PrpDct.Add("Fade|D|RW", Img.Fade)
                    PrpDct.Add("Height|D|RW", Img.Height)
                    PrpDct.Add("ImageHeight|D|RW", Img.ImageHeight)
                    PrpDct.Add("ImageTransparency|B|RW", Img.ImageTransparency)
                    PrpDct.Add("ImageWidth|D|RW", Img.ImageWidth)
                    PrpDct.Add("IsClipped|B|RW", Img.IsClipped)
                    PrpDct.Add("Name|S|RW", Img.Name)
                    PrpDct.Add("Path|S|RW", Img.Path)
                    ' This Rotation has no .A suffix, so it stays in radians in both directions,
                    ' unlike the block, text and table rotations.
                    PrpDct.Add("Rotation|D|RW", Img.Rotation)
                    PrpDct.Add("Scale.X|D|RW", Img.Scale.X)
                    PrpDct.Add("Scale.Y|D|RW", Img.Scale.Y)
                    PrpDct.Add("ShowImage|B|RW", Img.ShowImage)
                    PrpDct.Add("Width|D|RW", Img.Width)
                End Using

            Case "AcDbSolid"
                Using Solid As Solid = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("NormalX|D|RO", Solid.Normal.X)
                    PrpDct.Add("NormalY|D|RO", Solid.Normal.Y)
                    PrpDct.Add("NormalZ|D|RO", Solid.Normal.Z)
                    PrpDct.Add("Thickness|D|RW", Solid.Thickness)
                End Using

            Case "AcDbSpline"
                Using Spline As Spline = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("Area|D|RO", Spline.Area)
                    PrpDct.Add("Closed|B|RO", Spline.Closed)
                    PrpDct.Add("Degree|D|RO", Spline.Degree)
                    PrpDct.Add("IsPlanar|B|RO", Spline.IsPlanar)
                    PrpDct.Add("IsRational|B|RO", Spline.IsRational)
                    PrpDct.Add("NumControlPoints|I|RO", Spline.NumControlPoints)
                End Using

            Case "AcDbSurface"
                Using Srf As Surface = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("IsPlanar|B|RO", Srf.IsPlanar)
                    PrpDct.Add("UIsoLineDensity|I|RW", Srf.UIsoLineDensity)
                    PrpDct.Add("VIsoLineDensity|I|RW", Srf.VIsoLineDensity)
                End Using

            Case "AcDbTable"
                Using Table As Table = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("Position.X|D|RW", Table.Position.X)
                    PrpDct.Add("Position.Y|D|RW", Table.Position.Y)
                    PrpDct.Add("Position.Z|D|RW", Table.Position.Z)
                    PrpDct.Add("Height|D|RW", Table.Height)
                    PrpDct.Add("Rotation.A|D|RW", DotNetSupp.GenMath.Rad2Deg(Table.Rotation))
                    PrpDct.Add("BreakEnabled|B|RW", Table.BreakEnabled)
                End Using

            Case "AcDbText"
                Using Txt As DBText = OidVal.GetObject(OpenMode.ForRead)
                    PrpDct.Add("AlignmentPoint.X|D|RW", Txt.AlignmentPoint.X)
                    PrpDct.Add("AlignmentPoint.Y|D|RW", Txt.AlignmentPoint.Y)
                    PrpDct.Add("AlignmentPoint.Z|D|RW", Txt.AlignmentPoint.Z)

                    PrpDct.Add("Position.X|D|RW", Txt.Position.X)
                    PrpDct.Add("Position.Y|D|RW", Txt.Position.Y)
                    PrpDct.Add("Position.Z|D|RW", Txt.Position.Z)
                    PrpDct.Add("Height|D|RW", Txt.Height)
                    PrpDct.Add("Rotation.A|D|RW", DotNetSupp.GenMath.Rad2Deg(Txt.Rotation))
                    PrpDct.Add("TextString|S|RW", Txt.TextString)
                    PrpDct.Add("Thickness|D|RW", Txt.Thickness)
                End Using
        End Select

        ' Add common properties
        Using ent As Entity = OidVal.GetObject(OpenMode.ForRead)
            ' Layer comes from a second open of the entity as the base Entity type and is added
            ' for every class, including those with no case above.
            PrpDct.Add("Layer|S|RW", ent.Layer)
        End Using

        Return PrpDct
    End Function


    ''' <summary>
    ''' Builds a new dictionary from class name to DXF entity name on each call. Several classes
    ''' share one value, such as the 2d, 3d and mesh polyline classes or the dimension classes, so a
    ''' DXF name cannot be turned back into one class.
    ''' </summary>
    Public Function DxfNameDict() As Dictionary(Of String, String)
        ' Purpose:
        ' Return a dictionary with Keys of the classname, values are
        ' DXF NAME Table Values (per AutoCAD Developer and ObjectARX Guide
        ' for 2019, Pg 12.)

        Return New Dictionary(Of String, String) From {
            {"AcDbArc", "ARC"},
            {"AcDbBlockReference", "INSERT"},
            {"AcDbCircle", "CIRCLE"},
            {"AcDbEllipse", "ELLIPSE"},
            {"AcDbFace", "3DFACE"},
            {"AcDbFcf", "TOLERANCE"},
            {"AcDbGeoPositionMarker", "POSITIONMARKER"},
            {"AcDbHatch", "HATCH"},
            {"AcDbLeader", "LEADER"},
            {"AcDbLine", "LINE"},
            {"AcDbMLeader", "MULTILEADER"},
            {"AcDbMline", "MLINE"},
            {"AcDbMPolygon", "MPOLYGON"},
            {"AcDbMText", "MTEXT"},
            {"AcDbNurbSurface", "NURBSURFACE"},
            {"AcDbPoint", "POINT"},
            {"AcDbPolyline", "LWPOLYLINE"},
            {"AcDb2dPolyline", "POLYLINE"},
            {"AcDb3dPolyline", "POLYLINE"},
            {"AcDbPolygonMesh", "POLYLINE"},
            {"AcDbRasterImage", "IMAGE"},
            {"AcDbRegion", "REGION"},
            {"AcDbSolid", "SOLID"},
            {"AcDbSpline", "SPLINE"},
            {"AcDbTrace", "TRACE"},
            {"AcDbTable", "ACAD_TABLE"},
            {"AcDbText", "TEXT"}, ' Objects from other applications
            {"AeccDbAlignment", "AECC_ALIGNMENT"},
            {"AeccDbCatchmentArea", "AECC_CATCHMENT"},
            {"AeccDbCogoPoint", "AECC_COGO_POINT"},
            {"AeccDbFace", "AECC_PARCEL"},
            {"AeccDbFeatureLine", "AECC_FEATURE_LINE"},
            {"AeccDbFitting", "AECC_FITTING"},
            {"AeccDbGraphProfile", "AECC_PROFILE_VIEW"},
            {"AeccDbPipe", "AECC_PIPE"},
            {"AeccDbPressurePipe", "AECC_PRESSUREPIPE"},
            {"AeccDbSampleLine", "AECC_SAMPLE_LINE"},
            {"AeccDbStructure", "AECC_STRUCTURE"},
            {"AeccDbSurfaceGrid", "AECC_GRID_SURFACE"},
            {"AeccDbSurfaceTin", "AECC_TIN_SURFACE"},
            {"AcDbSurveyFigure", "AECC_SURVEY_FIGURE"}, ' Dimension Types, when Dimension Base class selected
            {"AcDb2LineAngularDimension", "DIMENSION"},
            {"AcDb3PointAngularDimension", "DIMENSION"},
            {"AcDbAlignedDimension", "DIMENSION"},
            {"AcDbOrdinateDimension", "DIMENSION"},
            {"AcDbRadialDimension", "DIMENSION"},
            {"AcDbRotatedDimension", "DIMENSION"}}
    End Function

    Public Function HasThickness(ByVal ChkOid As ObjectId) As Boolean
        ' Purpose create a list of entities with a trans sld column
        ' manually selected from 9May2021

        Dim tgtNam As New List(Of String)({
            "AcDbArc",
            "AcDbCircle",
            "AcDbLine",
            "AcDbPoint",
            "AcDbPolyline"})

        ' Returns True only for the five listed class names. List.Contains compares strings
        ' exactly, so any other class name, including one differing only in case, gives False.
        Return tgtNam.Contains(ChkOid.ObjectClass.Name)
    End Function
End Module
