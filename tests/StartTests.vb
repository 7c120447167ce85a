Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

<TestFixture>
Public Class StartTests
  Inherits DialogTestBase

  ''' <summary>
  ''' Holds the working directory from before the test so that BackToOldDir can put it back.
  ''' </summary>
  Private strOldDir As String

  ' Block files are looked for in the current directory; each test starts on a new drawing.
  <SetUp>
  Public Sub NewDrawingInTestDir()
    ' NUnit runs the base class StartClean first, so TestDir already exists when it becomes the
    ' current directory here, and block files written there are found by name.
    strOldDir = Environment.CurrentDirectory
    Environment.CurrentDirectory = TestDir
    ' A fresh document gives every test an empty model space, so ModelSpace sees only what that
    ' test inserted.
    Core.Application.DocumentManager.MdiActiveDocument = New Document()
  End Sub

  <TearDown>
  Public Sub BackToOldDir()
    ' NUnit runs this before the base RemoveFiles, so the process leaves TestDir before that
    ' folder is deleted.
    Environment.CurrentDirectory = strOldDir
  End Sub

  ''' <summary>
  ''' A block file as DXF text, with an attribute definition for each tag and default text.
  ''' </summary>
  Private Sub WriteBlock(ByVal Name As String, ByVal ParamArray TagsAndDefaults() As String)
    ' In the DXF text, group 0 names the entity type, 2 gives the tag and 1 gives the default
    ' text. The ParamArray must hold tag and default pairs, or index intI + 1 goes past its end.
    Dim strDxf As String = "0" & vbCrLf & "SECTION" & vbCrLf & "2" & vbCrLf & "ENTITIES" & vbCrLf
    For intI As Integer = 0 To TagsAndDefaults.Length - 1 Step 2
      strDxf &= "0" & vbCrLf & "ATTDEF" & vbCrLf & "2" & vbCrLf & TagsAndDefaults(intI) & vbCrLf & "1" & vbCrLf & TagsAndDefaults(intI + 1) & vbCrLf
    Next
    ' The DXF text is saved under a .DWG name; for example, WriteBlock("PKT", "PNR", "-") writes
    ' PKT.DWG with one ATTDEF.
    WriteFile(Name & ".DWG", strDxf & "0" & vbCrLf & "ENDSEC" & vbCrLf & "0" & vbCrLf & "EOF" & vbCrLf)
  End Sub

  ''' <summary>
  ''' Fills in the dialog, presses START and returns the texts of the boxes that it shows.
  ''' </summary>
  Private Function Start(ByVal Points As String, ByVal Prefix As String, Optional ByVal UseCode As Boolean = False, Optional ByVal ZAtElevation As Boolean = True) As List(Of String)
    Using objDialog As F_Main = OpenDialog()
      objDialog.TXT_Filename.Text = WriteFile("points.txt", Points)
      objDialog.TXT_BlockName_Prefix.Text = Prefix
      objDialog.CHK_BlockName_useCode.Checked = UseCode
      ' Z at elevation is the default, so this box is only checked when ZAtElevation is False.
      objDialog.RAD_BlockInsZ_0.Checked = Not ZAtElevation
      ' The texts of the message boxes are returned before Using disposes the dialog.
      Return CloseModalBoxes(Sub() objDialog.CMD_START.PerformClick())
    End Using
  End Function

  ''' <summary>
  ''' Each block reference in model space: name, insert point, scale and its attributes as tag=text.
  ''' </summary>
  Private Shared Function ModelSpace() As List(Of String)
    Dim colRefs As New List(Of String)
    Dim objDb As Database = Core.Application.DocumentManager.MdiActiveDocument.Database
    Using objTrans As Transaction = objDb.TransactionManager.StartTransaction()
      Dim objBt As BlockTable = CType(objTrans.GetObject(objDb.BlockTableId, OpenMode.ForRead), BlockTable)
      ' CType fails on any model space entity that is not a block reference, so the test fails if
      ' anything else was added.
      For Each objId As ObjectId In CType(objTrans.GetObject(objBt("*MODEL_SPACE"), OpenMode.ForRead), BlockTableRecord)
        Dim objRef As BlockReference = CType(objTrans.GetObject(objId, OpenMode.ForRead), BlockReference)
        Assert.That(objRef.LayerId, [Is].EqualTo(objDb.Clayer))
        ' Position and ScaleFactors print in a form such as "(1000,2000,100.5)" and "(2,2,2)".
        Dim strRef As String = String.Join(" ", objRef.Name, objRef.Position, objRef.ScaleFactors)
        For Each objAttId As ObjectId In objRef.AttributeCollection
          Dim objAtt As AttributeReference = CType(objTrans.GetObject(objAttId, OpenMode.ForRead), AttributeReference)
          strRef &= " " & objAtt.Tag & "=" & objAtt.TextString
        Next
        colRefs.Add(strRef)
      Next
    End Using
    Return colRefs
  End Function

  <Test>
  Public Sub StartInsertsOneBlockPerPointWithItsAttributes()
    WriteBlock("PKT", "PNR", "-", "ELEV", "0.00", "CODE", "-", "NOTE", "n")
    ' With BlockScale set to 2, each reference gets scale (2,2,2). NOTE matches no field, so it
    ' keeps its default "n".
    My.Settings.BlockScale = 2
    Dim colTexts As List(Of String) = Start("1 1000.00 2000.00 100.50 TREE" & vbCrLf & "2 1010 2005 101.25 LAMP" & vbCrLf, "PKT")
    Assert.That(colTexts, [Is].EqualTo({"Blocks inserted: 2"}))
    ' The elevation is expected in the current culture's ToString form of the Z value, so the test
    ' passes with any decimal separator.
    Assert.That(ModelSpace(), [Is].EqualTo({"PKT (1000,2000,100.5) (2,2,2) PNR=1 ELEV=" & 100.5.ToString & " CODE=TREE NOTE=n",
                                             "PKT (1010,2005,101.25) (2,2,2) PNR=2 ELEV=" & 101.25.ToString & " CODE=LAMP NOTE=n"}))
  End Sub

  <Test>
  Public Sub InvalidLinesAreSkippedAndReportedByLine()
    WriteBlock("PKT", "PNR", "-")
    Dim colTexts As List(Of String) = Start("No X Y Z Code" & vbCrLf & vbCrLf & "1 10 20 30 A" & vbCrLf & "2 0 20 30 A" & vbCrLf & "3 10 20 30" & vbCrLf, "PKT")
    Assert.That(colTexts(0), [Is].EqualTo("Blocks inserted: 1"))
    Assert.That(colTexts(1), Does.Contain("Error evaluating point data in line 1:" & vbCrLf & "No X Y Z Code"))
    Assert.That(colTexts(1), Does.Contain("line 3:" & vbCrLf & "2 0 20 30 A").And.Contain("line 4:" & vbCrLf & "3 10 20 30").And.Not.Contain("line 2:"))
    Assert.That(ModelSpace(), [Is].EqualTo({"PKT (10,20,30) (1,1,1) PNR=1"}))
  End Sub

  <Test>
  Public Sub ZAtZeroKeepsTheElevationInItsAttribute()
    WriteBlock("PKT", "H", "-")
    ' The return value is ignored; only the drawing is checked.
    Start("1 10 20 30.5 A", "PKT", ZAtElevation:=False)
    ' The insert point has Z = 0, but attribute H still shows 30.5.
    Assert.That(ModelSpace(), [Is].EqualTo({"PKT (10,20,0) (1,1,1) H=" & 30.5.ToString}))
  End Sub

  <Test>
  Public Sub BlockFileIsReadOnceAndItsDefinitionReused()
    WriteBlock("PKT", "PNR", "-")
    ' The first run defines block "pkt" from PKT.DWG. After the file is deleted, the "PKT" run
    ' still inserts two points with that definition, and they keep the name "pkt".
    Start("1 10 20 30 A", "pkt")
    IO.File.Delete(IO.Path.Combine(TestDir, "PKT.DWG"))
    Dim colTexts As List(Of String) = Start("2 11 21 31 A" & vbCrLf & "3 12 22 32 A", "PKT")
    Assert.That(colTexts, [Is].EqualTo({"Blocks inserted: 2"}))
    Assert.That(ModelSpace(), [Is].EqualTo({"pkt (10,20,30) (1,1,1) PNR=1", "pkt (11,21,31) (1,1,1) PNR=2", "pkt (12,22,32) (1,1,1) PNR=3"}))
  End Sub

  <Test>
  Public Sub MissingBlockFileIsReportedAndNothingInserted()
    Dim colTexts As List(Of String) = Start("1 10 20 30 A", "PKT")
    Assert.That(colTexts(0), [Is].EqualTo("Blocks inserted: 0"))
    ' Both the missing file and the failed insert are reported in one message, after the count
    ' box.
    Assert.That(colTexts(1), Does.StartWith("File does not exist ('PKT')").And.Contain("Error inserting Block 'PKT'"))
    Assert.That(ModelSpace(), [Is].Empty)
  End Sub

  <Test>
  Public Sub CodeIsRequiredWhenItIsPartOfTheBlockName()
    WriteBlock("P_TREE", "C", "-")
    Dim colTexts As List(Of String) = Start("1 10 20 30 TREE" & vbCrLf & "2 11 21 31", "P_", UseCode:=True)
    Assert.That(colTexts(1), Does.StartWith("Error evaluating point data in line 2:"))
    Assert.That(ModelSpace(), [Is].EqualTo({"P_TREE (10,20,30) (1,1,1) C=TREE"}))
  End Sub

  <Test>
  Public Sub LinesEndingInLfAloneAreReadOneByOne()
    WriteBlock("PKT", "PNR", "-")
    ' Points separated only by vbLf still give two separate points.
    Assert.That(Start("1 10 20 30 A" & vbLf & "2 11 21 31 B" & vbLf, "PKT"), [Is].EqualTo({"Blocks inserted: 2"}))
    Assert.That(ModelSpace(), [Is].EqualTo({"PKT (10,20,30) (1,1,1) PNR=1", "PKT (11,21,31) (1,1,1) PNR=2"}))
  End Sub

  <Test>
  Public Sub ConstantAttributeGetsNoReference()
    ' Group 70 with value 2 marks the KIND ATTDEF as constant, so the reference only carries PNR.
    WriteFile("PKT.DWG", String.Join(vbCrLf, "0", "ATTDEF", "2", "PNR", "1", "-", "0", "ATTDEF", "2", "KIND", "1", "survey", "70", "2", "0", "EOF", ""))
    Start("1 10 20 30 A", "PKT")
    Assert.That(ModelSpace(), [Is].EqualTo({"PKT (10,20,30) (1,1,1) PNR=1"}))
  End Sub

  <Test>
  Public Sub NothingIsInsertedWithoutAFileOrValidPoints()
    Using objDialog As F_Main = OpenDialog()
      objDialog.TXT_Filename.Text = IO.Path.Combine(TestDir, "missing.txt")
      ' A missing points file shows only the read error, with no count box.
      Assert.That(CloseModalBoxes(Sub() objDialog.CMD_START.PerformClick()).Single, Does.StartWith("Error reading file '" & objDialog.TXT_Filename.Text & "' - File does not exist"))
    End Using
    ' A file with no valid line gives one message only, and model space stays empty.
    Assert.That(Start("x y z", "PKT").Single, Does.Contain("No valid points found"))
    Assert.That(ModelSpace(), [Is].Empty)
  End Sub

End Class
