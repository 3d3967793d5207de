Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
''' <summary>
''' Extension module for AutoCAD Database related interactions
''' </summary>
''' <remarks></remarks>
Public Module SupExtDatabase
    ''' <summary>
    ''' Returns the database of the active drawing.
    ''' </summary>
    ''' <returns>The database of the active document.</returns>
    Public Function ActDbs() As Database
        ' A document must be active. With none open, MdiActiveDocument is Nothing and this line
        ' throws.
        Return Core.Application.DocumentManager.MdiActiveDocument.Database
    End Function
    ''' <summary>
    ''' Adds a new block definition with the given name to the database if it does not already exist.
    ''' </summary>
    ''' <param name="DatBas">The destination AutoCAD database on which to add the block definition.</param>
    ''' <param name="BlkNam">The name of the block that should be added to the destination database.</param>
    ''' <returns>The object ID of the newly added block definition if successful, or Null if the block already exists or an error occurs.</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension>
    Public Function BlockAdd(ByRef DatBas As Database, ByVal BlkNam As String) As ObjectId
        ' Null is returned both when the block already exists and when adding it fails.
        BlockAdd = ObjectId.Null
        Try
            ' The caller must have a transaction running. Without one, the add step below throws
            ' and the error is only reported.
            Dim ActTrn As Transaction = DatBas.TransactionManager.TopTransaction
            Dim ActBlkTbl As BlockTable = DatBas.BlockTableId.GetObject(OpenMode.ForWrite)
            If Not ActBlkTbl.Has(BlkNam) Then
                Dim ActBlkTblRec As New BlockTableRecord
                ActBlkTblRec.Name = BlkNam
                ActBlkTbl.Add(ActBlkTblRec)
                ' Registering the new record with the transaction ties it to the caller's commit
                ' or abort.
                ActTrn.AddNewlyCreatedDBObject(ActBlkTblRec, True)
                BlockAdd = ActBlkTblRec.ObjectId
            End If
        Catch ex As System.Exception
            EchoString(ActEdt, "DS> Error: Failed to add block - " & ex.ToString, True)
        End Try
    End Function
    ''' <summary>
    ''' Adds a new anonymous block to the current database and returns the corresponding BlockTableRecord.
    ''' </summary>
    ''' <param name="DatBas">The destination AutoCAD database on which to update and add the objects.</param>
    ''' <remarks>Anonymous blocks are temporary blocks used in AutoCAD that do not have a user-defined name.</remarks>
    ''' <returns>The BlockTableRecord object of the newly added anonymous block</returns>
    <Runtime.CompilerServices.Extension>
    Public Function BlockAddAnon(ByRef DatBas As Database) As BlockTableRecord
        Dim ActTrn As Transaction = DatBas.TransactionManager.TopTransaction
        Dim ActBlkTbl As BlockTable = DatBas.BlockTableId.GetObject(OpenMode.ForWrite)
        Try
            Dim ActBlkTblRec As New BlockTableRecord
            ' The name "*U" makes the block anonymous, and AutoCAD gives it a unique numbered name
            ' when it is added.
            ActBlkTblRec.Name = "*U"
            ActBlkTbl.Add(ActBlkTblRec)
            ActTrn.AddNewlyCreatedDBObject(ActBlkTblRec, True)
            BlockAddAnon = ActBlkTblRec
        Finally
            If Not ActBlkTbl Is Nothing Then
                ActBlkTbl.Dispose()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Retrieves a list of attribute tags associated with a specified block in the given database.
    ''' </summary>
    ''' <param name="DatBas">The destination AutoCAD database</param>
    ''' <param name="SrcBlk">The name of the source block from which to retrieve the attribute tags</param>
    ''' <returns>A list of attribute tags as strings</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension>
    Public Function BlockAttrTags(ByRef DatBas As Database, ByVal SrcBlk As String) As List(Of String)
        BlockAttrTags = New List(Of String)
        Dim ActObjId As ObjectId = DatBas.BlockTableId
        ' The block table indexer throws when no block has this name, and nothing here catches it.
        ActObjId = CType(ActObjId.GetObject(OpenMode.ForRead), BlockTable)(SrcBlk)
        Dim ActBlkRec As BlockTableRecord = ActObjId.GetObject(OpenMode.ForRead)
        For Each ActObjId In ActBlkRec
            Dim ActEnt As Entity = ActObjId.GetObject(OpenMode.ForRead)
            If TypeOf ActEnt Is AttributeDefinition Then
                Dim ActAttDef As AttributeDefinition = ActEnt
                ' Tags are stored uppercased. Two definitions with the same tag give two entries.
                BlockAttrTags.Add(ActAttDef.Tag.ToUpper)
            End If
        Next
    End Function
    ''' <summary>
    ''' Performs a block audit on the current database and erases any blocks that are no longer In use, <br/>
    ''' renames them to something that AutoCAD will ultimately treat as an orphan and purge from the database.
    ''' </summary>
    ''' <remarks>For blocks, you have to rename them in order to successfully purge them from the database.</remarks>
    <Runtime.CompilerServices.Extension>
    Public Function BlockAudit(ByRef DatBas As Database) As Boolean
        BlockAudit = False
        Dim ActObjId As ObjectId = DatBas.BlockTableId
        ' The table is opened with openErased and forceOpenOnLockedLayer both set to True.
        Dim ActBlkTbl As BlockTable = ActObjId.GetObject(OpenMode.ForWrite, True, True)
        ' IncludingErased exposes erased records, which normal enumeration of the table skips.
        For Each ActObjId In ActBlkTbl.IncludingErased
            ' Only erased records are renamed; live block definitions are never touched.
            If ActObjId.IsErased And Not ActObjId.IsNull AndAlso ActObjId.IsValid Then
                Try
                    Dim ActBlkDefRec As BlockTableRecord = ActObjId.GetObject(OpenMode.ForWrite, True, True)
                    ' The erased record takes a name from DateTimeKey, so it stops holding its
                    ' previous name.
                    ActBlkDefRec.Name = DotNetSupp.GenDateTime.DateTimeKey(Nothing)
                    BlockAudit = True
                Catch AutoException As System.Exception
                    ' A failure on one record is reported and the loop continues. The result is
                    ' True if at least one rename succeeded.
                    EchoString(ActEdt, AutoException.ToString, True)
                End Try
            End If
        Next
    End Function
    ''' <summary>
    ''' Retrieves a list of block names from the specified destination database, based on the provided <br/>
    ''' selection criteria and can optionally include blocks from external reference files (XRefs).
    ''' </summary>
    ''' <param name="DatBas">The destination AutoCAD database</param>
    ''' <param name="IncXrf">A boolean value indicating whether or not to include XRefs in the <br/>
    ''' list of retrieved blocks. If set to True, XRefs will be included; otherwise, they <br/>
    ''' will be excluded.</param>
    ''' <param name="AttReq">Optional. A boolean value indicating whether the block has <br/>
    ''' attribute definitions. If set to True, the list will only include blocks that have attributes. <br/>
	''' Default is False.</param>
    ''' <returns>list of block names as strings</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension>
    Public Function BlockList(ByRef DatBas As Database, ByVal IncXrf As Boolean, Optional ByVal AttReq As Boolean = False) As List(Of String)
        BlockList = New List(Of String)
        Try
            ' The list comes from DatBas's block table.
            Dim ActBlkLst As List(Of ObjectId) = ValidBlocks(DatBas, IncXrf, AttReq)
            For Each ActOid As ObjectId In ActBlkLst
                Using ActBlkRec As BlockTableRecord = ActOid.GetObject(OpenMode.ForRead)
                    BlockList.Add(ActBlkRec.Name)
                End Using
            Next
            BlockList.Sort()
        Catch ex As System.Exception
            EchoString(ActEdt(), "DS> Error: Failed to retrieve block listing - " & ex.ToString, True)
        End Try
    End Function
    ''' <summary>
    ''' Returns a dictionary containing valid blocks and their corresponding comments from the AutoCAD database.
    ''' </summary>
    ''' <param name="DatBas">The destination AutoCAD database</param>
    ''' <param name="IncXrf">Flag indicating whether or not to include XRefs</param>
    ''' <param name="AttReq">Optional. A boolean value indicating whether the block has <br/>
    ''' attribute definitions. If set to True, the list will only include blocks that have attributes. <br/>
	''' Default is False.</param>
    ''' <returns>Dictionary entries of string keys (block name) and string values (comment)</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension>
    Public Function BlockCommentDict(ByRef DatBas As Database, ByVal IncXrf As Boolean, Optional ByVal AttReq As Boolean = False) As Dictionary(Of String, String)
        ' Names are collected in sorted order first. Block names are unique, so Add does not
        ' collide.
        Dim SubTmp As New SortedDictionary(Of String, String)
        Dim CurBlkLst As List(Of ObjectId) = ValidBlocks(DatBas, IncXrf, AttReq)
        For Each ActBlkOid In CurBlkLst
            Dim ActBlkRec As BlockTableRecord = ActBlkOid.GetObject(OpenMode.ForRead)
            SubTmp.Add(ActBlkRec.Name, ActBlkRec.Comments)
        Next
        ' The copy keeps the sorted insertion order and adds lookup that ignores case.
        Dim SubDic As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each KvpEnt As KeyValuePair(Of String, String) In SubTmp
            SubDic.Add(KvpEnt.Key, KvpEnt.Value)
        Next
        Return SubDic
    End Function
    ''' <summary>
    ''' Returns a dictionary containing valid blocks and their corresponding ObjectId from the AutoCAD database.
    ''' </summary>
    ''' <param name="DatBas">The destination AutoCAD database</param>
    ''' <param name="IncXrf">Flag indicating whether or not to include XRefs</param>
    ''' <param name="AttReq">Optional. A boolean value indicating whether the block has <br/>
    ''' attribute definitions. If set to True, the list will only include blocks that have attributes. <br/>
	''' Default is False.</param>
    ''' <returns>Dictionary entries of string keys (block name) and ObjectId values</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension>
    Public Function BlockDictionary(ByRef DatBas As Database, ByVal IncXrf As Boolean, Optional ByVal AttReq As Boolean = False) As Dictionary(Of String, ObjectId)
        Dim SubTmp As New SortedDictionary(Of String, ObjectId)
        Dim CurBlkLst As List(Of ObjectId) = ValidBlocks(DatBas, IncXrf, AttReq)
        For Each ActBlkOid In CurBlkLst
            Dim ActBlkRec As BlockTableRecord = ActBlkOid.GetObject(OpenMode.ForRead)
            SubTmp.Add(ActBlkRec.Name, ActBlkOid)
        Next
        ' Same copy step as in BlockCommentDict: sorted insertion with case-insensitive lookup.
        Dim SubDic As New Dictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase)
        For Each KvpEnt As KeyValuePair(Of String, ObjectId) In SubTmp
            SubDic.Add(KvpEnt.Key, KvpEnt.Value)
        Next
        Return SubDic
    End Function
    ''' <summary>
    ''' Loads a block from a specified source file into the destination AutoCAD database.
    ''' </summary>
    ''' <param name="DatBas">The destination AutoCAD database</param>
    ''' <param name="SrcFil">The path to the source file containing the block definition. It can be <br/>
    ''' either a DWG or DXF file.</param>
    ''' <param name="BlkNam">The name of the block to be loaded into the destination database.</param>
    ''' <returns>True if the block is successfully loaded into the destination database; otherwise, False.</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension>
    Public Function BlockLoad(ByRef DatBas As Database, ByVal SrcFil As String, ByVal BlkNam As String) As Boolean
        BlockLoad = False
        ' The source database is built without default contents and without a document, so it can
        ' be filled by ReadDwgFile or DxfIn.
        Using SrcBas As New Database(False, True)
            ' The extension test ignores case. Any extension other than DWG or DXF returns False
            ' and nothing is inserted.
            If IO.Path.GetExtension(SrcFil).ToUpper = ".DWG" Then
                SrcBas.ReadDwgFile(SrcFil, IO.FileShare.Read, True, "")
            ElseIf IO.Path.GetExtension(SrcFil).ToUpper = ".DXF" Then
                ' The DXF log is written beside the source file, for example "parts.dxf" logs to
                ' "parts.dxf.log".
                Dim SrcLog As String = SrcFil & ".log"
                ' Whether a log already existed is recorded, so a log that was there before is
                ' never deleted.
                Dim OldLog As Boolean = IO.File.Exists(SrcLog)
                SrcBas.DxfIn(SrcFil, SrcLog)
                ' Only an empty log created by this call is removed. A log with content is left
                ' for inspection.
                If Not OldLog And FileLen(SrcLog) = 0 Then
                    IO.File.Delete(SrcLog)
                End If
            Else
                Exit Function
            End If
            ' The whole source drawing becomes the definition of block BlkNam. True is set only
            ' after Insert returns, and exceptions from reading or inserting reach the caller.
            DatBas.Insert(BlkNam, SrcBas, False) : BlockLoad = True
        End Using
    End Function
    ''' <summary>
    ''' Retrieves a block table record from the AutoCAD database based on the provided block name and open mode.
    ''' </summary>
    ''' <param name="DatBas">The database object from which to retrieve the block table record</param>
    ''' <param name="BlkNam">The name of the block to be retrieved</param>
    ''' <param name="OpnMod">The open mode indicating the desired access mode for the block table record</param>
    ''' <returns>The retrieved block table record, or Nothing if the block is not found</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension>
    Public Function BlockRecByName(ByRef DatBas As Database, ByVal BlkNam As String, ByVal OpnMod As OpenMode) As BlockTableRecord
        BlockRecByName = Nothing
        Dim ActObjId As ObjectId = DatBas.BlockTableId
        Dim ActBlkTbl As BlockTable = ActObjId.GetObject(OpenMode.ForRead)
        Try
            If ActBlkTbl.Has(BlkNam) Then
                ActObjId = ActBlkTbl(BlkNam)
                ' The record is opened in the caller's mode under the top transaction.
                BlockRecByName = ActObjId.GetObject(OpnMod)
            Else
                ' When the direct lookup fails, the names are scanned again in uppercase.
                For Each TmpOid As ObjectId In ActBlkTbl
                    Dim ActBlkRec As BlockTableRecord = TmpOid.GetObject(OpenMode.ForRead)
                    If ActBlkRec.Name.ToUpper = BlkNam.ToUpper Then
                        BlockRecByName = TmpOid.GetObject(OpnMod) : Exit Function
                    End If
                Next
            End If
        Finally
            If Not ActBlkTbl Is Nothing Then
                ActBlkTbl.Dispose()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Retrieves a list of dimension style names from the current drawing.
    ''' </summary>
    ''' <param name="IncXrf">Flag indicating whether or not to include XRefs</param>
    ''' <returns>A list of dimension style names</returns>
    ''' <remarks></remarks>
    Public Function DimStyleList(ByVal IncXrf As Boolean) As List(Of String)
        DimStyleList = New List(Of String)
        Dim CurDwg As Database = Core.Application.DocumentManager.MdiActiveDocument.Database
        ' This own transaction is never committed, which is harmless because the table is only
        ' read. It always uses the active drawing.
        Using ActTrn As Transaction = CurDwg.TransactionManager.StartTransaction
            Dim ActObjId As ObjectId = CurDwg.DimStyleTableId
            Dim CurDstTbl As DimStyleTable = ActObjId.GetObject(OpenMode.ForRead, False)
            For Each ActObjId In CurDstTbl
                Dim CurDstTblRec As DimStyleTableRecord = ActTrn.GetObject(ActObjId, OpenMode.ForRead)
                If Not IncXrf Then
                    ' Styles that come from xrefs are dependent and are skipped unless IncXrf is
                    ' True.
                    If Not CurDstTblRec.IsDependent Then DimStyleList.Add(CurDstTblRec.Name)
                Else
                    DimStyleList.Add(CurDstTblRec.Name)
                End If
            Next
        End Using
    End Function
    ''' <summary>
    ''' Retrieves the ObjectId of an original dimension arrow symbol.
    ''' </summary>
    ''' <param name="ArrNam">The name of the dimension arrow symbol.</param>
    ''' <param name="NewNam">The name of the new block.</param>
    ''' <returns>The ObjectId of the dimension arrow block.</returns>
    ''' <remarks>As of AutoCAD 2022, the standard dimension arrowhead symbols (name = box,closedfilled, etc.) have are handle to default arrowhead blocks, <br/>
    ''' and if a custom block is used to replace it, changing dimension style will not switch back to the blocks named "_box," etc. <br/>
    ''' Thus, we save the original symbol block for each symbol used and assign that name to new block changes that way the user can changes between arrows.</remarks>
    Public Function DimArrowObjectId(ByVal ArrNam As String, ByVal NewNam As String) As ObjectId
        Dim CurOid As ObjectId = ObjectId.Null
        Dim ArrStg As String = CType(Core.Application.GetSystemVariable(ArrNam), String)
        ' An empty current value is replaced with "." so the restore step always has a value to
        ' write.
        ArrStg = IIf(GenStrings.IsValid(ArrStg), ArrStg, ".")
        ' Setting the dimension variable to NewNam makes AutoCAD put a block of that name into the
        ' block table. The next line writes the earlier value back, so the only lasting change is
        ' the added block.
        Core.Application.SetSystemVariable(ArrNam, NewNam)
        Core.Application.SetSystemVariable(ArrNam, ArrStg)
        Dim CurBas As Database = ActDbs()
        Dim CurBlkTbl As BlockTable = CurBas.BlockTableId.GetObject(OpenMode.ForRead)
        ' The block table indexer throws if setting the variable produced no block named NewNam.
        ' This lookup uses the active drawing.
        Return CurBlkTbl(NewNam)
    End Function
    ''' <summary>
    ''' Checks if a specified image name exists in the image dictionary of a given database.
    ''' </summary>
    ''' <param name="DatBas">The database containing the image dictionary.</param>
    ''' <param name="ImgNam">The name of the image to check for existence.</param>
    ''' <returns>True if the image name exists in the dictionary, otherwise False.</returns>
    <Runtime.CompilerServices.Extension>
    Public Function HasImage(ByVal DatBas As Database, ByVal ImgNam As String) As Boolean
        HasImage = False
        ' A drawing with no image dictionary gives an invalid id, so the result stays False.
        Dim ObjOid As ObjectId = RasterImageDef.GetImageDictionary(DatBas)
        If ObjOid.IsValid Then
            Using DbsDic As DBDictionary = ObjOid.GetObject(OpenMode.ForWrite)
                For Each DicEnt As DBDictionaryEntry In DbsDic
                    ' Names are compared uppercased, so the check ignores case.
                    If DicEnt.Key.ToUpper = ImgNam.ToUpper Then Return True
                Next
            End Using
        End If
    End Function
    ''' <summary>
    ''' Loads an image to the AutoCAD Database (drawing).
    ''' </summary>
    ''' <param name="DatBas">The database to add the image to.</param>
    ''' <param name="ImgFil">The path of the image file.</param>
    ''' <returns>The ID of the added image definition.</returns>
    ''' <remarks>
    ''' This method adds an image to the specified database. It retrieves the image dictionary from the database and creates a new image definition if one does not exist.
    ''' </remarks>
    <Runtime.CompilerServices.Extension>
    Public Function ImageLoad(ByVal DatBas As Database, ByVal ImgFil As String, Optional ByVal OvrNam As String = "") As RasterImageDef
        Dim ActTrn As Transaction = DatBas.TransactionManager.TopTransaction
        Dim ImgDic As ObjectId = RasterImageDef.GetImageDictionary(DatBas)
        ' The image dictionary is created the first time an image is loaded into a drawing.
        If ImgDic.IsNull Then ImgDic = RasterImageDef.CreateImageDictionary(DatBas)
        Using DbsDic As DBDictionary = ImgDic.GetObject(OpenMode.ForWrite)
            ' The default key is the file name uppercased without its extension, for example
            ' "C:\img\Site Plan.png" becomes "SITE PLAN". OvrNam is used exactly as given, without
            ' uppercasing.
            Dim ImdNam As String = UCase(IO.Path.GetFileNameWithoutExtension(ImgFil))
            ImdNam = IIf(GenStrings.IsValid(OvrNam), OvrNam, ImdNam)
            Dim ImdRec As RasterImageDef = Nothing
            Dim ImdOid As ObjectId = ObjectId.Null
            ' An existing definition with this name is returned unchanged, even if it points at a
            ' different file than ImgFil.
            If DbsDic.Contains(ImdNam) Then
                ImdOid = DbsDic.GetAt(ImdNam)
                ImdRec = ImdOid.GetObject(OpenMode.ForWrite)
                Return ImdRec
            Else
                ImdRec = New RasterImageDef
                ImdRec.SourceFileName = ImgFil
                ' The definition is placed in the dictionary before Load reads the file and before
                ' the transaction takes ownership.
                ImdOid = DbsDic.SetAt(ImdNam, ImdRec)
                ImdRec.Load()
                ActTrn.AddNewlyCreatedDBObject(ImdRec, True)
                Return ImdRec
            End If
        End Using
    End Function
    ''' <summary>
    ''' Adds a layer to the current drawing database if it doesn't already exist and returns its ObjectId.
    ''' </summary>
    ''' <param name="DatBas">The database to add the layer to.</param>
    ''' <param name="LayNam">The name of the layer to add.</param>
    ''' <param name="LayCol">The optional color to assign.</param>
    ''' <returns>The ObjectId of the layer that was added or retrieved.</returns>
    ''' <remarks>If the layer name does not exist in the drawing, the method adds the layer to the layer table <br/>
    ''' and returns the ObjectId of the newly created layer.</remarks>
    <Runtime.CompilerServices.Extension>
    Public Function LayerAdd(ByRef DatBas As Database, ByVal LayNam As String, Optional ByVal LayCol As Integer = -1) As ObjectId
        ' Layer 0 serves three purposes: the result for an empty name, the marker for "not found
        ' yet", and the fallback when creation fails. A request for "0" itself therefore reaches
        ' the add step, fails there, and still returns layer 0.
        LayerAdd = DatBas.LayerZero
        If Not String.IsNullOrEmpty(LayNam) Then
            Dim ActLyrTbl As LayerTable = DatBas.LayerTableId.GetObject(OpenMode.ForRead)
            Try
                For Each ActObjId As ObjectId In ActLyrTbl
                    Using ActLayRec As LayerTableRecord = ActObjId.GetObject(OpenMode.ForRead)
                        ' The match ignores case, so "walls" finds an existing "WALLS".
                        If ActLayRec.Name.ToUpper = LayNam.ToUpper Then
                            LayerAdd = ActObjId
                            Exit For
                        End If
                    End Using
                Next
                If LayerAdd = DatBas.LayerZero Then
                    Try
                        ' Names that fail validation throw here, and the Catch returns layer 0.
                        ' The False argument also rejects names containing "|", so this method
                        ' never creates xref-style layer names.
                        SymbolUtilityServices.ValidateSymbolName(LayNam, False)
                        Using ActLayTmp As New LayerTableRecord
                            ActLayTmp.Name = LayNam
                            ' The table stays open for read during the scan and is only upgraded
                            ' when a layer really has to be added.
                            ActLyrTbl.UpgradeOpen()
                            ActLyrTbl.Add(ActLayTmp)
                            ActTrn.AddNewlyCreatedDBObject(ActLayTmp, True)
                            ' The default of -1 leaves the new layer with its default colour. Any
                            ' other value is passed through CShort as an ACI index.
                            If LayCol > -1 Then
                                ActLayTmp.Color = Color.FromColorIndex(ColorMethod.ByAci, CShort(LayCol))
                            End If
                            LayerAdd = ActLayTmp.ObjectId
                        End Using
                        Exit Function
                    Catch ex As System.Exception
                        Exit Function
                    End Try
                End If
            Finally
                If Not ActLyrTbl Is Nothing Then ActLyrTbl.Dispose()
            End Try
        End If
    End Function
    ''' <summary>
    ''' Erases all objects in a specified layer within the current database.
    ''' </summary>
    ''' <param name="DatBas">The database containing the layer and its objects.</param>
    ''' <param name="LayNam">The name of the layer to erase objects from.</param>
    <Runtime.CompilerServices.Extension>
    Public Sub LayerEmpty(ByRef DatBas As Database, ByVal LayNam As String)
        Dim AutoTransaction As Transaction = DatBas.TransactionManager.TopTransaction
        Dim AutoFilterList(0) As TypedValue
        ' Selection filters treat the layer name as a wildcard pattern, so names containing "*" or
        ' "#" can match several layers.
        AutoFilterList(0) = New TypedValue(CInt(DxfCode.LayerName), LayNam)
        Dim AutoSelectionFilter As SelectionFilter = New SelectionFilter(AutoFilterList)
        ' SelectAll goes through the active document's editor, so it selects from the active
        ' drawing even when DatBas is another database.
        Dim AutoSelectionResult As PromptSelectionResult = ActEdt.SelectAll(AutoSelectionFilter)
        ' Value is Nothing when nothing matched, and in that case nothing is erased.
        If AutoSelectionResult.Value IsNot Nothing Then
            Using AutoSetOid As New ObjectIdCollection(AutoSelectionResult.Value.GetObjectIds)
                For Each AutoObjId As ObjectId In AutoSetOid
                    ' Entities on locked layers cannot be opened for write, and that exception is
                    ' not caught here.
                    Using AutoEnt As Entity = AutoTransaction.GetObject(AutoObjId, OpenMode.ForWrite)
                        AutoEnt.Erase()
                    End Using
                Next
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Returns a list of layers available in the current drawing or file.
    ''' </summary>
    ''' <param name="DatBas">The drawing database to utilize.</param>
    ''' <param name="IncXrf">Flag indicating whether to include XRefs.</param>
    ''' <returns>A list of layer names.</returns>
    <Runtime.CompilerServices.Extension>
    Public Function LayerList(ByRef DatBas As Database, ByVal IncXrf As Boolean) As List(Of String)
        Dim FlgKep As Boolean = False
        LayerList = New List(Of String)
        Try
            Dim ActOid As ObjectId = DatBas.LayerTableId
            Dim ActLyt As LayerTable = ActOid.GetObject(OpenMode.ForRead)
            For Each ActOid In ActLyt
                Dim ActRec As LayerTableRecord = ActOid.GetObject(OpenMode.ForRead)
                FlgKep = True
                ' A "|" marks a name that depends on an xref, for example "SITE|WALLS".
                If InStr(ActRec.Name, "|") > 0 And Not IncXrf Then FlgKep = False
                If FlgKep Then LayerList.Add(ActRec.Name)
            Next
        Catch AutoException As System.Exception
            EchoString(ActEdt, "DS> Error: Failed to retrieve layer listing - " & AutoException.ToString, True)
        End Try
    End Function
    ''' <summary>
    ''' Returns a dictionary with the names of the layers indexed via their ObjectIds.
    ''' </summary>
    ''' <param name="DatBas">The destination AutoCAD database from which to call.</param>
    ''' <returns>A dictionary with the names of the layers indexed via their ObjectId.</returns>
    <Runtime.CompilerServices.Extension>
    Public Function LayerNameDictionary(ByRef DatBas As Database) As Dictionary(Of ObjectId, String)
        LayerNameDictionary = New Dictionary(Of ObjectId, String)
        Dim ActLayTbl As LayerTable = DatBas.LayerTableId.GetObject(OpenMode.ForRead)
        Try
            For Each ActOid As ObjectId In ActLayTbl
                Using ActRec As LayerTableRecord = ActOid.GetObject(OpenMode.ForRead)
                    ' Keys are ObjectIds, so every layer gets its own entry.
                    LayerNameDictionary.Add(ActRec.ObjectId, ActRec.Name)
                End Using
            Next
        Finally
            If Not ActLayTbl Is Nothing Then ActLayTbl.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Generates a dictionary of layer names and their corresponding ObjectIds from an AutoCAD database.
    ''' </summary>
    ''' <param name="DatBas">The destination AutoCAD database from which to call. </param>
    ''' <returns>A dictionary containing layer names as keys and their corresponding ObjectIds as values.</returns>
    <Runtime.CompilerServices.Extension>
    Public Function LayerDictionary(ByRef DatBas As Database) As Dictionary(Of String, ObjectId)
        LayerDictionary = New Dictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase)
        Dim ActLayTbl As LayerTable = DatBas.LayerTableId.GetObject(OpenMode.ForRead)
        Try
            For Each ActOid As ObjectId In ActLayTbl
                Using ActRec As LayerTableRecord = ActOid.GetObject(OpenMode.ForRead)
                    ' Layer names are unique regardless of case, so Add does not collide under the
                    ' ignore-case comparer.
                    LayerDictionary.Add(ActRec.Name, ActRec.ObjectId)
                End Using
            Next
        Finally
            If Not ActLayTbl Is Nothing Then ActLayTbl.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Maps each layer name to True only when the layer is used, not frozen and not off.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function LayerVisDictionary(ByRef DatBas As Database, Optional RefUse As Boolean = False) As SortedDictionary(Of String, Boolean)
        'Retrieve Visible Layer Names and Store to a SortedDictionary
        LayerVisDictionary = New SortedDictionary(Of String, Boolean)
        Dim ActLyt As LayerTable = DatBas.LayerTableId.GetObject(OpenMode.ForRead)
        If RefUse Then
            ' GenerateUsageData needs the table open for write, and fills in the IsUsed values
            ' read below.
            ActLyt.UpgradeOpen() : ActLyt.GenerateUsageData()
        End If
        For Each ActObjId As ObjectId In ActLyt
            Dim ActLayTblRec As LayerTableRecord = ActObjId.GetObject(OpenMode.ForRead)
            Dim ActIsVis As Boolean = ActLayTblRec.IsUsed AndAlso Not ActLayTblRec.IsFrozen AndAlso Not ActLayTblRec.IsOff
            LayerVisDictionary.Add(ActLayTblRec.Name, ActIsVis)
        Next
    End Function
    ''' <summary>
    ''' Retrieves a dictionary of filter names and their corresponding ObjectIds from the filter tree of the specified database.
    ''' </summary>
    ''' <param name="DatBas">The database containing the filter tree.</param>
    ''' <returns>A dictionary of filter names and their corresponding ObjectIds</returns>
    <Runtime.CompilerServices.Extension>
    Public Function FilterDictionary(ByRef DatBas As Database) As SortedDictionary(Of String, List(Of ObjectId))
        FilterDictionary = New SortedDictionary(Of String, List(Of ObjectId))
        Dim ActTrn As Transaction = DatBas.TransactionManager.TopTransaction
        Dim FltTre As Autodesk.AutoCAD.LayerManager.LayerFilterTree = DatBas.LayerFilters
        ' Only filters directly under the root are read; nested filters below them are not
        ' visited.
        Dim FltLst As Autodesk.AutoCAD.LayerManager.LayerFilterCollection = FltTre.Root.NestedFilters
        Dim LayTbl As LayerTable = ActTrn.GetObject(DatBas.LayerTableId, OpenMode.ForRead)
        For Each FltEnt As Autodesk.AutoCAD.LayerManager.LayerFilter In FltLst
            ' Group filters and generated filters are skipped, so only property filters are
            ' evaluated.
            If Not FltEnt.IsIdFilter AndAlso Not FltEnt.DynamicallyGenerated Then
                Dim ActLstFlt As New List(Of ObjectId)
                For Each LayOid As ObjectId In LayTbl
                    Dim LayTblRec As LayerTableRecord = ActTrn.GetObject(LayOid, OpenMode.ForRead)
                    ' Every kept filter tests every layer, so the work grows with filters times
                    ' layers.
                    If FltEnt.Filter(LayTblRec) Then ActLstFlt.Add(LayOid)
                Next
                FilterDictionary.Add(FltEnt.Name, ActLstFlt)
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns a sorted dictionary of drawing layouts and their ObjectId equivalents (sorted by Layout name).
    ''' </summary>
    ''' <param name="DatBas">The database containing the drawing layouts.</param>
    ''' <returns>A sorted dictionary of drawing layouts and their ObjectId equivalents</returns>
    <Runtime.CompilerServices.Extension>
    Public Function LayoutDictionary(ByRef DatBas As Database) As Dictionary(Of String, ObjectId)
        ' Names are sorted first and then copied into a map with case-insensitive lookup.
        Dim SubDic As New SortedDictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase)
        Dim ActObjId As ObjectId = DatBas.BlockTableId
        Dim ActBlkTbl As BlockTable = ActObjId.GetObject(OpenMode.ForRead)
        For Each ActObjId In ActBlkTbl
            Dim ActBlkTmp As BlockTableRecord = ActObjId.GetObject(OpenMode.ForRead)
            ' Every layout owns a block record marked IsLayout, so Model is included too.
            If ActBlkTmp.IsLayout Then
                ActObjId = ActBlkTmp.LayoutId
                Dim LayTmp As Layout = ActObjId.GetObject(OpenMode.ForRead)
                SubDic.Add(LayTmp.LayoutName, LayTmp.ObjectId)
            End If
        Next
        'Sort dictionary alphabetically
        Dim SlrDic As New Dictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase)
        For Each KvpEnt As KeyValuePair(Of String, ObjectId) In SubDic
            SlrDic.Add(KvpEnt.Key, KvpEnt.Value)
        Next
        Return SlrDic
    End Function
    ''' <summary>
    ''' Returns a list of drawing layouts (sorted).
    ''' </summary>
    ''' <param name="DatBas">The destination AutoCAD database from which to call.</param>
    ''' <returns>A list of drawing layouts (sorted)</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension>
    Public Function LayoutList(ByRef DatBas As Database) As List(Of String)
        LayoutList = New List(Of String)
        Dim ActObjId As ObjectId = DatBas.BlockTableId
        Dim ActBlkTbl As BlockTable = ActObjId.GetObject(OpenMode.ForRead)
        For Each ActObjId In ActBlkTbl
            Dim ActBlkRec As BlockTableRecord = ActObjId.GetObject(OpenMode.ForRead)
            If ActBlkRec.IsLayout Then
                ActObjId = ActBlkRec.LayoutId
                Dim ActLayRec As Layout = ActObjId.GetObject(OpenMode.ForRead)
                LayoutList.Add(ActLayRec.LayoutName)
            End If
        Next
    End Function
    ''' <summary>
    ''' Adds a linetype to the database if it doesn't already exist. (Note: Loaded from ACAD.LIN)
    ''' </summary>
    ''' <param name="DatBas">The database to add the linetype to.</param>
    ''' <param name="LtpNam">The name of the Linetype to add</param>
    ''' <returns>ObjectId of the linetype</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension>
    Public Function LtypeAdd(ByRef DatBas As Database, ByVal LtpNam As String) As ObjectId
        Dim CurTrn As Transaction = DatBas.TransactionManager.TopTransaction
        Using CurLtpTbl As LinetypeTable = DatBas.LinetypeTableId.GetObject(OpenMode.ForRead)
            ' Continuous is the fallback for an empty name or a name that cannot be loaded.
            LtypeAdd = CurLtpTbl.Item("Continuous")
            If GenStrings.IsValid(LtpNam) Then
                ' The name is passed through StripSpecial before both the lookup and the load, so
                ' the result is keyed by the processed name.
                LtpNam = GenStrings.StripSpecial(LtpNam, "")
                If Not CurLtpTbl.Has(LtpNam) Then
                    Try
                        ' Load failures are ignored, whether the name is missing from ACAD.LIN or
                        ' the file cannot be read. The Has check below decides the result.
                        DatBas.LoadLineTypeFile(LtpNam, "ACAD.LIN")
                    Catch ex As System.Exception
                    End Try
                End If
                ' The table opened above also sees records that LoadLineTypeFile just added.
                If CurLtpTbl.Has(LtpNam) Then
                    LtypeAdd = CurLtpTbl.Item(LtpNam)
                End If
            End If
        End Using
    End Function
    ''' <summary>
    ''' Adds a linetype with specified text to the database if it does not already exist.
    ''' </summary>
    ''' <param name="DatBas">The database to which the linetype is added.</param>
    ''' <param name="TxtStr">The text string to use for the linetype.</param>
    ''' <param name="StyNam">The name of the text style to be applied (default is "Standard").</param>
    ''' <returns>
    ''' Returns True if the linetype was successfully added to the database; otherwise, returns False.
    ''' </returns>
    <Runtime.CompilerServices.Extension>
    Public Function LtypeAddText(ByRef DatBas As Database, ByVal TxtStr As String, Optional ByVal StyNam As String = "Standard") As Boolean
        LtypeAddText = False
        Dim LinId As ObjectId = DatBas.LinetypeTableId
        Dim LtpTbl As LinetypeTable = LinId.GetObject(OpenMode.ForWrite)
        If Not LtpTbl.Has(TxtStr.ToUpper) Then
            Dim NewTxt As New LinetypeTableRecord
            ' The record name is uppercased and the original casing is kept in Comments, so "Gas"
            ' is stored as "GAS".
            NewTxt.Name = TxtStr.ToUpper
            NewTxt.Comments = TxtStr
            ' The pattern has two entries: a 3.0 dash carrying the text, then a gap. Negative
            ' lengths are gaps.
            NewTxt.NumDashes = 2
            NewTxt.SetDashLengthAt(0, 3.0)
            ' The gap grows with the text, for example "GAS" gives 3 × -0.185 = -0.555.
            NewTxt.SetDashLengthAt(1, -0.185 * TxtStr.Length)
            NewTxt.SetTextAt(0, TxtStr)
            NewTxt.SetShapeScaleAt(0, 0.125)
            LinId = DatBas.TextStyleTableId
            ' The text style indexer throws if StyNam is not in the drawing.
            LinId = (CType(LinId.GetObject(OpenMode.ForRead), TextStyleTable))(StyNam)
            Dim AutoTextStyleRec As TextStyleTableRecord = LinId.GetObject(OpenMode.ForRead)
            NewTxt.SetShapeStyleAt(0, AutoTextStyleRec.ObjectId)
            ' The text is offset 0.1 along the line and 0.03125 below it, at scale 0.125.
            NewTxt.SetShapeOffsetAt(0, New Autodesk.AutoCAD.Geometry.Vector2d(0.1, -0.03125))
            ' PatternLength is the 3.0 dash plus the length of the gap above.
            NewTxt.PatternLength = 3.0 + 0.185 * TxtStr.Length
            LtpTbl.Add(NewTxt)
            ActTrn.AddNewlyCreatedDBObject(NewTxt, True)
            LtypeAddText = True
        End If
    End Function
    ''' <summary>
    ''' Retrieves a dictionary of linetype names and their corresponding ObjectIds from the AutoCAD Database.
    ''' </summary>
    ''' <param name="DatBas">The destination AutoCAD database</param>
    ''' <param name="IncXrf">Flag indicating whether to include linetypes from XRef drawings.</param>
    ''' <returns> Dictionary mapping linetype names to their corresponding ObjectIds.</returns>
    <Runtime.CompilerServices.Extension>
    Public Function LtypeDictionary(ByRef DatBas As Database, Optional IncXrf As Boolean = False) As Dictionary(Of String, ObjectId)
        'Retrieve a list of Ltypes for a given database (sorted by name);
        Dim SubDic As New SortedDictionary(Of String, ObjectId)
        Dim ObjOid As ObjectId = DatBas.LinetypeTableId
        Dim ObjLtp As LinetypeTable = ObjOid.GetObject(OpenMode.ForRead)
        For Each ActObjId As ObjectId In ObjLtp
            ' Erased records are not opened.
            Dim ActLtpRec As LinetypeTableRecord = ActObjId.GetObject(OpenMode.ForRead, False)
            If IncXrf OrElse Not ActLtpRec.IsDependent Then SubDic.Add(ActLtpRec.Name, ActObjId)
        Next
        'Sort dictionary alphabetically
        Dim SlrDic As New Dictionary(Of String, ObjectId)
        For Each KvpEnt As KeyValuePair(Of String, ObjectId) In SubDic
            SlrDic.Add(KvpEnt.Key, KvpEnt.Value)
        Next
        Return SlrDic
    End Function

    ''' <summary>
    ''' Maps linetype names to their Comments in name order. The result uses the default comparer,
    ''' so keys are case-sensitive.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function LtypeCommentDict(ByRef DatBas As Database, ByVal IncXrf As Boolean) As Dictionary(Of String, String)
        'Retrieve a list of Ltypes for a given database (sorted by name)
        Dim SubDic As New SortedDictionary(Of String, String)
        Dim ObjOid As ObjectId = DatBas.LinetypeTableId
        Dim ObjLtp As LinetypeTable = ObjOid.GetObject(OpenMode.ForRead)
        For Each ActObjId As ObjectId In ObjLtp
            Dim ActLtpRec As LinetypeTableRecord = ActObjId.GetObject(OpenMode.ForRead, False)
            SubDic.Add(ActLtpRec.Name, ActLtpRec.Comments)
        Next
        'Sort dictionary alphabetically
        Dim SlrDic As New Dictionary(Of String, String)
        For Each KvpEnt As KeyValuePair(Of String, String) In SubDic
            SlrDic.Add(KvpEnt.Key, KvpEnt.Value)
        Next
        Return SlrDic
    End Function
    ''' <summary>
    ''' Retrieves the list of linetype names from the destination AutoCAD database.
    ''' </summary>
    ''' <param name="DatBas">The destination AutoCAD database</param>
    ''' <param name="IncXrf">Flag indicating whether to include linetypes from XRefs.</param>
    ''' <returns>A list of linetype names</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension>
    Public Function LtypeList(ByRef DatBas As Database, Optional IncXrf As Boolean = False) As List(Of String)
        LtypeList = New List(Of String)
        Using LtpTbl As LinetypeTable = DatBas.LinetypeTableId.GetObject(OpenMode.ForRead)
            For Each ActObjId As ObjectId In LtpTbl
                Dim ActLtpRec As LinetypeTableRecord = ActObjId.GetObject(OpenMode.ForRead, False)
                If Not ActLtpRec.IsErased Then
                    Dim KepLtp As Boolean = True
                    If InStr(ActLtpRec.Name, "|") > 0 And Not IncXrf Then KepLtp = False
                    If KepLtp Then LtypeList.Add(ActLtpRec.Name)
                End If
            Next
        End Using
    End Function
    ''' <summary>
    ''' Erases the specified objects from the AutoCAD database.
    ''' </summary>
    ''' <param name="DatBas">The database from which to erase the objects</param>
    ''' <param name="DelOid">The ObjectId of the object to be erased.</param>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension>
    Public Sub ObjectErase(ByVal DatBas As Database, ByVal DelOid As ObjectId)
        'Erases the specified object given its ObjectId
        If Not DelOid.IsErased Then
            ' Already erased objects are skipped, so repeated calls do not fail on them.
            DelOid.GetObject(OpenMode.ForWrite).Erase()
        End If
    End Sub
    ''' <summary>
    ''' Erases the specified objects from the AutoCAD Database.
    ''' </summary>
    ''' <param name="DatBas">The database containing the objects to be erased.</param>
    ''' <param name="DelLst">A list of ObjectIds representing the objects to be erased.</param>
    <Runtime.CompilerServices.Extension>
    Public Sub ObjectErase(ByVal DatBas As Database, ByVal DelLst As List(Of ObjectId))
        'Erases the specified objects given a full list of their ObjectIds
        For Each DelOid In DelLst
            ' Already erased ids are skipped in the same way as the single-id overload.
            If Not DelOid.IsErased Then
                DelOid.GetObject(OpenMode.ForWrite).Erase()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Array overload that follows the same skip rule as the list overload.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Sub ObjectErase(ByVal DatBas As Database, ByVal DelArr() As ObjectId)
        'Erases the specified objects given an array of their ObjectIds
        For Each DelOid As ObjectId In DelArr
            If Not DelOid.IsErased Then
                DelOid.GetObject(OpenMode.ForWrite).Erase()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Retrieves the last object in the specified database's current space.
    ''' </summary>
    ''' <param name="DatBas">The AutoCAD database object from which to retrieve the true last object.</param>
    ''' <returns>The ObjectId of the last object in the current space.</returns>
    ''' <remarks>This function iterates through all objects in the current space and returns the ObjectId of the last one.</remarks>
    <Runtime.CompilerServices.Extension>
    Function LastObjectId(ByRef DatBas As Database) As ObjectId
        ' This stays Null when the current space is empty. Passing that Null to NewObjectIds then
        ' yields an empty list.
        LastObjectId = ObjectId.Null
        ' CurrentSpaceId follows whichever space is active, Model Space or the current layout.
        Dim ActObjId As ObjectId = DatBas.CurrentSpaceId
        Dim ActBlkRec As BlockTableRecord = ActObjId.GetObject(OpenMode.ForRead)
        ' "Last" means last in the block record's iteration order. Finding it walks every entity
        ' in the current space.
        For Each ActObjId In ActBlkRec
            LastObjectId = ActObjId
        Next
    End Function

    ''' <summary>
    ''' Retrieves the ObjectId list of newly created objects since the given reference ObjectId.
    ''' </summary>
    ''' <param name="DatBas">The current AutoCAD database.</param>
    ''' <param name="RefOid">The reference ObjectId representing the starting point for determining new objects.</param>
    ''' <param name="ExcTyp">Optional list of TypeNames to filter out</param>
    ''' <returns>The ObjectId list of newly created objects.</returns>
    ''' <remarks>This function iterates through the objects in the current space of the database and adds any objects that follow the reference ObjectId to the new objects list.</remarks>
    <Runtime.CompilerServices.Extension>
    Function NewObjectIds(ByRef DatBas As Database, ByVal RefOid As ObjectId, Optional ByVal ExcTyp As List(Of String) = Nothing) As List(Of ObjectId)
        NewObjectIds = New List(Of ObjectId)
        Dim ActTrn As Autodesk.AutoCAD.DatabaseServices.Transaction = DatBas.TransactionManager.TopTransaction
        Dim BlkRec As Autodesk.AutoCAD.DatabaseServices.BlockTableRecord = ActTrn.GetObject(DatBas.CurrentSpaceId, OpenMode.ForRead)
        ' Collection starts with the entity after RefOid, so RefOid itself is never returned. A
        ' RefOid that is Null or not in the current space never matches, and the result is then
        ' empty.
        Dim StrEnt As Boolean = False
        For Each TmpOid As Autodesk.AutoCAD.DatabaseServices.ObjectId In BlkRec
            If StrEnt Then
                ' With no ExcTyp list, every entity after the reference is returned without being
                ' opened.
                If ExcTyp Is Nothing Then NewObjectIds.Add(TmpOid)
                If Not ExcTyp Is Nothing Then
                    Dim TmpEnt = ActTrn.GetObject(TmpOid, OpenMode.ForRead)
                    ' Type names are compared uppercased, so ExcTyp entries must be uppercase to
                    ' exclude anything.
                    Dim SubBas As String = GenStrings.SplitLast(TmpEnt.GetType.ToString.ToUpper, "")
                    If Not ExcTyp.Contains(SubBas) Then NewObjectIds.Add(TmpOid)
                End If
            ElseIf TmpOid.Equals(RefOid) Then
                StrEnt = True
            End If
        Next
    End Function
    ''' <summary>
    ''' Checks if the specified AppId is used in the registered applications of the database.
    ''' </summary>
    ''' <param name="DatBas">The database to call and reference.</param>
    ''' <param name="AppStr">The string to identify the application.</param>
    ''' <returns>True if the AppId is used by any registered application, False otherwise.</returns>
    <Runtime.CompilerServices.Extension>
    Public Function HasAppId(ByRef DatBas As Database, ByVal AppStr As String) As Boolean
        Using RegTbl As RegAppTable = DatBas.RegAppTableId.GetObject(OpenMode.ForRead)
            Return RegTbl.Has(AppStr)
        End Using
    End Function
    ''' <summary>
    ''' Moves objects to the front of the draw order table.<br/>
    ''' If miss-typed in Current space, this will bring anything with a matching handle into FrontDraw.<br/>
    ''' </summary>
    ''' <param name="DatBas">The database containing the Model Space.</param>
    ''' <param name="OidLst">The ObjectId collection of objects to be moved.</param>
    <Runtime.CompilerServices.Extension>
    Public Sub ModelFloat(ByVal DatBas As Database, ByVal OidLst As List(Of ObjectId))
        Dim ActTrn As Transaction = DatBas.TransactionManager.TopTransaction
        ' Only Model Space's draw order is changed, whichever space is current.
        Dim ActBlkRec As BlockTableRecord = SymbolUtilityServices.GetBlockModelSpaceId(DatBas).GetObject(OpenMode.ForWrite)
        Dim ActDwoTbl As DrawOrderTable = CType(ActTrn.GetObject(ActBlkRec.DrawOrderTableId, OpenMode.ForWrite), DrawOrderTable)
        ActDwoTbl.MoveToTop(SupExtObjectId.ToCollection(OidLst))
    End Sub
    ''' <summary>
    ''' Retrieves the ObjectId of the model space for the given database
    ''' </summary>
    ''' <param name="DatBas">The database object representing the drawing database.</param>
    ''' <returns> The ObjectId of the model space.</returns>
    <Runtime.CompilerServices.Extension>
    Public Function ModelSpaceId(ByVal DatBas As Database) As ObjectId
        Return SymbolUtilityServices.GetBlockModelSpaceId(DatBas)
    End Function
    ''' <summary>
    ''' Opens Model Space in the given mode under the top transaction.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function ModelSpace(ByVal DatBas As Database, ByVal OpnMod As OpenMode) As BlockTableRecord
        Return SymbolUtilityServices.GetBlockModelSpaceId(DatBas).GetObject(OpnMod)
    End Function
    ''' <summary>
    ''' Adds a registered application name to the current drawing's RegAppTable.
    ''' </summary>
    ''' <param name="DatBas">The database to add the registered application name to.</param>
    ''' <param name="AppNam">The registered application name to add.</param>
    ''' <returns>The ObjectId of the added registered application name table record.</returns>
    <Runtime.CompilerServices.Extension>
    Public Function RegAppAdd(ByRef DatBas As Database, AppNam As String) As ObjectId
        ' An invalid name gives Null. An existing name returns the id it already has.
        RegAppAdd = ObjectId.Null
        Dim ActTrn As Transaction = DatBas.TransactionManager.TopTransaction
        If GenStrings.IsValid(AppNam) Then
            Using ActTbl As RegAppTable = ActTrn.GetObject(DatBas.RegAppTableId, OpenMode.ForWrite)
                If Not ActTbl.Has(AppNam) Then
                    Using ActTblRec As New RegAppTableRecord
                        ActTblRec.Name = AppNam
                        ActTbl.Add(ActTblRec)
                        ActTrn.AddNewlyCreatedDBObject(ActTblRec, True)
                        RegAppAdd = ActTblRec.ObjectId
                    End Using
                Else
                    RegAppAdd = ActTbl.Item(AppNam)
                End If
            End Using
        End If
    End Function
    ''' <summary>
    ''' Deletes a RegisteredApp by its name from the database
    ''' </summary>
    ''' <param name="DatBas">The database containing the RegisteredApp to be deleted.</param>
    ''' <param name="AppNam">The name of the RegisteredApp to be deleted.</param>
    ''' <remarks>This method purges and erases the specified RegisteredApp from the database.</remarks>
    <Runtime.CompilerServices.Extension>
    Public Sub RegAppDel(ByRef DatBas As Database, ByVal AppNam As String)
        Dim ActTrn As Transaction = DatBas.TransactionManager.TopTransaction
        If GenStrings.IsValid(AppNam) Then
            Dim ActTbl As RegAppTable = ActTrn.GetObject(DatBas.RegAppTableId, OpenMode.ForWrite)
            If ActTbl.Has(AppNam) Then
                Dim ActOidCln As New ObjectIdCollection
                ActOidCln.Add(ActTbl.Item(AppNam))
                ' Purge removes from the collection every id that is still referenced, for example
                ' by extended data. Only ids left in the collection are erased below, so an
                ' application name still in use stays in the table.
                DatBas.Purge(ActOidCln)
                For Each ActOid As ObjectId In ActOidCln
                    ' The record is opened for read and then upgraded, because Erase needs write
                    ' access.
                    Dim ActTblRec As RegAppTableRecord = ActTrn.GetObject(ActOid, OpenMode.ForRead)
                    ActTblRec.UpgradeOpen()
                    ActTblRec.Erase()
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Retrieves Xrecord data from the Xdata Dictionary by key name in the destination <br/>
    ''' Database.  Array rack will be seperated based on empty key values.
    ''' </summary>
    ''' <param name="DatBas">The destination AutoCAD database</param>
    ''' <param name="DicNam">The dictionary name under which the Xrecord is stored.</param>
    ''' <param name="RecNam">The key name of the Xrecord.</param>
    ''' <returns>The data retrieved from the Xrecord as a ResultBuffer.</returns>
    ''' <remarks>This function retrieves Xrecord data from the Xdata Dictionary in the destination Database. <br/>
    ''' The array rack will be separated based on empty key values.</remarks>
    <Runtime.CompilerServices.Extension>
    Public Function XRecordGet(ByRef DatBas As Database, ByVal DicNam As String, ByVal RecNam As String) As ResultBuffer
        'Retrieve Xrecord by Key Name from the XData Dictionary (Empty keys is a seperator of array rack)
        XRecordGet = Nothing
        ' Records live two levels down, in named objects dictionary, then DicNam, then RecNam. The
        ' result is Nothing when either level is missing.
        Dim NodDic As DBDictionary = DatBas.NamedObjectsDictionaryId.GetObject(OpenMode.ForRead)
        Try
            If NodDic.Contains(DicNam) Then
                Dim ObjOid As ObjectId = NodDic.GetAt(DicNam)
                Using ManDic As DBDictionary = ObjOid.GetObject(OpenMode.ForRead)
                    If ManDic.Contains(RecNam) Then
                        Using ObjRec As Xrecord = ManDic.GetAt(RecNam).GetObject(OpenMode.ForRead)
                            XRecordGet = ObjRec.Data : Exit Function
                        End Using
                    End If
                End Using
            End If
        Finally
            If Not NodDic Is Nothing Then
                NodDic.Dispose()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Retrieves the keys from the Xrecord dictionary in the destination AutoCAD database.
    ''' </summary>
    ''' <param name="DatBas">The destination AutoCAD database</param>
    ''' <param name="DicNam">The name of the Xrecord dictionary.</param>
    ''' <returns>A list of strings representing the keys in the Xrecord dictionary.</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension>
    Public Function XRecordKeys(ByRef DatBas As Database, ByVal DicNam As String) As List(Of String)
        'Returns a list of keys for a given Xrecord
        XRecordKeys = New List(Of String)
        Dim NodDic As DBDictionary = DatBas.NamedObjectsDictionaryId.GetObject(OpenMode.ForRead)
        Try
            If NodDic.Contains(DicNam) Then
                Dim ObjOid As ObjectId = NodDic.GetAt(DicNam)
                Using ManDic As DBDictionary = ObjOid.GetObject(OpenMode.ForRead)
                    For Each DicEnt As System.Collections.DictionaryEntry In ManDic
                        XRecordKeys.Add(CStr(DicEnt.Key))
                    Next
                End Using
            End If
        Finally
            If Not NodDic Is Nothing Then
                NodDic.Dispose()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Deletes a specific record from the database dictionary.
    ''' </summary>
    ''' <param name="DatBas">The database containing the dictionary.</param>
    ''' <param name="DicNam">The name of the dictionary.</param>
    ''' <param name="RecNam">The name of the record to be deleted.</param>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension>
    Public Sub XRecordDelete(ByRef DatBas As Database, ByVal DicNam As String, ByVal RecNam As String)
        Dim NodDic As DBDictionary = DatBas.NamedObjectsDictionaryId.GetObject(OpenMode.ForWrite)
        If NodDic.Contains(DicNam) Then
            Dim ManDic As DBDictionary = NodDic.GetAt(DicNam).GetObject(OpenMode.ForWrite)
            If ManDic.Contains(RecNam) Then
                Using ObjRec As Xrecord = ManDic.GetAt(RecNam).GetObject(OpenMode.ForWrite)
                    ' A record whose Data is Nothing is left in place. The containing dictionary
                    ' is never removed here, even when it becomes empty.
                    If Not ObjRec.Data Is Nothing Then ObjRec.Erase() : Exit Sub
                End Using
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deletes an Xrecord dictionary from the database.
    ''' </summary>
    ''' <param name="DatBas">The database from which the dictionary will be deleted.</param>
    ''' <param name="DicNam">The name of the Xrecord dictionary.</param>
    ''' <returns>True if the dictionary was successfully deleted, False otherwise.</returns>
    ''' <remarks>
    ''' This function checks if the named object dictionary of the database contains the specified dictionary name. <br/>
    ''' If the dictionary exists, it is erased and the function returns True. Otherwise, it returns False.</remarks>
    <Runtime.CompilerServices.Extension>
    Public Function XRecordPurge(ByRef DatBas As Database, ByVal DicNam As String) As Boolean
        'Remove Xrecord from DB Dictionary
        XRecordPurge = False
        Dim NodDic As DBDictionary = DatBas.NamedObjectsDictionaryId.GetObject(OpenMode.ForWrite)
        If NodDic.Contains(DicNam) Then
            ' The whole subdictionary is erased together with every record in it.
            CType(NodDic.GetAt(DicNam).GetObject(OpenMode.ForWrite), DBDictionary).Erase()
            XRecordPurge = True
        End If
    End Function
    ''' <summary>
    ''' Renames a record within an XRecord in the named object dictionary.
    ''' </summary>
    ''' <param name="DatBas">The database containing the XRecord.</param>
    ''' <param name="DicNam">The name of the dictionary containing the XRecord.</param>
    ''' <param name="OldNam">The current name of the record to be renamed.</param>
    ''' <param name="NewNam">The new name for the record.</param>
    ''' <returns>True if the renaming is successful, False otherwise.</returns>
    ''' <remarks>
    ''' This function renames a record within an XRecord in the named object dictionary <br/>
    ''' of the provided database. If the XRecord exists, and the old record name exists <br/>
    ''' while the new record name does not, the renaming is performed and True is returned. <br/>
    ''' Otherwise, the function returns False indicating that the renaming was not successful.</remarks>
    <Runtime.CompilerServices.Extension>
    Public Function XRecordRename(ByRef DatBas As Database, ByVal DicNam As String, ByVal OldNam As String, ByVal NewNam As String) As Boolean
        XRecordRename = False
        Dim NodDic As DBDictionary = DatBas.NamedObjectsDictionaryId.GetObject(OpenMode.ForWrite)
        If NodDic.Contains(DicNam) Then
            Dim ManDic As DBDictionary = NodDic.GetAt(DicNam).GetObject(OpenMode.ForWrite)
            ' The rename fails if OldNam is missing or NewNam is already taken, so an existing
            ' record is never overwritten.
            If ManDic.Contains(OldNam) AndAlso Not ManDic.Contains(NewNam) Then
                ManDic.SetName(OldNam, NewNam) : Return True
            End If
        End If
    End Function
    ''' <summary>
    ''' Sets the Xrecord with the specified dictionary name, record name, and resource buffer in the given database.
    ''' </summary>
    ''' <param name="DatBas">The destination AutoCAD database</param>
    ''' <param name="DicNam">The name of the dictionary where the Xrecord will be added or updated.</param>
    ''' <param name="RecNam">The name of the record within the Xrecord.</param>
    ''' <param name="ResBuf">The resource buffer containing the data for the Xrecord.</param>
    ''' <returns>The ObjectId of the Xrecord that was set or updated.</returns>
    ''' <remarks>
    ''' If the specified dictionary or Xrecord name does not exist, it will be created and added to the database. <br/>
    ''' The Xrecord will contain the data from the provided resource buffer.
    ''' </remarks>
    <Runtime.CompilerServices.Extension>
    Public Function XRecordSet(ByRef DatBas As Database, ByVal DicNam As String, ByVal RecNam As String, ByVal ResBuf As ResultBuffer) As ObjectId
        XRecordSet = ObjectId.Null
        ' Both names are required; otherwise nothing is written and the result stays Null.
        If GenStrings.IsValid(DicNam) AndAlso GenStrings.IsValid(RecNam) Then
            Dim ActTrn As Transaction = DatBas.TransactionManager.TopTransaction
            Dim NameDic As DBDictionary = DatBas.NamedObjectsDictionaryId.GetObject(OpenMode.ForWrite)
            Try
                Dim ManDic As DBDictionary = Nothing
                ' The subdictionary under the named objects dictionary is created on first use.
                If NameDic.Contains(DicNam) Then
                    ManDic = NameDic.GetAt(DicNam).GetObject(OpenMode.ForWrite)
                Else
                    ManDic = New DBDictionary
                    NameDic.SetAt(DicNam, ManDic)
                    ActTrn.AddNewlyCreatedDBObject(ManDic, True)
                End If
                Dim XrcRec As Xrecord = Nothing
                If ManDic.Contains(RecNam) Then
                    XrcRec = ManDic.GetAt(RecNam).GetObject(OpenMode.ForWrite)
                    ' Existing data is replaced as a whole; nothing is merged.
                    XrcRec.Data = ResBuf
                Else
                    XrcRec = New Xrecord
                    XrcRec.Data = ResBuf
                    ' The record is placed in its dictionary before the transaction takes
                    ' ownership of it.
                    ManDic.SetAt(RecNam, XrcRec)
                    ActTrn.AddNewlyCreatedDBObject(XrcRec, True)
                End If
                XRecordSet = XrcRec.ObjectId
                ' Only the wrappers are disposed here. The returned ObjectId stays valid.
                ManDic.Dispose() : XrcRec.Dispose()
            Finally
                If Not NameDic Is Nothing Then
                    NameDic.Dispose()
                End If
            End Try
        End If
    End Function
    ''' <summary>
    ''' Performs a zoom extents operation on the specified database.
    ''' </summary>
    ''' <param name="DatBas">The database to perform the zoom extents operation on.</param>
    ''' <remarks>This extension method zooms to the extents of the objects in the database. <br/>
    ''' It uses the combined extents of model space and paper space.</remarks>
    <Runtime.CompilerServices.Extension>
    Public Sub ZoomExtents(ByVal DatBas As Database)
        'Performs a zoom extents via the Extents3d Class.
        If DatBas Is Nothing Then Exit Sub
        ' Switching to model tiles makes the current viewport record the model viewport, so the
        ' zoom always applies to Model Space.
        DatBas.TileMode = True
        ' Extmin and Extmax are recalculated from the current entities before they are read, so
        ' recently added or erased objects count.
        DatBas.UpdateExt(False)
        ' This routine starts and commits its own transaction instead of relying on the caller's.
        Using ActTrn As Transaction = DatBas.TransactionManager.StartTransaction
            Dim ActVport As ViewportTableRecord = DatBas.CurrentViewportTableRecordId.GetObject(OpenMode.ForWrite)
            ' This is the viewport aspect ratio, for example 1600 by 800 gives 2.0. The new height
            ' and width keep this ratio.
            Dim vpr As Double = ActVport.Width / ActVport.Height
            Dim ActExt As Extents3d = New Extents3d(DatBas.Extmin, DatBas.Extmax)
            ' The extents are moved into view coordinates before they are measured. The steps are:
            ' project along the view direction, shift by the target, then apply the view twist.
            ' CenterPoint, Height and Width below are all in that plane, so measuring raw world
            ' extents would put the view in the wrong place for any non-plan or twisted view.
            Dim MtxTfm As Matrix3d = Matrix3d.WorldToPlane(ActVport.ViewDirection) * Matrix3d.Displacement(ActVport.Target.GetAsVector.Negate) * Matrix3d.Rotation(ActVport.ViewTwist, ActVport.ViewDirection, ActVport.Target)
            ActExt.TransformBy(MtxTfm)
            Dim DblWid As Double = ActExt.MaxPoint.X - ActExt.MinPoint.X
            Dim DblHgt As Double = ActExt.MaxPoint.Y - ActExt.MinPoint.Y
            ' The view is fitted by whichever side is tighter. With vpr 2.0 and extents 100 wide
            ' by 20 high, the ratio is 5, so height becomes 100 / 2 = 50 and width stays 100. With
            ' extents 10 wide by 20 high, the ratio is 0.5, so height stays 20 and width becomes
            ' 40. A zero height with a non-zero width gives +Infinity and takes the width branch.
            ' When both are zero the ratio is NaN, the test is False, and height is set to 0.
            If DblWid / DblHgt < vpr Then
                ActVport.Height = DblHgt : ActVport.Width = DblHgt * vpr
            Else
                ActVport.Height = DblWid / vpr : ActVport.Width = DblWid
            End If
            ' The centre is taken in the same view coordinates as the transformed extents.
            ActVport.CenterPoint = New Point2d((ActExt.MaxPoint.X + ActExt.MinPoint.X) / 2.0, (ActExt.MaxPoint.Y + ActExt.MinPoint.Y) / 2.0)
            ActTrn.Commit()
        End Using
    End Sub
    ''' <summary>
    ''' Adds a table style with the specified name to the database if it does not already exist.
    ''' </summary>
    ''' <param name="DatBas">The database to which the table style is added.</param>
    ''' <param name="StyNam">The name of the table style.</param>
    ''' <returns>The added or existing table style.</returns>
    <Runtime.CompilerServices.Extension>
    Public Function TableStyleAdd(ByRef DatBas As Database, ByVal StyNam As String) As TableStyle
        Dim ActOid As ObjectId = DatBas.TableStyleDictionaryId
        Dim TblDic As DBDictionary = ActOid.GetObject(OpenMode.ForWrite)
        ' An existing style is returned open for write. A new one starts with default table style
        ' properties.
        If Not TblDic.Contains(StyNam) Then
            Dim TblSty As New TableStyle
            ' The new style is put into the dictionary before the transaction takes ownership of
            ' it.
            TblDic.SetAt(StyNam, TblSty)
            ActTrn.AddNewlyCreatedDBObject(TblSty, True)
            Return TblSty
        Else
            Dim TblOid As ObjectId = TblDic(StyNam)
            Return TblOid.GetObject(OpenMode.ForWrite)
        End If
    End Function
    ''' <summary>
    ''' Keys are uppercased and compared case-sensitively, so lookups in the result must use
    ''' uppercase names. Names containing "|" are dropped unless IncXrf is True.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function TableStyleDictionary(ByRef DatBas As Database, ByVal IncXrf As Boolean) As Dictionary(Of String, ObjectId)
        'Retrieves a dictionary of valid table style names and IDs
        TableStyleDictionary = New Dictionary(Of String, ObjectId)
        Dim ActOid As ObjectId = DatBas.TableStyleDictionaryId
        Dim TmpDic As DBDictionary = ActOid.GetObject(OpenMode.ForRead)
        For Each DicEnt As System.Collections.DictionaryEntry In TmpDic
            ' DicEnt.Value is typed Object, so this GetObject call is resolved at run time.
            Dim TblStc As TableStyle = DicEnt.Value.GetObject(OpenMode.ForRead)
            If Not TblStc.IsErased Then
                Dim FlgKep As Boolean = True
                If InStr(TblStc.Name, "|") > 0 And Not IncXrf Then FlgKep = False
                If FlgKep Then TableStyleDictionary.Add(TblStc.Name.ToUpper, TblStc.ObjectId)
            End If
        Next
    End Function
    ''' <summary>
    ''' Adds a new style to the text style table if it does not already exist.
    ''' </summary>
    ''' <param name="DatBas">The database containing the text style table.</param>
    ''' <param name="StyNam">The name of the new style.</param>
    ''' <param name="FntNam">The name of the font to use.</param>
    ''' <param name="FntBld">Flag indicating whether the font should be bold.</param>
    ''' <param name="FntIta">Flag indicating whether the font should be italic.</param>
    ''' <returns>The ObjectId of the added text style table record, or Null if the style already exists.</returns>
    ''' <remarks>This function adds a new style to the text style table if it does not already exist. The new style is defined with the specified name and font properties.</remarks>
    <Runtime.CompilerServices.Extension>
    Public Function StyleAdd(ByRef DatBas As Database, ByVal StyNam As String, ByVal FntNam As String, Optional ByVal FntBld As Boolean = False, Optional ByVal FntIta As Boolean = False) As ObjectId
        StyleAdd = ObjectId.Null
        Dim ActTxtTbl As TextStyleTable = DatBas.TextStyleTableId.GetObject(OpenMode.ForWrite)
        ' An existing style is not returned; the result stays Null in that case.
        If Not ActTxtTbl.Has(StyNam) Then
            Using NewTxtTblRec As New TextStyleTableRecord
                NewTxtTblRec.Name = StyNam
                ' Only this exact spelling is changed; it becomes the typeface name with spaces.
                If FntNam = "TimesNewRoman" Then FntNam = "Times New Roman"
                ' The font is described by typeface, bold and italic flags, and zero for character
                ' set and pitch and family.
                NewTxtTblRec.Font = New Autodesk.AutoCAD.GraphicsInterface.FontDescriptor(FntNam, FntBld, FntIta, 0, 0)
                ActTxtTbl.Add(NewTxtTblRec)
                ActTrn.AddNewlyCreatedDBObject(NewTxtTblRec, True)
                StyleAdd = NewTxtTblRec.ObjectId
            End Using
        End If
    End Function
    ''' <summary>
    ''' Retrieves a dictionary of text styles from the given database, including custom styles and fonts.
    ''' </summary>
    ''' <param name="DatBas">The destination AutoCAD database</param>
    ''' <param name="IncXrf">Flag indicating whether to include text styles from XRefs</param>
    ''' <returns>A dictionary of text styles, where the Key is the style name, and the Value is the ObjectId of the style</returns>
    <Runtime.CompilerServices.Extension>
    Public Function StyleDictionary(ByRef DatBas As Database, Optional ByVal IncXrf As Boolean = False) As Dictionary(Of String, ObjectId)
        StyleDictionary = New Dictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase)
        Dim ObjOid As ObjectId = DatBas.TextStyleTableId
        Dim ObjTxt As TextStyleTable = ObjOid.GetObject(OpenMode.ForRead)
        For Each ActOid As ObjectId In ObjTxt
            Dim ObjStc As TextStyleTableRecord = ActOid.GetObject(OpenMode.ForRead)
            If Not ObjStc.IsErased Then
                ' Styles that hold shape files are left out, and so are styles with empty names.
                If Not ObjStc.IsShapeFile Then
                    If GenStrings.IsValid(ObjStc.Name) Then
                        Dim FlgKep As Boolean = True
                        If InStr(ObjStc.Name, "|") > 0 And Not IncXrf Then FlgKep = False
                        ' Keys are stored uppercased; the ignore-case comparer still matches any
                        ' casing.
                        If FlgKep Then StyleDictionary.Add(ObjStc.Name.ToUpper, ActOid)
                    End If
                End If
            End If
        Next
    End Function
    ''' <summary>
    ''' Retrieves a list of text style names from the given database, including custom styles and fonts.
    ''' </summary>
    ''' <param name="DatBas">The destination AutoCAD database</param>
    ''' <param name="IncXrf">Flag indicating whether to include text styles from XRefs</param>
    ''' <returns>A list of custom text style names</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension>
    Public Function StyleList(ByRef DatBas As Database, ByVal IncXrf As Boolean) As List(Of String)
        StyleList = New List(Of String)
        Dim ObjOid As ObjectId = DatBas.TextStyleTableId
        Dim ObjTxt As TextStyleTable = ObjOid.GetObject(OpenMode.ForRead)
        For Each ActOid As ObjectId In ObjTxt
            Dim ObjStc As TextStyleTableRecord = ActOid.GetObject(OpenMode.ForRead)
            If Not ObjStc.IsErased Then
                If Not ObjStc.IsShapeFile Then
                    If GenStrings.IsValid(ObjStc.Name) Then
                        Dim FlgKep As Boolean = True
                        If InStr(ObjStc.Name, "|") > 0 And Not IncXrf Then FlgKep = False
                        If FlgKep Then StyleList.Add(ObjStc.Name.ToUpper)
                    End If
                End If
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns the list of style parameters for text<br/>
    ''' If store value of GetFont Method into a TextStyle Type, will obtain these values: <br/>
    ''' TypefaceName, Bold, Italic, Charset, PitchAndFamily. These values can be used directly.<br/>
    ''' Also note that a font like Times New Roman will present an errored name when typeface is returned. There is an extra space after New.
    ''' </summary>
    ''' <param name="DatBas">The database to utilize</param>
    ''' <param name="StyOid">The ObjectId of the text style to look for.</param>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension>
    Public Function StyleParms(ByRef DatBas As Database, ByVal StyOid As ObjectId) As String
        ' This string is returned when the id is not a text style in DatBas.
        Dim StrTmp As String = "False,,False,"
        ' This reads the text style table of DatBas.
        Dim ObjSty As TextStyleTable = DatBas.TextStyleTableId.GetObject(OpenMode.ForRead)
        If ObjSty.Has(StyOid) Then
            Dim TxtStyRec As TextStyleTableRecord = StyOid.GetObject(OpenMode.ForRead)
            ' The parentheses are removed, leaving comma-separated values in the same form as the
            ' default string.
            StrTmp = TxtStyRec.Font.ToString.Replace("(", "").Replace(")", "")
        End If
        Return StrTmp
    End Function
    ''' <summary>
    ''' Retrieves a list of named view names from the view table of the provided database.<br/>
    ''' Pull all non-paper space views.
    ''' </summary>
    ''' <param name="DatBas">The database to retrieve views from.</param>
    ''' <returns>A list of view names designated as "ViewList"</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension>
    Public Function ViewList(ByRef DatBas As Database) As List(Of String)
        ViewList = New List(Of String)
        Dim ObjBlk As ViewTable
        Dim ObjOid As ObjectId = DatBas.ViewTableId
        ObjBlk = ObjOid.GetObject(OpenMode.ForRead)
        For Each ObjOid In ObjBlk
            Using ObjViw As ViewTableRecord = ObjOid.GetObject(OpenMode.ForRead)
                ' Paper space views are left out.
                If Not ObjViw.IsPaperspaceView Then
                    ViewList.Add(ObjViw.Name)
                End If
            End Using
        Next
    End Function
    ''' <summary>
    ''' Retrieves a view from the view table of the provided database by its name.
    ''' </summary>
    ''' <param name="DatBas">The database containing the view table.</param>
    ''' <param name="VueNam">The name of the view to be retrieved.</param>
    ''' <returns>The view record if found; otherwise, null.</returns>
    <Runtime.CompilerServices.Extension>
    Public Function ViewByName(ByRef DatBas As Database, ByVal VueNam As String) As ViewTableRecord
        'Retrieve View By Name
        ViewByName = Nothing
        Dim ObjDat As ViewTable
        Dim ObjOid As ObjectId = DatBas.ViewTableId
        ObjDat = ObjOid.GetObject(OpenMode.ForRead)
        For Each ObjOid In ObjDat
            Dim ObjVue As ViewTableRecord = ObjOid.GetObject(OpenMode.ForRead)
            ' View names are compared uppercased, so the match ignores case.
            If ObjVue.Name.ToUpper = VueNam.ToUpper Then
                Return ObjVue
            End If
        Next
    End Function
    ''' <summary>
    ''' Obtains a valid list of blocks within the given database based on the specified filters.
    ''' </summary>
    ''' <param name="DatBas">The database whose block table is read.</param>
    ''' <param name="IncXrf">Flag indicating whether or not to include xRefs.</param>
    ''' <param name="AttReq">Flag indicating whether or not to require attributes (Defaults to False).</param>
    ''' <returns>A List of validated ObjectId values for each Block.</returns>
    ''' <remarks>Excludes layout blocks by default. <br/>This function iterates over the block table in DatBas and checks each block <br/>
    ''' against a set of validation criteria. Blocks that meet the criteria are added to the result list.</remarks>
    Private Function ValidBlocks(ByVal DatBas As Database, ByVal IncXrf As Boolean, Optional ByVal AttReq As Boolean = False) As List(Of ObjectId)
        'Valid Blocks based on IncXrf parameter (Deal with Xrefs)
        ValidBlocks = New List(Of ObjectId)
        ' The block list comes from the database the public callers were given.
        Dim CurObj As ObjectId = DatBas.BlockTableId
        Dim CurBlk As BlockTable = CurObj.GetObject(OpenMode.ForRead)
        For Each CurObj In CurBlk
            Dim TmpRec As BlockTableRecord = CurObj.GetObject(OpenMode.ForRead)
            ' Layout blocks are skipped entirely, so Model Space and paper space never appear in
            ' block lists.
            If Not TmpRec.IsLayout Then
                Dim FlgKep As Boolean = True
                If TmpRec.Name.ToUpper = "ADCADD_ZZ" Then
                    FlgKep = False
                ElseIf TmpRec.Name.StartsWith("$") Then
                    FlgKep = False
                ElseIf TmpRec.Name.StartsWith("A$C") Then
                    FlgKep = False
                ElseIf TmpRec.Name.StartsWith("*T") Then
                    FlgKep = False
                ElseIf TmpRec.Name.StartsWith("*") AndAlso Not TmpRec.IsDynamicBlock Then
                    FlgKep = False
                ElseIf Not IncXrf AndAlso TmpRec.IsFromExternalReference Then
                    FlgKep = False
                ElseIf Not IncXrf AndAlso TmpRec.IsFromOverlayReference Then
                    FlgKep = False
                ElseIf AttReq Then
                    If Not TmpRec.HasAttributeDefinitions Then FlgKep = False
                End If
                If FlgKep Then ValidBlocks.Add(CurObj)
            End If
        Next
    End Function
    ''' <summary>
    ''' Members start at 1, so a default PurgeLevel value of 0 matches none of them.
    ''' </summary>
    Public Enum PurgeLevel
        Standard = 1
        Moderate = 2
        Aggressive = 3
    End Enum
End Module
