Partial Class frmExcelTitleSet
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExcelTitleSet))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.CmbProjectName = New System.Windows.Forms.ComboBox
        Me.objStatus = New System.Windows.Forms.StatusStrip
        Me.objProgressBar = New System.Windows.Forms.ToolStripProgressBar
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.CmdSave = New System.Windows.Forms.Button
        Me.CmdClose = New System.Windows.Forms.Button
        Me.CmdDelete = New System.Windows.Forms.Button
        Me.TxtPasswordRead = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TxtPasswordWrite = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.LstFolder = New System.Windows.Forms.ListBox
        Me.objMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.objMenuDelete1 = New System.Windows.Forms.ToolStripMenuItem
        Me.objMenuAll = New System.Windows.Forms.ToolStripMenuItem
        Me.objMenuOpenFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.CmdDefault = New System.Windows.Forms.Button
        Me.CmdStart = New System.Windows.Forms.Button
        Me.TxtSheetAdd = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.LstSheet = New System.Windows.Forms.ListBox
        Me.CmdSheetAdd = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.ChkFileProperty = New System.Windows.Forms.CheckBox
        Me.ChkReadOnly = New System.Windows.Forms.CheckBox
        Me.CmdCloseLog = New System.Windows.Forms.Button
        Me.objGrpPrintHF = New System.Windows.Forms.GroupBox
        Me.CmdClearHeaderFotter = New System.Windows.Forms.Button
        Me.CmdSetMoji = New System.Windows.Forms.Button
        Me.CmbPos = New System.Windows.Forms.ComboBox
        Me.CmbMoji = New System.Windows.Forms.ComboBox
        Me.TxtHeaderRight = New System.Windows.Forms.TextBox
        Me.TxtHeaderLeft = New System.Windows.Forms.TextBox
        Me.TxtHeaderCenter = New System.Windows.Forms.TextBox
        Me.TxtFotterLeft = New System.Windows.Forms.TextBox
        Me.TxtFotterCenter = New System.Windows.Forms.TextBox
        Me.TxtPrintLeftX = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.TxtPrintRightX = New System.Windows.Forms.TextBox
        Me.TxtPrintFotterY = New System.Windows.Forms.TextBox
        Me.TxtPrintLowwerY = New System.Windows.Forms.TextBox
        Me.TxtPrintUpperY = New System.Windows.Forms.TextBox
        Me.TxtPrintHeaderY = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtFotterRight = New System.Windows.Forms.TextBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PicLine = New System.Windows.Forms.PictureBox
        Me.PicSheet = New System.Windows.Forms.PictureBox
        Me.PicGuide = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.TxtPrintRowNum = New System.Windows.Forms.TextBox
        Me.rdoN = New System.Windows.Forms.RadioButton
        Me.rdo1 = New System.Windows.Forms.RadioButton
        Me.objGroup = New System.Windows.Forms.GroupBox
        Me.rdoYoko = New System.Windows.Forms.RadioButton
        Me.rdoTate = New System.Windows.Forms.RadioButton
        Me.ChkSetPrintInfo = New System.Windows.Forms.CheckBox
        Me.objGrpProperty = New System.Windows.Forms.GroupBox
        Me.TxtCompany = New System.Windows.Forms.TextBox
        Me.TxtAuthor = New System.Windows.Forms.TextBox
        Me.TxtComments = New System.Windows.Forms.TextBox
        Me.TxtCategory = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.TxtSubject = New System.Windows.Forms.TextBox
        Me.TxtTitle = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblMessage = New System.Windows.Forms.Label
        Me.LstLog = New System.Windows.Forms.ListBox
        Me.objMenuFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.objMenuFileOpenFile = New System.Windows.Forms.ToolStripMenuItem
        Me.objMenuFileOpenFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.LstFile = New System.Windows.Forms.ListBox
        Me.ChkSetHeaderFotter = New System.Windows.Forms.CheckBox
        Me.CmdFileList = New System.Windows.Forms.Button
        Me.Label22 = New System.Windows.Forms.Label
        Me.CmdStop = New System.Windows.Forms.Button
        Me.CmdExplorer = New System.Windows.Forms.Button
        Me.objGrpDate = New System.Windows.Forms.GroupBox
        Me.rdoDateUpDate = New System.Windows.Forms.RadioButton
        Me.rdoNotDateUpdate = New System.Windows.Forms.RadioButton
        Me.objGrpDateChange = New System.Windows.Forms.GroupBox
        Me.CmdSetDate = New System.Windows.Forms.Button
        Me.TxtYMDUpDateExcel = New System.Windows.Forms.MaskedTextBox
        Me.TxtYMDCreateExcel = New System.Windows.Forms.MaskedTextBox
        Me.TxtYMDUpDate = New System.Windows.Forms.MaskedTextBox
        Me.TxtYMDCreate = New System.Windows.Forms.MaskedTextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.rdoDateNow = New System.Windows.Forms.RadioButton
        Me.rdoDateInput = New System.Windows.Forms.RadioButton
        Me.objGrpPrint = New System.Windows.Forms.GroupBox
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmdAddFolder = New System.Windows.Forms.Button
        Me.CmdHelp = New System.Windows.Forms.Button
        Me.ChkFolderSub = New System.Windows.Forms.CheckBox
        Me.TxtExtend = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.ChkDSOFile = New System.Windows.Forms.CheckBox
        Me.objStatus.SuspendLayout()
        Me.objMenu.SuspendLayout()
        Me.objGrpPrintHF.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicGuide, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.objGroup.SuspendLayout()
        Me.objGrpProperty.SuspendLayout()
        Me.objMenuFile.SuspendLayout()
        Me.objGrpDate.SuspendLayout()
        Me.objGrpDateChange.SuspendLayout()
        Me.objGrpPrint.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Green
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "設定名称"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(650, 103)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "読み取りパスワード"
        Me.Label2.Visible = False
        '
        'CmbProjectName
        '
        Me.CmbProjectName.FormattingEnabled = True
        Me.CmbProjectName.Location = New System.Drawing.Point(86, 12)
        Me.CmbProjectName.Name = "CmbProjectName"
        Me.CmbProjectName.Size = New System.Drawing.Size(207, 21)
        Me.CmbProjectName.TabIndex = 1
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objProgressBar, Me.lblStatus})
        Me.objStatus.Location = New System.Drawing.Point(0, 604)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(933, 22)
        Me.objStatus.TabIndex = 300
        Me.objStatus.Text = "StatusStrip1"
        '
        'objProgressBar
        '
        Me.objProgressBar.Name = "objProgressBar"
        Me.objProgressBar.Size = New System.Drawing.Size(100, 16)
        '
        'lblStatus
        '
        Me.lblStatus.BorderStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.lblStatus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(22, 17)
        Me.lblStatus.Text = "---"
        '
        'CmdSave
        '
        Me.CmdSave.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSave.Location = New System.Drawing.Point(299, 11)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(43, 23)
        Me.CmdSave.TabIndex = 200
        Me.CmdSave.TabStop = False
        Me.CmdSave.Text = "保存"
        Me.objToolTip.SetToolTip(Me.CmdSave, "設定を保存する")
        Me.CmdSave.UseVisualStyleBackColor = True
        '
        'CmdClose
        '
        Me.CmdClose.BackColor = System.Drawing.Color.Gray
        Me.CmdClose.ForeColor = System.Drawing.Color.White
        Me.CmdClose.Location = New System.Drawing.Point(864, 11)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(63, 47)
        Me.CmdClose.TabIndex = 207
        Me.CmdClose.TabStop = False
        Me.CmdClose.Text = "終了"
        Me.CmdClose.UseVisualStyleBackColor = False
        '
        'CmdDelete
        '
        Me.CmdDelete.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdDelete.Location = New System.Drawing.Point(299, 36)
        Me.CmdDelete.Name = "CmdDelete"
        Me.CmdDelete.Size = New System.Drawing.Size(43, 23)
        Me.CmdDelete.TabIndex = 201
        Me.CmdDelete.TabStop = False
        Me.CmdDelete.Text = "削除"
        Me.objToolTip.SetToolTip(Me.CmdDelete, "設定を削除する")
        Me.CmdDelete.UseVisualStyleBackColor = True
        '
        'TxtPasswordRead
        '
        Me.TxtPasswordRead.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtPasswordRead.Location = New System.Drawing.Point(776, 100)
        Me.TxtPasswordRead.Name = "TxtPasswordRead"
        Me.TxtPasswordRead.Size = New System.Drawing.Size(145, 20)
        Me.TxtPasswordRead.TabIndex = 300
        Me.TxtPasswordRead.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(650, 127)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(106, 13)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "書き込みパスワード"
        Me.Label9.Visible = False
        '
        'TxtPasswordWrite
        '
        Me.TxtPasswordWrite.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtPasswordWrite.Location = New System.Drawing.Point(776, 124)
        Me.TxtPasswordWrite.Name = "TxtPasswordWrite"
        Me.TxtPasswordWrite.Size = New System.Drawing.Size(145, 20)
        Me.TxtPasswordWrite.TabIndex = 301
        Me.TxtPasswordWrite.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Green
        Me.Label10.Location = New System.Drawing.Point(12, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(82, 13)
        Me.Label10.TabIndex = 40
        Me.Label10.Text = "対象のフォルダ"
        '
        'LstFolder
        '
        Me.LstFolder.AllowDrop = True
        Me.LstFolder.ContextMenuStrip = Me.objMenu
        Me.LstFolder.FormattingEnabled = True
        Me.LstFolder.Location = New System.Drawing.Point(25, 92)
        Me.LstFolder.Name = "LstFolder"
        Me.LstFolder.Size = New System.Drawing.Size(317, 69)
        Me.LstFolder.TabIndex = 3
        Me.LstFolder.TabStop = False
        '
        'objMenu
        '
        Me.objMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objMenuDelete1, Me.objMenuAll, Me.objMenuOpenFolder})
        Me.objMenu.Name = "objMenu"
        Me.objMenu.Size = New System.Drawing.Size(145, 70)
        '
        'objMenuDelete1
        '
        Me.objMenuDelete1.Name = "objMenuDelete1"
        Me.objMenuDelete1.Size = New System.Drawing.Size(144, 22)
        Me.objMenuDelete1.Text = "選択行の削除"
        '
        'objMenuAll
        '
        Me.objMenuAll.Name = "objMenuAll"
        Me.objMenuAll.Size = New System.Drawing.Size(144, 22)
        Me.objMenuAll.Text = "全て削除"
        '
        'objMenuOpenFolder
        '
        Me.objMenuOpenFolder.Name = "objMenuOpenFolder"
        Me.objMenuOpenFolder.Size = New System.Drawing.Size(144, 22)
        Me.objMenuOpenFolder.Text = "Explorer"
        '
        'CmdDefault
        '
        Me.CmdDefault.Location = New System.Drawing.Point(795, 11)
        Me.CmdDefault.Name = "CmdDefault"
        Me.CmdDefault.Size = New System.Drawing.Size(63, 47)
        Me.CmdDefault.TabIndex = 208
        Me.CmdDefault.TabStop = False
        Me.CmdDefault.Text = "初期値"
        Me.objToolTip.SetToolTip(Me.CmdDefault, "初期状態にする")
        Me.CmdDefault.UseVisualStyleBackColor = True
        '
        'CmdStart
        '
        Me.CmdStart.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CmdStart.Location = New System.Drawing.Point(657, 11)
        Me.CmdStart.Name = "CmdStart"
        Me.CmdStart.Size = New System.Drawing.Size(63, 47)
        Me.CmdStart.TabIndex = 206
        Me.CmdStart.TabStop = False
        Me.CmdStart.Text = "開始"
        Me.objToolTip.SetToolTip(Me.CmdStart, "処理を開始する")
        Me.CmdStart.UseVisualStyleBackColor = False
        '
        'TxtSheetAdd
        '
        Me.TxtSheetAdd.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtSheetAdd.Location = New System.Drawing.Point(389, 92)
        Me.TxtSheetAdd.Name = "TxtSheetAdd"
        Me.TxtSheetAdd.Size = New System.Drawing.Size(129, 20)
        Me.TxtSheetAdd.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(365, 76)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(88, 13)
        Me.Label13.TabIndex = 117
        Me.Label13.Text = "シート名の追加"
        '
        'LstSheet
        '
        Me.LstSheet.AllowDrop = True
        Me.LstSheet.ContextMenuStrip = Me.objMenu
        Me.LstSheet.FormattingEnabled = True
        Me.LstSheet.Location = New System.Drawing.Point(608, 92)
        Me.LstSheet.Name = "LstSheet"
        Me.LstSheet.Size = New System.Drawing.Size(194, 56)
        Me.LstSheet.TabIndex = 5
        Me.LstSheet.TabStop = False
        '
        'CmdSheetAdd
        '
        Me.CmdSheetAdd.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSheetAdd.Location = New System.Drawing.Point(520, 90)
        Me.CmdSheetAdd.Name = "CmdSheetAdd"
        Me.CmdSheetAdd.Size = New System.Drawing.Size(63, 23)
        Me.CmdSheetAdd.TabIndex = 204
        Me.CmdSheetAdd.TabStop = False
        Me.CmdSheetAdd.Text = "追加→"
        Me.objToolTip.SetToolTip(Me.CmdSheetAdd, "シート名を追加する")
        Me.CmdSheetAdd.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(589, 76)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(90, 13)
        Me.Label14.TabIndex = 120
        Me.Label14.Text = "除外シート名※"
        '
        'ChkFileProperty
        '
        Me.ChkFileProperty.AutoSize = True
        Me.ChkFileProperty.Location = New System.Drawing.Point(25, 210)
        Me.ChkFileProperty.Name = "ChkFileProperty"
        Me.ChkFileProperty.Size = New System.Drawing.Size(178, 17)
        Me.ChkFileProperty.TabIndex = 50
        Me.ChkFileProperty.TabStop = False
        Me.ChkFileProperty.Text = "ファイルのプロパティを設定する"
        Me.ChkFileProperty.UseVisualStyleBackColor = True
        '
        'ChkReadOnly
        '
        Me.ChkReadOnly.AutoSize = True
        Me.ChkReadOnly.Location = New System.Drawing.Point(25, 191)
        Me.ChkReadOnly.Name = "ChkReadOnly"
        Me.ChkReadOnly.Size = New System.Drawing.Size(296, 17)
        Me.ChkReadOnly.TabIndex = 10
        Me.ChkReadOnly.TabStop = False
        Me.ChkReadOnly.Text = "読み取り専用(プロパティの設定)も強制的に処理する"
        Me.ChkReadOnly.UseVisualStyleBackColor = True
        '
        'CmdCloseLog
        '
        Me.CmdCloseLog.BackColor = System.Drawing.Color.Gray
        Me.CmdCloseLog.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdCloseLog.ForeColor = System.Drawing.Color.White
        Me.CmdCloseLog.Location = New System.Drawing.Point(204, 37)
        Me.CmdCloseLog.Name = "CmdCloseLog"
        Me.CmdCloseLog.Size = New System.Drawing.Size(75, 23)
        Me.CmdCloseLog.TabIndex = 137
        Me.CmdCloseLog.TabStop = False
        Me.CmdCloseLog.Text = "Log閉じる"
        Me.CmdCloseLog.UseVisualStyleBackColor = False
        Me.CmdCloseLog.Visible = False
        '
        'objGrpPrintHF
        '
        Me.objGrpPrintHF.Controls.Add(Me.CmdClearHeaderFotter)
        Me.objGrpPrintHF.Controls.Add(Me.CmdSetMoji)
        Me.objGrpPrintHF.Controls.Add(Me.CmbPos)
        Me.objGrpPrintHF.Controls.Add(Me.CmbMoji)
        Me.objGrpPrintHF.Controls.Add(Me.TxtHeaderRight)
        Me.objGrpPrintHF.Controls.Add(Me.TxtHeaderLeft)
        Me.objGrpPrintHF.Controls.Add(Me.TxtHeaderCenter)
        Me.objGrpPrintHF.Controls.Add(Me.TxtFotterLeft)
        Me.objGrpPrintHF.Controls.Add(Me.TxtFotterCenter)
        Me.objGrpPrintHF.Controls.Add(Me.TxtPrintLeftX)
        Me.objGrpPrintHF.Controls.Add(Me.Label8)
        Me.objGrpPrintHF.Controls.Add(Me.Label7)
        Me.objGrpPrintHF.Controls.Add(Me.TxtPrintRightX)
        Me.objGrpPrintHF.Controls.Add(Me.TxtPrintFotterY)
        Me.objGrpPrintHF.Controls.Add(Me.TxtPrintLowwerY)
        Me.objGrpPrintHF.Controls.Add(Me.TxtPrintUpperY)
        Me.objGrpPrintHF.Controls.Add(Me.TxtPrintHeaderY)
        Me.objGrpPrintHF.Controls.Add(Me.Label5)
        Me.objGrpPrintHF.Controls.Add(Me.Label6)
        Me.objGrpPrintHF.Controls.Add(Me.Label4)
        Me.objGrpPrintHF.Controls.Add(Me.Label3)
        Me.objGrpPrintHF.Controls.Add(Me.TxtFotterRight)
        Me.objGrpPrintHF.Controls.Add(Me.PictureBox5)
        Me.objGrpPrintHF.Controls.Add(Me.PictureBox4)
        Me.objGrpPrintHF.Controls.Add(Me.PictureBox3)
        Me.objGrpPrintHF.Controls.Add(Me.PictureBox2)
        Me.objGrpPrintHF.Controls.Add(Me.PictureBox1)
        Me.objGrpPrintHF.Controls.Add(Me.PicLine)
        Me.objGrpPrintHF.Controls.Add(Me.PicSheet)
        Me.objGrpPrintHF.Controls.Add(Me.PicGuide)
        Me.objGrpPrintHF.Location = New System.Drawing.Point(359, 270)
        Me.objGrpPrintHF.Name = "objGrpPrintHF"
        Me.objGrpPrintHF.Size = New System.Drawing.Size(568, 326)
        Me.objGrpPrintHF.TabIndex = 151
        Me.objGrpPrintHF.TabStop = False
        '
        'CmdClearHeaderFotter
        '
        Me.CmdClearHeaderFotter.Location = New System.Drawing.Point(505, 16)
        Me.CmdClearHeaderFotter.Name = "CmdClearHeaderFotter"
        Me.CmdClearHeaderFotter.Size = New System.Drawing.Size(51, 22)
        Me.CmdClearHeaderFotter.TabIndex = 204
        Me.CmdClearHeaderFotter.TabStop = False
        Me.CmdClearHeaderFotter.Text = "クリア"
        Me.objToolTip.SetToolTip(Me.CmdClearHeaderFotter, "ヘッダー・フッターのクリア")
        Me.CmdClearHeaderFotter.UseVisualStyleBackColor = True
        '
        'CmdSetMoji
        '
        Me.CmdSetMoji.Location = New System.Drawing.Point(349, 15)
        Me.CmdSetMoji.Name = "CmdSetMoji"
        Me.CmdSetMoji.Size = New System.Drawing.Size(65, 23)
        Me.CmdSetMoji.TabIndex = 135
        Me.CmdSetMoji.TabStop = False
        Me.CmdSetMoji.Text = "値セット"
        Me.objToolTip.SetToolTip(Me.CmdSetMoji, "値をセットする")
        Me.CmdSetMoji.UseVisualStyleBackColor = True
        '
        'CmbPos
        '
        Me.CmbPos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPos.FormattingEnabled = True
        Me.CmbPos.Location = New System.Drawing.Point(14, 16)
        Me.CmbPos.Name = "CmbPos"
        Me.CmbPos.Size = New System.Drawing.Size(126, 21)
        Me.CmbPos.TabIndex = 152
        Me.CmbPos.TabStop = False
        '
        'CmbMoji
        '
        Me.CmbMoji.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbMoji.FormattingEnabled = True
        Me.CmbMoji.Location = New System.Drawing.Point(148, 16)
        Me.CmbMoji.Name = "CmbMoji"
        Me.CmbMoji.Size = New System.Drawing.Size(195, 21)
        Me.CmbMoji.TabIndex = 153
        Me.CmbMoji.TabStop = False
        '
        'TxtHeaderRight
        '
        Me.TxtHeaderRight.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtHeaderRight.Location = New System.Drawing.Point(411, 44)
        Me.TxtHeaderRight.Multiline = True
        Me.TxtHeaderRight.Name = "TxtHeaderRight"
        Me.TxtHeaderRight.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtHeaderRight.Size = New System.Drawing.Size(145, 42)
        Me.TxtHeaderRight.TabIndex = 156
        Me.TxtHeaderRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtHeaderLeft
        '
        Me.TxtHeaderLeft.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtHeaderLeft.Location = New System.Drawing.Point(14, 44)
        Me.TxtHeaderLeft.Multiline = True
        Me.TxtHeaderLeft.Name = "TxtHeaderLeft"
        Me.TxtHeaderLeft.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtHeaderLeft.Size = New System.Drawing.Size(145, 42)
        Me.TxtHeaderLeft.TabIndex = 154
        '
        'TxtHeaderCenter
        '
        Me.TxtHeaderCenter.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtHeaderCenter.Location = New System.Drawing.Point(222, 44)
        Me.TxtHeaderCenter.Multiline = True
        Me.TxtHeaderCenter.Name = "TxtHeaderCenter"
        Me.TxtHeaderCenter.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtHeaderCenter.Size = New System.Drawing.Size(145, 42)
        Me.TxtHeaderCenter.TabIndex = 155
        Me.TxtHeaderCenter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtFotterLeft
        '
        Me.TxtFotterLeft.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtFotterLeft.Location = New System.Drawing.Point(15, 272)
        Me.TxtFotterLeft.Multiline = True
        Me.TxtFotterLeft.Name = "TxtFotterLeft"
        Me.TxtFotterLeft.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtFotterLeft.Size = New System.Drawing.Size(145, 42)
        Me.TxtFotterLeft.TabIndex = 163
        '
        'TxtFotterCenter
        '
        Me.TxtFotterCenter.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtFotterCenter.Location = New System.Drawing.Point(223, 272)
        Me.TxtFotterCenter.Multiline = True
        Me.TxtFotterCenter.Name = "TxtFotterCenter"
        Me.TxtFotterCenter.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtFotterCenter.Size = New System.Drawing.Size(145, 42)
        Me.TxtFotterCenter.TabIndex = 164
        Me.TxtFotterCenter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtPrintLeftX
        '
        Me.TxtPrintLeftX.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtPrintLeftX.Location = New System.Drawing.Point(140, 242)
        Me.TxtPrintLeftX.Multiline = True
        Me.TxtPrintLeftX.Name = "TxtPrintLeftX"
        Me.TxtPrintLeftX.Size = New System.Drawing.Size(34, 22)
        Me.TxtPrintLeftX.TabIndex = 161
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(96, 246)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 13)
        Me.Label8.TabIndex = 130
        Me.Label8.Text = "左余白"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(349, 246)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 13)
        Me.Label7.TabIndex = 129
        Me.Label7.Text = "右余白"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtPrintRightX
        '
        Me.TxtPrintRightX.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtPrintRightX.Location = New System.Drawing.Point(395, 243)
        Me.TxtPrintRightX.Multiline = True
        Me.TxtPrintRightX.Name = "TxtPrintRightX"
        Me.TxtPrintRightX.Size = New System.Drawing.Size(35, 20)
        Me.TxtPrintRightX.TabIndex = 162
        '
        'TxtPrintFotterY
        '
        Me.TxtPrintFotterY.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtPrintFotterY.Location = New System.Drawing.Point(81, 212)
        Me.TxtPrintFotterY.Multiline = True
        Me.TxtPrintFotterY.Name = "TxtPrintFotterY"
        Me.TxtPrintFotterY.Size = New System.Drawing.Size(34, 20)
        Me.TxtPrintFotterY.TabIndex = 160
        '
        'TxtPrintLowwerY
        '
        Me.TxtPrintLowwerY.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtPrintLowwerY.Location = New System.Drawing.Point(81, 183)
        Me.TxtPrintLowwerY.Multiline = True
        Me.TxtPrintLowwerY.Name = "TxtPrintLowwerY"
        Me.TxtPrintLowwerY.Size = New System.Drawing.Size(34, 20)
        Me.TxtPrintLowwerY.TabIndex = 159
        '
        'TxtPrintUpperY
        '
        Me.TxtPrintUpperY.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtPrintUpperY.Location = New System.Drawing.Point(80, 137)
        Me.TxtPrintUpperY.Multiline = True
        Me.TxtPrintUpperY.Name = "TxtPrintUpperY"
        Me.TxtPrintUpperY.Size = New System.Drawing.Size(34, 20)
        Me.TxtPrintUpperY.TabIndex = 158
        '
        'TxtPrintHeaderY
        '
        Me.TxtPrintHeaderY.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtPrintHeaderY.Location = New System.Drawing.Point(80, 111)
        Me.TxtPrintHeaderY.Multiline = True
        Me.TxtPrintHeaderY.Name = "TxtPrintHeaderY"
        Me.TxtPrintHeaderY.Size = New System.Drawing.Size(34, 20)
        Me.TxtPrintHeaderY.TabIndex = 157
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(14, 213)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 128
        Me.Label5.Text = "フッタ位置"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 187)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(46, 13)
        Me.Label6.TabIndex = 127
        Me.Label6.Text = "下余白"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 141)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 125
        Me.Label4.Text = "上余白"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(13, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 123
        Me.Label3.Text = "ヘッダ位置"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtFotterRight
        '
        Me.TxtFotterRight.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtFotterRight.Location = New System.Drawing.Point(412, 272)
        Me.TxtFotterRight.Multiline = True
        Me.TxtFotterRight.Name = "TxtFotterRight"
        Me.TxtFotterRight.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtFotterRight.Size = New System.Drawing.Size(145, 42)
        Me.TxtFotterRight.TabIndex = 165
        Me.TxtFotterRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.Black
        Me.PictureBox5.Location = New System.Drawing.Point(411, 94)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(3, 145)
        Me.PictureBox5.TabIndex = 122
        Me.PictureBox5.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Black
        Me.PictureBox4.Location = New System.Drawing.Point(156, 93)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(3, 145)
        Me.PictureBox4.TabIndex = 121
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Blue
        Me.PictureBox3.Location = New System.Drawing.Point(121, 206)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(322, 3)
        Me.PictureBox3.TabIndex = 120
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Blue
        Me.PictureBox2.Location = New System.Drawing.Point(121, 124)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(322, 3)
        Me.PictureBox2.TabIndex = 119
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.Location = New System.Drawing.Point(121, 192)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(322, 3)
        Me.PictureBox1.TabIndex = 118
        Me.PictureBox1.TabStop = False
        '
        'PicLine
        '
        Me.PicLine.BackColor = System.Drawing.Color.Black
        Me.PicLine.Location = New System.Drawing.Point(121, 138)
        Me.PicLine.Name = "PicLine"
        Me.PicLine.Size = New System.Drawing.Size(322, 3)
        Me.PicLine.TabIndex = 117
        Me.PicLine.TabStop = False
        '
        'PicSheet
        '
        Me.PicSheet.BackColor = System.Drawing.Color.White
        Me.PicSheet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicSheet.Location = New System.Drawing.Point(139, 108)
        Me.PicSheet.Name = "PicSheet"
        Me.PicSheet.Size = New System.Drawing.Size(290, 116)
        Me.PicSheet.TabIndex = 116
        Me.PicSheet.TabStop = False
        '
        'PicGuide
        '
        Me.PicGuide.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.PicGuide.Location = New System.Drawing.Point(206, 41)
        Me.PicGuide.Name = "PicGuide"
        Me.PicGuide.Size = New System.Drawing.Size(174, 47)
        Me.PicGuide.TabIndex = 154
        Me.PicGuide.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.TxtPrintRowNum)
        Me.GroupBox1.Controls.Add(Me.rdoN)
        Me.GroupBox1.Controls.Add(Me.rdo1)
        Me.GroupBox1.Location = New System.Drawing.Point(148, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(403, 41)
        Me.GroupBox1.TabIndex = 125
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ページ設定"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(288, 21)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(87, 13)
        Me.Label21.TabIndex = 149
        Me.Label21.Text = "行以上の場合)"
        '
        'TxtPrintRowNum
        '
        Me.TxtPrintRowNum.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtPrintRowNum.Location = New System.Drawing.Point(248, 18)
        Me.TxtPrintRowNum.Multiline = True
        Me.TxtPrintRowNum.Name = "TxtPrintRowNum"
        Me.TxtPrintRowNum.Size = New System.Drawing.Size(34, 20)
        Me.TxtPrintRowNum.TabIndex = 128
        '
        'rdoN
        '
        Me.rdoN.AutoSize = True
        Me.rdoN.Checked = True
        Me.rdoN.Location = New System.Drawing.Point(124, 19)
        Me.rdoN.Name = "rdoN"
        Me.rdoN.Size = New System.Drawing.Size(128, 17)
        Me.rdoN.TabIndex = 127
        Me.rdoN.TabStop = True
        Me.rdoN.Text = "ページ数にあわせる("
        Me.rdoN.UseVisualStyleBackColor = True
        '
        'rdo1
        '
        Me.rdo1.AutoSize = True
        Me.rdo1.Location = New System.Drawing.Point(14, 19)
        Me.rdo1.Name = "rdo1"
        Me.rdo1.Size = New System.Drawing.Size(91, 17)
        Me.rdo1.TabIndex = 126
        Me.rdo1.Text = "強制1ページ"
        Me.rdo1.UseVisualStyleBackColor = True
        '
        'objGroup
        '
        Me.objGroup.Controls.Add(Me.rdoYoko)
        Me.objGroup.Controls.Add(Me.rdoTate)
        Me.objGroup.Location = New System.Drawing.Point(16, 19)
        Me.objGroup.Name = "objGroup"
        Me.objGroup.Size = New System.Drawing.Size(126, 41)
        Me.objGroup.TabIndex = 122
        Me.objGroup.TabStop = False
        Me.objGroup.Text = "印刷の向き"
        '
        'rdoYoko
        '
        Me.rdoYoko.AutoSize = True
        Me.rdoYoko.Checked = True
        Me.rdoYoko.Location = New System.Drawing.Point(73, 18)
        Me.rdoYoko.Name = "rdoYoko"
        Me.rdoYoko.Size = New System.Drawing.Size(38, 17)
        Me.rdoYoko.TabIndex = 124
        Me.rdoYoko.TabStop = True
        Me.rdoYoko.Text = "横"
        Me.rdoYoko.UseVisualStyleBackColor = True
        '
        'rdoTate
        '
        Me.rdoTate.AutoSize = True
        Me.rdoTate.Location = New System.Drawing.Point(20, 18)
        Me.rdoTate.Name = "rdoTate"
        Me.rdoTate.Size = New System.Drawing.Size(38, 17)
        Me.rdoTate.TabIndex = 123
        Me.rdoTate.Text = "縦"
        Me.rdoTate.UseVisualStyleBackColor = True
        '
        'ChkSetPrintInfo
        '
        Me.ChkSetPrintInfo.AutoSize = True
        Me.ChkSetPrintInfo.Location = New System.Drawing.Point(358, 154)
        Me.ChkSetPrintInfo.Name = "ChkSetPrintInfo"
        Me.ChkSetPrintInfo.Size = New System.Drawing.Size(135, 17)
        Me.ChkSetPrintInfo.TabIndex = 120
        Me.ChkSetPrintInfo.TabStop = False
        Me.ChkSetPrintInfo.Text = "印刷設定を設定する"
        Me.ChkSetPrintInfo.UseVisualStyleBackColor = True
        '
        'objGrpProperty
        '
        Me.objGrpProperty.Controls.Add(Me.TxtCompany)
        Me.objGrpProperty.Controls.Add(Me.TxtAuthor)
        Me.objGrpProperty.Controls.Add(Me.TxtComments)
        Me.objGrpProperty.Controls.Add(Me.TxtCategory)
        Me.objGrpProperty.Controls.Add(Me.Label20)
        Me.objGrpProperty.Controls.Add(Me.Label19)
        Me.objGrpProperty.Controls.Add(Me.Label18)
        Me.objGrpProperty.Controls.Add(Me.Label17)
        Me.objGrpProperty.Controls.Add(Me.TxtSubject)
        Me.objGrpProperty.Controls.Add(Me.TxtTitle)
        Me.objGrpProperty.Controls.Add(Me.Label16)
        Me.objGrpProperty.Controls.Add(Me.Label15)
        Me.objGrpProperty.Location = New System.Drawing.Point(24, 228)
        Me.objGrpProperty.Name = "objGrpProperty"
        Me.objGrpProperty.Size = New System.Drawing.Size(317, 162)
        Me.objGrpProperty.TabIndex = 51
        Me.objGrpProperty.TabStop = False
        Me.objGrpProperty.Text = "プロパティ"
        '
        'TxtCompany
        '
        Me.TxtCompany.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtCompany.Location = New System.Drawing.Point(86, 138)
        Me.TxtCompany.Name = "TxtCompany"
        Me.TxtCompany.Size = New System.Drawing.Size(221, 20)
        Me.TxtCompany.TabIndex = 57
        '
        'TxtAuthor
        '
        Me.TxtAuthor.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtAuthor.Location = New System.Drawing.Point(86, 114)
        Me.TxtAuthor.Name = "TxtAuthor"
        Me.TxtAuthor.Size = New System.Drawing.Size(221, 20)
        Me.TxtAuthor.TabIndex = 56
        '
        'TxtComments
        '
        Me.TxtComments.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtComments.Location = New System.Drawing.Point(86, 89)
        Me.TxtComments.Name = "TxtComments"
        Me.TxtComments.Size = New System.Drawing.Size(221, 20)
        Me.TxtComments.TabIndex = 55
        '
        'TxtCategory
        '
        Me.TxtCategory.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtCategory.Location = New System.Drawing.Point(86, 64)
        Me.TxtCategory.Name = "TxtCategory"
        Me.TxtCategory.Size = New System.Drawing.Size(221, 20)
        Me.TxtCategory.TabIndex = 54
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(18, 92)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(44, 13)
        Me.Label20.TabIndex = 147
        Me.Label20.Text = "コメント"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(18, 141)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(46, 13)
        Me.Label19.TabIndex = 146
        Me.Label19.Text = "会社名"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(16, 69)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(59, 13)
        Me.Label18.TabIndex = 145
        Me.Label18.Text = "項目分類"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(18, 118)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(46, 13)
        Me.Label17.TabIndex = 144
        Me.Label17.Text = "作成者"
        '
        'TxtSubject
        '
        Me.TxtSubject.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtSubject.Location = New System.Drawing.Point(86, 39)
        Me.TxtSubject.Name = "TxtSubject"
        Me.TxtSubject.Size = New System.Drawing.Size(221, 20)
        Me.TxtSubject.TabIndex = 53
        '
        'TxtTitle
        '
        Me.TxtTitle.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtTitle.Location = New System.Drawing.Point(86, 15)
        Me.TxtTitle.Name = "TxtTitle"
        Me.TxtTitle.Size = New System.Drawing.Size(221, 20)
        Me.TxtTitle.TabIndex = 52
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 42)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(33, 13)
        Me.Label16.TabIndex = 143
        Me.Label16.Text = "件名"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 18)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(45, 13)
        Me.Label15.TabIndex = 142
        Me.Label15.Text = "タイトル"
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Location = New System.Drawing.Point(83, 100)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(241, 20)
        Me.lblMessage.TabIndex = 154
        Me.lblMessage.Text = "処理中です..."
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMessage.Visible = False
        '
        'LstLog
        '
        Me.LstLog.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LstLog.ContextMenuStrip = Me.objMenuFile
        Me.LstLog.FormattingEnabled = True
        Me.LstLog.Location = New System.Drawing.Point(15, 39)
        Me.LstLog.Name = "LstLog"
        Me.LstLog.Size = New System.Drawing.Size(77, 17)
        Me.LstLog.TabIndex = 157
        Me.LstLog.Visible = False
        '
        'objMenuFile
        '
        Me.objMenuFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objMenuFileOpenFile, Me.objMenuFileOpenFolder})
        Me.objMenuFile.Name = "objMenuFile"
        Me.objMenuFile.Size = New System.Drawing.Size(138, 48)
        '
        'objMenuFileOpenFile
        '
        Me.objMenuFileOpenFile.Name = "objMenuFileOpenFile"
        Me.objMenuFileOpenFile.Size = New System.Drawing.Size(137, 22)
        Me.objMenuFileOpenFile.Text = "ファイルを開く"
        '
        'objMenuFileOpenFolder
        '
        Me.objMenuFileOpenFolder.Name = "objMenuFileOpenFolder"
        Me.objMenuFileOpenFolder.Size = New System.Drawing.Size(137, 22)
        Me.objMenuFileOpenFolder.Text = "フォルダを開く"
        '
        'LstFile
        '
        Me.LstFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LstFile.FormattingEnabled = True
        Me.LstFile.Location = New System.Drawing.Point(98, 39)
        Me.LstFile.Name = "LstFile"
        Me.LstFile.Size = New System.Drawing.Size(100, 17)
        Me.LstFile.TabIndex = 158
        Me.LstFile.Visible = False
        '
        'ChkSetHeaderFotter
        '
        Me.ChkSetHeaderFotter.AutoSize = True
        Me.ChkSetHeaderFotter.Location = New System.Drawing.Point(359, 252)
        Me.ChkSetHeaderFotter.Name = "ChkSetHeaderFotter"
        Me.ChkSetHeaderFotter.Size = New System.Drawing.Size(166, 17)
        Me.ChkSetHeaderFotter.TabIndex = 150
        Me.ChkSetHeaderFotter.TabStop = False
        Me.ChkSetHeaderFotter.Text = "ヘッダー・フッターを設定する"
        Me.ChkSetHeaderFotter.UseVisualStyleBackColor = True
        '
        'CmdFileList
        '
        Me.CmdFileList.Location = New System.Drawing.Point(299, 67)
        Me.CmdFileList.Name = "CmdFileList"
        Me.CmdFileList.Size = New System.Drawing.Size(43, 22)
        Me.CmdFileList.TabIndex = 203
        Me.CmdFileList.TabStop = False
        Me.CmdFileList.Text = "一覧"
        Me.objToolTip.SetToolTip(Me.CmdFileList, "対象フォルダのExcelファイル一覧を作成する")
        Me.CmdFileList.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Maroon
        Me.Label22.Location = New System.Drawing.Point(685, 76)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(180, 11)
        Me.Label22.TabIndex = 161
        Me.Label22.Text = "※指定した名称が含むものは処理しない"
        '
        'CmdStop
        '
        Me.CmdStop.BackColor = System.Drawing.Color.Red
        Me.CmdStop.ForeColor = System.Drawing.Color.White
        Me.CmdStop.Location = New System.Drawing.Point(726, 11)
        Me.CmdStop.Name = "CmdStop"
        Me.CmdStop.Size = New System.Drawing.Size(63, 47)
        Me.CmdStop.TabIndex = 205
        Me.CmdStop.Text = "中断"
        Me.objToolTip.SetToolTip(Me.CmdStop, "処理の中断")
        Me.CmdStop.UseVisualStyleBackColor = False
        '
        'CmdExplorer
        '
        Me.CmdExplorer.Location = New System.Drawing.Point(210, 67)
        Me.CmdExplorer.Name = "CmdExplorer"
        Me.CmdExplorer.Size = New System.Drawing.Size(83, 22)
        Me.CmdExplorer.TabIndex = 202
        Me.CmdExplorer.TabStop = False
        Me.CmdExplorer.Text = "Explorer"
        Me.CmdExplorer.UseVisualStyleBackColor = True
        '
        'objGrpDate
        '
        Me.objGrpDate.Controls.Add(Me.rdoDateUpDate)
        Me.objGrpDate.Controls.Add(Me.rdoNotDateUpdate)
        Me.objGrpDate.Controls.Add(Me.objGrpDateChange)
        Me.objGrpDate.Location = New System.Drawing.Point(24, 393)
        Me.objGrpDate.Name = "objGrpDate"
        Me.objGrpDate.Size = New System.Drawing.Size(317, 205)
        Me.objGrpDate.TabIndex = 100
        Me.objGrpDate.TabStop = False
        Me.objGrpDate.Text = "ファイル日付"
        '
        'rdoDateUpDate
        '
        Me.rdoDateUpDate.AutoSize = True
        Me.rdoDateUpDate.Location = New System.Drawing.Point(136, 19)
        Me.rdoDateUpDate.Name = "rdoDateUpDate"
        Me.rdoDateUpDate.Size = New System.Drawing.Size(108, 17)
        Me.rdoDateUpDate.TabIndex = 102
        Me.rdoDateUpDate.Text = "日付を変更する"
        Me.rdoDateUpDate.UseVisualStyleBackColor = True
        '
        'rdoNotDateUpdate
        '
        Me.rdoNotDateUpdate.AutoSize = True
        Me.rdoNotDateUpdate.Checked = True
        Me.rdoNotDateUpdate.Location = New System.Drawing.Point(11, 18)
        Me.rdoNotDateUpdate.Name = "rdoNotDateUpdate"
        Me.rdoNotDateUpdate.Size = New System.Drawing.Size(119, 17)
        Me.rdoNotDateUpdate.TabIndex = 101
        Me.rdoNotDateUpdate.TabStop = True
        Me.rdoNotDateUpdate.Text = "日付は変更しない"
        Me.rdoNotDateUpdate.UseVisualStyleBackColor = True
        '
        'objGrpDateChange
        '
        Me.objGrpDateChange.Controls.Add(Me.CmdSetDate)
        Me.objGrpDateChange.Controls.Add(Me.TxtYMDUpDateExcel)
        Me.objGrpDateChange.Controls.Add(Me.TxtYMDCreateExcel)
        Me.objGrpDateChange.Controls.Add(Me.TxtYMDUpDate)
        Me.objGrpDateChange.Controls.Add(Me.TxtYMDCreate)
        Me.objGrpDateChange.Controls.Add(Me.Label25)
        Me.objGrpDateChange.Controls.Add(Me.Label24)
        Me.objGrpDateChange.Controls.Add(Me.Label23)
        Me.objGrpDateChange.Controls.Add(Me.Label12)
        Me.objGrpDateChange.Controls.Add(Me.Label11)
        Me.objGrpDateChange.Controls.Add(Me.rdoDateNow)
        Me.objGrpDateChange.Controls.Add(Me.rdoDateInput)
        Me.objGrpDateChange.Location = New System.Drawing.Point(11, 34)
        Me.objGrpDateChange.Name = "objGrpDateChange"
        Me.objGrpDateChange.Size = New System.Drawing.Size(300, 165)
        Me.objGrpDateChange.TabIndex = 110
        Me.objGrpDateChange.TabStop = False
        '
        'CmdSetDate
        '
        Me.CmdSetDate.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSetDate.Location = New System.Drawing.Point(250, 52)
        Me.CmdSetDate.Name = "CmdSetDate"
        Me.CmdSetDate.Size = New System.Drawing.Size(44, 23)
        Me.CmdSetDate.TabIndex = 205
        Me.CmdSetDate.TabStop = False
        Me.CmdSetDate.Text = "複写"
        Me.objToolTip.SetToolTip(Me.CmdSetDate, "作成日と同じ値を複写")
        Me.CmdSetDate.UseVisualStyleBackColor = True
        '
        'TxtYMDUpDateExcel
        '
        Me.TxtYMDUpDateExcel.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtYMDUpDateExcel.Location = New System.Drawing.Point(143, 127)
        Me.TxtYMDUpDateExcel.Mask = "0000/00/00"
        Me.TxtYMDUpDateExcel.Name = "TxtYMDUpDateExcel"
        Me.TxtYMDUpDateExcel.Size = New System.Drawing.Size(101, 20)
        Me.TxtYMDUpDateExcel.TabIndex = 116
        Me.TxtYMDUpDateExcel.ValidatingType = GetType(Date)
        '
        'TxtYMDCreateExcel
        '
        Me.TxtYMDCreateExcel.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtYMDCreateExcel.Location = New System.Drawing.Point(143, 102)
        Me.TxtYMDCreateExcel.Mask = "0000/00/00"
        Me.TxtYMDCreateExcel.Name = "TxtYMDCreateExcel"
        Me.TxtYMDCreateExcel.Size = New System.Drawing.Size(101, 20)
        Me.TxtYMDCreateExcel.TabIndex = 115
        Me.TxtYMDCreateExcel.ValidatingType = GetType(Date)
        '
        'TxtYMDUpDate
        '
        Me.TxtYMDUpDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtYMDUpDate.Location = New System.Drawing.Point(143, 78)
        Me.TxtYMDUpDate.Mask = "0000/00/00"
        Me.TxtYMDUpDate.Name = "TxtYMDUpDate"
        Me.TxtYMDUpDate.Size = New System.Drawing.Size(101, 20)
        Me.TxtYMDUpDate.TabIndex = 114
        Me.TxtYMDUpDate.ValidatingType = GetType(Date)
        '
        'TxtYMDCreate
        '
        Me.TxtYMDCreate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtYMDCreate.Location = New System.Drawing.Point(143, 53)
        Me.TxtYMDCreate.Mask = "0000/00/00"
        Me.TxtYMDCreate.Name = "TxtYMDCreate"
        Me.TxtYMDCreate.Size = New System.Drawing.Size(101, 20)
        Me.TxtYMDCreate.TabIndex = 113
        Me.TxtYMDCreate.ValidatingType = GetType(Date)
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Maroon
        Me.Label25.Location = New System.Drawing.Point(146, 150)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(143, 11)
        Me.Label25.TabIndex = 162
        Me.Label25.Text = "※日付の形式は、yyyy/mm/dd"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(32, 131)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(72, 13)
        Me.Label24.TabIndex = 149
        Me.Label24.Text = "前回保存日"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(32, 104)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(106, 13)
        Me.Label23.TabIndex = 147
        Me.Label23.Text = "コンテンツの作成日"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(32, 78)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(46, 13)
        Me.Label12.TabIndex = 145
        Me.Label12.Text = "更新日"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(32, 54)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(46, 13)
        Me.Label11.TabIndex = 144
        Me.Label11.Text = "作成日"
        '
        'rdoDateNow
        '
        Me.rdoDateNow.AutoSize = True
        Me.rdoDateNow.Checked = True
        Me.rdoDateNow.Location = New System.Drawing.Point(10, 12)
        Me.rdoDateNow.Name = "rdoDateNow"
        Me.rdoDateNow.Size = New System.Drawing.Size(224, 17)
        Me.rdoDateNow.TabIndex = 111
        Me.rdoDateNow.TabStop = True
        Me.rdoDateNow.Text = "日付を全て処理日とする(時間は00時)"
        Me.rdoDateNow.UseVisualStyleBackColor = True
        '
        'rdoDateInput
        '
        Me.rdoDateInput.AutoSize = True
        Me.rdoDateInput.Location = New System.Drawing.Point(10, 31)
        Me.rdoDateInput.Name = "rdoDateInput"
        Me.rdoDateInput.Size = New System.Drawing.Size(256, 17)
        Me.rdoDateInput.TabIndex = 112
        Me.rdoDateInput.Text = "日付は下記日付けをセットする(時間は00時)"
        Me.rdoDateInput.UseVisualStyleBackColor = True
        '
        'objGrpPrint
        '
        Me.objGrpPrint.Controls.Add(Me.objGroup)
        Me.objGrpPrint.Controls.Add(Me.GroupBox1)
        Me.objGrpPrint.Location = New System.Drawing.Point(359, 172)
        Me.objGrpPrint.Name = "objGrpPrint"
        Me.objGrpPrint.Size = New System.Drawing.Size(568, 70)
        Me.objGrpPrint.TabIndex = 121
        Me.objGrpPrint.TabStop = False
        '
        'CmdAddFolder
        '
        Me.CmdAddFolder.Location = New System.Drawing.Point(101, 67)
        Me.CmdAddFolder.Name = "CmdAddFolder"
        Me.CmdAddFolder.Size = New System.Drawing.Size(103, 22)
        Me.CmdAddFolder.TabIndex = 302
        Me.CmdAddFolder.TabStop = False
        Me.CmdAddFolder.Text = "↓フォルダの追加"
        Me.objToolTip.SetToolTip(Me.CmdAddFolder, "フォルダの追加")
        Me.CmdAddFolder.UseVisualStyleBackColor = True
        '
        'CmdHelp
        '
        Me.CmdHelp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdHelp.Location = New System.Drawing.Point(902, 65)
        Me.CmdHelp.Name = "CmdHelp"
        Me.CmdHelp.Size = New System.Drawing.Size(25, 23)
        Me.CmdHelp.TabIndex = 304
        Me.CmdHelp.TabStop = False
        Me.CmdHelp.Text = "?"
        Me.objToolTip.SetToolTip(Me.CmdHelp, "Helpの表示")
        Me.CmdHelp.UseVisualStyleBackColor = True
        '
        'ChkFolderSub
        '
        Me.ChkFolderSub.AutoSize = True
        Me.ChkFolderSub.Location = New System.Drawing.Point(25, 170)
        Me.ChkFolderSub.Name = "ChkFolderSub"
        Me.ChkFolderSub.Size = New System.Drawing.Size(152, 17)
        Me.ChkFolderSub.TabIndex = 301
        Me.ChkFolderSub.TabStop = False
        Me.ChkFolderSub.Text = "サブフォルダも対象にする"
        Me.ChkFolderSub.UseVisualStyleBackColor = True
        '
        'TxtExtend
        '
        Me.TxtExtend.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtExtend.Location = New System.Drawing.Point(489, 38)
        Me.TxtExtend.Name = "TxtExtend"
        Me.TxtExtend.Size = New System.Drawing.Size(145, 20)
        Me.TxtExtend.TabIndex = 2
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.Green
        Me.Label26.Location = New System.Drawing.Point(363, 41)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(117, 13)
        Me.Label26.TabIndex = 303
        Me.Label26.Text = "拡張子(カンマ区切り)"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Green
        Me.Label27.Location = New System.Drawing.Point(365, 17)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(113, 12)
        Me.Label27.TabIndex = 305
        Me.Label27.Text = "※　この文字色は必須"
        '
        'ChkDSOFile
        '
        Me.ChkDSOFile.AutoSize = True
        Me.ChkDSOFile.Location = New System.Drawing.Point(210, 210)
        Me.ChkDSOFile.Name = "ChkDSOFile"
        Me.ChkDSOFile.Size = New System.Drawing.Size(128, 17)
        Me.ChkDSOFile.TabIndex = 306
        Me.ChkDSOFile.TabStop = False
        Me.ChkDSOFile.Text = "DSOFileは使わない"
        Me.ChkDSOFile.UseVisualStyleBackColor = True
        '
        'frmExcelTitleSet
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(933, 626)
        Me.Controls.Add(Me.ChkDSOFile)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.CmdHelp)
        Me.Controls.Add(Me.TxtExtend)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.TxtPasswordWrite)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TxtPasswordRead)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CmdAddFolder)
        Me.Controls.Add(Me.ChkFolderSub)
        Me.Controls.Add(Me.objGrpPrint)
        Me.Controls.Add(Me.objGrpDate)
        Me.Controls.Add(Me.CmdExplorer)
        Me.Controls.Add(Me.CmdStop)
        Me.Controls.Add(Me.ChkSetHeaderFotter)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.CmdFileList)
        Me.Controls.Add(Me.LstFile)
        Me.Controls.Add(Me.LstLog)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.ChkFileProperty)
        Me.Controls.Add(Me.objGrpProperty)
        Me.Controls.Add(Me.CmdCloseLog)
        Me.Controls.Add(Me.ChkSetPrintInfo)
        Me.Controls.Add(Me.ChkReadOnly)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.CmdSheetAdd)
        Me.Controls.Add(Me.LstSheet)
        Me.Controls.Add(Me.TxtSheetAdd)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.CmdStart)
        Me.Controls.Add(Me.CmdDefault)
        Me.Controls.Add(Me.LstFolder)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.CmdDelete)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.CmbProjectName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.objGrpPrintHF)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmExcelTitleSet"
        Me.Text = "ExcelTitleSet"
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.objMenu.ResumeLayout(False)
        Me.objGrpPrintHF.ResumeLayout(False)
        Me.objGrpPrintHF.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicGuide, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.objGroup.ResumeLayout(False)
        Me.objGroup.PerformLayout()
        Me.objGrpProperty.ResumeLayout(False)
        Me.objGrpProperty.PerformLayout()
        Me.objMenuFile.ResumeLayout(False)
        Me.objGrpDate.ResumeLayout(False)
        Me.objGrpDate.PerformLayout()
        Me.objGrpDateChange.ResumeLayout(False)
        Me.objGrpDateChange.PerformLayout()
        Me.objGrpPrint.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmbProjectName As System.Windows.Forms.ComboBox
    Friend WithEvents objStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents objProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents CmdClose As System.Windows.Forms.Button
    Friend WithEvents CmdDelete As System.Windows.Forms.Button
    Friend WithEvents TxtPasswordRead As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TxtPasswordWrite As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents LstFolder As System.Windows.Forms.ListBox
    Friend WithEvents CmdDefault As System.Windows.Forms.Button
    Friend WithEvents objMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents objMenuDelete1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents objMenuAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CmdStart As System.Windows.Forms.Button
    Friend WithEvents TxtSheetAdd As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents LstSheet As System.Windows.Forms.ListBox
    Friend WithEvents CmdSheetAdd As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ChkFileProperty As System.Windows.Forms.CheckBox
    Friend WithEvents ChkReadOnly As System.Windows.Forms.CheckBox
    Friend WithEvents CmdCloseLog As System.Windows.Forms.Button
    Friend WithEvents objGrpPrintHF As System.Windows.Forms.GroupBox
    Friend WithEvents PicGuide As System.Windows.Forms.PictureBox
    Friend WithEvents CmdSetMoji As System.Windows.Forms.Button
    Friend WithEvents CmbPos As System.Windows.Forms.ComboBox
    Friend WithEvents CmbMoji As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoN As System.Windows.Forms.RadioButton
    Friend WithEvents rdo1 As System.Windows.Forms.RadioButton
    Friend WithEvents objGroup As System.Windows.Forms.GroupBox
    Friend WithEvents rdoYoko As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTate As System.Windows.Forms.RadioButton
    Friend WithEvents TxtHeaderRight As System.Windows.Forms.TextBox
    Friend WithEvents TxtHeaderLeft As System.Windows.Forms.TextBox
    Friend WithEvents TxtHeaderCenter As System.Windows.Forms.TextBox
    Friend WithEvents TxtFotterLeft As System.Windows.Forms.TextBox
    Friend WithEvents TxtFotterCenter As System.Windows.Forms.TextBox
    Friend WithEvents TxtPrintLeftX As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtPrintRightX As System.Windows.Forms.TextBox
    Friend WithEvents TxtPrintFotterY As System.Windows.Forms.TextBox
    Friend WithEvents TxtPrintLowwerY As System.Windows.Forms.TextBox
    Friend WithEvents TxtPrintUpperY As System.Windows.Forms.TextBox
    Friend WithEvents TxtPrintHeaderY As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtFotterRight As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PicLine As System.Windows.Forms.PictureBox
    Friend WithEvents PicSheet As System.Windows.Forms.PictureBox
    Friend WithEvents ChkSetPrintInfo As System.Windows.Forms.CheckBox
    Friend WithEvents objGrpProperty As System.Windows.Forms.GroupBox
    Friend WithEvents TxtCompany As System.Windows.Forms.TextBox
    Friend WithEvents TxtAuthor As System.Windows.Forms.TextBox
    Friend WithEvents TxtComments As System.Windows.Forms.TextBox
    Friend WithEvents TxtCategory As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TxtSubject As System.Windows.Forms.TextBox
    Friend WithEvents TxtTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents LstLog As System.Windows.Forms.ListBox
    Friend WithEvents LstFile As System.Windows.Forms.ListBox
    Friend WithEvents ChkSetHeaderFotter As System.Windows.Forms.CheckBox
    Friend WithEvents CmdFileList As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TxtPrintRowNum As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents CmdStop As System.Windows.Forms.Button
    Friend WithEvents CmdExplorer As System.Windows.Forms.Button
    Friend WithEvents objGrpDate As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDateUpDate As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNotDateUpdate As System.Windows.Forms.RadioButton
    Friend WithEvents objGrpDateChange As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDateNow As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDateInput As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents objGrpPrint As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TxtYMDUpDateExcel As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TxtYMDCreateExcel As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TxtYMDUpDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TxtYMDCreate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents CmdSetDate As System.Windows.Forms.Button
    Friend WithEvents objToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ChkFolderSub As System.Windows.Forms.CheckBox
    Friend WithEvents CmdAddFolder As System.Windows.Forms.Button
    Friend WithEvents TxtExtend As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents CmdClearHeaderFotter As System.Windows.Forms.Button
    Friend WithEvents CmdHelp As System.Windows.Forms.Button
    Friend WithEvents objMenuOpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents objMenuFile As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents objMenuFileOpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents objMenuFileOpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChkDSOFile As System.Windows.Forms.CheckBox
End Class
