''' <summary>
''' Drives F_Main through its controls and handlers. It checks how a point file is previewed, how a
''' line is split into the five column boxes, and which options persist in My.Settings. Persistence
''' tests close the dialog, call My.Settings.Reload and open a fresh one, so a value counts only if
''' it reached the stored settings, not just the form. Handlers that have no control action, such as
''' a click on the preview or the scale box losing focus, are invoked by name through CallHandler.
''' Message boxes and the file dialog are answered inside CloseModalBoxes.
''' </summary>
<TestFixture>
Public Class DialogTests
  Inherits DialogTestBase

  ''' <summary>
  ''' Each line has exactly five fields, so it fills all five column boxes; the third line holds the
  ''' only "22", which the click test uses to place the caret.
  ''' </summary>
  Private Const ThreeLines As String = "1 10 20 30 A" & vbCrLf & "2 11 21 31 B" & vbCrLf & "3 12 22 32 C"

  Private Shared Function Columns(ByVal Dialog As F_Main) As String()
    Return {Dialog.TXT_COL01.Text, Dialog.TXT_COL02.Text, Dialog.TXT_COL03.Text, Dialog.TXT_COL04.Text, Dialog.TXT_COL05.Text}
  End Function

  <Test>
  Public Sub TypedFileIsPreviewedAndOpenedAgainNextTime()
    Dim strFile As String = WriteFile("points.txt", ThreeLines)
    Using objDialog As F_Main = OpenDialog()
      objDialog.TXT_Filename.Text = strFile
      Assert.That(objDialog.TXT_Preview.Text, [Is].EqualTo(ThreeLines))
    End Using

    ' Reload drops anything held only in memory, so the second dialog can find the file only if it
    ' was stored.
    My.Settings.Reload()
    Using objDialog As F_Main = OpenDialog()
      Assert.That(objDialog.TXT_Filename.Text, [Is].EqualTo(strFile))
      Assert.That(objDialog.TXT_Preview.Text, [Is].EqualTo(ThreeLines))
    End Using
  End Sub

  <Test>
  Public Sub PickedFileIsPreviewedAndItsExtensionBecomesTheDefault()
    Dim strFile As String = WriteFile("points.csv", ThreeLines)
    Using objDialog As F_Main = OpenDialog()
      ' The first action opens the modal file dialog; the second types the path into its editable
      ' combo box and presses Open. Single fails unless exactly one combo box of plain type
      ' ComboBox has DropDown style.
      CloseModalBoxes(Sub() objDialog.CMD_Filename_Select.PerformClick(),
                      Sub(objFileDialog)
                        objFileDialog.Controls.OfType(Of ComboBox).Single(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = strFile
                        objFileDialog.Controls.OfType(Of Button).Single(Function(b) b.Text = "Open").PerformClick()
                      End Sub)
      Assert.That(objDialog.TXT_Filename.Text, [Is].EqualTo(strFile))
      Assert.That(objDialog.TXT_Preview.Text, [Is].EqualTo(ThreeLines))
    End Using
    My.Settings.Reload()
    ' The stored filter is the picked file's extension without its dot, so the next file dialog
    ' starts with csv.
    Assert.That(My.Settings.FileSelect_Dialog_Filetypefilter, [Is].EqualTo("csv"))
    Assert.That(My.Settings.FileSelect_Dialog_LastFile, [Is].EqualTo(strFile))
  End Sub

  <Test>
  Public Sub MissingFileChangesNothing()
    Dim strFile As String = WriteFile("points.txt", ThreeLines)
    Using objDialog As F_Main = OpenDialog()
      objDialog.TXT_Filename.Text = strFile
      Dim colTexts As List(Of String) = CloseModalBoxes(Sub() objDialog.TXT_Filename.Text = IO.Path.Combine(TestDir, "missing.txt"))
      Assert.That(colTexts, [Is].Empty)
      Assert.That(objDialog.TXT_Preview.Text, [Is].EqualTo(ThreeLines))
      Assert.That(My.Settings.FileSelect_Dialog_LastFile, [Is].EqualTo(strFile))
    End Using
  End Sub

  <Test>
  Public Sub ClickOnALineSelectsItAndFillsTheColumns()
    Using objDialog As F_Main = OpenDialog()
      objDialog.TXT_Filename.Text = WriteFile("points.txt", ThreeLines)
      Assert.That(Columns(objDialog), [Is].EqualTo({"1", "10", "20", "30", "A"}))

      ' IndexOf gives 33: each CRLF line is 12 characters plus 2, so the third line starts at 28
      ' and "22" sits 5 further. The caret has no selection, and the click must widen it to the
      ' whole line before splitting.
      objDialog.TXT_Preview.Select(ThreeLines.IndexOf("22"), 0)
      CallHandler(objDialog, "TXT_Preview_MouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
      Assert.That(objDialog.TXT_Preview.SelectedText, [Is].EqualTo("3 12 22 32 C"))
      Assert.That(Columns(objDialog), [Is].EqualTo({"3", "12", "22", "32", "C"}))

      ' The same lines with LF endings; loading the file fills the columns from its first line
      ' again. The caret offset from the CRLF text still lands on the third line, since lines of
      ' 13 characters put it at 26, and 33 is 7 characters in. This shows that line bounds are
      ' found without CR as well.
      objDialog.TXT_Filename.Text = WriteFile("lf.txt", ThreeLines.Replace(vbCrLf, vbLf))
      Assert.That(Columns(objDialog), [Is].EqualTo({"1", "10", "20", "30", "A"}))
      objDialog.TXT_Preview.Select(ThreeLines.IndexOf("22"), 0)
      CallHandler(objDialog, "TXT_Preview_MouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
      Assert.That(Columns(objDialog), [Is].EqualTo({"3", "12", "22", "32", "C"}))
    End Using
  End Sub

  <Test>
  Public Sub LinesSplitOnTabSpaceSemicolonAndCommaUnlessCommaIsDecimal()
    ' Tab, space, semicolon and comma all split, and runs such as ";;", a double space or blanks
    ' at the ends give no empty fields, so 3,5 falls apart into 3 and 5. A string of separators
    ' alone yields no fields at all.
    Assert.That(F_Main.PntItem.getLineArr(" 12" & vbTab & "3,5;;4  x "), [Is].EqualTo({"12", "3", "5", "4", "x"}))
    Assert.That(F_Main.PntItem.getLineArr(" ;," & vbTab), [Is].Empty)
    My.Settings.DecimalSepIsComma = True
    ' With the decimal comma on, the comma no longer splits, so "3,5" stays one field.
    Assert.That(F_Main.PntItem.getLineArr(" 12" & vbTab & "3,5;;4  x "), [Is].EqualTo({"12", "3,5", "4", "x"}))
  End Sub

  <Test>
  Public Sub DecimalCommaBoxSplitsTheSelectedLineAgain()
    Using objDialog As F_Main = OpenDialog()
      ' Without the decimal comma the line splits into seven fields, 7, 1000, 5, 2000, 25, 3 and
      ' A, and only the first five reach the boxes. Ticking the box must split the selected line
      ' again without the file being loaded anew.
      objDialog.TXT_Filename.Text = WriteFile("points.txt", "7;1000,5;2000,25;3;A")
      Assert.That(Columns(objDialog), [Is].EqualTo({"7", "1000", "5", "2000", "25"}))
      objDialog.CHK_DecimalSepIsComma.Checked = True
      Assert.That(Columns(objDialog), [Is].EqualTo({"7", "1000,5", "2000,25", "3", "A"}))
    End Using
  End Sub

  <Test>
  Public Sub OptionsAreSavedAndShownWhenTheDialogOpensAgain()
    Using objDialog As F_Main = OpenDialog()
      ' One option of each kind is changed: column choices, attribute tags, block-name parts, the
      ' Z choice and the scale.
      objDialog.COMB_COL01.SelectedIndex = 5
      objDialog.COMB_COL05.SelectedIndex = 0
      objDialog.TXT_ATT_CODE.Text = "K"
      objDialog.TXT_ATT_ELEV.Text = "HT"
      objDialog.TXT_ATT_PNR.Text = "NO"
      objDialog.CHK_BlockName_useCode.Checked = True
      objDialog.RAD_BlockInsZ_0.Checked = True
      objDialog.TXT_BlockInsScale.Text = "2.5"
      ' The scale is checked and taken when its box loses focus, so that handler is called by hand
      ' before the dialog closes.
      CallHandler(objDialog, "TXT_BlockInsScale_LostFocus", EventArgs.Empty)
      objDialog.TXT_BlockName_Prefix.Text = "P_"
      objDialog.TXT_BlockName_Suffix.Text = "_S"
    End Using

    My.Settings.Reload()
    Using objDialog As F_Main = OpenDialog()
      Assert.That({objDialog.COMB_COL01.SelectedIndex, objDialog.COMB_COL05.SelectedIndex}, [Is].EqualTo({5, 0}))
      Assert.That({objDialog.TXT_ATT_CODE.Text, objDialog.TXT_ATT_ELEV.Text, objDialog.TXT_ATT_PNR.Text}, [Is].EqualTo({"K", "HT", "NO"}))
      Assert.That({objDialog.TXT_BlockName_Prefix.Text, objDialog.TXT_BlockName_Suffix.Text}, [Is].EqualTo({"P_", "_S"}))
      Assert.That(objDialog.CHK_BlockName_useCode.Checked AndAlso objDialog.RAD_BlockInsZ_0.Checked AndAlso Not objDialog.RAD_BlockInsZ_Elev.Checked)
      Assert.That(objDialog.TXT_BlockInsScale.Text, [Is].EqualTo("2.5"))
    End Using
  End Sub

  <Test>
  Public Sub BlockNameSampleShowsTheCodeOfTheSelectedLineOnlyWithUseCode()
    Using objDialog As F_Main = OpenDialog()
      ' With prefix P_ and suffix _S the sample is P__S while the code is left out, and becomes
      ' P_TREE_S once useCode puts TREE from the selected line between them.
      objDialog.TXT_Filename.Text = WriteFile("points.txt", "1 10 20 30 TREE")
      objDialog.TXT_BlockName_Prefix.Text = "P_"
      objDialog.TXT_BlockName_Suffix.Text = "_S"
      Assert.That(objDialog.TXT_BlockName_SampleResult.Text, [Is].EqualTo("P__S"))
      objDialog.CHK_BlockName_useCode.Checked = True
      Assert.That(objDialog.TXT_BlockName_SampleResult.Text, [Is].EqualTo("P_TREE_S"))
    End Using
  End Sub

  <Test>
  Public Sub ScaleThatIsNotPositiveIsRefused()
    Using objDialog As F_Main = OpenDialog()
      ' 0 is a number but not positive, so the LostFocus handler refuses it with one box and
      ' BlockScale stays at 1.
      objDialog.TXT_BlockInsScale.Text = "0"
      Dim colTexts As List(Of String) = CloseModalBoxes(Sub() CallHandler(objDialog, "TXT_BlockInsScale_LostFocus", EventArgs.Empty))
      Assert.That(colTexts, [Is].EqualTo({"Block scale value has to be a positive numeric value"}))
      Assert.That(My.Settings.BlockScale, [Is].EqualTo(1))
      ' The box keeps the focus, and loses it again when the dialog closes.
      objDialog.TXT_BlockInsScale.Text = "1"
    End Using
  End Sub

  <Test>
  Public Sub ScaleBoxLetsOnlyDigitsAndOneDotThrough()
    Using objDialog As F_Main = OpenDialog()
      ' Sends one key through the key handler; Handled coming back True means the key was blocked.
      Dim fnBlocked As Func(Of Char, Boolean) = Function(c)
                                                  Dim e As New KeyPressEventArgs(c)
                                                  CallHandler(objDialog, "TXT_BlockInsScale_KeyPress", e)
                                                  Return e.Handled
                                                End Function
      objDialog.TXT_BlockInsScale.Text = "1"
      ' With "1" in the box, digits, the dot and backspace (ChrW(8)) pass, while letters, commas
      ' and minus signs are blocked. Once the text holds a dot, as "1.5" does, a second dot is
      ' blocked too.
      Assert.That({"7"c, "."c, ChrW(8), "a"c, ","c, "-"c}.Select(fnBlocked), [Is].EqualTo({False, False, False, True, True, True}))
      objDialog.TXT_BlockInsScale.Text = "1.5"
      Assert.That(fnBlocked("."c))
    End Using
  End Sub

  <Test>
  Public Sub ResetPutsTheDefaultsBackAndKeepsTheFile()
    Dim strFile As String = WriteFile("points.txt", ThreeLines)
    Using objDialog As F_Main = OpenDialog()
      objDialog.TXT_Filename.Text = strFile
      ' Every kind of option is moved off its default first, the scale through LostFocus, so the
      ' reset has something to undo in each.
      objDialog.COMB_COL02.SelectedIndex = 5
      objDialog.TXT_ATT_CODE.Text = "K"
      objDialog.TXT_BlockName_Prefix.Text = "P_"
      objDialog.CHK_BlockName_useCode.Checked = True
      objDialog.RAD_BlockInsZ_0.Checked = True
      objDialog.CHK_DecimalSepIsComma.Checked = True
      objDialog.TXT_BlockInsScale.Text = "3"
      CallHandler(objDialog, "TXT_BlockInsScale_LostFocus", EventArgs.Empty)

      objDialog.CMD_ResetSettingsToDefault.PerformClick()
      Assert.That(objDialog.COMB_COL02.SelectedIndex, [Is].EqualTo(1))
      Assert.That({objDialog.TXT_ATT_CODE.Text, objDialog.TXT_BlockName_Prefix.Text, objDialog.TXT_BlockInsScale.Text}, [Is].EqualTo({"C;CODE", "", "1"}))
      Assert.That(objDialog.RAD_BlockInsZ_Elev.Checked AndAlso Not objDialog.CHK_BlockName_useCode.Checked AndAlso Not objDialog.CHK_DecimalSepIsComma.Checked)
      ' The reset covers options only: the file name in the box and the stored last file must stay
      ' as they were.
      Assert.That(objDialog.TXT_Filename.Text, [Is].EqualTo(strFile))
      Assert.That(My.Settings.FileSelect_Dialog_LastFile, [Is].EqualTo(strFile))
    End Using
  End Sub

End Class
