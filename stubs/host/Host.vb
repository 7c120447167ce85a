' Stand-in for the CAD host's part in starting an add-in; the host program itself is not rebuilt.
' Usage: Host.exe <add-in assembly> <command> ...
' It loads the add-in, calls Initialize on each IExtensionApplication class, runs the named
' commands, runs the message loop until the dialog is closed, calls Terminate and prints the
' block references in model space of the active drawing. The host is a native program, so an
' add-in sees no managed entry assembly; a domain of its own, based in the add-in's folder, gives
' the same, and lets the add-in's own references load from there.

Imports System.Reflection
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime

Module Host

  <STAThread()>
  Sub Main(ByVal Args() As String)
    Dim strAddIn As String = IO.Path.GetFullPath(Args(0))
    Dim objDomain As AppDomain = AppDomain.CreateDomain("Host", Nothing, New AppDomainSetup With {.ApplicationBase = IO.Path.GetDirectoryName(strAddIn)})
    Dim objRunner As Runner = CType(objDomain.CreateInstanceFromAndUnwrap(GetType(Runner).Assembly.Location, GetType(Runner).FullName), Runner)
    objRunner.Run(strAddIn, Args.Skip(1).ToArray)
  End Sub

End Module

Public Class Runner
  Inherits MarshalByRefObject

  Public Sub Run(ByVal AddIn As String, ByVal Commands() As String)
    Dim objAddIn As Assembly = Assembly.LoadFrom(AddIn)
    Dim colApps As New List(Of IExtensionApplication)

    For Each objType As Type In objAddIn.GetTypes().Where(Function(t) GetType(IExtensionApplication).IsAssignableFrom(t) AndAlso Not t.IsAbstract)
      Dim objApp As IExtensionApplication = CType(Activator.CreateInstance(objType), IExtensionApplication)
      colApps.Add(objApp)
      Try
        objApp.Initialize()
      Catch ex As Exception
        ' The host reports a failed Initialize and goes on.
        Console.WriteLine(ex.Message)
      End Try
    Next

    For Each strCommand As String In Commands
      Dim objCommand As MethodInfo = objAddIn.GetTypes().SelectMany(Function(t) t.GetMethods(BindingFlags.Public Or BindingFlags.Static)) _
        .FirstOrDefault(Function(m) m.GetCustomAttributes(Of CommandMethodAttribute)().Any(Function(a) String.Compare(a.GlobalName, strCommand, True) = 0))
      If objCommand Is Nothing Then
        Console.WriteLine("Unknown command: " & strCommand)
      Else
        objCommand.Invoke(Nothing, Nothing)
      End If
    Next

    If Application.OpenForms.Count > 0 Then Application.Run(New ApplicationContext(Application.OpenForms(0)))

    For Each objApp As IExtensionApplication In colApps
      objApp.Terminate()
    Next

    Dim objDb As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
    Using objTrans As Transaction = objDb.TransactionManager.StartTransaction()
      Dim objBt As BlockTable = CType(objTrans.GetObject(objDb.BlockTableId, OpenMode.ForRead), BlockTable)
      Dim objModelSpace As BlockTableRecord = CType(objTrans.GetObject(objBt("*MODEL_SPACE"), OpenMode.ForRead), BlockTableRecord)
      Console.WriteLine("Model space:")
      For Each objId As ObjectId In objModelSpace
        Dim objRef As BlockReference = TryCast(objTrans.GetObject(objId, OpenMode.ForRead), BlockReference)
        If objRef Is Nothing Then Continue For
        Console.WriteLine(objRef.Name & " at " & objRef.Position.ToString & " scale " & objRef.ScaleFactors.ToString)
        For Each objAttId As ObjectId In objRef.AttributeCollection
          Dim objAtt As AttributeReference = CType(objTrans.GetObject(objAttId, OpenMode.ForRead), AttributeReference)
          Console.WriteLine("  " & objAtt.Tag & "=" & objAtt.TextString)
        Next
      Next
    End Using
  End Sub

End Class
