''' <summary>
''' Lists the files found in the folders of frmExcelTitleSet.LstFolder, with extensions taken from
''' frmExcelTitleSet.TxtExtend ("xls,xlsx" when it is blank), one grid row per file. The user can
''' edit six document properties that are read through pDSOGetFileProperty and written back through
''' pDSOSetFileProperty. On load, GridIni builds the columns, SetComboBox fills the combo and
''' SetExcelFileList fills the rows. Editing a cell or using the bulk set/clear buttons marks the
''' row's 変更 cell, and SaveData writes only the marked rows. GridIni, SetExcelFileList, SaveData and
''' SetData2Grid set mbolGridEventsOn while they write to the grid, so the RowEnter and
''' CellValueChanged handlers return at once, and they clear it afterwards.
''' </summary>
Public Class frmExcelList
    '
    Private mbolGridEventsOn As Boolean = False             'Gridイベントの許可・不許可フラグ
    ''' <summary>
    ''' Set to True by CellValueChanged when the user edits a cell; GridIni resets it to False after
    ''' rebuilding the columns.
    ''' </summary>
    Private mChangeData As Boolean = False                  'データ変更
    Public pPathRoot As String = ""                         'ルートパス
    '
    Private Const COL_NO As Integer = 0        'No
    ''' <summary>
    ''' These indices must match the order of Columns.Add in GridIni, which freezes the columns up
    ''' to COL_ファイル名.
    ''' </summary>
    Private Const COL_変更 As Integer = 1      '変更
    Private Const COL_取得 As Integer = 2      '取得
    Private Const COL_パス名 As Integer = 3    'パス名
    Private Const COL_ファイル名 As Integer = 4 'ファイル名
    Private Const COL_タイトル As Integer = 5  'タイトル
    Private Const COL_件名 As Integer = 6      '件名
    Private Const COL_項目分類 As Integer = 7  '項目分類
    Private Const COL_コメント As Integer = 8  'コメント
    Private Const COL_作成者 As Integer = 9    '作成者
    Private Const COL_会社名 As Integer = 10    '会社名
    Private Const COL_読取専用 As Integer = 11 '読取専用
    Private Const COL_変更日 As Integer = 12 '変更日
    ''' <summary>
    ''' Hidden column holding the full path of the file; the status bar, both open menus and
    ''' SaveData all read the file name from here rather than joining the path and name columns.
    ''' </summary>
    Private Const COL_FILEFULL As Integer = 13 'FILEFULL名
    '
    Private Const mMSG_変更 As String = "変更"
    ''' <summary>
    ''' SetData2Grid leaves rows whose 変更 cell holds this text untouched during a bulk set or clear.
    ''' </summary>
    Private Const mMSG_不可 As String = "不可"
    '
    Private Const mMSG_タイトル As String = "タイトル"
    Private Const mMSG_件名 As String = "件名"
    Private Const mMSG_項目分類 As String = "項目分類"
    Private Const mMSG_コメント As String = "コメント"
    Private Const mMSG_作成者 As String = "作成者"
    Private Const mMSG_会社名 As String = "会社名"
    '
    Private Const mMSG_READONLY As String = "○"     '読込専用
    Private Const mMSG_NOTREADONLY As String = "×"  '読込専用解除
    ''' <summary>
    ''' Written into the 取得 column when the property read for that file fails.
    ''' </summary>
    Private Const mMSG_ERR As String = "-"          'エラー
    '
    Private Sub frmExcelList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '
        '初期イベント
        '
        '
        'グリッドの初期化
        GridIni()
        '------------------------------------------------------------------
        'ステータスバーのメッセージ表示
        lblStatusMessage.Text = ""                          'ガイダンス
        '
        'プロパティ表示ラベル
        lblNum.Text = ""
        '
        '詳細の進捗状況
        objProgressBar.Visible = False
        '------------------------------------------------------------------
        'ログ情報
        frmExcelTitleSet.LstLog.Visible = False
        ' The log list lives on frmExcelTitleSet and is cleared only here, so errors from every
        ' save made during this form's lifetime collect in it.
        frmExcelTitleSet.LstLog.Items.Clear()
        'コンボボックス
        SetComboBox()
        ' The form is shown before the reload so the user sees the progress messages while the
        ' listing runs; GridIni must run first because SetExcelFileList writes cells by column
        ' index.
        Me.Show()
        'エクセルの一覧取得とプロパティの表示
        CmdReload_Click(sender, e)
    End Sub

    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles CmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps the grid filling the client area and the two buttons anchored to the right edge.
    ''' </summary>
    Private Sub frmExcelList_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        'リサイズ処理
        Dim sizeForm As Size = Me.ClientSize
        Dim intWork As Integer = 0
        objGrid.Width = sizeForm.Width - (objGrid.Left * 2)
        ' Leaves 15% of the grid's top offset plus the status strip below it; e.g. a client height
        ' of 600, a Top of 40 and a status height of 22 give 600 - 46 - 22 = 532. The Double
        ' result is rounded when assigned.
        objGrid.Height = sizeForm.Height - (objGrid.Top * 1.15) - (objStatus.Height)
        'ボタン位置の変更
        CmdClose.Left = sizeForm.Width - CmdClose.Width
        ' Places Save one button width plus a quarter of a width to the left of Close; with an
        ' 80-pixel button that is 100 pixels further left.
        CmdSave.Left = CmdClose.Left - CmdClose.Width - CmdClose.Width / 4

    End Sub

    ''' <summary>
    ''' Rebuilds the rows from the current folder list and extension settings; any unsaved 変更 marks
    ''' are lost because the grid rows are cleared.
    ''' </summary>
    Private Sub CmdReload_Click(sender As Object, e As EventArgs) Handles CmdReload.Click
        'リロード
        SetExcelFileList()
    End Sub

    ''' <summary>
    ''' Shows the entered row's full path in the status bar. The two context-menu handlers treat a
    ''' non-empty status text as a sign that a row has been entered.
    ''' </summary>
    Private Sub objGrid_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles objGrid.RowEnter
        'ロウの中心部分に入った時
        If mbolGridEventsOn = True Then
            Exit Sub
        End If
        'ステータスメッセージに対応するファイル名を表示
        lblStatusMessage.Text = objGrid.Item(COL_FILEFULL, e.RowIndex).Value
        '
        Exit Sub
    End Sub

    ''' <summary>
    ''' Fires only for user edits, because every code path that fills the grid sets mbolGridEventsOn
    ''' first. It marks the row for SaveData and colours both the 変更 cell and the edited cell pink.
    ''' </summary>
    Private Sub objGrid_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles objGrid.CellValueChanged
        '
        ' セルのデータが変更された
        '
        If mbolGridEventsOn = True Then
            Exit Sub
        End If
        '変更セルをピンクにする
        objGrid.Item(COL_変更, e.RowIndex).Value = mMSG_変更
        objGrid.Item(COL_変更, e.RowIndex).Style.ForeColor = Color.Black
        objGrid.Item(COL_変更, e.RowIndex).Style.BackColor = Color.LightPink
        '
        objGrid.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.Black
        objGrid.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.LightPink
        '
        mChangeData = True
        ' Uses the current cell's row, which for a user edit is the edited row.
        lblStatusMessage.Text = objGrid.Item(COL_FILEFULL, objGrid.CurrentCell.RowIndex).Value
        '
    End Sub

    Private Sub CmdSave_Click(sender As Object, e As EventArgs) Handles CmdSave.Click
        'データの保存
        SaveData()
    End Sub

    ''' <summary>
    ''' Opens the current row's file. It returns early while the status text is empty, which is the
    ''' case after a reload or save until a row is entered again.
    ''' </summary>
    Private Sub objMenuOpen_Click(sender As Object, e As EventArgs) Handles objMenuOpenExcel.Click
        'メニュー処理
        If lblStatusMessage.Text.Length = 0 Then
            Exit Sub
        End If
        ' Refreshes the status text with the current row's full path before opening, since the
        ' label may still show an earlier row.
        lblStatusMessage.Text = objGrid.Item(COL_FILEFULL, objGrid.CurrentCell.RowIndex).Value
        ' Explorer opens the file in the program associated with its extension.
        Try
            'プロセスでExcel開く
            pExecuteFile(objGrid.Item(COL_FILEFULL, objGrid.CurrentCell.RowIndex).Value)
        Catch ex As Exception
            Dim strMessage As String
            strMessage = "指定ファイルを開けませんでした." & vbCrLf & ex.Message
            MsgBox(strMessage, MsgBoxStyle.Critical, "確認")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the folder in the current row's パス名 cell; pIn2String turns the cell value into a
    ''' string, with "" as the given default.
    ''' </summary>
    Private Sub objMenuOpenFolder_Click(sender As Object, e As EventArgs) Handles objMenuOpenFolder.Click
        'フォルダーを開く
        If lblStatusMessage.Text.Length = 0 Then
            Exit Sub
        End If
        Dim strFolderFull As String
        strFolderFull = pIn2String(objGrid.Item(COL_パス名, objGrid.CurrentCell.RowIndex).Value, False, "")
        Call pOpenExploer(strFolderFull)
    End Sub

    ''' <summary>
    ''' Writes TxtSet into the column chosen in CmbTitle for every row; it does nothing when no item
    ''' is selected or the text is empty.
    ''' </summary>
    Private Sub CmdSetAll_Click(sender As Object, e As EventArgs) Handles CmdSetAll.Click
        '一括設定
        If CmbTitle.SelectedIndex = -1 Then Exit Sub
        If TxtSet.Text.Length = 0 Then Exit Sub
        Call SetData2Grid(CmbTitle.Text, TxtSet.Text)
    End Sub

    ''' <summary>
    ''' Empties the chosen column in every row after a Yes/No confirmation; the rows are only
    ''' marked, and the files change on the next save.
    ''' </summary>
    Private Sub CmdSetClear_Click(sender As Object, e As EventArgs) Handles CmdSetClear.Click
        'クリア
        If CmbTitle.SelectedIndex = -1 Then Exit Sub
        Dim strMessage As String = CmbTitle.Text & "をクリアします."
        Dim result As Microsoft.VisualBasic.MsgBoxResult
        result = MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認")
        Select Case result
            Case MsgBoxResult.Yes
                Call SetData2Grid(CmbTitle.Text, "")
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds every column of the grid; the 14 Columns.Add calls must stay in the order of the
    ''' COL_ constants because all other code addresses cells by those indices.
    ''' </summary>
    Private Sub GridIni()
        '-----------------------------------------------------------------------
        'DataGridViewの初期処理　ヘッダー設定
        '-----------------------------------------------------------------------
        Dim strWork As String = ""
        Dim objGraph As Graphics
        ' Graphics is needed only to measure header text for the column widths and is disposed on
        ' both exit paths.
        objGraph = Me.CreateGraphics
        '
        If mbolGridEventsOn = True Then
            objGraph.Dispose()
            Exit Sub
        End If
        ' Suppresses the grid handlers while columns and rows are cleared and rebuilt.
        mbolGridEventsOn = True
        '
        Call System.Windows.Forms.Application.DoEvents()
        objGrid.AllowUserToAddRows = False                              '行追加を不可にする
        objGrid.Rows.Clear()                                            'グリット行を消す
        objGrid.Columns.Clear()                                         '列を消す
        objGrid.EditMode = DataGridViewEditMode.EditOnEnter             '編集開始方法
        objGrid.RowTemplate.Height = 25                                 '行高
        objGrid.RowTemplate.MinimumHeight = 25
        objGrid.RowHeadersWidth = 20                                    'ヘッダーの幅
        '列ヘッダーの設定
        objGrid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        objGrid.ColumnHeadersHeight = 50                                'ヘッダーの高さ
        objGrid.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        objGrid.RowCount = 0                                            '行数
        objGrid.MultiSelect = False                                     '複数選択不可
        '-----------------------------------------------------------------------
        'フォント
        objGrid.DefaultCellStyle.Font = New Font(objGrid.DefaultCellStyle.Font.FontFamily, 9.0F, FontStyle.Regular)
        '
        objGrid.Columns.Add("COL_" & COL_NO.ToString, "No")                  'No
        ' The column names are "COL_" plus the index, e.g. "COL_1" for 変更.
        objGrid.Columns.Add("COL_" & COL_変更.ToString, mMSG_変更)            '変更
        objGrid.Columns.Add("COL_" & COL_取得.ToString, "取得")              '取得
        objGrid.Columns.Add("COL_" & COL_パス名.ToString, "パス名")          'パス名
        objGrid.Columns.Add("COL_" & COL_ファイル名.ToString, "ファイル名")  'ファイル名
        objGrid.Columns.Add("COL_" & COL_タイトル.ToString, mMSG_タイトル)   'タイトル
        objGrid.Columns.Add("COL_" & COL_件名.ToString, mMSG_件名)           '件名
        objGrid.Columns.Add("COL_" & COL_項目分類.ToString, mMSG_項目分類)   '項目分類
        objGrid.Columns.Add("COL_" & COL_コメント.ToString, mMSG_コメント)   'コメント
        objGrid.Columns.Add("COL_" & COL_作成者.ToString, mMSG_作成者)       '作成者
        objGrid.Columns.Add("COL_" & COL_会社名.ToString, mMSG_会社名)       '会社名
        objGrid.Columns.Add("COL_" & COL_読取専用.ToString, "読取" & vbCrLf & "専用")   '読取専用
        objGrid.Columns.Add("COL_" & COL_変更日.ToString, "変更日")          '変更日
        objGrid.Columns.Add("COL_" & COL_FILEFULL.ToString, "FileFull")      'ファイルFULL名
        Dim column As DataGridViewColumn
        ' Columns left editable are 取得 and the six property columns タイトル through 会社名; the other
        ' seven are set read-only below.
        For Each column In objGrid.Columns
            objGrid.Columns(column.Index).ReadOnly = False          '列をReadOnlyでない
            '-------------------------------------------------------------------
            '読み込み専用に設定する行を指定
            '-------------------------------------------------------------------
            Select Case column.Index
                Case COL_NO, COL_変更, COL_読取専用
                    objGrid.Columns(column.Index).ReadOnly = True
                Case COL_パス名, COL_ファイル名, COL_変更日, COL_FILEFULL
                    objGrid.Columns(column.Index).ReadOnly = True
            End Select
            '-------------------------------------------------------------------
            '該当番号以外のソートをさせない
            Select Case column.Index
                ' Only No, 変更, パス名 and ファイル名 can be sorted by clicking the header; No holds
                ' integers, so it sorts numerically back to the listing order.
                Case COL_NO, COL_変更, COL_パス名, COL_ファイル名
                    column.SortMode = DataGridViewColumnSortMode.Automatic
                Case Else
                    column.SortMode = DataGridViewColumnSortMode.NotSortable
            End Select
            '-------------------------------------------------------------------
            strWork = objGrid.Columns(column.Index).HeaderCell.Value & "あ"
            ' The default width is the header text plus one extra "あ", measured in the form font;
            ' the Select below overrides it per column.
            column.Width = CInt(objGraph.MeasureString(strWork, Me.Font).Width * 1.0) '列幅をピクセルからヘッダーからの
            objGrid.Columns(column.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Select Case column.Index
                Case COL_NO
                    column.Width = CInt(objGraph.MeasureString(strWork, Me.Font).Width * 1.0) '列幅をピクセルからヘッダーからの
                    objGrid.Columns(column.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case COL_変更, COL_取得
                    column.Width = CInt(objGraph.MeasureString(strWork, Me.Font).Width * 1.0) '列幅をピクセルからヘッダーからの
                    objGrid.Columns(column.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case COL_パス名
                    column.Width = CInt(objGraph.MeasureString(strWork, Me.Font).Width * 2) '列幅をピクセルからヘッダーからの
                    objGrid.Columns(column.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_ファイル名
                    column.Width = CInt(objGraph.MeasureString(strWork, Me.Font).Width * 4) '列幅をピクセルからヘッダーからの
                    objGrid.Columns(column.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_タイトル
                    ' The property columns get twice the width of the text "項目分類" instead of their
                    ' own header width, so all six have the same width.
                    column.Width = CInt(objGraph.MeasureString(mMSG_項目分類, Me.Font).Width * 2) '列幅をピクセルからヘッダーからの
                    objGrid.Columns(column.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_件名, COL_作成者, COL_会社名
                    column.Width = CInt(objGraph.MeasureString(mMSG_項目分類, Me.Font).Width * 2) '列幅をピクセルからヘッダーからの
                    objGrid.Columns(column.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_項目分類
                    column.Width = CInt(objGraph.MeasureString(mMSG_項目分類, Me.Font).Width * 2) '列幅をピクセルからヘッダーからの
                    objGrid.Columns(column.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_コメント
                    column.Width = CInt(objGraph.MeasureString(mMSG_項目分類, Me.Font).Width * 2) '列幅をピクセルからヘッダーからの
                    objGrid.Columns(column.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_読取専用
                    column.Width = CInt(objGraph.MeasureString(strWork, Me.Font).Width * 1.0) '列幅をピクセルからヘッダーからの
                    objGrid.Columns(column.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case COL_変更日
                    column.Width = CInt(objGraph.MeasureString(strWork, Me.Font).Width * 2) '列幅をピクセルからヘッダーからの
                Case COL_FILEFULL
                    ' Width can't go below MinimumWidth, so the full-name column is hidden instead.
                    column.Visible = False                                                                   '非表示
                    objGrid.Columns(column.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case Else
                    objGrid.Columns(column.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            End Select
        Next
        'ファイル名まで固定
        objGrid.Columns(COL_ファイル名).Frozen = True
        Call System.Windows.Forms.Application.DoEvents()
        '-----------------------------------------------------------------------
        mbolGridEventsOn = False
        mChangeData = False
        objGraph.Dispose()
        Exit Sub
    End Sub

    Private Sub SetComboBox()
        'コンボボックスの設定
        CmbTitle.Items.Add(mMSG_タイトル)
        CmbTitle.Items.Add(mMSG_件名)
        CmbTitle.Items.Add(mMSG_項目分類)
        CmbTitle.Items.Add(mMSG_コメント)
        CmbTitle.Items.Add(mMSG_作成者)
        CmbTitle.Items.Add(mMSG_会社名)
    End Sub

    ''' <summary>
    ''' Collects matching file paths from every listed folder into LstFile, lets the sorted list
    ''' order them, and then adds one grid row per path with its file attributes and document
    ''' properties.
    ''' </summary>
    Private Sub SetExcelFileList()

        Dim enumReturnCode As eRetCode = eRetCode.failed
        Dim intCntF As Integer = 0
        Dim intCntL As Integer = 0
        Dim infFile As New pinfFile
        Dim aryinfFiles() As pinfFile = Nothing
        Dim strFileExtend As String = frmExcelTitleSet.TxtExtend.Text     'ファイル拡張子
        Dim dbFileSize As Double = 0        'ファイル容量（進捗バーに使用）
        Dim intGridRow As Integer = 0       'グリット行
        Dim intCntLine As Integer = 0       '行数（プログレスバーに表示）
        Dim infDSOFiles As New pinfDSOFile  'DSOファイル情報
        Dim strFileName As String = ""        'フルパスファイル名
        Dim strReadOnlyMsg As String = ""
        'フォルダーが下位の場合処理を行う
        Dim blnFolderSubOK As Boolean = frmExcelTitleSet.ChkFolderSub.Checked
        '
        Call pEnabledCommandBoutton(Me, False, False, True)
        '
        mbolGridEventsOn = True
        ' TxtExtend holds a comma-separated list of extensions; when it is blank the listing falls
        ' back to xls and xlsx.
        If strFileExtend = "" Then strFileExtend = "xls,xlsx"
        Call pShowMessageLabel(Me, lblMessage, True, "ファイル一覧の作成中です...")
        'Gridの再描画をOFF
        Call pControlRedrawOff(objGrid)
        LstFile.Items.Clear()   '一覧をクリア
        ' Sorting is switched off while items are added and back on afterwards, so the list is
        ' sorted once when the collection is complete.
        LstFile.Sorted = False
        objGrid.RowCount = 0 'Grid行クリア
        '------------------------------------------------------------------
        '全フォルダー処理
        '------------------------------------------------------------------
        For intCntF = 0 To frmExcelTitleSet.LstFolder.Items.Count - 1
            lblStatusMessage.Text = frmExcelTitleSet.LstFolder.Items(intCntF)
            ' The sixth argument blnFolderSubOK comes from ChkFolderSub on frmExcelTitleSet; a
            ' folder whose listing fails is skipped and the remaining folders are still processed.
            enumReturnCode = pGetPath2FileListNet(frmExcelTitleSet.LstFolder.Items(intCntF), aryinfFiles, dbFileSize, blnFolderSubOK, strFileExtend, False, True, Nothing, Date.MinValue)
            If enumReturnCode = eRetCode.failed Then
                Continue For
            End If
            For intCntL = 0 To UBound(aryinfFiles)
                Call pAddListBoxItem(aryinfFiles(intCntL).FullName, LstFile, True, False, False, False, False, False, True)
            Next
        Next
        LstFile.Sorted = True
        'プログレスバー設定
        objProgressBar.Minimum = 0
        ' Math.Max keeps Maximum at 0 when no file is found, so it never drops below Minimum.
        objProgressBar.Maximum = Math.Max(0, LstFile.Items.Count - 1)
        '
        Call pShowMessageLabel(Me, lblMessage, True, "属性の取得中です...")
        '
        '------------------------------------------------------------------
        '
        For intCntL = 0 To LstFile.Items.Count - 1
            strFileName = LstFile.Items(intCntL)
            intCntLine = intCntLine + 1
            lblStatusMessage.Text = strFileName
            ' Gives the message loop a turn every fifth file (5, 10, 15…) so the status label
            ' repaints during long listings.
            If intCntLine Mod 5 = 0 Then
                System.Windows.Forms.Application.DoEvents()
            End If
            infFile = pGetFileInfo(strFileName, False)
            ' The ○/× text comes from the file attribute at listing time; SaveData relies on this
            ' text rather than on a fresh check.
            If infFile.IsReadOnly = True Then
                strReadOnlyMsg = mMSG_READONLY
            Else
                strReadOnlyMsg = mMSG_NOTREADONLY
            End If
            ' The "ROW_0001" text fills only the first cell and is replaced on the next line by
            ' the 1-based integer row number.
            objGrid.Rows.Add("ROW_" & Format(intCntLine, "0000"))
            intGridRow = objGrid.RowCount - 1
            objGrid.Item(COL_NO, intGridRow).Value = intGridRow + 1
            objGrid.Item(COL_変更, intGridRow).Value = ""                                               '変更
            objGrid.Item(COL_パス名, intGridRow).Value = pGetFilePathName2PathName(strFileName)         'パス名
            objGrid.Item(COL_ファイル名, intGridRow).Value = infFile.Name                               'ファイル名
            objGrid.Item(COL_読取専用, intGridRow).Value = strReadOnlyMsg                               '読取専用
            objGrid.Item(COL_変更日, intGridRow).Value = infFile.DateWrite                              '変更日
            objGrid.Item(COL_FILEFULL, intGridRow).Value = strFileName                                  'ファイル名
            'DSO情報の取得
            infDSOFiles = New pinfDSOFile
            ' A new pinfDSOFile is created for each file, so after a failed read the property
            ' cells get that fresh object's values rather than the previous file's.
            enumReturnCode = pDSOGetFileProperty(strFileName, infDSOFiles)
            If enumReturnCode = eRetCode.failed Then
                'エラー処理
                objGrid.Item(COL_取得, intGridRow).Value = mMSG_ERR
            End If
            ' The six property cells are filled whether or not the read succeeded; only the 取得
            ' cell records the failure.
            objGrid.Item(COL_タイトル, intGridRow).Value = infDSOFiles.strTitle             '項目
            objGrid.Item(COL_件名, intGridRow).Value = infDSOFiles.strSubject             '項目
            objGrid.Item(COL_項目分類, intGridRow).Value = infDSOFiles.strCategory             '項目
            objGrid.Item(COL_コメント, intGridRow).Value = infDSOFiles.strComments             '項目
            objGrid.Item(COL_作成者, intGridRow).Value = infDSOFiles.strAuthor             '項目
            objGrid.Item(COL_会社名, intGridRow).Value = infDSOFiles.strCompany             '項目
        Next
        '
        'ステータスバーのメッセージ表示
        lblStatusMessage.Text = ""
        'プロパティ表示ラベル
        lblNum.Text = Format(objGrid.RowCount, "#,##0") & " ファイル"
        Call pShowMessageLabel(Me, lblMessage, False, "")
        ' Handlers are re-enabled only after the last cell write, so the rows just loaded start
        ' without a 変更 mark.
        mbolGridEventsOn = False
        'Gridの再描画をON
        Call pControlRedrawOn(objGrid)
        'ボタンの変更
        Call pEnabledCommandBoutton(Me, True, False, True)
    End Sub

    ''' <summary>
    ''' Writes the six property cells of every row marked 変更 back to its file, optionally keeping
    ''' the file's previous timestamps and optionally forcing read-only files.
    ''' </summary>
    Private Sub SaveData()
        'データの保存
        Dim intGridRow As Integer = 0   'GridRow
        Dim strWork As String
        Dim infFile As New pinfFile
        Dim infDSOFiles As New pinfDSOFile
        Dim enumReturnCode As eRetCode = eRetCode.failed
        Dim strFileName As String = ""              'フルパスファイル名
        Dim blnDateUpdate As Boolean = ChkDateUpdate.Checked    '前の日付に変更するフラグ
        Dim blnReadOnlyFlag As Boolean = ChkReadOnly.Checked    '読込専用を無視して処理実行
        Dim bolfReadOnly As Boolean = False                     '既存のリードオンリーフラグ

        '-----------------------------------------------------------------------
        'イベントの停止
        '-----------------------------------------------------------------------
        mbolGridEventsOn = True
        ' mbolGridEventsOn is set just above, so clearing the 変更 cells after a successful write
        ' does not re-run CellValueChanged.
        Call pControlRedrawOff(objGrid) 'Gridの再描画をOFF
        objProgressBar.Visible = True
        'プログレスバー設定
        objProgressBar.Minimum = 0
        ' Value runs from 0 to RowCount-1, so with 3 rows Maximum is 2 and the bar reaches its end
        ' on the last row.
        objProgressBar.Maximum = Math.Max(0, objGrid.RowCount - 1)
        Call pShowMessageLabel(Me, lblMessage, True, "処理中です...")
        '-----------------------------------------------------------------------
        For intGridRow = 0 To objGrid.RowCount - 1
            'プログレスバーの表示
            objProgressBar.Value = intGridRow
            ' Unmarked rows are passed over without any file access.
            strWork = pIn2String(objGrid.Item(COL_変更, intGridRow).Value, False, "")
            If strWork = mMSG_変更 Then
                lblStatusMessage.Text = objGrid.Item(COL_FILEFULL, intGridRow).Value & "を処理中です..."
                strFileName = objGrid.Item(COL_FILEFULL, intGridRow).Value
                System.Windows.Forms.Application.DoEvents()
                'ReadOnlyチェック
                strWork = pIn2String(objGrid.Item(COL_読取専用, intGridRow).Value, False, "")
                If strWork = mMSG_READONLY Then
                    bolfReadOnly = True
                Else
                    bolfReadOnly = False
                End If
                '読込専用を無視しないフラグ
                If blnReadOnlyFlag = False Then
                    ' Without ChkReadOnly, a marked read-only row is skipped and keeps its 変更
                    ' mark, so a later save with the box checked still picks it up.
                    If bolfReadOnly = True Then
                        Continue For
                    End If
                End If
                '更新日付の設定
                If blnDateUpdate = True Then
                    ' The file's information is captured before the write so
                    ' pSetFile2FileDateTimeInfo can put the same timestamps back after it.
                    infFile = pGetFileInfo(strFileName, False)
                End If
                ' A forced read-only file is made writable for the write and read-only again below.
                If bolfReadOnly = True Then pRetVal = pFile2SetNotReadOnly(strFileName)
                '一括設定
                infDSOFiles.bolSetSpace = True
                ' The six fields are reassigned for every row, so values from the previous row
                ' never reach this file.
                infDSOFiles.strTitle = objGrid.Item(COL_タイトル, intGridRow).Value           'タイトル
                infDSOFiles.strSubject = objGrid.Item(COL_件名, intGridRow).Value            '件名
                infDSOFiles.strCategory = objGrid.Item(COL_項目分類, intGridRow).Value       '項目分類
                infDSOFiles.strComments = objGrid.Item(COL_コメント, intGridRow).Value       'コメント
                infDSOFiles.strAuthor = objGrid.Item(COL_作成者, intGridRow).Value           '作成者
                infDSOFiles.strCompany = objGrid.Item(COL_会社名, intGridRow).Value          '会社名
                '
                enumReturnCode = pDSOSetFileProperty(strFileName, infDSOFiles)
                ' On failure the row stays marked and the file name and error text go to the
                ' shared log. On success only the 変更 cell returns to white; the edited cell stays
                ' pink.
                If enumReturnCode = eRetCode.failed Then
                    'エラー処理
                    frmExcelTitleSet.LstLog.Items.Add("Error:" & strFileName)   'エラーリスト
                    frmExcelTitleSet.LstLog.Items.Add("     :" & infDSOFiles.strErrMsg)   'エラーリスト
                Else
                    objGrid.Item(COL_変更, intGridRow).Value = ""
                    objGrid.Item(COL_変更, intGridRow).Style.ForeColor = Color.Black
                    objGrid.Item(COL_変更, intGridRow).Style.BackColor = Color.White
                End If
                ' Timestamps and the read-only attribute are restored after the write whether or
                ' not it succeeded.
                If blnDateUpdate = True Then pRetVal = pSetFile2FileDateTimeInfo(strFileName, infFile)
                'ReadOnlyの処理
                If bolfReadOnly = True Then pRetVal = pFile2SetReadOnly(strFileName)
            End If
        Next
        '
        Call pControlRedrawOn(objGrid) 'Gridの再描画をON
        '----------------------------------------------------------------------
        Call pShowMessageLabel(Me, lblMessage, False, "")

        lblStatusMessage.Text = ""
        ' The log is shown if it holds any entry, which can include errors from earlier saves,
        ' because it is cleared only when the form loads.
        If frmExcelTitleSet.LstLog.Items.Count > 0 Then
            frmExcelTitleSet.LstLog.Visible = True
            frmExcelTitleSet.CmdCloseLog.BringToFront()
            frmExcelTitleSet.CmdCloseLog.Visible = True
        End If
        mbolGridEventsOn = False
        objProgressBar.Visible = False
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Maps the combo text to its property column and writes strSet into that column for every row
    ''' not marked 不可, then marks the row as changed.
    ''' </summary>
    Private Sub SetData2Grid(strTitle As String, strSet As String)
        Dim intGridRow As Integer = 0   'GridRow
        Dim intGridCol As Integer = 0   'GridCol
        Dim strWork As String = ""

        Select Case strTitle
            ' Each CmbTitle item matches one of these cases because SetComboBox adds exactly these
            ' six texts.
            Case mMSG_タイトル
                intGridCol = COL_タイトル
            Case mMSG_件名
                intGridCol = COL_件名
            Case mMSG_項目分類
                intGridCol = COL_項目分類
            Case mMSG_コメント
                intGridCol = COL_コメント
            Case mMSG_作成者
                intGridCol = COL_作成者
            Case mMSG_会社名
                intGridCol = COL_会社名
        End Select
        '-----------------------------------------------------------------------
        'イベントの停止
        '-----------------------------------------------------------------------
        mbolGridEventsOn = True
        '
        objProgressBar.Visible = True
        'プログレスバー設定
        objProgressBar.Minimum = 0
        ' Same progress range as in SaveData: Value goes from 0 to RowCount-1.
        objProgressBar.Maximum = Math.Max(0, objGrid.RowCount - 1)
        Call pShowMessageLabel(Me, lblMessage, True, "処理中です...")
        '----------------------------------------------------------------------
        For intGridRow = 0 To objGrid.RowCount - 1
            'プログレスバーの表示
            objProgressBar.Value = intGridRow
            strWork = pIn2String(objGrid.Item(COL_変更, intGridRow).Value, False, "")
            If strWork = mMSG_不可 Then Continue For
            ' This write happens with the handlers suppressed, so the row is marked by hand below.
            ' Unlike a user edit, the target cell itself is not coloured pink.
            objGrid.Item(intGridCol, intGridRow).Value = strSet
            '変更セルをピンクにする
            objGrid.Item(COL_変更, intGridRow).Value = mMSG_変更
            objGrid.Item(COL_変更, intGridRow).Style.ForeColor = Color.Black
            objGrid.Item(COL_変更, intGridRow).Style.BackColor = Color.LightPink
        Next
        Call pShowMessageLabel(Me, lblMessage, False, "")
        lblStatusMessage.Text = ""
        mbolGridEventsOn = False
        objProgressBar.Visible = False
        System.Windows.Forms.Application.DoEvents()
    End Sub


End Class
