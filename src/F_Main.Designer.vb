<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Main
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Main))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TXT_Filename = New System.Windows.Forms.TextBox()
        Me.CMD_Filename_Select = New System.Windows.Forms.Button()
        Me.TXT_Preview = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TXT_COL01 = New System.Windows.Forms.TextBox()
        Me.TXT_COL02 = New System.Windows.Forms.TextBox()
        Me.TXT_COL03 = New System.Windows.Forms.TextBox()
        Me.TXT_COL04 = New System.Windows.Forms.TextBox()
        Me.TXT_COL05 = New System.Windows.Forms.TextBox()
        Me.COMB_COL01 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.COMB_COL02 = New System.Windows.Forms.ComboBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.COMB_COL03 = New System.Windows.Forms.ComboBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.COMB_COL04 = New System.Windows.Forms.ComboBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.COMB_COL05 = New System.Windows.Forms.ComboBox()
        Me.TXT_ATT_CODE = New System.Windows.Forms.TextBox()
        Me.TXT_ATT_ELEV = New System.Windows.Forms.TextBox()
        Me.TXT_ATT_PNR = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CMD_START = New System.Windows.Forms.Button()
        Me.TXT_BlockName_Prefix = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TXT_BlockName_SampleResult = New System.Windows.Forms.TextBox()
        Me.TXT_BlockName_Suffix = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TTMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.CHK_BlockName_useCode = New System.Windows.Forms.CheckBox()
        Me.RAD_BlockInsZ_0 = New System.Windows.Forms.RadioButton()
        Me.RAD_BlockInsZ_Elev = New System.Windows.Forms.RadioButton()
        Me.TXT_BlockInsScale = New System.Windows.Forms.TextBox()
        Me.CMD_ResetSettingsToDefault = New System.Windows.Forms.Button()
        Me.CHK_DecimalSepIsComma = New System.Windows.Forms.CheckBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(0, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Filename:"
        '
        'TXT_Filename
        '
        Me.TXT_Filename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TXT_Filename.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TXT_Filename.Location = New System.Drawing.Point(53, 3)
        Me.TXT_Filename.Name = "TXT_Filename"
        Me.TXT_Filename.Size = New System.Drawing.Size(601, 20)
        Me.TXT_Filename.TabIndex = 1
        Me.TTMain.SetToolTip(Me.TXT_Filename, resources.GetString("TXT_Filename.ToolTip"))
        '
        'CMD_Filename_Select
        '
        Me.CMD_Filename_Select.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CMD_Filename_Select.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CMD_Filename_Select.Image = My.Resources.Resources.DirSelect2_16x16
        Me.CMD_Filename_Select.Location = New System.Drawing.Point(655, 3)
        Me.CMD_Filename_Select.Name = "CMD_Filename_Select"
        Me.CMD_Filename_Select.Size = New System.Drawing.Size(34, 20)
        Me.CMD_Filename_Select.TabIndex = 2
        Me.CMD_Filename_Select.UseVisualStyleBackColor = True
        '
        'TXT_Preview
        '
        Me.TXT_Preview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TXT_Preview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TXT_Preview.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_Preview.HideSelection = False
        Me.TXT_Preview.Location = New System.Drawing.Point(3, 44)
        Me.TXT_Preview.Multiline = True
        Me.TXT_Preview.Name = "TXT_Preview"
        Me.TXT_Preview.ReadOnly = True
        Me.TXT_Preview.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TXT_Preview.Size = New System.Drawing.Size(686, 92)
        Me.TXT_Preview.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(0, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 14)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Content preview:"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(0, 144)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 14)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Column"
        '
        'TXT_COL01
        '
        Me.TXT_COL01.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TXT_COL01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TXT_COL01.Enabled = False
        Me.TXT_COL01.Location = New System.Drawing.Point(75, 142)
        Me.TXT_COL01.Name = "TXT_COL01"
        Me.TXT_COL01.Size = New System.Drawing.Size(88, 20)
        Me.TXT_COL01.TabIndex = 6
        '
        'TXT_COL02
        '
        Me.TXT_COL02.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TXT_COL02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TXT_COL02.Enabled = False
        Me.TXT_COL02.Location = New System.Drawing.Point(75, 163)
        Me.TXT_COL02.Name = "TXT_COL02"
        Me.TXT_COL02.Size = New System.Drawing.Size(88, 20)
        Me.TXT_COL02.TabIndex = 8
        '
        'TXT_COL03
        '
        Me.TXT_COL03.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TXT_COL03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TXT_COL03.Enabled = False
        Me.TXT_COL03.Location = New System.Drawing.Point(75, 184)
        Me.TXT_COL03.Name = "TXT_COL03"
        Me.TXT_COL03.Size = New System.Drawing.Size(88, 20)
        Me.TXT_COL03.TabIndex = 10
        '
        'TXT_COL04
        '
        Me.TXT_COL04.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TXT_COL04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TXT_COL04.Enabled = False
        Me.TXT_COL04.Location = New System.Drawing.Point(75, 205)
        Me.TXT_COL04.Name = "TXT_COL04"
        Me.TXT_COL04.Size = New System.Drawing.Size(88, 20)
        Me.TXT_COL04.TabIndex = 12
        '
        'TXT_COL05
        '
        Me.TXT_COL05.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TXT_COL05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TXT_COL05.Enabled = False
        Me.TXT_COL05.Location = New System.Drawing.Point(75, 226)
        Me.TXT_COL05.Name = "TXT_COL05"
        Me.TXT_COL05.Size = New System.Drawing.Size(88, 20)
        Me.TXT_COL05.TabIndex = 14
        '
        'COMB_COL01
        '
        Me.COMB_COL01.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.COMB_COL01.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.COMB_COL01.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.COMB_COL01.FormattingEnabled = True
        Me.COMB_COL01.Items.AddRange(New Object() {"Point Number", "X / Easting", "Y / Northing", "Z / Elevation", "Code", "<none>"})
        Me.COMB_COL01.Location = New System.Drawing.Point(0, 0)
        Me.COMB_COL01.Name = "COMB_COL01"
        Me.COMB_COL01.Size = New System.Drawing.Size(122, 21)
        Me.COMB_COL01.TabIndex = 15
        Me.TTMain.SetToolTip(Me.COMB_COL01, "Select which type of column this value is.")
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.Location = New System.Drawing.Point(50, 144)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(19, 14)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "1:"
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.Location = New System.Drawing.Point(50, 165)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(19, 14)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "2:"
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.Location = New System.Drawing.Point(50, 186)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(19, 14)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "3:"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label11.Location = New System.Drawing.Point(50, 207)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(19, 14)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "4:"
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.Location = New System.Drawing.Point(50, 228)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(19, 14)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "5:"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.COMB_COL01)
        Me.Panel1.Location = New System.Drawing.Point(169, 142)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(122, 20)
        Me.Panel1.TabIndex = 21
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.COMB_COL02)
        Me.Panel2.Location = New System.Drawing.Point(169, 163)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(122, 20)
        Me.Panel2.TabIndex = 22
        '
        'COMB_COL02
        '
        Me.COMB_COL02.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.COMB_COL02.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.COMB_COL02.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.COMB_COL02.FormattingEnabled = True
        Me.COMB_COL02.Items.AddRange(New Object() {"Point Number", "X / Easting", "Y / Northing", "Z / Elevation", "Code", "<none>"})
        Me.COMB_COL02.Location = New System.Drawing.Point(0, 0)
        Me.COMB_COL02.Name = "COMB_COL02"
        Me.COMB_COL02.Size = New System.Drawing.Size(122, 21)
        Me.COMB_COL02.TabIndex = 15
        Me.TTMain.SetToolTip(Me.COMB_COL02, "Select which type of column this value is.")
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.COMB_COL03)
        Me.Panel3.Location = New System.Drawing.Point(169, 184)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(122, 20)
        Me.Panel3.TabIndex = 23
        '
        'COMB_COL03
        '
        Me.COMB_COL03.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.COMB_COL03.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.COMB_COL03.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.COMB_COL03.FormattingEnabled = True
        Me.COMB_COL03.Items.AddRange(New Object() {"Point Number", "X / Easting", "Y / Northing", "Z / Elevation", "Code", "<none>"})
        Me.COMB_COL03.Location = New System.Drawing.Point(0, 0)
        Me.COMB_COL03.Name = "COMB_COL03"
        Me.COMB_COL03.Size = New System.Drawing.Size(122, 21)
        Me.COMB_COL03.TabIndex = 15
        Me.TTMain.SetToolTip(Me.COMB_COL03, "Select which type of column this value is.")
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.COMB_COL04)
        Me.Panel4.Location = New System.Drawing.Point(169, 205)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(122, 20)
        Me.Panel4.TabIndex = 24
        '
        'COMB_COL04
        '
        Me.COMB_COL04.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.COMB_COL04.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.COMB_COL04.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.COMB_COL04.FormattingEnabled = True
        Me.COMB_COL04.Items.AddRange(New Object() {"Point Number", "X / Easting", "Y / Northing", "Z / Elevation", "Code", "<none>"})
        Me.COMB_COL04.Location = New System.Drawing.Point(0, 0)
        Me.COMB_COL04.Name = "COMB_COL04"
        Me.COMB_COL04.Size = New System.Drawing.Size(122, 21)
        Me.COMB_COL04.TabIndex = 15
        Me.TTMain.SetToolTip(Me.COMB_COL04, "Select which type of column this value is.")
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.COMB_COL05)
        Me.Panel5.Location = New System.Drawing.Point(169, 226)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(122, 20)
        Me.Panel5.TabIndex = 25
        '
        'COMB_COL05
        '
        Me.COMB_COL05.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.COMB_COL05.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.COMB_COL05.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.COMB_COL05.FormattingEnabled = True
        Me.COMB_COL05.Items.AddRange(New Object() {"Point Number", "X / Easting", "Y / Northing", "Z / Elevation", "Code", "<none>"})
        Me.COMB_COL05.Location = New System.Drawing.Point(0, 0)
        Me.COMB_COL05.Name = "COMB_COL05"
        Me.COMB_COL05.Size = New System.Drawing.Size(122, 21)
        Me.COMB_COL05.TabIndex = 15
        Me.TTMain.SetToolTip(Me.COMB_COL05, "Select which type of column this value is.")
        '
        'TXT_ATT_CODE
        '
        Me.TXT_ATT_CODE.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TXT_ATT_CODE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TXT_ATT_CODE.Location = New System.Drawing.Point(137, 43)
        Me.TXT_ATT_CODE.Name = "TXT_ATT_CODE"
        Me.TXT_ATT_CODE.Size = New System.Drawing.Size(248, 20)
        Me.TXT_ATT_CODE.TabIndex = 28
        '
        'TXT_ATT_ELEV
        '
        Me.TXT_ATT_ELEV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TXT_ATT_ELEV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TXT_ATT_ELEV.Location = New System.Drawing.Point(137, 22)
        Me.TXT_ATT_ELEV.Name = "TXT_ATT_ELEV"
        Me.TXT_ATT_ELEV.Size = New System.Drawing.Size(248, 20)
        Me.TXT_ATT_ELEV.TabIndex = 27
        '
        'TXT_ATT_PNR
        '
        Me.TXT_ATT_PNR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TXT_ATT_PNR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TXT_ATT_PNR.Location = New System.Drawing.Point(137, 1)
        Me.TXT_ATT_PNR.Name = "TXT_ATT_PNR"
        Me.TXT_ATT_PNR.Size = New System.Drawing.Size(248, 20)
        Me.TXT_ATT_PNR.TabIndex = 26
        Me.TTMain.SetToolTip(Me.TXT_ATT_PNR, "List of attribute-names used for pointnumbers." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Seperator:" & _
                " ; (semicolon)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sa" & _
                "mple:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "PNR;NUMBER;POINTNR;NR")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(60, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(126, 14)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "Code:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(60, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(126, 14)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "Z / Elevation:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(60, 3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(128, 14)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Point Number:"
        '
        'CMD_START
        '
        Me.CMD_START.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CMD_START.Location = New System.Drawing.Point(301, 282)
        Me.CMD_START.Name = "CMD_START"
        Me.CMD_START.Size = New System.Drawing.Size(388, 22)
        Me.CMD_START.TabIndex = 35
        Me.CMD_START.Text = "S T A R T"
        Me.TTMain.SetToolTip(Me.CMD_START, "Start importing points")
        Me.CMD_START.UseVisualStyleBackColor = True
        '
        'TXT_BlockName_Prefix
        '
        Me.TXT_BlockName_Prefix.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TXT_BlockName_Prefix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TXT_BlockName_Prefix.Location = New System.Drawing.Point(396, 142)
        Me.TXT_BlockName_Prefix.Name = "TXT_BlockName_Prefix"
        Me.TXT_BlockName_Prefix.Size = New System.Drawing.Size(80, 20)
        Me.TXT_BlockName_Prefix.TabIndex = 36
        Me.TXT_BlockName_Prefix.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TTMain.SetToolTip(Me.TXT_BlockName_Prefix, "Blockname: Prefix (start/first characters of blockname)")
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label13.Location = New System.Drawing.Point(298, 144)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(129, 14)
        Me.Label13.TabIndex = 37
        Me.Label13.Text = "Blockname:"
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label14.Location = New System.Drawing.Point(477, 142)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(10, 20)
        Me.Label14.TabIndex = 38
        Me.Label14.Text = "+"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TXT_BlockName_SampleResult
        '
        Me.TXT_BlockName_SampleResult.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TXT_BlockName_SampleResult.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TXT_BlockName_SampleResult.Location = New System.Drawing.Point(646, 142)
        Me.TXT_BlockName_SampleResult.Name = "TXT_BlockName_SampleResult"
        Me.TXT_BlockName_SampleResult.ReadOnly = True
        Me.TXT_BlockName_SampleResult.Size = New System.Drawing.Size(43, 20)
        Me.TXT_BlockName_SampleResult.TabIndex = 40
        Me.TXT_BlockName_SampleResult.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TXT_BlockName_Suffix
        '
        Me.TXT_BlockName_Suffix.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TXT_BlockName_Suffix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TXT_BlockName_Suffix.Location = New System.Drawing.Point(556, 142)
        Me.TXT_BlockName_Suffix.Name = "TXT_BlockName_Suffix"
        Me.TXT_BlockName_Suffix.Size = New System.Drawing.Size(80, 20)
        Me.TXT_BlockName_Suffix.TabIndex = 42
        Me.TXT_BlockName_Suffix.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TTMain.SetToolTip(Me.TXT_BlockName_Suffix, "Blockname: Suffix (end/last characters of blockname)")
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label15.Location = New System.Drawing.Point(547, 142)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(10, 20)
        Me.Label15.TabIndex = 43
        Me.Label15.Text = "+"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CHK_BlockName_useCode
        '
        Me.CHK_BlockName_useCode.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CHK_BlockName_useCode.CheckAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.CHK_BlockName_useCode.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CHK_BlockName_useCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CHK_BlockName_useCode.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHK_BlockName_useCode.Location = New System.Drawing.Point(1, -1)
        Me.CHK_BlockName_useCode.Name = "CHK_BlockName_useCode"
        Me.CHK_BlockName_useCode.Size = New System.Drawing.Size(60, 16)
        Me.CHK_BlockName_useCode.TabIndex = 44
        Me.CHK_BlockName_useCode.Text = "<CODE>"
        Me.CHK_BlockName_useCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CHK_BlockName_useCode.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.TTMain.SetToolTip(Me.CHK_BlockName_useCode, "Use Code as part of the blockname" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(between prefix" & _
                " and suffix)")
        Me.CHK_BlockName_useCode.UseVisualStyleBackColor = True
        '
        'RAD_BlockInsZ_0
        '
        Me.RAD_BlockInsZ_0.AutoSize = True
        Me.RAD_BlockInsZ_0.Location = New System.Drawing.Point(0, 0)
        Me.RAD_BlockInsZ_0.Name = "RAD_BlockInsZ_0"
        Me.RAD_BlockInsZ_0.Size = New System.Drawing.Size(46, 17)
        Me.RAD_BlockInsZ_0.TabIndex = 0
        Me.RAD_BlockInsZ_0.Text = "0.00"
        Me.TTMain.SetToolTip(Me.RAD_BlockInsZ_0, "Activate this to insert the block at Z=0, independent" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of the elevat" & _
                "ion data from the imorted file/data.")
        Me.RAD_BlockInsZ_0.UseVisualStyleBackColor = True
        '
        'RAD_BlockInsZ_Elev
        '
        Me.RAD_BlockInsZ_Elev.AutoSize = True
        Me.RAD_BlockInsZ_Elev.Checked = True
        Me.RAD_BlockInsZ_Elev.Location = New System.Drawing.Point(52, 0)
        Me.RAD_BlockInsZ_Elev.Name = "RAD_BlockInsZ_Elev"
        Me.RAD_BlockInsZ_Elev.Size = New System.Drawing.Size(124, 17)
        Me.RAD_BlockInsZ_Elev.TabIndex = 1
        Me.RAD_BlockInsZ_Elev.TabStop = True
        Me.RAD_BlockInsZ_Elev.Text = "Elevation from Import"
        Me.TTMain.SetToolTip(Me.RAD_BlockInsZ_Elev, "Activate it to insert blocks at that elevation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "that is found in th" & _
                "e import data.")
        Me.RAD_BlockInsZ_Elev.UseVisualStyleBackColor = True
        '
        'TXT_BlockInsScale
        '
        Me.TXT_BlockInsScale.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TXT_BlockInsScale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TXT_BlockInsScale.Location = New System.Drawing.Point(396, 163)
        Me.TXT_BlockInsScale.Name = "TXT_BlockInsScale"
        Me.TXT_BlockInsScale.Size = New System.Drawing.Size(293, 20)
        Me.TXT_BlockInsScale.TabIndex = 49
        Me.TTMain.SetToolTip(Me.TXT_BlockInsScale, "Scaling of the block (X/Y/Z), value has to be a positive real number.")
        '
        'CMD_ResetSettingsToDefault
        '
        Me.CMD_ResetSettingsToDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CMD_ResetSettingsToDefault.Location = New System.Drawing.Point(3, 282)
        Me.CMD_ResetSettingsToDefault.Name = "CMD_ResetSettingsToDefault"
        Me.CMD_ResetSettingsToDefault.Size = New System.Drawing.Size(21, 22)
        Me.CMD_ResetSettingsToDefault.TabIndex = 52
        Me.CMD_ResetSettingsToDefault.Text = "R"
        Me.TTMain.SetToolTip(Me.CMD_ResetSettingsToDefault, "Reset settings to default")
        Me.CMD_ResetSettingsToDefault.UseVisualStyleBackColor = True
        '
        'CHK_DecimalSepIsComma
        '
        Me.CHK_DecimalSepIsComma.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CHK_DecimalSepIsComma.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CHK_DecimalSepIsComma.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CHK_DecimalSepIsComma.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CHK_DecimalSepIsComma.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CHK_DecimalSepIsComma.Location = New System.Drawing.Point(3, 250)
        Me.CHK_DecimalSepIsComma.Name = "CHK_DecimalSepIsComma"
        Me.CHK_DecimalSepIsComma.Size = New System.Drawing.Size(160, 20)
        Me.CHK_DecimalSepIsComma.TabIndex = 53
        Me.CHK_DecimalSepIsComma.Text = "Comma = decimal point"
        Me.CHK_DecimalSepIsComma.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.TTMain.SetToolTip(Me.CHK_DecimalSepIsComma, "In case a comma stands for a decimal seperator then activate " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "this che" & _
                "ckbox, otherwise uncheck it.")
        Me.CHK_DecimalSepIsComma.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.CHK_BlockName_useCode)
        Me.Panel6.Location = New System.Drawing.Point(487, 142)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(60, 20)
        Me.Panel6.TabIndex = 45
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label16.Location = New System.Drawing.Point(636, 142)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(10, 20)
        Me.Label16.TabIndex = 46
        Me.Label16.Text = "="
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label17.Location = New System.Drawing.Point(298, 189)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(129, 14)
        Me.Label17.TabIndex = 47
        Me.Label17.Text = "Block-Insertion Z:"
        '
        'Panel7
        '
        Me.Panel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel7.Controls.Add(Me.RAD_BlockInsZ_Elev)
        Me.Panel7.Controls.Add(Me.RAD_BlockInsZ_0)
        Me.Panel7.Location = New System.Drawing.Point(396, 186)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(293, 19)
        Me.Panel7.TabIndex = 48
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label18.Location = New System.Drawing.Point(298, 167)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(144, 14)
        Me.Label18.TabIndex = 50
        Me.Label18.Text = "Block-Scaling:"
        '
        'Panel8
        '
        Me.Panel8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.TXT_ATT_PNR)
        Me.Panel8.Controls.Add(Me.TXT_ATT_ELEV)
        Me.Panel8.Controls.Add(Me.TXT_ATT_CODE)
        Me.Panel8.Controls.Add(Me.Label7)
        Me.Panel8.Controls.Add(Me.Label6)
        Me.Panel8.Controls.Add(Me.Label5)
        Me.Panel8.Controls.Add(Me.Label4)
        Me.Panel8.Location = New System.Drawing.Point(301, 210)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(388, 66)
        Me.Panel8.TabIndex = 51
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(1, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(144, 14)
        Me.Label4.TabIndex = 51
        Me.Label4.Text = "Attributes:"
        '
        'F_Main
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(690, 306)
        Me.Controls.Add(Me.CHK_DecimalSepIsComma)
        Me.Controls.Add(Me.CMD_ResetSettingsToDefault)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.TXT_BlockInsScale)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.TXT_BlockName_SampleResult)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.TXT_BlockName_Prefix)
        Me.Controls.Add(Me.TXT_BlockName_Suffix)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.CMD_START)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TXT_COL05)
        Me.Controls.Add(Me.TXT_COL04)
        Me.Controls.Add(Me.TXT_COL03)
        Me.Controls.Add(Me.TXT_COL02)
        Me.Controls.Add(Me.TXT_COL01)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TXT_Preview)
        Me.Controls.Add(Me.CMD_Filename_Select)
        Me.Controls.Add(Me.TXT_Filename)
        Me.Controls.Add(Me.Label1)
        Me.MinimumSize = New System.Drawing.Size(700, 340)
        Me.Name = "F_Main"
        Me.Text = "BradeRex"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TXT_Filename As System.Windows.Forms.TextBox
    Friend WithEvents CMD_Filename_Select As System.Windows.Forms.Button
    Friend WithEvents TXT_Preview As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TXT_COL01 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_COL02 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_COL03 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_COL04 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_COL05 As System.Windows.Forms.TextBox
    Friend WithEvents COMB_COL01 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents COMB_COL02 As System.Windows.Forms.ComboBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents COMB_COL03 As System.Windows.Forms.ComboBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents COMB_COL04 As System.Windows.Forms.ComboBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents COMB_COL05 As System.Windows.Forms.ComboBox
    Friend WithEvents TXT_ATT_CODE As System.Windows.Forms.TextBox
    Friend WithEvents TXT_ATT_ELEV As System.Windows.Forms.TextBox
    Friend WithEvents TXT_ATT_PNR As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CMD_START As System.Windows.Forms.Button
    Friend WithEvents TTMain As System.Windows.Forms.ToolTip
    Friend WithEvents TXT_BlockName_Prefix As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TXT_BlockName_SampleResult As System.Windows.Forms.TextBox
    Friend WithEvents TXT_BlockName_Suffix As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents CHK_BlockName_useCode As System.Windows.Forms.CheckBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents RAD_BlockInsZ_Elev As System.Windows.Forms.RadioButton
    Friend WithEvents RAD_BlockInsZ_0 As System.Windows.Forms.RadioButton
    Friend WithEvents TXT_BlockInsScale As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents CMD_ResetSettingsToDefault As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CHK_DecimalSepIsComma As System.Windows.Forms.CheckBox

End Class
