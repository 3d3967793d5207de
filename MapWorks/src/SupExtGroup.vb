Imports MapWorks
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports DotNetSupp
Namespace Global.MapWorks
Public Module SupExtGroup

    '============================================================================================================
    Public Sub AddHandles(ByVal GrpObj As Group, ByVal HndCol As List(Of Long))

        'REQUIRES:   A GROUP OBJECT and a list of Dxf element handles Longs
        'EFFECTS:    Adds the entities of the given handles to the given GROUP OBJECT

        Dim ValOid As New ObjectIdCollection

        For Each Hndl As Long In HndCol
            ' A handle that is not in the database gives no id and is skipped.
            Dim Oid As ObjectId
            If SupExtDatabase.ActDbs.TryGetObjectId(New Handle(Hndl), Oid) Then ValOid.Add(Oid)
        Next

        ' Unlike AddObjectIds, this does not filter out ids that are already in the group.
        GrpObj.Append(ValOid)

    End Sub

    '============================================================================================================
    <System.Runtime.CompilerServices.Extension()>
    Public Sub AddObjectIds(ByVal GrpObj As Group, ByVal OidLst As List(Of ObjectId))

        'REQUIRES:   A GROUP OBJECT and a list of OBJECT IDS
        'EFFECTS:    Adds the entities in the object ID list to the given GROUP OBJECT
        '            skipping the object ids already in the group

        Dim DupLst As New List(Of ObjectId)
        ' The members are copied once. Each Contains call then scans this list, so the cost grows
        ' with the group size times the input size.
        Dim GrpLst As New List(Of ObjectId)(GrpObj.GetAllEntityIds)

        For Each Oid As ObjectId In OidLst
            If GrpLst.Contains(Oid) Then
                DupLst.Add(Oid)
            End If
        Next

        'Remove the ids already in the group from the list before it is appended
        For Each Oid As ObjectId In DupLst
            ' The caller's list is changed in place, so after the call it holds only the ids that
            ' were appended. An id listed several times that is already in the group goes into
            ' DupLst once per occurrence, so every copy is removed.
            OidLst.Remove(Oid)
        Next

        ' Append is skipped when every id was already a member.
        If OidLst.Count > 0 Then
            GrpObj.Append(SupExtObjectId.ToCollection(OidLst))
        End If

    End Sub

    '============================================================================================================
    <System.Runtime.CompilerServices.Extension()>
    Public Sub AddObjectIds(ByVal GrpObj As Group, ByVal OidCol As ObjectIdCollection)

        'REQUIRES:   A GROUP OBJECT and an OBJECT ID COLLECTION
        'EFFECTS:    Adds the entities in the object ID collection to the given GROUP OBJECT
        '            skipping the object ids already in the group
        'NOTES :     As of the 2023 .Net Api the group append for existing items does not work

        AddObjectIds(GrpObj, SupExtObjectId.ToList(OidCol))

    End Sub

    '============================================================================================================
    <System.Runtime.CompilerServices.Extension()>
    Public Sub AddObjectIds(ByVal GrpObj As Group, ByVal OidArr() As ObjectId)

        'REQUIRES:   A GROUP OBJECT and an OBJECT ID array
        'EFFECTS:    Adds the entities in the object ID array to the given GROUP OBJECT
        '            skipping the object ids already in the group
        'NOTES :     As of the 2023 .Net Api the group append for existing items does not work

        AddObjectIds(GrpObj, New List(Of ObjectId)(OidArr))

    End Sub

    '============================================================================================================
    <System.Runtime.CompilerServices.Extension()>
    Public Function Extents(GrpObj As Group) As Extents3d

        'REQUIRES:  A group object
        'EFFECTS:   Returns the combined extents of the group objects

        Dim ExtObj As New Extents3d
        Dim ExtSet As Boolean = False

        For Each Oid As ObjectId In GrpObj.GetAllEntityIds
            ' Every member must be an entity, or this cast throws.
            Dim Ent As Entity = CType(Oid.GetObject(OpenMode.ForRead), Entity)
            If ExtSet Then
                ExtObj.AddExtents(Ent.GeometricExtents)
            Else
                ' The first extents are copied rather than added, because adding to a default
                ' Extents3d would pull the origin into the box.
                ExtObj = Ent.GeometricExtents
                ExtSet = True
            End If
        Next

        ' With no members this is the default Extents3d, not the box of any object.
        Return ExtObj

    End Function
    '============================================================================================================
    Public Function ObjectIds(GrpObj As Group, Optional ByVal DxfTyp As String = "*") As List(Of ObjectId)

        'REQUIRES:  A group object and an optional dxf type
        'EFFECTS:   Returns the object ids of the group objects matching the dxf type

        Dim OidLst As New List(Of ObjectId)
        If DxfTyp <> "*" Then
            For Each Oid As ObjectId In GrpObj.GetAllEntityIds
                ' The type is read from the id's ObjectClass, so members are not opened for the
                ' test. The comparison ignores case, and "*" is the only wildcard.
                If Oid.ObjectClass.DxfName.ToUpper = DxfTyp.ToUpper Then
                    OidLst.Add(Oid)
                End If
            Next
        Else
            OidLst.AddRange(GrpObj.GetAllEntityIds)
        End If
        Return OidLst

    End Function
    '============================================================================================================
    Public Sub RemoveAll(ByVal GrpObj As Group)

        'REQUIRES:   A group object added to the current database
        'EFFECTS:    Removes all Ids from the group object

        For Each Oid As ObjectId In GrpObj.GetAllEntityIds
            ' GetAllEntityIds returns an array built before the loop starts, so removing members
            ' does not disturb the enumeration.
            GrpObj.Remove(Oid)
        Next

    End Sub

    '============================================================================================================
    Public Sub SelectObjects(GrpObj As Group)

        'REQUIRES:  The group objects are not deleted
        'EFFECTS:   Sets a selection set for the group object

        Try
            Dim OidArr As ObjectId() = GrpObj.GetAllEntityIds  'Get the Oid array of the group

            'Set the current selection 
            If OidArr.Length > 0 Then SetSelection(ActEdt, New List(Of ObjectId)(OidArr))

        Catch ex As Exception 'Any exceptions are permited
        End Try

    End Sub

    '============================================================================================================
    Public Function Includes(ByVal GrpDic As DBDictionary, ByVal GrpNam As String) As Boolean

        'REQUIRES:   A database dictionary objects the respective group dictionary
        '            and a name of a group
        'EFFECTS:    Returns true if the group name is in the database group dictionary

        'Assume the the group is not found
        Includes = False

        ' Every group is opened to compare its Name ignoring case. An empty dictionary returns
        ' False.
        For Each DicEnt As DictionaryEntry In GrpDic

            'Get the name of the current group dictionary entry
            If CType(DicEnt.Value.GetObject(OpenMode.ForRead), Group).Name.ToUpper.Equals(GrpNam.ToUpper) Then
                Return True 'We have a match loop no further
            End If

        Next

    End Function
    '============================================================================================================
    Public Function GroupAdd(ByVal GrpNam As String, Optional ByVal GrpDes As String = "") As Group

        'REQUIRES:   A group name and optional group description
        'EFFECTS:    Adds the given group to the current database 
        '            returns the pointer to the newly created group
        'NOTES:      Commit the database trasaction to save the group

        Dim GrpDic As DBDictionary = CType(ActDbs.GroupDictionaryId.GetObject(OpenMode.ForWrite), DBDictionary)
        ' True makes the group selectable.
        Dim GrpObj As New Group(GrpDes, True)
        ' The group goes into the dictionary before it is registered with ActTrn, and it is saved
        ' only when that transaction is committed.
        GrpDic.SetAt(GrpNam, GrpObj)
        ActTrn.AddNewlyCreatedDBObject(GrpObj, True)

        Return GrpObj

    End Function

    '============================================================================================================
    Public Function GroupAddAnon(Optional ByVal GrpDes As String = "") As Group

        'REQUIRES:   An optional group description
        'EFFECTS:    Adds the given group to the current database 
        '            returns the pointer to the newly created group
        'NOTES:      Commit the database trasaction to save the group

        Dim GrpDic As DBDictionary = CType(ActDbs.GroupDictionaryId.GetObject(OpenMode.ForWrite), DBDictionary)
        Dim GrpObj As New Group(GrpDes, True)
        ' The key "*" makes the dictionary give the group an anonymous name instead of one chosen
        ' here.
        GrpDic.SetAt("*", GrpObj)
        ActTrn.AddNewlyCreatedDBObject(GrpObj, True)

        Return GrpObj

    End Function
    '============================================================================================================
    Public Function GroupDictionary(PrcDbs As Database) As Dictionary(Of String, ObjectId)

        'REQUIRES:  A process database
        'EFFECTS:   Returns a dictionary with the name as the key and group id as the value

        Dim GrpDct As New Dictionary(Of String, ObjectId)
        Dim GrpDic As DBDictionary = CType(PrcDbs.GroupDictionaryId.GetObject(OpenMode.ForRead), DBDictionary)
        For Each DicEnt As DictionaryEntry In GrpDic
            Dim GrpObj As Group = DicEnt.Value.GetObject(OpenMode.ForRead)
            ' The keys are the names as stored, so lookups in this dictionary are case-sensitive,
            ' unlike GroupByName and Includes.
            GrpDct.Add(GrpObj.Name, GrpObj.ObjectId)
        Next

        Return GrpDct

    End Function

    '============================================================================================================
    Public Function GroupByName(ByVal GrpNam As String) As Group

        'REQUIRES:   A group name
        'EFFECTS:    Returns a pointer to the given group if it exists
        '            except: if the group name does not point to a valid group

        GroupByName = Nothing 'Assume the group was not found

        Dim GrpDic As DBDictionary = CType(ActDbs.GroupDictionaryId.GetObject(OpenMode.ForRead), DBDictionary)
        For Each DicEnt As DictionaryEntry In GrpDic
            Dim GrpObj As Group = DicEnt.Value.GetObject(OpenMode.ForRead) 'Get the group pointer from the dictionary entry
            ' The comparison ignores case. When no name matches, the function returns Nothing.
            If GrpObj.Name.ToUpper.Equals(GrpNam.ToUpper) Then 'Compare the name 
                Return GrpObj
            End If
        Next

    End Function

    '============================================================================================================
    Public Function GroupList(Optional MthNam As String = "") As List(Of String)

        'REQUIRES:   An optional group name which may contain wildcards
        'EFFECTS:    Returns a list of all group names in a list which match the wildcard group name

        Dim GrpLst As New List(Of String) 'Initialze ts list of groups

        Dim GrpDic As DBDictionary = CType(ActDbs.GroupDictionaryId.GetObject(OpenMode.ForRead), DBDictionary)

        For Each DicEnt As DictionaryEntry In GrpDic
            Dim GrpObj As Group = DicEnt.Value.GetObject(OpenMode.ForRead)
            If GenStrings.IsValid(MthNam) Then 'If the match name is valid
                ' Like uses Visual Basic patterns (*, ?, #, [list]) and is not made
                ' case-insensitive here. Unless Option Compare Text is set, "Door*" does not match
                ' "DOOR1".
                If GrpObj.Name Like MthNam Then  'match name
                    GrpLst.Add(GrpObj.Name) 'add it to the list
                End If
            Else 'match name is not valid
                GrpLst.Add(GrpObj.Name)  'add the name
            End If
        Next

        Return GrpLst

    End Function

    '============================================================================================================
    Public Function GroupOwners(ByRef FndOid As ObjectId) As List(Of String)

        'REQUIRES:   An object ID as a Find ID
        'EFFECTS:    Returns a list of groups which have the given object as a member

        Dim GrpLst As New List(Of String) 'Initialze ts list of groups
        ' FndOid must refer to an entity, or this cast throws.
        Dim CurEnt As Entity = CType(FndOid.GetObject(OpenMode.ForRead), Entity)

        Dim GrpDic As DBDictionary = CType(ActDbs.GroupDictionaryId.GetObject(OpenMode.ForRead), DBDictionary)
        For Each DicEnt As DictionaryEntry In GrpDic
            ' A group registers itself as a persistent reactor on each of its members, so this
            ' test finds the owning groups without opening every group; only the groups that match
            ' are opened below.
            If CurEnt.HasPersistentReactor(DicEnt.Value) Then
                Using GrpObj As Group = DicEnt.Value.GetObject(OpenMode.ForRead)
                    GrpLst.Add(GrpObj.Name)  'add the group name
                End Using
            End If
        Next

        Return GrpLst

    End Function
    '============================================================================================================
    Public Function GroupOwnerIds(ByRef FndOid As ObjectId) As List(Of ObjectId)

        'REQUIRES:   An object ID as a Find ID
        'EFFECTS:    Returns a list of group object id's which contain the given object

        Dim GrpLst As New List(Of ObjectId) 'Initialze ts list of groups
        Dim CurEnt As Entity = CType(FndOid.GetObject(OpenMode.ForRead), Entity)

        Dim GrpDic As DBDictionary = CType(ActDbs.GroupDictionaryId.GetObject(OpenMode.ForRead), DBDictionary)
        For Each DicEnt As DictionaryEntry In GrpDic
            ' This is the same reactor test as in GroupOwners, but the result holds the group ids
            ' instead of the names.
            If CurEnt.HasPersistentReactor(DicEnt.Value) Then
                Using GrpObj As Group = DicEnt.Value.GetObject(OpenMode.ForRead)
                    GrpLst.Add(GrpObj.ObjectId)  'add the group id
                End Using
            End If
        Next

        Return GrpLst

    End Function

    '============================================================================================================
    Public Sub GroupPurge(ByVal GrpNam As String)

        'REQUIRES:   A group name
        'EFFECTS:    Erases a group from the database

        Dim GrpDic As DBDictionary = CType(ActDbs.GroupDictionaryId.GetObject(OpenMode.ForRead), DBDictionary)

        'Loop through all dictionary entries for the group dictionary
        For Each DicEnt As DictionaryEntry In GrpDic

            'Pick up the group object from the dictionary
            Dim GrpObj As Group = DicEnt.Value.GetObject(OpenMode.ForRead)
            ' Names are compared ignoring case, and only the first match is erased. UpgradeOpen is
            ' needed because the group was opened for read.
            If GrpObj.Name.ToUpper.Equals(GrpNam.ToUpper) Then
                GrpObj.UpgradeOpen()
                GrpObj.Erase()
                Exit Sub  'The groups are unique so exit after match
            End If

        Next

    End Sub

End Module
End Namespace
