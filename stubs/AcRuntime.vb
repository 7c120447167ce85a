' Stand-in for the CAD host's .NET API: the namespaces Autodesk.AutoCAD.Runtime,
' ApplicationServices and Geometry. The host program is not rebuilt; these are the members that
' the add-in calls, working in memory on one new empty drawing, as the host opens with.

Namespace Autodesk.AutoCAD.Runtime

  ''' <summary>
  ''' The host creates each class of a loaded assembly that implements this, calls Initialize
  ''' after loading and Terminate when it closes.
  ''' </summary>
  Public Interface IExtensionApplication
    Sub Initialize()
    Sub Terminate()
  End Interface

  <Flags()> Public Enum CommandFlags
    Modal = 0
    NoPaperSpace = 1
    NoBlockEditor = 2
  End Enum

  ''' <summary>
  ''' Marks a shared method as a command; the host runs it when the user types GlobalName.
  ''' </summary>
  <AttributeUsage(AttributeTargets.Method)> Public Class CommandMethodAttribute
    Inherits Attribute

    Public ReadOnly Property GroupName As String
    Public ReadOnly Property GlobalName As String
    Public ReadOnly Property Flags As CommandFlags

    Public Sub New(ByVal GroupName As String, ByVal GlobalName As String, ByVal Flags As CommandFlags)
      Me.GroupName = GroupName
      Me.GlobalName = GlobalName
      Me.Flags = Flags
    End Sub
  End Class

End Namespace

Namespace Autodesk.AutoCAD.ApplicationServices

  Public NotInheritable Class Application
    ''' <summary>
    ''' Shows the form modeless, so the drawing stays usable while it is open.
    ''' </summary>
    Public Shared Sub ShowModelessDialog(ByVal FormToShow As Form)
      FormToShow.Show()
    End Sub
  End Class

  Public Class DocumentCollection
    Public Property MdiActiveDocument As New Document()
  End Class

  Public Class Document
    Public ReadOnly Property Database As New DatabaseServices.Database(True, False)

    Public Function LockDocument() As DocumentLock
      Return New DocumentLock()
    End Function
  End Class

  ''' <summary>
  ''' Held while the add-in changes the drawing from its modeless dialog; no other command runs
  ''' here, so there is nothing to wait for.
  ''' </summary>
  Public Class DocumentLock
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
  End Class

End Namespace

Namespace Autodesk.AutoCAD.ApplicationServices.Core

  Public NotInheritable Class Application
    Public Shared ReadOnly Property DocumentManager As New DocumentCollection()
  End Class

End Namespace

Namespace Autodesk.AutoCAD.Geometry

  Public Structure Point3d
    Public ReadOnly Property X As Double
    Public ReadOnly Property Y As Double
    Public ReadOnly Property Z As Double

    Public Sub New(ByVal X As Double, ByVal Y As Double, ByVal Z As Double)
      Me.X = X
      Me.Y = Y
      Me.Z = Z
    End Sub

    ''' <summary>
    ''' Scales the point, rotates it about Z and moves it to the origin of the transform.
    ''' </summary>
    Public Function TransformBy(ByVal Transform As Matrix3d) As Point3d
      Dim dblX As Double = X * Transform.Scale.X
      Dim dblY As Double = Y * Transform.Scale.Y
      Dim dblCos As Double = Math.Cos(Transform.Rotation)
      Dim dblSin As Double = Math.Sin(Transform.Rotation)
      Return New Point3d(Transform.Origin.X + dblX * dblCos - dblY * dblSin, Transform.Origin.Y + dblX * dblSin + dblY * dblCos, Transform.Origin.Z + Z * Transform.Scale.Z)
    End Function

    Public Overrides Function ToString() As String
      Return String.Format(Globalization.CultureInfo.InvariantCulture, "({0},{1},{2})", X, Y, Z)
    End Function
  End Structure

  Public Structure Scale3d
    Public ReadOnly Property X As Double
    Public ReadOnly Property Y As Double
    Public ReadOnly Property Z As Double

    Public Sub New(ByVal X As Double, ByVal Y As Double, ByVal Z As Double)
      Me.X = X
      Me.Y = Y
      Me.Z = Z
    End Sub

    Public Overrides Function ToString() As String
      Return String.Format(Globalization.CultureInfo.InvariantCulture, "({0},{1},{2})", X, Y, Z)
    End Function
  End Structure

  ''' <summary>
  ''' The transform of a block reference: scale, then rotation about Z, then the insert point.
  ''' </summary>
  Public Structure Matrix3d
    Friend ReadOnly Scale As Scale3d
    Friend ReadOnly Rotation As Double
    Friend ReadOnly Origin As Point3d

    Friend Sub New(ByVal Scale As Scale3d, ByVal Rotation As Double, ByVal Origin As Point3d)
      Me.Scale = Scale
      Me.Rotation = Rotation
      Me.Origin = Origin
    End Sub
  End Structure

End Namespace
