Imports System.Reflection

Friend Module Dialogs

  ''' <summary>
  ''' Runs Action while a timer answers each modal box that it opens: a message box is closed and
  ''' its text, kept by Mono in the field msgbox_text, is returned; any other box goes to Answer,
  ''' or is closed.
  ''' </summary>
  Friend Function CloseModalBoxes(ByVal Action As Action, Optional ByVal Answer As Action(Of Form) = Nothing) As List(Of String)
    Dim colTexts As New List(Of String)
    Using objTimer As New Timer With {.Interval = 50}
      AddHandler objTimer.Tick, Sub()
                                  For Each objBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList
                                    Dim objText As FieldInfo = objBox.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                    If objText IsNot Nothing Then colTexts.Add(CStr(objText.GetValue(objBox)))
                                    If objText Is Nothing AndAlso Answer IsNot Nothing Then Answer(objBox) Else objBox.Close()
                                  Next
                                End Sub
      objTimer.Start()
      Action()
    End Using
    Return colTexts
  End Function

  ''' <summary>
  ''' Calls a private event handler of the dialog, as its control does.
  ''' </summary>
  Friend Sub CallHandler(ByVal Dialog As F_Main, ByVal Handler As String, ByVal e As EventArgs)
    GetType(F_Main).GetMethod(Handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Dialog, {Nothing, e})
  End Sub

End Module

''' <summary>
''' Each test starts from the default settings, with a folder of its own for its files.
''' </summary>
Public MustInherit Class DialogTestBase

  Protected TestDir As String

  <SetUp>
  Public Sub StartClean()
    My.Settings.Reset()
    TestDir = IO.Path.Combine(IO.Path.GetTempPath(), "PntImportTest" & Guid.NewGuid.ToString("N"))
    IO.Directory.CreateDirectory(TestDir)
  End Sub

  <TearDown>
  Public Sub RemoveFiles()
    IO.Directory.Delete(TestDir, True)
  End Sub

  Protected Function WriteFile(ByVal Name As String, ByVal Text As String) As String
    Dim strPath As String = IO.Path.Combine(TestDir, Name)
    IO.File.WriteAllText(strPath, Text)
    Return strPath
  End Function

  Protected Shared Function OpenDialog() As F_Main
    Dim objDialog As New F_Main()
    objDialog.Show()
    Return objDialog
  End Function

End Class
