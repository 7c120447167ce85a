' Imports an ASCII point file into the active AutoCAD drawing, placing one block reference per
' valid line and filling its attributes. Form events keep My.Settings in step with the controls,
' and the file path drives a text preview, a per-column split of the clicked line and a sample
' block name. PntItem turns one line into PNR, X, Y, Z and CODE using the five column combo boxes.
' CMD_START_Click reads the file, parses and checks every line, then inserts blocks inside one
' document lock and transaction. Messages are collected through TORTERIOMessaging and shown only
' when this run logged an error.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.ApplicationServices

Imports System.IO
Imports TORTERIO.TORTERIOTools

''' <summary>
''' Main import form. It reads its settings in F_Main_Load and writes them back from each control's
''' change event, so the stored values are what the import and preview code later read.
''' </summary>
Public Class F_Main

    ''' <summary>
    ''' Stays True while F_Main_Load copies settings into the controls, so the CheckedChanged
    ''' handlers that test it do not save half-loaded values. CMD_ResetSettingsToDefault_Click sets
    ''' it True again before it reloads.
    ''' </summary>
    Private pIsInitializing As Boolean = True

    ''' <summary>
    ''' Guards TXT_BlockInsScale_LostFocus against running again while its own warning box holds
    ''' focus.
    ''' </summary>
    Private BlockInsScaleLostFocus_MsgBox_Active As Boolean = False

    Private Sub F_Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Restores the last file only if it still exists. Setting the text raises
        ' TXT_Filename_TextChanged, so the preview fills during load.
        If My.Computer.FileSystem.FileExists(My.Settings.FileSelect_Dialog_LastFile) Then
            Me.TXT_Filename.Text = My.Settings.FileSelect_Dialog_LastFile
        End If

        ' A combo index is a value type that PntItem's constructor decodes: 0 PNR, 1 X, 2 Y, 3 Z,
        ' 4 CODE, 5 none. Each assignment raises the unguarded SelectedIndexChanged handler, which
        ' saves the same value back.
        Me.COMB_COL01.SelectedIndex = My.Settings.ColumnTypeIndex_COL01
        Me.COMB_COL02.SelectedIndex = My.Settings.ColumnTypeIndex_COL02
        Me.COMB_COL03.SelectedIndex = My.Settings.ColumnTypeIndex_COL03
        Me.COMB_COL04.SelectedIndex = My.Settings.ColumnTypeIndex_COL04
        Me.COMB_COL05.SelectedIndex = My.Settings.ColumnTypeIndex_COL05

        Me.TXT_ATT_CODE.Text = My.Settings.AttTag_CODE
        Me.TXT_ATT_ELEV.Text = My.Settings.AttTag_ELEV
        Me.TXT_ATT_PNR.Text = My.Settings.AttTag_PNR

        Me.TXT_BlockName_Prefix.Text = My.Settings.BlockName_Prefix
        Me.TXT_BlockName_Suffix.Text = My.Settings.BlockName_Suffix
        Me.CHK_BlockName_useCode.Checked = My.Settings.BlockName_UseCode

        ' Shown with a dot decimal so the text fits the KeyPress filter, which accepts only digits
        ' and one dot, and Val, which reads only a dot as a decimal sign.
        Me.TXT_BlockInsScale.Text = My.Settings.BlockScale.ToString.Replace(",", ".")

        If My.Settings.BlockInsertZ_atElev Then
            Me.RAD_BlockInsZ_Elev.Checked = True
        Else
            Me.RAD_BlockInsZ_0.Checked = True
        End If

        If My.Settings.DecimalSepIsComma Then
            Me.CHK_DecimalSepIsComma.Checked = True
        Else
            Me.CHK_DecimalSepIsComma.Checked = False
        End If

        ' From here on, user changes to guarded controls are saved.
        pIsInitializing = False

    End Sub

    ''' <summary>
    ''' Opens a file dialog started at the current path and stores the chosen file's extension as
    ''' the default for the next dialog.
    ''' </summary>
    Private Sub CMD_Filename_Select_Click(sender As Object, e As EventArgs) Handles CMD_Filename_Select.Click

        Dim objOFd As New OpenFileDialog

        objOFd.CheckFileExists = True
        objOFd.CheckPathExists = True
        objOFd.Multiselect = False
        objOFd.Title = My.Application.Info.AssemblyName & " - Select ASCII-File"
        objOFd.Filter = "TXT-Files (*.txt)|*.txt|ASC-Files (*.asc)|*.asc|XYZ-Files (*.xyz)|*.xyz|CSV-Files (*.csv)|*.csv|PRN-Files (*.prn)|*.prn|All Files (*.*)|*.*"
        ' The stored value is the extension without its dot, as written further down.
        objOFd.DefaultExt = My.Settings.FileSelect_Dialog_Filetypefilter
        objOFd.FileName = ""

        Dim strFile As String
        strFile = Me.TXT_Filename.Text.Trim

        '## try to set filename in dialog
        If strFile.Trim.Length > 0 Then
            ' GetFileInfo also works for a path that does not exist, so DirectoryName can still
            ' seed the dialog when only the folder exists.
            Dim objFi As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(strFile)
            If My.Computer.FileSystem.FileExists(strFile) Then

                objOFd.InitialDirectory = objFi.DirectoryName
                objOFd.FileName = objFi.Name
            Else
                If My.Computer.FileSystem.DirectoryExists(objFi.DirectoryName) Then

                    objOFd.InitialDirectory = objFi.DirectoryName
                    objOFd.FileName = ""
                Else
                    ' Fallback folder used when neither the file nor its folder exists.
                    objOFd.InitialDirectory = "C:\"
                    objOFd.FileName = ""
                End If
            End If
        End If


        '## show dialog and check result
        If objOFd.ShowDialog = Windows.Forms.DialogResult.OK Then
            If My.Computer.FileSystem.FileExists(objOFd.FileName) Then

                ' Raises TXT_Filename_TextChanged, which rebuilds the preview and saves the path
                ' as the last file.
                Me.TXT_Filename.Text = objOFd.FileName

                ' For example "C:\data\pts.csv" stores "csv".
                My.Settings.FileSelect_Dialog_Filetypefilter = My.Computer.FileSystem.GetFileInfo(objOFd.FileName).Extension.Replace(".", "")
                My.Settings.Save()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Every edit of the path, whether typed or set in code, refreshes both previews.
    ''' </summary>
    Private Sub TXT_Filename_TextChanged(sender As Object, e As EventArgs) Handles TXT_Filename.TextChanged

        doFilePreview()

    End Sub

    ''' <summary>
    ''' Loads the whole file into TXT_Preview, then refreshes the column preview. A missing file
    ''' leaves the old preview text in place.
    ''' </summary>
    Private Sub doFilePreview()

        If My.Computer.FileSystem.FileExists(Me.TXT_Filename.Text.Trim) Then

            Dim objFi As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(Me.TXT_Filename.Text.Trim)
            ' Files over 20,000,000 bytes get a notice instead of content, and the last-file
            ' setting is not updated.
            If objFi.Length > 20000000 Then
                Me.TXT_Preview.Text = "File to large for preview"
            Else

                Try
                    ' Layout is held off while the large text is appended, and the caret is moved
                    ' back to the start.
                    Me.TXT_Preview.SuspendLayout()
                    Me.TXT_Preview.Clear()
                    ' The first Replace turns CR+LF into LF and the second turns every LF into
                    ' CR+LF, so files with bare LF also get one visible line per point:
                    ' "a\nb\r\nc" becomes "a\r\nb\r\nc".
                    Me.TXT_Preview.AppendText(My.Computer.FileSystem.ReadAllText(objFi.FullName).Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf))
                    Me.TXT_Preview.Select(0, 0)
                    Me.TXT_Preview.ScrollToCaret()
                    Me.TXT_Preview.ResumeLayout()

                    ' Saved only after a successful read, so a bad path is not remembered.
                    My.Settings.FileSelect_Dialog_LastFile = Me.TXT_Filename.Text.Trim
                    My.Settings.Save()

                Catch ex As Exception
                    TORTERIOTools.TORTERIOMessaging.MessageAdd("Error reading file '" & objFi.FullName & "'.", "TORTERIO.PntImport.F_Main.doFilePreview", ex, TORTERIOMessaging.MsgTypes.All, True, Nothing)
                End Try
            End If

        End If

        ' Called even when nothing was loaded, so the column boxes match the preview's current
        ' line.
        doLinePreview()

    End Sub

    ''' <summary>
    ''' Splits the preview line at the caret with the same splitter the import uses, and shows up to
    ''' its first five fields in TXT_COL01 to TXT_COL05.
    ''' </summary>
    Private Sub doLinePreview()

        '## reset preview
        Me.TXT_COL01.Text = ""
        Me.TXT_COL02.Text = ""
        Me.TXT_COL03.Text = ""
        Me.TXT_COL04.Text = ""
        Me.TXT_COL05.Text = ""

        '-------------------------------
        '## get active line
        Dim intLineIndex As Integer = getPreviewLineIndex(Me.TXT_Preview.GetFirstCharIndexOfCurrentLine())

        ' Takes the current line's piece by the index from getPreviewLineIndex, which counts the
        ' same CR characters that end each piece.
        Dim strLine As String = Me.TXT_Preview.Text.Split(vbCrLf)(intLineIndex)

        '-------------------------------
        '## make array
        Dim strLineArr() As String = PntItem.getLineArr(strLine)

        '-------------------------------
        '## fill values
        If strLineArr.GetUpperBound(0) >= 0 Then Me.TXT_COL01.Text = strLineArr(0)
        ' Lines with fewer fields leave the later boxes empty. Fields after the fifth are never
        ' shown, just as PntItem ignores them.
        If strLineArr.GetUpperBound(0) >= 1 Then Me.TXT_COL02.Text = strLineArr(1)
        If strLineArr.GetUpperBound(0) >= 2 Then Me.TXT_COL03.Text = strLineArr(2)
        If strLineArr.GetUpperBound(0) >= 3 Then Me.TXT_COL04.Text = strLineArr(3)
        If strLineArr.GetUpperBound(0) >= 4 Then Me.TXT_COL05.Text = strLineArr(4)

    End Sub

    ' The index of the preview line that starts at CharIndex, counted from the line breaks before
    ' it, picks the same line out of Text.Split as on Windows. Mono's GetLineFromCharIndex counts
    ' lines from 1.
    Private Function getPreviewLineIndex(ByVal CharIndex As Integer) As Integer
        ' For "a\r\nb\r\nc" the line "c" starts at index 6. "a\r\nb\r\n" splits on CR into three
        ' pieces, giving index 2.
        Return Me.TXT_Preview.Text.Substring(0, CharIndex).Split(vbCr).Length - 1
    End Function

    ''' <summary>
    ''' Runs the import in three gated stages: read the file, parse and check the lines, then insert
    ''' the blocks. Each stage runs only if SUCCESS is still True.
    ''' </summary>
    Private Sub CMD_START_Click(sender As Object, e As EventArgs) Handles CMD_START.Click

        '## Pre-Init
        Dim lngLastMsgID As Long = TORTERIO.TORTERIOTools.TORTERIOMessaging.MessagesLastID(TORTERIOMessaging.MsgTypes.All)
        '################################################
        '## Message handling, check for errors - Start
        '################################################

        '#########################################################################
        '## read file
        Dim SUCCESS As Boolean = True
        Dim strFile As String = Nothing
        Dim strFileLines() As String = Nothing

        If SUCCESS Then
            Try

                strFile = Me.TXT_Filename.Text.Trim
                If My.Computer.FileSystem.FileExists(strFile) Then
                    ' The file is split on CR+LF or LF and blank lines are dropped, so intLinecount
                    ' counts non-empty lines, not line numbers in the file.
                    strFileLines = My.Computer.FileSystem.ReadAllText(strFile).Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)

                    ' With RemoveEmptyEntries an empty or all-blank file gives an upper bound of
                    ' -1, which lands in the error branch.
                    If strFileLines IsNot Nothing AndAlso Not strFileLines.GetUpperBound(0) < 0 Then
                        '## ok (min. 1 line?)
                    Else
                        TORTERIOMessaging.MessageAdd("Unknown error reading file '" & strFile & "', seems to have no point-lines, function cancelled.", "TORTERIO.PntImport.F_Main.CMD_START_Click", Nothing, TORTERIOMessaging.MsgTypes.All, False, Nothing)
                        SUCCESS = False
                    End If

                Else
                    TORTERIOMessaging.MessageAdd("Error reading file '" & strFile & "' - File does not exist, function cancelled.", "TORTERIO.PntImport.F_Main.CMD_START_Click", Nothing, TORTERIOMessaging.MsgTypes.All, False, Nothing)
                    SUCCESS = False
                End If

            Catch ex As Exception
                TORTERIOMessaging.MessageAdd("Unknown error reading file '" & strFile & "', function cancelled.", "TORTERIO.PntImport.F_Main.CMD_START_Click", ex, TORTERIOMessaging.MsgTypes.All, False, Nothing)
                SUCCESS = False
            End Try
        End If


        '#########################################################################
        '## parse lines
        Dim colPoints As List(Of PntItem) = Nothing

        If SUCCESS Then

            ' Column N of each line is read as the value type chosen in combo N.
            colPoints = New List(Of PntItem)
            '----------------------------------------------------
            '## translate column-index to valuetype-index
            Dim arrValueTypeIndexes As Integer() = {Me.COMB_COL01.SelectedIndex, _
                                                    Me.COMB_COL02.SelectedIndex, _
                                                    Me.COMB_COL03.SelectedIndex, _
                                                    Me.COMB_COL04.SelectedIndex, _
                                                    Me.COMB_COL05.SelectedIndex}

            '----------------------------------------------------
            '## if PNR-column is present in ALL lines 
            '## OR, if CODE is used for blocknaming, then make it a mandatory value in line-check
            Dim intLinecount As Integer = 0
            ' PNR is required on a line only when some column is mapped to PNR.
            Dim boolPNR_isMandatory As Boolean = arrValueTypeIndexes.Contains(0)
            ' CODE is required when a column is mapped to it or when block names use CODE, because
            ' a blank code would give a name of prefix and suffix only.
            Dim boolCODE_isMandatory As Boolean = arrValueTypeIndexes.Contains(4) OrElse Me.CHK_BlockName_useCode.Checked

            '----------------------------------------------------
            '## go through lines
            For Each strLine As String In strFileLines
                intLinecount += 1

                '## create new pntitem from line
                Dim objPntItem As New PntItem(strLine, arrValueTypeIndexes)

                ' An invalid line is reported and skipped, and the loop goes on. The import stops
                ' only if no line at all passes.
                If objPntItem.isValid(boolPNR_isMandatory, boolCODE_isMandatory) Then
                    colPoints.Add(objPntItem)
                Else
                    TORTERIOMessaging.MessageAdd("Error evaluating point data in line " & intLinecount.ToString & ":" & vbCrLf & strLine, "TORTERIO.PntImport.F_Main.CMD_START_Click", Nothing, TORTERIOMessaging.MsgTypes.All, False, Nothing)
                End If
            Next strLine

            If colPoints.Count <= 0 Then
                TORTERIOMessaging.MessageAdd("No valid points found in file '" & strFile & "', function cancelled.", "TORTERIO.PntImport.F_Main.CMD_START_Click", Nothing, TORTERIOMessaging.MsgTypes.All, False, Nothing)
                SUCCESS = False
            End If

        End If

        '#########################################################################
        '## DWG aktiv?
        If SUCCESS Then
            Dim objActiveDoc As Autodesk.AutoCAD.ApplicationServices.Document = Nothing
            Dim objDocLock As DocumentLock = Nothing
            Dim objTrans As Transaction = Nothing
            Try

                ' Only the active drawing is used. With no open drawing the else branch logs a
                ' message and stops.
                objActiveDoc = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument

                If objActiveDoc IsNot Nothing AndAlso objActiveDoc.Database IsNot Nothing Then

                    ' The lock lets this form event write to the drawing. The Finally block
                    ' disposes the transaction before the lock, and a transaction disposed without
                    ' Commit is rolled back, so an exception here keeps no block.
                    objDocLock = objActiveDoc.LockDocument()
                    objTrans = objActiveDoc.Database.TransactionManager.StartTransaction()

                    Dim objDb As Database = objActiveDoc.Database
                    Dim objModelSpace As BlockTableRecord
                    objModelSpace = AppLoad.TORTERIOAcToolsLocal.getModelSpace(objTrans, objDb, OpenMode.ForWrite)

                    ' Every block goes on the drawing's current layer.
                    Dim objLayerId As ObjectId = objActiveDoc.Database.Clayer

                    Dim intInsCounter As Integer = 0


                    '###################################################
                    '## insert Blocks
                    For Each objP As PntItem In colPoints

                        '## strBlockname
                        Dim strBlockName As String = (My.Settings.BlockName_Prefix & objP.CODE & My.Settings.BlockName_Suffix).Trim
                        If My.Settings.BlockName_UseCode = False Then
                            strBlockName = (My.Settings.BlockName_Prefix & My.Settings.BlockName_Suffix).Trim
                        End If

                        '## insert point Z
                        Dim Pntz As Double = 0
                        ' Z is the point's elevation only when that option is set, otherwise 0.
                        If My.Settings.BlockInsertZ_atElev Then
                            Pntz = objP.Z
                        End If
                        Dim Pnt0 As New Point3d(objP.X, objP.Y, Pntz)

                        '## set scale to "default" value (=1)
                        Dim objScale As New Scale3d(1, 1, 1)

                        '## override scale from settings?
                        If My.Settings.BlockScale > 0 Then

                            '## scale
                            Dim OverrideScaleFactor As Double = My.Settings.BlockScale
                            objScale = New Scale3d(OverrideScaleFactor, OverrideScaleFactor, OverrideScaleFactor)
                        End If

                        Dim dblRotation As Double = 0

                        ' An invalid ObjectId back from this call marks a failed insert.
                        Dim objBlockRefId As ObjectId = AppLoad.TORTERIOAcToolsLocal.BlockRefInsert(objTrans, objModelSpace, strBlockName _
                                                                                           , strBlockName, Pnt0 _
                                                                                           , objLayerId, objScale _
                                                                                           , dblRotation, True _
                                                                                           , TORTERIOMessaging.MsgTypes.All)

                        If objBlockRefId.IsValid Then

                            ' Counts only inserts that returned a valid ID, so the final total
                            ' leaves out failed blocks.
                            intInsCounter += 1

                            ' Attribute references are opened for read and upgraded to write only
                            ' when one is changed.
                            Dim objBr As BlockReference = TryCast(objTrans.GetObject(objBlockRefId, OpenMode.ForRead), BlockReference)

                            If objBr IsNot Nothing AndAlso objBr.AttributeCollection IsNot Nothing Then

                                For Each objAttRefId As ObjectId In objBr.AttributeCollection

                                    '## get Tag
                                    Dim objAttRef As AttributeReference = TryCast(objTrans.GetObject(objAttRefId, OpenMode.ForRead), AttributeReference)

                                    If objAttRef IsNot Nothing Then

                                        ' The tag is upper-cased and trimmed, but the tag boxes
                                        ' are compared as typed, so their entries must be upper
                                        ' case to match.
                                        Dim strTag As String = objAttRef.Tag.ToUpper.Trim

                                        ' Each tag box may hold several tags separated by
                                        ' semicolons. Wrapping both sides in ";" matches whole
                                        ' tags only: "CODE;KZ" becomes ";CODE;KZ;", which contains
                                        ' ";KZ;" but not ";K;". The first box that matches wins,
                                        ' in the order CODE, ELEV, PNR.
                                        If (";" & Me.TXT_ATT_CODE.Text & ";").Contains(";" & strTag & ";") Then
                                            ' CODE and PNR attributes keep their default text when
                                            ' the line had no such column. ELEV is always written,
                                            ' with 0 when no Z column is mapped.
                                            If objP.CODE IsNot Nothing Then
                                                If Not objAttRef.IsWriteEnabled Then
                                                    objAttRef.UpgradeOpen()
                                                End If
                                                objAttRef.TextString = objP.CODE
                                            End If
                                        ElseIf (";" & Me.TXT_ATT_ELEV.Text & ";").Contains(";" & strTag & ";") Then
                                            If Not objAttRef.IsWriteEnabled Then
                                                objAttRef.UpgradeOpen()
                                            End If
                                            ' Double.ToString follows the current culture, so the
                                            ' decimal sign may be a comma.
                                            objAttRef.TextString = objP.Z.ToString
                                        ElseIf (";" & Me.TXT_ATT_PNR.Text & ";").Contains(";" & strTag & ";") Then
                                            If objP.PNR IsNot Nothing Then
                                                If Not objAttRef.IsWriteEnabled Then
                                                    objAttRef.UpgradeOpen()
                                                End If
                                                objAttRef.TextString = objP.PNR
                                            End If
                                        End If
                                    End If
                                Next
                            End If

                        Else
                            TORTERIOMessaging.MessageAdd("Error inserting Block '" & strBlockName & "', function cancelled. Original Point-Line: " & vbCrLf & objP.SourceStr, "TORTERIO.PntImport.F_Main.CMD_START_Click", Nothing, TORTERIOMessaging.MsgTypes.All, False, Nothing)
                        End If

                    Next

                    ' All inserts and attribute edits are committed together, after the last
                    ' point.
                    objTrans.Commit()


                    MsgBox("Blocks inserted: " & intInsCounter.ToString, MsgBoxStyle.OkOnly)

                Else
                    TORTERIOMessaging.MessageAdd("No DWG File current, function cancelled.", "TORTERIO.PntImport.F_Main.CMD_START_Click", Nothing, TORTERIOMessaging.MsgTypes.All, False, Nothing)
                    SUCCESS = False
                End If

            Catch ex As Exception
                TORTERIOMessaging.MessageAdd("Unknown error occured during impoort, function cancelled.", "TORTERIO.PntImport.F_Main.CMD_START_Click", ex, TORTERIOMessaging.MsgTypes.All, False, Nothing)
                SUCCESS = False
            Finally
                If objTrans IsNot Nothing Then
                    objTrans.Dispose()
                    objTrans = Nothing
                End If
                If objDocLock IsNot Nothing Then
                    objDocLock.Dispose()
                    objDocLock = Nothing
                End If
            End Try
        End If

        '## Post-Finish
        If TORTERIOMessaging.MessagesErrOccured(lngLastMsgID) Then
            ' Shows only the messages logged since the snapshot taken at the start, and only when
            ' one of them is an error.
            TORTERIOMessaging.MessagesShow(lngLastMsgID, TORTERIOMessaging.MsgTypes.All, Nothing, False, False)
        End If

    End Sub

    ''' <summary>
    ''' One handler for all five column combos. The sender's name picks the setting to store, and
    ''' the sample block name is rebuilt because the CODE column may have moved.
    ''' </summary>
    Private Sub COMB_COL01_SelectedIndexChanged(sender As Object, e As EventArgs) Handles COMB_COL01.SelectedIndexChanged, COMB_COL02.SelectedIndexChanged, COMB_COL03.SelectedIndexChanged, COMB_COL04.SelectedIndexChanged, COMB_COL05.SelectedIndexChanged

        Dim objCOMB As ComboBox = CType(sender, ComboBox)

        Select Case objCOMB.Name
            Case Me.COMB_COL01.Name : My.Settings.ColumnTypeIndex_COL01 = objCOMB.SelectedIndex
            Case Me.COMB_COL02.Name : My.Settings.ColumnTypeIndex_COL02 = objCOMB.SelectedIndex
            Case Me.COMB_COL03.Name : My.Settings.ColumnTypeIndex_COL03 = objCOMB.SelectedIndex
            Case Me.COMB_COL04.Name : My.Settings.ColumnTypeIndex_COL04 = objCOMB.SelectedIndex
            Case Me.COMB_COL05.Name : My.Settings.ColumnTypeIndex_COL05 = objCOMB.SelectedIndex
        End Select
        My.Settings.Save()

        updateBlockNamePreview()

    End Sub

    ''' <summary>
    ''' Saves the trimmed tag lists. The import reads the text boxes directly, so it does not depend
    ''' on this save.
    ''' </summary>
    Private Sub TXT_ATT_xxx_TextChanged(sender As Object, e As EventArgs) Handles TXT_ATT_CODE.TextChanged, TXT_ATT_ELEV.TextChanged, TXT_ATT_PNR.TextChanged
        Dim objTXT As TextBox = CType(sender, TextBox)
        Select Case objTXT.Name
            Case TXT_ATT_CODE.Name : My.Settings.AttTag_CODE = objTXT.Text.Trim
            Case TXT_ATT_ELEV.Name : My.Settings.AttTag_ELEV = objTXT.Text.Trim
            Case TXT_ATT_PNR.Name : My.Settings.AttTag_PNR = objTXT.Text.Trim
        End Select
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' The settings saved here are the ones used for naming at insert time.
    ''' </summary>
    Private Sub TXT_BlockName_Prefix_TextChanged(sender As Object, e As EventArgs) Handles TXT_BlockName_Prefix.TextChanged
        My.Settings.BlockName_Prefix = Me.TXT_BlockName_Prefix.Text.Trim
        My.Settings.Save()
        updateBlockNamePreview()
    End Sub

    Private Sub TXT_BlockName_Suffix_TextChanged(sender As Object, e As EventArgs) Handles TXT_BlockName_Suffix.TextChanged
        My.Settings.BlockName_Suffix = Me.TXT_BlockName_Suffix.Text.Trim
        My.Settings.Save()
        updateBlockNamePreview()
    End Sub

    Private Sub CHK_BlockName_useCode_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_BlockName_useCode.CheckedChanged
        ' Checked changes while the form loads are not saved.
        If Not pIsInitializing Then
            My.Settings.BlockName_UseCode = Me.CHK_BlockName_useCode.Checked
            My.Settings.Save()
            updateBlockNamePreview()
        End If
    End Sub

    ''' <summary>
    ''' Builds prefix, sample code and suffix as the insert would. Unlike the insert it does not
    ''' trim the result.
    ''' </summary>
    Private Sub updateBlockNamePreview()

        Dim strNewString As String = ""

        strNewString &= My.Settings.BlockName_Prefix

        If CHK_BlockName_useCode.Checked Then
            strNewString &= getSampleCodeStr()
        End If

        strNewString &= My.Settings.BlockName_Suffix

        ' The text box is only rewritten when the text differs, which avoids needless repaints on
        ' each click.
        If strNewString <> Me.TXT_BlockName_SampleResult.Text Then
            Me.TXT_BlockName_SampleResult.Text = strNewString
            Me.TXT_BlockName_SampleResult.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Gets the CODE of the current preview line. If a point was built but no column is mapped to
    ''' CODE, the result is Nothing and appends as empty.
    ''' </summary>
    Private Function getSampleCodeStr() As String

        Dim strCode As String = "<CODE>"

        '## get PntItem from currently selected line/point
        Dim objP As PntItem = getPntItemFromCurrentPreviewLine()
        If objP IsNot Nothing Then
            strCode = objP.CODE
        Else
            ' Only reached when the current line could not be parsed.
            strCode = "<CODE not evaluated>"
        End If

        Return strCode
    End Function

    ''' <summary>
    ''' Builds a PntItem from the preview line at the caret with the current column mapping. Any
    ''' exception gives Nothing, which getSampleCodeStr turns into a placeholder.
    ''' </summary>
    Private Function getPntItemFromCurrentPreviewLine() As PntItem

        Dim objPntItem As PntItem = Nothing

        Try
            '-------------------------------
            '## get active line
            Dim intLineIndex As Integer = getPreviewLineIndex(Me.TXT_Preview.GetFirstCharIndexOfCurrentLine())
            Dim strLine As String = Me.TXT_Preview.Text.Split(vbCrLf)(intLineIndex)

            Dim arrValueTypeIndexes As Integer() = {Me.COMB_COL01.SelectedIndex, _
                                                    Me.COMB_COL02.SelectedIndex, _
                                                    Me.COMB_COL03.SelectedIndex, _
                                                    Me.COMB_COL04.SelectedIndex, _
                                                    Me.COMB_COL05.SelectedIndex}

            objPntItem = New PntItem(strLine, arrValueTypeIndexes)

        Catch ex As Exception
            objPntItem = Nothing
        End Try

        Return objPntItem

    End Function

    ''' <summary>
    ''' After a click, the whole clicked line is selected from its first character for the length of
    ''' its split piece, then both line previews are refreshed.
    ''' </summary>
    Private Sub TXT_Preview_MouseClick(sender As Object, e As MouseEventArgs) Handles TXT_Preview.MouseClick

        '## BUG in textbox: click to, it does not mark the whole line and skips the last line...
        '## This routine here should workaround this bug.


        Dim intPrevCaretIndex As Integer = Me.TXT_Preview.GetFirstCharIndexOfCurrentLine()
        Dim intLineIndex As Integer = getPreviewLineIndex(intPrevCaretIndex)

        Dim strLine As String = Me.TXT_Preview.Text.Split(vbCrLf)(intLineIndex)

        Me.TXT_Preview.SelectionStart = intPrevCaretIndex
        Me.TXT_Preview.SelectionLength = strLine.Length
        Me.TXT_Preview.Refresh()

        '## update block name sample
        updateBlockNamePreview()

        '## and only line-stuff
        doLinePreview()

    End Sub

    ''' <summary>
    ''' The two radio buttons write the same setting. Whichever event fires last while switching
    ''' leaves it matching the checked button.
    ''' </summary>
    Private Sub RAD_BlockInsZ_0_CheckedChanged(sender As Object, e As EventArgs) Handles RAD_BlockInsZ_0.CheckedChanged
        If Not pIsInitializing Then
            My.Settings.BlockInsertZ_atElev = Not Me.RAD_BlockInsZ_0.Checked
            My.Settings.Save()
        End If
    End Sub

    Private Sub RAD_BlockInsZ_Elev_CheckedChanged(sender As Object, e As EventArgs) Handles RAD_BlockInsZ_Elev.CheckedChanged
        If Not pIsInitializing Then
            My.Settings.BlockInsertZ_atElev = Me.RAD_BlockInsZ_Elev.Checked
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Lets through digits, backspace and one dot. Any other key is marked handled, so it is
    ''' dropped.
    ''' </summary>
    Private Sub TXT_BlockInsScale_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TXT_BlockInsScale.KeyPress

        If ("0123456789" & vbBack).Contains(e.KeyChar) Then
        ElseIf e.KeyChar = vbBack Then
        ElseIf e.KeyChar = "." AndAlso Not Me.TXT_BlockInsScale.Text.Contains(".") Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' A value that Val reads as above zero is stored. Val reads the leading number only, so "2.5x"
    ''' stores 2.5 and "" gives 0.
    ''' </summary>
    Private Sub TXT_BlockInsScale_LostFocus(sender As System.Object, e As System.EventArgs) Handles TXT_BlockInsScale.LostFocus
        ' Focus can leave as the form closes. By then there is no form to warn from.
        If Me.IsDisposed Then Exit Sub
        '----------------------------
        '## do not change anything
        If BlockInsScaleLostFocus_MsgBox_Active Then Exit Sub
        '----------------------------

        If Val(Me.TXT_BlockInsScale.Text) > 0 Then
            '## OK, store value
            My.Settings.BlockScale = Val(Me.TXT_BlockInsScale.Text)
            My.Settings.Save()

        Else
            ' The message box takes focus and raises LostFocus again. The flag makes that nested
            ' call return at once, and focus then goes back to the box.
            BlockInsScaleLostFocus_MsgBox_Active = True
            MsgBox("Block scale value has to be a positive numeric value", MsgBoxStyle.Exclamation)
            Me.TXT_BlockInsScale.Focus()
            BlockInsScaleLostFocus_MsgBox_Active = False
        End If

    End Sub

    Private Sub CMD_ResetSettingsToDefault_Click(sender As System.Object, e As System.EventArgs) Handles CMD_ResetSettingsToDefault.Click

        ' Resets every setting to its default but keeps the current path, so the preview survives
        ' the reload.
        My.Settings.Reset()
        My.Settings.FileSelect_Dialog_LastFile = Me.TXT_Filename.Text
        My.Settings.Save()

        '## refresh form to read new default values
        '## prevent load-start-process calls
        pIsInitializing = True

        ' Load sets pIsInitializing back to False when done. Its text assignments still raise the
        ' unguarded TextChanged handlers, which save the default values again.
        F_Main_Load(Nothing, Nothing)

        Me.Refresh()

    End Sub

    ''' <summary>
    ''' The decimal setting changes how getLineArr splits lines, so both previews are rebuilt.
    ''' </summary>
    Private Sub CHK_DecimalSepIsComma_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_DecimalSepIsComma.CheckedChanged
        If Not pIsInitializing Then
            My.Settings.DecimalSepIsComma = Me.CHK_DecimalSepIsComma.Checked
            My.Settings.Save()

            updateBlockNamePreview()
            doLinePreview()
        End If
    End Sub

    '===========================================================
    '===========================================================
    '===========================================================
    '===========================================================
    '===========================================================

    Friend Class PntItem

        Private pPNR As String
        Private pX As Double
        Private pY As Double
        Private pZ As Double
        Private pCODE As String

        ''' <summary>
        ''' The trimmed line, kept for error messages about this point.
        ''' </summary>
        Private pSourceStr As String

        ''' <summary>
        ''' Reads up to five fields of the line. Field i is assigned by ValueTypeIndizes(i), which
        ''' must have at least five entries. Missing fields leave defaults, and when two columns
        ''' share a type the later one wins.
        ''' </summary>
        Friend Sub New(ByVal LineStr As String, ByVal ValueTypeIndizes() As Integer)

            pSourceStr = LineStr.Trim
            Dim arrVals() As String = getLineArr(LineStr)

            For intI As Integer = 0 To 4
                If Not arrVals.GetUpperBound(0) < intI Then

                    Select Case ValueTypeIndizes(intI)
                        Case 0 : pPNR = arrVals(intI).Trim
                        ' A comma becomes a dot because Val only knows the dot: "12,5" gives 12.5.
                        ' Val stops at the first character it cannot read, so "abc" gives 0.
                        Case 1 : pX = Val(arrVals(intI).Replace(",", "."))
                        Case 2 : pY = Val(arrVals(intI).Replace(",", "."))
                        Case 3 : pZ = Val(arrVals(intI).Replace(",", "."))
                        Case 4 : pCODE = arrVals(intI).Trim

                        Case 5
                            '#################################
                            '## <none>, value is skipped.
                    End Select

                End If
            Next

        End Sub

        Public ReadOnly Property PNR As String
            Get
                Return pPNR
            End Get
        End Property

        Public ReadOnly Property X As Double
            Get
                Return pX
            End Get
        End Property

        Public ReadOnly Property Y As Double
            Get
                Return pY
            End Get
        End Property

        Public ReadOnly Property Z As Double
            Get
                Return pZ
            End Get
        End Property

        Public ReadOnly Property CODE As String
            Get
                Return pCODE
            End Get
        End Property

        Public ReadOnly Property SourceStr As String
            Get
                Return pSourceStr
            End Get
        End Property

        ''' <summary>
        ''' X and Y must both be nonzero, so a point lying exactly on either axis is rejected. Z is
        ''' never checked. PNR and CODE must be non-blank only when required.
        ''' </summary>
        Friend Function isValid(ByVal PNR_hasToExist As Boolean _
                              , ByVal CODE_hasToExist As Boolean) As Boolean

            Dim SUCCESS As Boolean = True

            If SUCCESS Then SUCCESS = pX <> 0
            If SUCCESS Then SUCCESS = pY <> 0

            If SUCCESS AndAlso PNR_hasToExist Then SUCCESS = pPNR IsNot Nothing AndAlso pPNR.Trim.Length > 0
            If SUCCESS Then
                If CODE_hasToExist Then SUCCESS = pCODE IsNot Nothing AndAlso pCODE.Trim.Length > 0
            End If

            Return SUCCESS

        End Function

        ''' <summary>
        ''' Turns tab, space, semicolon and, unless comma is the decimal sign, comma into one
        ''' marker. Runs of markers collapse to one, then the line is split into fields. "P1
        ''' 100.5;200,3" with comma decimals becomes "P1", "100.5", "200,3". Without them, "200" and
        ''' "3" become separate fields.
        ''' </summary>
        Friend Shared Function getLineArr(ByRef SourceAsciiLineStr As String) As String()

            Dim strSepMark As String = "$$$"
            ' Trimming first, together with RemoveEmptyEntries, means a leading or trailing
            ' separator never yields an empty field.
            Dim strDummyString As String = SourceAsciiLineStr.Trim

            '## collapse multiple seperators
            While strDummyString.Contains(vbTab) : strDummyString = strDummyString.Replace(vbTab, strSepMark) : End While
            While strDummyString.Contains(" ") : strDummyString = strDummyString.Replace(" ", strSepMark) : End While
            While strDummyString.Contains(";") : strDummyString = strDummyString.Replace(";", strSepMark) : End While
            If Not My.Settings.DecimalSepIsComma Then
                While strDummyString.Contains(",") : strDummyString = strDummyString.Replace(",", strSepMark) : End While
            End If
            ' Each pass halves a run of markers, so the loop repeats until only single markers are
            ' left.
            While strDummyString.Contains(strSepMark & strSepMark) : strDummyString = strDummyString.Replace(strSepMark & strSepMark, strSepMark) : End While

            Return strDummyString.Split(New String() {strSepMark}, StringSplitOptions.RemoveEmptyEntries)

        End Function

    End Class

End Class
