' Stand-in for the CAD host's .NET API: the namespace Autodesk.AutoCAD.DatabaseServices. The host
' is not rebuilt; a drawing is held in memory, with the members that the add-in calls. Block files
' are read as DXF text (pairs of lines: group code, value), of which only ATTDEF entities are kept;
' binary DWG is not read.

Imports System.Globalization
Imports Autodesk.AutoCAD.Geometry

Namespace Autodesk.AutoCAD.DatabaseServices

  Public Enum OpenMode
    ForRead = 0
    ForWrite = 1
    ForNotify = 2
  End Enum

  Public Enum FindFileHint
    [Default] = 0
  End Enum

  ''' <summary>
  ''' Points at an object of a drawing; Null until the object is added to one.
  ''' </summary>
  Public Structure ObjectId
    Friend ReadOnly Target As DBObject

    Friend Sub New(ByVal Target As DBObject)
      Me.Target = Target
    End Sub

    Public Shared ReadOnly Property Null As ObjectId
      Get
        Return New ObjectId()
      End Get
    End Property

    Public ReadOnly Property IsValid As Boolean
      Get
        Return Target IsNot Nothing
      End Get
    End Property

    Public ReadOnly Property IsErased As Boolean
      Get
        Return IsValid AndAlso Target.IsErased
      End Get
    End Property
  End Structure

  Public MustInherit Class DBObject
    Private pDatabase As Database
    Private pOwner As IList
    Private pErased As Boolean
    Private pWriteEnabled As Boolean

    Public ReadOnly Property Database As Database
      Get
        Return pDatabase
      End Get
    End Property

    Public ReadOnly Property ObjectId As ObjectId
      Get
        Return If(pDatabase Is Nothing, ObjectId.Null, New ObjectId(Me))
      End Get
    End Property

    Public ReadOnly Property IsErased As Boolean
      Get
        Return pErased
      End Get
    End Property

    Public ReadOnly Property IsWriteEnabled As Boolean
      Get
        Return pWriteEnabled
      End Get
    End Property

    Public Sub UpgradeOpen()
      pWriteEnabled = True
    End Sub

    ''' <summary>
    ''' Makes the object part of Db, held in Owner. Inside a transaction, the transaction drops it
    ''' again unless it is committed.
    ''' </summary>
    Friend Sub AddTo(ByVal Db As Database, ByVal Owner As IList)
      pDatabase = Db
      pOwner = Owner
      Owner.Add(Me)
      If Db.TransactionManager.TopTransaction IsNot Nothing Then Db.TransactionManager.TopTransaction.AddNewlyCreatedDBObject(Me, True)
    End Sub

    Friend Sub EraseFromOwner()
      pOwner.Remove(Me)
      pErased = True
    End Sub

    ''' <summary>
    ''' A copy that belongs to no drawing yet.
    ''' </summary>
    Friend Function CloneFree() As DBObject
      Dim objCopy As DBObject = CType(MemberwiseClone(), DBObject)
      objCopy.pDatabase = Nothing
      objCopy.pOwner = Nothing
      Return objCopy
    End Function
  End Class

  Public Class LayerTableRecord
    Inherits DBObject
    Public Property Name As String
  End Class

  Public MustInherit Class Entity
    Inherits DBObject
    Public Property LayerId As ObjectId
  End Class

  Public Class AttributeDefinition
    Inherits Entity
    Public Property Tag As String
    Public Property TextString As String
    Public Property Position As Point3d
    Public Property Constant As Boolean
  End Class

  Public Class AttributeReference
    Inherits Entity
    Public Property Tag As String
    Public Property TextString As String
    Public Property Position As Point3d

    ''' <summary>
    ''' Takes tag, default text and layer of the definition, and its position moved by the
    ''' reference's transform.
    ''' </summary>
    Public Sub SetAttributeFromBlock(ByVal Definition As AttributeDefinition, ByVal BlockTransform As Matrix3d)
      Tag = Definition.Tag
      TextString = Definition.TextString
      LayerId = Definition.LayerId
      Position = Definition.Position.TransformBy(BlockTransform)
    End Sub
  End Class

  Public Class AttributeCollection
    Private ReadOnly pReference As BlockReference
    Private ReadOnly pAttributes As New List(Of AttributeReference)

    Friend Sub New(ByVal Reference As BlockReference)
      pReference = Reference
    End Sub

    Public Function AppendAttribute(ByVal Attribute As AttributeReference) As ObjectId
      If pReference.Database Is Nothing Then Throw New InvalidOperationException("The block reference is not in a drawing.")
      Attribute.AddTo(pReference.Database, pAttributes)
      Return Attribute.ObjectId
    End Function

    Public Function GetEnumerator() As IEnumerator(Of ObjectId)
      Return pAttributes.Select(Function(a) a.ObjectId).ToList.GetEnumerator
    End Function
  End Class

  Public Class BlockReference
    Inherits Entity

    Public ReadOnly Property Position As Point3d
    Public ReadOnly Property BlockTableRecord As ObjectId
    Public Property ScaleFactors As New Scale3d(1, 1, 1)
    Public Property Rotation As Double
    Public ReadOnly Property AttributeCollection As AttributeCollection

    Public Sub New(ByVal Position As Point3d, ByVal BlockTableRecord As ObjectId)
      Me.Position = Position
      Me.BlockTableRecord = BlockTableRecord
      AttributeCollection = New AttributeCollection(Me)
    End Sub

    Public ReadOnly Property Name As String
      Get
        Return CType(BlockTableRecord.Target, BlockTableRecord).Name
      End Get
    End Property

    Public ReadOnly Property BlockTransform As Matrix3d
      Get
        Return New Matrix3d(ScaleFactors, Rotation, Position)
      End Get
    End Property
  End Class

  Public Class BlockTableRecord
    Inherits DBObject

    Private ReadOnly pEntities As New List(Of Entity)

    Public Property Name As String

    Public Function AppendEntity(ByVal Ent As Entity) As ObjectId
      Ent.AddTo(Database, pEntities)
      Return Ent.ObjectId
    End Function

    Public Function GetEnumerator() As IEnumerator(Of ObjectId)
      Return pEntities.Select(Function(e) e.ObjectId).ToList.GetEnumerator
    End Function
  End Class

  ''' <summary>
  ''' The block definitions of a drawing. Names are compared ignoring case, as the host does.
  ''' </summary>
  Public Class BlockTable
    Inherits DBObject

    Friend ReadOnly Records As New List(Of BlockTableRecord)

    Public Function Has(ByVal Name As String) As Boolean
      Return Records.Any(Function(r) String.Compare(r.Name, Name, True) = 0)
    End Function

    Default Public ReadOnly Property Item(ByVal Name As String) As ObjectId
      Get
        Return Records.First(Function(r) String.Compare(r.Name, Name, True) = 0).ObjectId
      End Get
    End Property

    Public Function GetEnumerator() As IEnumerator(Of ObjectId)
      Return Records.Select(Function(r) r.ObjectId).ToList.GetEnumerator
    End Function
  End Class

  Public Class Database
    Implements IDisposable

    Private ReadOnly pBlockTable As New BlockTable
    Private ReadOnly pLayers As New List(Of LayerTableRecord)
    Private pInput As IO.FileStream

    Public ReadOnly Property TransactionManager As New TransactionManager
    Public Property Clayer As ObjectId

    ''' <summary>
    ''' A drawing with an empty model space and the layer "0" as its current layer; a file read
    ''' later adds to its model space.
    ''' </summary>
    Public Sub New(ByVal BuildDefaultDrawing As Boolean, ByVal NoDocument As Boolean)
      pBlockTable.AddTo(Me, New List(Of BlockTable))
      Dim objModelSpace As New BlockTableRecord With {.Name = "*MODEL_SPACE"}
      objModelSpace.AddTo(Me, pBlockTable.Records)
      Dim objLayer As New LayerTableRecord With {.Name = "0"}
      objLayer.AddTo(Me, pLayers)
      Clayer = objLayer.ObjectId
    End Sub

    Public ReadOnly Property BlockTableId As ObjectId
      Get
        Return pBlockTable.ObjectId
      End Get
    End Property

    ''' <summary>
    ''' Reads a DXF file into model space: each ATTDEF entity becomes an AttributeDefinition with
    ''' its tag (code 2), default text (code 1), position (codes 10, 20, 30) and
    ''' flag Constant (code 70, bit 2). The file stays
    ''' open with Share until CloseInput.
    ''' </summary>
    Public Sub ReadDwgFile(ByVal FileName As String, ByVal Share As IO.FileShare, ByVal AllowCPConversion As Boolean, ByVal Password As String)
      pInput = New IO.FileStream(FileName, IO.FileMode.Open, IO.FileAccess.Read, Share)
      Dim objReader As New IO.StreamReader(pInput)
      Dim objModelSpace As BlockTableRecord = CType(pBlockTable("*MODEL_SPACE").Target, BlockTableRecord)
      Dim objAttDef As AttributeDefinition = Nothing
      Do
        Dim strCode As String = objReader.ReadLine()
        Dim strValue As String = objReader.ReadLine()
        If strCode Is Nothing OrElse strValue Is Nothing Then Exit Do
        ' A group code that is not a number means the file is no DXF text, binary DWG among them.
        Select Case Integer.Parse(strCode.Trim, CultureInfo.InvariantCulture)
          Case 0
            objAttDef = Nothing
            If strValue.Trim = "ATTDEF" Then
              objAttDef = New AttributeDefinition With {.LayerId = Clayer}
              objModelSpace.AppendEntity(objAttDef)
            End If
          Case 1 : If objAttDef IsNot Nothing Then objAttDef.TextString = strValue
          Case 2 : If objAttDef IsNot Nothing Then objAttDef.Tag = strValue.Trim
          Case 10 : If objAttDef IsNot Nothing Then objAttDef.Position = New Point3d(Double.Parse(strValue, CultureInfo.InvariantCulture), objAttDef.Position.Y, objAttDef.Position.Z)
          Case 20 : If objAttDef IsNot Nothing Then objAttDef.Position = New Point3d(objAttDef.Position.X, Double.Parse(strValue, CultureInfo.InvariantCulture), objAttDef.Position.Z)
          Case 30 : If objAttDef IsNot Nothing Then objAttDef.Position = New Point3d(objAttDef.Position.X, objAttDef.Position.Y, Double.Parse(strValue, CultureInfo.InvariantCulture))
          Case 70 : If objAttDef IsNot Nothing Then objAttDef.Constant = (Integer.Parse(strValue.Trim, CultureInfo.InvariantCulture) And 2) <> 0
        End Select
      Loop
    End Sub

    Public Sub CloseInput(ByVal CloseFile As Boolean)
      If CloseFile AndAlso pInput IsNot Nothing Then
        pInput.Dispose()
        pInput = Nothing
      End If
    End Sub

    ''' <summary>
    ''' Makes a block definition named BlockName from copies of Source's model space.
    ''' </summary>
    Public Function Insert(ByVal BlockName As String, ByVal Source As Database, ByVal PreserveSourceDatabase As Boolean) As ObjectId
      Dim objRecord As New BlockTableRecord With {.Name = BlockName}
      objRecord.AddTo(Me, pBlockTable.Records)
      For Each objEntId As ObjectId In CType(Source.pBlockTable("*MODEL_SPACE").Target, BlockTableRecord)
        objRecord.AppendEntity(CType(objEntId.Target.CloneFree(), Entity))
      Next
      Return objRecord.ObjectId
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
      CloseInput(True)
    End Sub
  End Class

  Public Class TransactionManager
    Private ReadOnly pTransactions As New Stack(Of Transaction)

    Friend ReadOnly Property TopTransaction As Transaction
      Get
        Return If(pTransactions.Count > 0, pTransactions.Peek, Nothing)
      End Get
    End Property

    Public Function StartTransaction() As Transaction
      pTransactions.Push(New Transaction(Me))
      Return pTransactions.Peek
    End Function

    Friend Sub EndTransaction(ByVal Trans As Transaction)
      If TopTransaction Is Trans Then pTransactions.Pop()
    End Sub
  End Class

  ''' <summary>
  ''' Objects added to the drawing while it is open stay only when it is committed; Dispose
  ''' without Commit erases them again.
  ''' </summary>
  Public Class Transaction
    Implements IDisposable

    Private ReadOnly pManager As TransactionManager
    Private ReadOnly pNewObjects As New List(Of DBObject)
    Private pCommitted As Boolean

    Friend Sub New(ByVal Manager As TransactionManager)
      pManager = Manager
    End Sub

    Public Function GetObject(ByVal Id As ObjectId, ByVal Mode As OpenMode, Optional ByVal OpenErased As Boolean = False, Optional ByVal ForceOpenOnLockedLayer As Boolean = False) As DBObject
      If Not Id.IsValid Then Throw New ArgumentException("The ObjectId is not valid.")
      If Id.IsErased AndAlso Not OpenErased Then Throw New InvalidOperationException("The object was erased.")
      If Mode = OpenMode.ForWrite Then Id.Target.UpgradeOpen()
      Return Id.Target
    End Function

    Public Sub AddNewlyCreatedDBObject(ByVal Obj As DBObject, ByVal Add As Boolean)
      If Add AndAlso Not pNewObjects.Contains(Obj) Then pNewObjects.Add(Obj)
    End Sub

    Public Sub Commit()
      pCommitted = True
      pManager.EndTransaction(Me)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
      If Not pCommitted Then
        For Each objNew As DBObject In Enumerable.Reverse(pNewObjects)
          If Not objNew.IsErased Then objNew.EraseFromOwner()
        Next
        pNewObjects.Clear()
      End If
      pManager.EndTransaction(Me)
    End Sub
  End Class

  Public Class HostApplicationServices
    Public Shared ReadOnly Property Current As New HostApplicationServices

    ''' <summary>
    ''' Looks for FileName in the current directory, ignoring case; throws when it is not there.
    ''' </summary>
    Public Function FindFile(ByVal FileName As String, ByVal Db As Database, ByVal Hint As FindFileHint) As String
      Dim strFound As String = IO.Directory.GetFiles(IO.Directory.GetCurrentDirectory).FirstOrDefault(Function(f) String.Compare(IO.Path.GetFileName(f), FileName, True) = 0)
      If strFound Is Nothing Then Throw New IO.FileNotFoundException("File not found: " & FileName, FileName)
      Return strFound
    End Function
  End Class

End Namespace
