' Database helpers for inserting block references. getModelSpace opens model space, and
' BlockRecTableID looks up a block definition by name. BlockRefInsert uses that lookup, imports
' the definition from a drawing file when it is missing, then appends a reference with its
' attribute references. All of them work inside the caller's transaction and commit nothing
' themselves. Failures give a Null or Nothing result, and the last two also log through
' MessageAdd.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Imports TORTERIO.TORTERIOTools.TORTERIOMessaging

Partial Public Class AppLoad
  Public Class TORTERIOAcToolsLocal

    ''' <summary>
    ''' Returns Nothing instead of throwing when the block table or model space cannot be opened.
    ''' The record is opened in the requested mode, so callers that append entities should pass
    ''' ForWrite.
    ''' </summary>
    Public Shared Function getModelSpace(ByRef TrAct As Transaction, ByRef AcadDocDB As Database, ByVal OpenMode As OpenMode) As BlockTableRecord
      '...............................................................................................................................................................
      Dim ModelSpaceRec As BlockTableRecord = Nothing ' Return-Variable

      Try
        ' locate model space
        Dim RelBlockTable As BlockTable
        RelBlockTable = TrAct.GetObject(AcadDocDB.BlockTableId, OpenMode.ForRead, False)

        ' open model space for read or write
        ModelSpaceRec = TrAct.GetObject(RelBlockTable("*MODEL_SPACE"), OpenMode, False)

      Catch ex As Exception

      End Try

      Return ModelSpaceRec
    End Function


    Friend Shared Function BlockRefInsert(ByRef TrAct As Transaction, ByRef Space As BlockTableRecord, ByVal Blockname As String, ByVal FileName As String, ByVal InsPnt As Point3d, ByVal LayerObjID As ObjectId, ByVal ScaleXYZ As Scale3d, ByVal Rotation As Double, _
                                           Optional ByVal IncludeAttRefs As Boolean = True, Optional ByVal CriticalErrMsgType As MsgTypes = MsgTypes.All) As ObjectId
      '...............................................................................................................................................................
      Dim NewBlockID As ObjectId = ObjectId.Null
      ' Return-Variable

      ' check parameters
      If TrAct Is Nothing OrElse Space Is Nothing OrElse Blockname Is Nothing OrElse Blockname.Length = 0 Then
        ' Invalid arguments return Null at once. FileName is not checked, since it is only needed
        ' when the block is not yet defined.
        MessageAdd("Error inserting BlockReference (parameters invalid)", "TORTERIO.TORTERIOAcadConn.TORTERIOAcTools.BlockRefInsert", Nothing, 160, False, Nothing)
        Return NewBlockID
      End If

      Dim RelDatabase As Database = Space.Database
      Dim RelBlockTable As BlockTable
      Dim BlockDefID As ObjectId

      Try
        RelBlockTable = TrAct.GetObject(RelDatabase.BlockTableId, OpenMode.ForRead, False, True)

        ' A definition already in the target database wins. The drawing file is read only when
        ' this lookup returns Null.
        BlockDefID = BlockRecTableID(TrAct, RelDatabase, Blockname)
        If Not BlockDefID.IsValid Then
          If Not My.Computer.FileSystem.FileExists(FileName) Then
            Try
              ' When FileName does not exist, the search paths are tried for the trimmed name plus
              ' ".DWG", e.g. "Pump " becomes "Pump.DWG". A failed search leaves FileName
              ' unchanged.
              Dim strBlockfile As String = HostApplicationServices.Current.FindFile(Blockname.Trim & ".DWG", RelDatabase, FindFileHint.Default)
              If strBlockfile.Trim.Length > 0 Then FileName = strBlockfile
            Catch ex As Exception
            End Try
          End If

          If My.Computer.FileSystem.FileExists(FileName) Then
            ' Block does not exist -> create new from file
            Dim tmpDB As New Database(False, True)

            Try
              tmpDB.ReadDwgFile(FileName, System.IO.FileShare.None, True, "")

              NewBlockID = Nothing
              ' Insert copies the file's drawing into the target database as a definition named
              ' Blockname. If reading or inserting throws, BlockDefID stays Null and no reference
              ' is created below.
              BlockDefID = RelDatabase.Insert(Blockname, tmpDB, False)

            Catch ex As Exception
              MessageAdd("Error opening BlockFile ('" & FileName & "')", "TORTERIO.PntImport.AppLoad.TORTERIOAcToolsLocal.BlockRefInsert", ex, 160, False, Nothing)
            End Try

            ' The temporary database is closed and disposed whether or not reading succeeded.
            If tmpDB IsNot Nothing Then
              tmpDB.CloseInput(True)
              tmpDB.Dispose()
              tmpDB = Nothing
            End If
          Else
            ' A missing file is logged with the caller's message type, so callers choose its
            ' severity.
            MessageAdd("File does not exist ('" & FileName & "')", "TORTERIO.TORTERIOAcadConn.TORTERIOAcTools.BlockRefInsert", Nothing, CriticalErrMsgType, False, Nothing)
          End If
        End If

        ' Block-Data available to insert
        If BlockDefID.IsValid AndAlso Not BlockDefID.IsErased Then
          Dim BlockRef As BlockReference
          Dim WritableSpace As BlockTableRecord

          BlockRef = New BlockReference(InsPnt, BlockDefID)

          ' set Insert-Values
          BlockRef.ScaleFactors = ScaleXYZ
          BlockRef.Rotation = Rotation

          ' An invalid or erased layer id leaves the reference's layer unset here.
          If LayerObjID.IsValid AndAlso Not LayerObjID.IsErased Then
            BlockRef.LayerId = LayerObjID
          End If

          ' set BlockTableRecord writeable
          WritableSpace = Space
          ' Space may have been opened for read. It is then reopened for write in the same
          ' transaction, because AppendEntity needs write access.
          If Not WritableSpace.IsWriteEnabled Then
            ' open modelspace for write
            WritableSpace = TrAct.GetObject(Space.ObjectId, OpenMode.ForWrite)
          End If

          ' insert BlockReference
          NewBlockID = WritableSpace.AppendEntity(BlockRef)

          ' insert AttributReferences (if AttributeDefinitions in Blocks are available)
          ' insert AttributReferences in current BlockReference
          If IncludeAttRefs Then
            Dim BlockDef As BlockTableRecord

            BlockDef = TrAct.GetObject(BlockDefID, OpenMode.ForRead, True, True)

            For Each AttDefID As ObjectId In BlockDef
              Dim obj As Entity = TrAct.GetObject(AttDefID, OpenMode.ForRead, True, True)
              ' An attribute counts only when its type name equals AttributeDefinition exactly;
              ' derived types are skipped, and so are constant ones, which the definition shows.
              If obj.GetType().ToString() = GetType(AttributeDefinition).ToString() AndAlso Not CType(obj, AttributeDefinition).Constant Then
                Dim BlockAttDef As AttributeDefinition = CType(obj, AttributeDefinition)
                Dim BlockAttRef As New AttributeReference

                ' SetAttributeFromBlock places the attribute using the reference's transform, so
                ' scale, rotation and insertion point must already be set. The reference was
                ' appended to Space above.
                BlockAttRef.SetAttributeFromBlock(BlockAttDef, BlockRef.BlockTransform)

                BlockRef.AttributeCollection.AppendAttribute(BlockAttRef)
                ' Each attribute, and the reference after the loop, is registered with the
                ' transaction, so it is committed or rolled back with it.
                TrAct.AddNewlyCreatedDBObject(BlockAttRef, True)
              End If
            Next
          End If

          ' add Blockreference to Docdatabase
          TrAct.AddNewlyCreatedDBObject(BlockRef, True)

        End If

      Catch ex As Exception
        MessageAdd("Unknown error inserting BlockReference", "TORTERIO.TORTERIOAcadConn.TORTERIOAcTools.BlockRefInsert", ex, 160, False, Nothing)
        ' Any exception here gives the caller Null.
        NewBlockID = ObjectId.Null
      End Try

      Return NewBlockID
    End Function

    ''' <summary>
    ''' Returns Null when Has does not report the name. The case-insensitive scan runs only when Has
    ''' finds the name but the direct entry is invalid or erased. It then returns the first valid,
    ''' non-erased record whose name matches ignoring case.
    ''' </summary>
    Friend Shared Function BlockRecTableID(ByRef TrAct As Transaction, ByRef AcadDocDB As Database, ByRef BlockName As String) As ObjectId
      '...............................................................................................................................................................
      Dim BlockRecID As ObjectId = ObjectId.Null ' Returnvariable

      Try
        Dim BlockTable As BlockTable
        BlockTable = TrAct.GetObject(AcadDocDB.BlockTableId, OpenMode.ForRead, False, True)

        Dim FoundID As ObjectId = ObjectId.Null
        If BlockTable.Has(BlockName) Then
          FoundID = BlockTable(BlockName)
          If FoundID.IsValid AndAlso Not FoundID.IsErased Then
            BlockRecID = FoundID
          Else
            ' not found in hashlookup -> search in BlockTableRecord.Name (case-insensitive)
            For Each asymtblrecID As ObjectId In BlockTable
              If asymtblrecID.IsValid AndAlso Not asymtblrecID.IsErased Then
                Dim BlockDef As BlockTableRecord
                BlockDef = TrAct.GetObject(asymtblrecID, OpenMode.ForRead)

                If BlockDef IsNot Nothing AndAlso String.Compare(BlockDef.Name, BlockName, True) = 0 Then
                  BlockRecID = BlockDef.ObjectId
                  Exit For
                End If
              End If
            Next
          End If
        End If

      Catch ex As Exception
        ' Lookup errors are logged and the result stays Null.
        MessageAdd("Fehler bei Auswertung der Blockliste, Abfrage nach gültiger Blockdefinition", "TORTERIO.TORTERIOAcadConn.TORTERIOAcTools.BlockRecTableID", ex, 160, False, Nothing)
      End Try

      Return BlockRecID
    End Function


  End Class 'TORTERIOAcToolsLocal
End Class
