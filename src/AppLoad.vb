' Hooks this assembly into AutoCAD's extension load and unload. On load it runs a license check,
' opens the main form through Commands when autoLoad is set and no error was logged, and turns any
' error messages logged during startup into an exception. A failed license check logs its own
' message first. On unload it asks Commands to dispose the form.
Imports System.Reflection
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime

Imports TORTERIO.TORTERIOTools.TORTERIOMessaging

Partial Public Class AppLoad
  ''' <summary>
  ''' Starts True so Initialize runs the license check. The check's result then overwrites it, and a
  ''' False value skips the check on any later call.
  ''' </summary>
  Private Shared isRegistered As Boolean = True
  Private Shared autoLoad As Boolean = False

#Region "Application Initialization"
  Public Class ExtApplication
    Implements Autodesk.AutoCAD.Runtime.IExtensionApplication

    Public Sub Initialize() Implements Autodesk.AutoCAD.Runtime.IExtensionApplication.Initialize
      ' Marks the current end of the message log, so the error checks below see only messages
      ' added during this initialization.
      Dim LastMsgID As Long = TORTERIO.TORTERIOTools.TORTERIOMessaging.MessagesLastID(255)

      Dim InstallationFile As New System.IO.FileInfo(Assembly.GetExecutingAssembly.Location)

      If AppLoad.isRegistered Then AppLoad.isRegistered = TORTERIO.RegUpdate.Registration.Registration.TORTERIO_isregistered("TORTERIO_PntImport", "5013", My.Application.Info.Version.Major.ToString, InstallationFile.LastWriteTime.ToString("yyyyMMdd"), False, False, "", False)
      If AppLoad.isRegistered Then
        If AppLoad.autoLoad AndAlso Not MessagesErrOccured(LastMsgID) Then
          Commands.BradeRex_Load()
        End If
      Else
        MessageAdd("Error activating " & My.Application.Info.AssemblyName & "-License" & vbCrLf & "Please contact Example Engineering (hotline@support.example)", "License test " & My.Application.Info.AssemblyName, Nothing, 255, False, Nothing)
      End If

      'Handle Messages
      If MessagesErrOccured(LastMsgID) Then
        TORTERIO.TORTERIOTools.TORTERIOMessaging.MessagesShow(LastMsgID, 255, Nothing, False, False)

        ' A license failure throws its own message. Any other logged error falls through to the
        ' generic initialization exception.
        If Not AppLoad.isRegistered Then Throw New System.Exception("Error activating " & My.Application.Info.AssemblyName & "-License")
        Throw New System.Exception("Error initializing " & My.Application.Info.AssemblyName)
      End If
    End Sub

    Public Sub Terminate() Implements Autodesk.AutoCAD.Runtime.IExtensionApplication.Terminate
      Commands.BradeRex_Finalize()
    End Sub

  End Class
#End Region 'Application Initialization

End Class 'AppLoad
