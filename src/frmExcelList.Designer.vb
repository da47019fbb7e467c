<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExcelList
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExcelList))
        Me.objGrid = New System.Windows.Forms.DataGridView()
        Me.objMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.objMenuOpenExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuOpenFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdReload = New System.Windows.Forms.Button()
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.lblNum = New System.Windows.Forms.ToolStripStatusLabel()
        Me.objProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.lblStatusMessage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LstFile = New System.Windows.Forms.ListBox()
        Me.CmbTitle = New System.Windows.Forms.ComboBox()
        Me.TxtSet = New System.Windows.Forms.TextBox()
        Me.CmdSetAll = New System.Windows.Forms.Button()
        Me.CmdSetClear = New System.Windows.Forms.Button()
        Me.ChkReadOnly = New System.Windows.Forms.CheckBox()
        Me.ChkDateUpdate = New System.Windows.Forms.CheckBox()
        CType(Me.objGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.objMenu.SuspendLayout()
        Me.objStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'objGrid
        '
        Me.objGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.objGrid.ContextMenuStrip = Me.objMenu
        Me.objGrid.Location = New System.Drawing.Point(3, 53)
        Me.objGrid.Name = "objGrid"
        Me.objGrid.RowTemplate.Height = 21
        Me.objGrid.Size = New System.Drawing.Size(855, 428)
        Me.objGrid.TabIndex = 0
        '
        'objMenu
        '
        Me.objMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objMenuOpenExcel, Me.objMenuOpenFolder})
        Me.objMenu.Name = "objMenu"
        Me.objMenu.Size = New System.Drawing.Size(138, 48)
        '
        'objMenuOpenExcel
        '
        Me.objMenuOpenExcel.Name = "objMenuOpenExcel"
        Me.objMenuOpenExcel.Size = New System.Drawing.Size(137, 22)
        Me.objMenuOpenExcel.Text = "Excelを開く"
        '
        'objMenuOpenFolder
        '
        Me.objMenuOpenFolder.Name = "objMenuOpenFolder"
        Me.objMenuOpenFolder.Size = New System.Drawing.Size(137, 22)
        Me.objMenuOpenFolder.Text = "フォルダを開く"
        '
        'CmdReload
        '
        Me.CmdReload.Location = New System.Drawing.Point(3, 3)
        Me.CmdReload.Name = "CmdReload"
        Me.CmdReload.Size = New System.Drawing.Size(75, 23)
        Me.CmdReload.TabIndex = 1
        Me.CmdReload.TabStop = False
        Me.CmdReload.Text = "再読み込み"
        Me.CmdReload.UseVisualStyleBackColor = True
        '
        'CmdClose
        '
        Me.CmdClose.BackColor = System.Drawing.Color.Gray
        Me.CmdClose.ForeColor = System.Drawing.Color.White
        Me.CmdClose.Location = New System.Drawing.Point(783, 3)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(75, 23)
        Me.CmdClose.TabIndex = 2
        Me.CmdClose.TabStop = False
        Me.CmdClose.Text = "閉じる"
        Me.CmdClose.UseVisualStyleBackColor = False
        '
        'CmdSave
        '
        Me.CmdSave.Location = New System.Drawing.Point(702, 3)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(75, 23)
        Me.CmdSave.TabIndex = 3
        Me.CmdSave.TabStop = False
        Me.CmdSave.Text = "保存"
        Me.CmdSave.UseVisualStyleBackColor = True
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Location = New System.Drawing.Point(299, 225)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(269, 25)
        Me.lblMessage.TabIndex = 155
        Me.lblMessage.Text = "処理中です..."
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMessage.Visible = False
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblNum, Me.objProgressBar, Me.lblStatusMessage})
        Me.objStatus.Location = New System.Drawing.Point(0, 471)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(867, 22)
        Me.objStatus.TabIndex = 156
        Me.objStatus.Text = "StatusStrip1"
        '
        'lblNum
        '
        Me.lblNum.Name = "lblNum"
        Me.lblNum.Size = New System.Drawing.Size(25, 17)
        Me.lblNum.Text = "000"
        '
        'objProgressBar
        '
        Me.objProgressBar.Name = "objProgressBar"
        Me.objProgressBar.Size = New System.Drawing.Size(100, 16)
        '
        'lblStatusMessage
        '
        Me.lblStatusMessage.BorderStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.lblStatusMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lblStatusMessage.Name = "lblStatusMessage"
        Me.lblStatusMessage.Size = New System.Drawing.Size(22, 17)
        Me.lblStatusMessage.Text = "---"
        '
        'LstFile
        '
        Me.LstFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LstFile.FormattingEnabled = True
        Me.LstFile.ItemHeight = 12
        Me.LstFile.Location = New System.Drawing.Point(3, 32)
        Me.LstFile.Name = "LstFile"
        Me.LstFile.Size = New System.Drawing.Size(100, 16)
        Me.LstFile.TabIndex = 159
        Me.LstFile.Visible = False
        '
        'CmbTitle
        '
        Me.CmbTitle.FormattingEnabled = True
        Me.CmbTitle.Location = New System.Drawing.Point(108, 5)
        Me.CmbTitle.Name = "CmbTitle"
        Me.CmbTitle.Size = New System.Drawing.Size(121, 20)
        Me.CmbTitle.TabIndex = 160
        Me.CmbTitle.TabStop = False
        '
        'TxtSet
        '
        Me.TxtSet.Location = New System.Drawing.Point(236, 5)
        Me.TxtSet.Name = "TxtSet"
        Me.TxtSet.Size = New System.Drawing.Size(146, 19)
        Me.TxtSet.TabIndex = 161
        Me.TxtSet.TabStop = False
        '
        'CmdSetAll
        '
        Me.CmdSetAll.Location = New System.Drawing.Point(388, 3)
        Me.CmdSetAll.Name = "CmdSetAll"
        Me.CmdSetAll.Size = New System.Drawing.Size(75, 23)
        Me.CmdSetAll.TabIndex = 162
        Me.CmdSetAll.TabStop = False
        Me.CmdSetAll.Text = "一括変更"
        Me.CmdSetAll.UseVisualStyleBackColor = True
        '
        'CmdSetClear
        '
        Me.CmdSetClear.Location = New System.Drawing.Point(469, 3)
        Me.CmdSetClear.Name = "CmdSetClear"
        Me.CmdSetClear.Size = New System.Drawing.Size(75, 23)
        Me.CmdSetClear.TabIndex = 163
        Me.CmdSetClear.TabStop = False
        Me.CmdSetClear.Text = "一括クリア"
        Me.CmdSetClear.UseVisualStyleBackColor = True
        '
        'ChkReadOnly
        '
        Me.ChkReadOnly.AutoSize = True
        Me.ChkReadOnly.Location = New System.Drawing.Point(343, 31)
        Me.ChkReadOnly.Name = "ChkReadOnly"
        Me.ChkReadOnly.Size = New System.Drawing.Size(318, 16)
        Me.ChkReadOnly.TabIndex = 165
        Me.ChkReadOnly.TabStop = False
        Me.ChkReadOnly.Text = "読み取り専用(プロパティの設定)のファイルも強制的に処理する"
        Me.ChkReadOnly.UseVisualStyleBackColor = True
        '
        'ChkDateUpdate
        '
        Me.ChkDateUpdate.AutoSize = True
        Me.ChkDateUpdate.Location = New System.Drawing.Point(108, 31)
        Me.ChkDateUpdate.Name = "ChkDateUpdate"
        Me.ChkDateUpdate.Size = New System.Drawing.Size(178, 16)
        Me.ChkDateUpdate.TabIndex = 164
        Me.ChkDateUpdate.TabStop = False
        Me.ChkDateUpdate.Text = "ファイル更新日付けを変更しない"
        Me.ChkDateUpdate.UseVisualStyleBackColor = True
        '
        'frmExcelList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(867, 493)
        Me.Controls.Add(Me.ChkReadOnly)
        Me.Controls.Add(Me.ChkDateUpdate)
        Me.Controls.Add(Me.CmdSetClear)
        Me.Controls.Add(Me.CmdSetAll)
        Me.Controls.Add(Me.TxtSet)
        Me.Controls.Add(Me.CmbTitle)
        Me.Controls.Add(Me.LstFile)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.CmdReload)
        Me.Controls.Add(Me.objGrid)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmExcelList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Excelファイル一覧"
        CType(Me.objGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.objMenu.ResumeLayout(False)
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents objGrid As System.Windows.Forms.DataGridView
    Friend WithEvents CmdReload As System.Windows.Forms.Button
    Friend WithEvents CmdClose As System.Windows.Forms.Button
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents objStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents objProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents lblStatusMessage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblNum As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents objMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents objMenuOpenExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents objMenuOpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LstFile As System.Windows.Forms.ListBox
    Friend WithEvents CmbTitle As System.Windows.Forms.ComboBox
    Friend WithEvents TxtSet As System.Windows.Forms.TextBox
    Friend WithEvents CmdSetAll As System.Windows.Forms.Button
    Friend WithEvents CmdSetClear As System.Windows.Forms.Button
    Friend WithEvents ChkReadOnly As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDateUpdate As System.Windows.Forms.CheckBox
End Class
