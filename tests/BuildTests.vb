''' <summary>
''' Checks that F_Main shows its title, a 16 by 16 image on the file-select button and the tool tip
''' of the file box.
''' </summary>
<TestFixture>
Public Class BuildTests

  <Test>
  Public Sub FormOpensWithImageAndToolTip()
    Using objForm As New F_Main()
      objForm.Show()
      Assert.That(objForm.Text, [Is].EqualTo("BradeRex"))
      Assert.That(objForm.CMD_Filename_Select.Image.Size, [Is].EqualTo(New Drawing.Size(16, 16)))
      Assert.That(objForm.TTMain.GetToolTip(objForm.TXT_Filename), Does.Contain("ASCII point file"))
    End Using
  End Sub

End Class
