<TestFixture>
Public Class AppLoadTests

  <TearDown>
  Public Sub CloseForm()
    Call New AppLoad.ExtApplication().Terminate()
  End Sub

  Private Shared Function OpenDialogs() As List(Of F_Main)
    Return Application.OpenForms.OfType(Of F_Main).ToList
  End Function

  <Test>
  Public Sub InitializeShowsLicenceErrorAndThrows()
    Dim objError As Exception = Nothing
    ' The exception is caught inside the action, so the texts collected by CloseModalBoxes and the
    ' error can both be checked afterwards.
    Dim colTexts As List(Of String) = CloseModalBoxes(Sub()
                                                          Try
                                                            Call New AppLoad.ExtApplication().Initialize()
                                                          Catch ex As Exception
                                                            objError = ex
                                                          End Try
                                                        End Sub)
    Assert.That(colTexts.Single, Does.StartWith("Error activating TORTERIOPntImport-License"))
    Assert.That(objError.Message, [Is].EqualTo("Error activating TORTERIOPntImport-License"))
    Assert.That(OpenDialogs(), [Is].Empty)
  End Sub

  <Test>
  Public Sub LoadShowsOneDialogUntilTheUserClosesIt()
    AppLoad.Commands.BradeRex_Load()
    Dim objFirst As F_Main = OpenDialogs().Single
    Assert.That(objFirst.Visible AndAlso Not objFirst.Modal)

    AppLoad.Commands.BradeRex_Load()
    Assert.That(OpenDialogs(), [Is].EqualTo({objFirst}))

    objFirst.Close()
    AppLoad.Commands.BradeRex_Load()
    Assert.That(OpenDialogs().Single, [Is].Not.SameAs(objFirst))
  End Sub

  <Test>
  Public Sub TerminateDisposesTheDialog()
    AppLoad.Commands.BradeRex_Load()
    Dim objFirst As F_Main = OpenDialogs().Single

    Call New AppLoad.ExtApplication().Terminate()
    Assert.That(objFirst.IsDisposed)

    AppLoad.Commands.BradeRex_Load()
    Assert.That(OpenDialogs().Single, [Is].Not.SameAs(objFirst))
  End Sub

End Class
