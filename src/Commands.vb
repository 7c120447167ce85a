' Keeps a single modeless main form. The BradeRex_Load command creates it on first use, or again
' after it was disposed, and shows it. BradeRex_Finalize, called at unload, disposes it and clears
' the reference.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Runtime
Imports TORTERIO.TORTERIOTools.TORTERIOMessaging

Partial Public Class AppLoad
  Public Class Commands
    ''' <summary>
    ''' Shared across command calls, so repeated loads reuse one open form instead of creating new
    ''' ones.
    ''' </summary>
    Private Shared pAppForm As F_Main = Nothing
#Region "Commands"
    <CommandMethod("BradeRex", "BradeRex_Load", CommandFlags.NoBlockEditor Or CommandFlags.NoPaperSpace)> _
    Public Shared Sub BradeRex_Load()
      Dim LastMsgID As Long = TORTERIO.TORTERIOTools.TORTERIOMessaging.MessagesLastID(MsgTypes.All)

      If pAppForm Is Nothing OrElse pAppForm.IsDisposed Then
        pAppForm = New F_Main()
      End If

      If Not pAppForm Is Nothing Then
        Autodesk.AutoCAD.ApplicationServices.Application.ShowModelessDialog(pAppForm)
      End If

      If MessagesErrOccured(LastMsgID) Then TORTERIO.TORTERIOTools.TORTERIOMessaging.MessagesShow(LastMsgID, MsgTypes.All, Nothing, False, False)
    End Sub
#End Region 'Commands


    Friend Shared Sub BradeRex_Finalize()
      Try
        ' Errors during disposal are caught, so unloading continues even if the form cannot be
        ' disposed.
        If Not (pAppForm Is Nothing) Then
          If Not pAppForm.IsDisposed Then pAppForm.Dispose()
          pAppForm = Nothing
        End If
      Catch ex As Exception
        Debug.Print("")
      End Try
    End Sub
  End Class
End Class
