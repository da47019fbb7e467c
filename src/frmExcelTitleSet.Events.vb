' Collects, per named project, the options for processing Excel files found in the chosen folders:
' extensions, sheet names, passwords, file properties, dates, print margins and header and footer
' text. It saves these options and starts the run. The project name in CmbProjectName is the key.
' mstrPrevName holds the name whose settings are on screen, and each switch of name first saves
' that one with GetSaveProjectSetting before loading the next. GetSetProjectNameList stores the
' list of names. SetDefault resets every control on load, for a new entry, after a delete and on
' request, while mbolEvents and mbolEventsComBoBox mute change handlers as code fills controls.
Imports System.IO

Partial Public Class frmExcelTitleSet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Name whose settings are currently shown; empty means nothing loaded, so a later switch saves
    ''' nothing over a stored project.
    ''' </summary>
    Private mstrPrevName As String = ""                     '前回の名前退避用

    ''' <summary>
    ''' True while SetDefault assigns check boxes and radio buttons, so their CheckedChanged
    ''' handlers do not toggle group enablement midway; SetDefault sets the groups itself at the
    ''' end.
    ''' </summary>
    Private mbolEvents As Boolean = False                   'イベント発生抑制フラグ
    ''' <summary>
    ''' True while the project list is filled or a project is being loaded, so
    ''' CmbProjectName_SelectedIndexChanged returns at once instead of saving or loading again.
    ''' </summary>
    Private mbolEventsComBoBox As Boolean = False           'イベント発生抑制フラグ ComBoBox

    Private mretCode As basComm.eRetCode = basComm.eRetCode.failed 'リターンコード
    Private mSPACE100 As String = Space(100)                '100スペース


    ''' <summary>
    ''' Set by CmdStop_Click to ask a running process to stop; nothing in this form clears it.
    ''' </summary>
    Private mbolStop As Boolean = False                     '処理中止要求フラグ

    'コンボボックス用メッセージ

    Public Sub New()
        InitializeComponent()
    End Sub

    'Excelタイトル設定
    Private Sub CmdClose_Click(sender As System.Object, e As System.EventArgs) Handles CmdClose.Click
        ' Stays True for a blank name or the new-entry item, so the form still closes, just
        ' without saving; only an invalid name keeps it open.
        Dim bolret As Boolean = True
        If basComm.pIn2String(CmbProjectName.Text, False, "") = "" Then
            GoTo Exit_Sub
        End If

        If CmbProjectName.Text = mMSG_NEW Then
            GoTo Exit_Sub
        End If

        'ファイル名の使用文字種をチェック しない文字は無かったらエラー
        If basFile.pChkFileName2InvalidChar(basComm.pIn2String(CmbProjectName.Text, False, ""), True) = basComm.eRetCode.failed Then
            CmbProjectName.Focus()
            bolret = False
            GoTo Exit_Sub
        End If

        ' Saves the current project's settings before closing, because FormClosing stores only the
        ' window layout and the name list.
        GetSaveProjectSetting(basComm.eGetSave.eSave, basComm.pIn2String(CmbProjectName.Text, False, ""))  'プロジェクト別設定

        'コンボボックスに追加
        basCommForm.pAddComboBoxItem(CmbProjectName.Text, CmbProjectName, True, False, False)

        'プロジェクト名のリストを保存
        GetSetProjectNameList(basComm.eGetSave.eSave)

Exit_Sub:
        If bolret = False Then
            GoTo Err_EndSub
        End If


        ' Reached only when nothing failed; an invalid name jumps past this to Err_EndSub and
        ' leaves the form open with focus on the name box.
        Me.Close()

Err_EndSub:


    End Sub

    ''' <summary>
    ''' Same save steps as closing, but the form stays open and the saved name becomes the current
    ''' one.
    ''' </summary>
    Private Sub CmdSave_Click(sender As System.Object, e As System.EventArgs) Handles CmdSave.Click
        If basComm.pIn2String(CmbProjectName.Text, False, "") = "" Then
            GoTo Err_EndSub
        End If

        If CmbProjectName.Text = mMSG_NEW Then
            Exit Sub
        End If

        'ファイル名の使用文字種をチェック しない文字は無かったらエラー
        If basFile.pChkFileName2InvalidChar(basComm.pIn2String(CmbProjectName.Text, False, ""), True) = basComm.eRetCode.failed Then
            CmbProjectName.Focus()
            Exit Sub
        End If

        GetSaveProjectSetting(basComm.eGetSave.eSave, basComm.pIn2String(CmbProjectName.Text, False, ""))  'プロジェクト別設定

        'コンボボックスに追加
        basCommForm.pAddComboBoxItem(CmbProjectName.Text, CmbProjectName, True, False, False)

        'プロジェクト名のリストを保存
        GetSetProjectNameList(basComm.eGetSave.eSave)

        ' Marks the just-saved name as loaded, so switching to another project saves this one
        ' first.
        mstrPrevName = basComm.pIn2String(CmbProjectName.Text, False, "")
Err_EndSub:
    End Sub


    Private Sub CmdDelete_Click(sender As System.Object, e As System.EventArgs) Handles CmdDelete.Click
        Dim strName As String = basComm.pIn2String(CmbProjectName.Text, False, "")
        Dim strPath As String

        ' Only a saved setting is deleted; the blank entry and <新規設定> are none.
        If strName = "" Or strName = mMSG_NEW Or CmbProjectName.Items.IndexOf(strName) = -1 Then
            GoTo Exit_Sub
        End If

        Dim vmsgret As MsgBoxResult
        vmsgret = MsgBox("設定を削除します." & vbCrLf & strName, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認")
        If vmsgret <> MsgBoxResult.Yes Then
            GoTo Exit_Sub
        End If

        ' The list is saved right after the item is removed, so the deleted name is gone even if
        ' the folder delete below fails.
        CmbProjectName.Items.Remove(strName)
        GetSetProjectNameList(basComm.eGetSave.eSave)   'プロジェクト名のリストを保存

        '設定のフォルダを削除
        strPath = basFile.pAdd_PathFile(basFile.pGetPath2NasubyAppSettingExeRoute(), strName)
        ' Deletes the three known setting files, then the folder; Directory.Delete without
        ' recursion fails on a folder that still holds other files, and any failure only reaches
        ' the debug output.
        Try
            For Each strFile As String In {"ControlSetting.ini", "Folder.lst", "Sheet.lst"}
                File.Delete(basFile.pAdd_PathFile(strPath, strFile))
            Next
            Directory.Delete(strPath)
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

        ' No setting is current any more, so no later switch or close writes the deleted one back.
        mstrPrevName = ""
        ' With mstrPrevName already empty, the SelectedIndexChanged this may raise has nothing to
        ' save, and SetDefault then clears the controls.
        CmbProjectName.SelectedIndex = 0
        SetDefault()

Exit_Sub:
    End Sub

    Private Sub frmExcelTitleSet_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Stores only the form's size and position plus the project name list; project settings
        ' are written by the buttons and by switching projects.
        basCommForm.pGetSaveFormSetting(basComm.eGetSave.eSave, Me, True, False, True, False, False, False)
        GetSetProjectNameList(basComm.eGetSave.eSave)   'プロジェクト名のリストを保存
    End Sub
#Region "フォーム　キーイベントの制御（ReturnキーでTabキー）"
    ''' <summary>
    ''' Enter moves focus like Tab (Shift+Enter like Shift+Tab), except in multiline text boxes and
    ''' rich text boxes, where Enter must still insert a line break; it reaches the form first
    ''' because Load sets KeyPreview.
    ''' </summary>
    Private Sub frmExcelTitleSet_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            'フォーカスのあるコントロールが複数行のTextBoxではないとき
            If Not (TypeOf Me.ActiveControl Is TextBox AndAlso
                    DirectCast(Me.ActiveControl, TextBox).Multiline = True) AndAlso
                Not TypeOf Me.ActiveControl Is RichTextBox Then
                ' Shiftキーが押されていれば、Shift+Tabとする
                If e.Shift Then
                    'Shift+Tabをシミュレートする
                    Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
                Else
                    'Tabをシミュレートする
                    Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                End If
            End If
        End If
    End Sub
#End Region

#Region "KeypressイベントをすべてのTextBoxに設定（Tab未設定）...e.Handled = True により、その入力がキャンセルされます。"
    ''' <summary>
    ''' Filters keys only for text boxes whose Tag is "num", set in Load for the print fields:
    ''' digits, "." and Backspace pass, and e.Handled = True drops every other character.
    ''' </summary>
    Private Sub frmExcelTitleSet_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If TypeOf Me.ActiveControl Is TextBox Then
            'Tag未設定は即スルー。
            If IsNothing(Me.ActiveControl.Tag) Then Exit Sub
            '数値の場合
            If Me.ActiveControl.Tag.ToString() = "num" Then
                Select Case e.KeyChar
                Case "0"c To "9"c
                    'true 数値なのでＯＫ 
                Case "."c
                Case Convert.ToChar(Keys.Back)
                    '制御文字
                Case Else
                    '上記以外
                    e.Handled = True
                End Select
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Order matters: the window layout is restored first, SetComboBox fills the lists while their
    ''' change handler is muted, and SetDefault runs last so the lists exist before controls are
    ''' reset.
    ''' </summary>
    Private Sub frmExcelTitleSet_Load(sender As Object, e As EventArgs) Handles Me.Load
        'フォームの幅、高さ、位置を復元する
        basCommForm.pGetSaveFormSetting(basComm.eGetSave.eGet, Me, False, False, True, False, False, False)

        'コンボボックス設定
        SetComboBox()

        'プロジェクト名
        mstrPrevName = ""

        'バージョン
        Me.Text = Me.Text & " ver:" & basComm.pGetAppVersion()
        Me.AllowDrop = True
        ' Lets the form see key events before the focused control, which the KeyDown and KeyPress
        ' handlers above rely on.
        Me.KeyPreview = True
        ''ドラック＆ドロップ
        LstFolder.AllowDrop = True

        'ガイド非表示
        PicGuide.Visible = False

        '中止ボタン 通常は非表示
        CmdStop.Visible = False


        ' These tags switch on the numeric key filter in frmExcelTitleSet_KeyPress.
        TxtPrintRowNum.Tag = "num"
        TxtPrintHeaderY.Tag = "num"
        TxtPrintUpperY.Tag = "num"
        TxtPrintLowwerY.Tag = "num"
        TxtPrintFotterY.Tag = "num"
        TxtPrintRightX.Tag = "num"
        TxtPrintLeftX.Tag = "num"

        '初期設定
        SetDefault()
    End Sub

    Private Sub CmbProjectName_SelectedValueChanged(sender As Object, e As EventArgs) Handles CmbProjectName.SelectedValueChanged

    End Sub

    ''' <summary>
    ''' Saves the project that was shown, then loads the newly selected one; a blank selection loads
    ''' nothing, and the new-entry item resets to defaults, so neither becomes current.
    ''' </summary>
    Private Sub CmbProjectName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbProjectName.SelectedIndexChanged
        Dim strWork As String

        If mbolEventsComBoBox = True Then Exit Sub

        basCommForm.pShowMessageLabel(Me, lblMessage, True, "設定を読み込み中です...")

        '前回の外す
        If basComm.pIn2String(mstrPrevName, False, "") = "" Then
        Else
            ' Runs before the controls are overwritten, so edits to the previous project are kept
            ' when the user switches.
            GetSaveProjectSetting(basComm.eGetSave.eSave, mstrPrevName)              '前回に読み込んでいたものを保存
        End If

        strWork = basComm.pIn2String(CmbProjectName.Text, False, "")
        If strWork = "" Then
            mstrPrevName = ""
        ElseIf strWork = mMSG_NEW Then
            SetDefault()
            mstrPrevName = ""
        Else
            ' Muted during loading so that any index change raised by the load does not re-enter
            ' this handler and save or load again.
            mbolEventsComBoBox = True
            GetSaveProjectSetting(basComm.eGetSave.eGet, CmbProjectName.Text)              'プロジェクト別設定
            mstrPrevName = CmbProjectName.Text
            mbolEventsComBoBox = False
        End If

        basCommForm.pShowMessageLabel(Me, lblMessage, False, "")

    End Sub


    ''' <summary>
    ''' Adds only dropped folders to LstFolder; plain files are skipped, and the message appears
    ''' only when not one dropped item was a folder.
    ''' </summary>
    Private Sub LstFolder_DragDrop(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles LstFolder.DragDrop
        Dim vobjFileName() As String = e.Data.GetData(DataFormats.FileDrop)
        Dim vintCount As Integer
        Dim vintCountFolder As Integer
        Dim vfAttr As System.IO.FileAttributes = System.IO.FileAttributes.Normal

        Dim vstrErr1 As String = "ファイルは追加できません."

        vintCountFolder = 0

        Application.DoEvents()

        For vintCount = 0 To vobjFileName.Length - 1
            vfAttr = System.IO.File.GetAttributes(vobjFileName(vintCount))
            ' Tests the Directory bit, because a folder can carry other attribute bits too, such
            ' as ReadOnly or Hidden.
            If (vfAttr And System.IO.FileAttributes.Directory) = System.IO.FileAttributes.Directory Then

                basCommForm.pAddListBoxItem(vobjFileName(vintCount), LstFolder, True, False, True, False, False, False, True)    '対象フォルダ

                '	"ディレクトリです"
                vintCountFolder = vintCountFolder + 1
            End If
        Next

        If vintCountFolder = 0 Then
            MsgBox(vstrErr1, MsgBoxStyle.Critical, "確認")
        End If

        Application.DoEvents()
    End Sub

    Private Sub LstFolder_DragEnter(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles LstFolder.DragEnter
        'ファイルがドラッグされている場合、ドラッグ中のマウスカーソルを変更する
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Without an effect the drop is refused, so only file-system drags can reach
            ' LstFolder_DragDrop.
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' Shows PicGuide centred over the header or footer box named in CmbPos and hides it for no
    ''' selection or the blank item.
    ''' </summary>
    Private Sub CmbPos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbPos.SelectedIndexChanged

        If CmbPos.SelectedIndex = -1 Then
            PicGuide.Visible = False
        Else

            If basComm.pIn2String(CmbPos.Text, False, "") = "" Then
                PicGuide.Visible = False
            Else
                Dim objTxt As TextBox = SetCmbPos2TextBox()

                ' Centres the guide on the text box: for a box at Left 100 with Width 80 and a
                ' guide 120 wide, Left becomes 100 - (120 - 80) / 2 = 80, so it overhangs 20 on
                ' each side.
                PicGuide.Left = objTxt.Left - (PicGuide.Width - objTxt.Width) / 2
                PicGuide.Top = objTxt.Top - (PicGuide.Height - objTxt.Height) / 2

                PicGuide.Visible = True
                Application.DoEvents()
            End If
        End If

    End Sub

    Private Sub CmbMoji_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbMoji.SelectedIndexChanged

    End Sub

    Private Sub CmdDefault_Click(sender As Object, e As EventArgs) Handles CmdDefault.Click
        SetDefault()

    End Sub


    ''' <summary>
    ''' Removes the item whose text matches the selection, then clears the selection so a second
    ''' click does nothing.
    ''' </summary>
    Private Sub objMenuDelete1_Click(sender As Object, e As EventArgs) Handles objMenuDelete1.Click
        If LstFolder.SelectedIndex = -1 Then
            GoTo Exit_Sub
        Else
            LstFolder.Items.Remove(LstFolder.Text)
            LstFolder.SelectedIndex = -1
        End If

Exit_Sub:
    End Sub

    Private Sub objMenuAll_Click(sender As Object, e As EventArgs) Handles objMenuAll.Click
        ' Clearing the whole list is offered only while an item is selected.
        If LstFolder.SelectedIndex = -1 Then
            GoTo Exit_Sub
        End If

        Dim vmsgret As MsgBoxResult = MsgBoxResult.No
        Dim vmsgboxMsg1 As String = "全ての内容をクリアします."
        vmsgret = MsgBox(vmsgboxMsg1, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認")
        If vmsgret = MsgBoxResult.Yes Then
            LstFolder.Items.Clear()
        End If

Exit_Sub:
    End Sub


    ''' <summary>
    ''' Checks run in order: a non-empty name, the option checks in ChkForm, then valid file-name
    ''' characters; the settings are saved under that name before StartExcelInfo runs.
    ''' </summary>
    Private Sub CmdStart_Click(sender As Object, e As EventArgs) Handles CmdStart.Click
        If CmbProjectName.Text.Length = 0 Then
            GoTo Exit_Sub
        End If

        If ChkForm() = basComm.eRetCode.failed Then
            GoTo Exit_Sub
        End If

        If basFile.pChkFileName2InvalidChar(basComm.pIn2String(CmbProjectName.Text, False, ""), True) = basComm.eRetCode.failed Then
            CmbProjectName.Focus()
            GoTo Exit_Sub
        End If

        Dim vmsgret As MsgBoxResult
        vmsgret = MsgBox("処理を開始します.", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認")
        If vmsgret = MsgBoxResult.Yes Then
            '読み込み中表示
            basCommForm.pShowMessageLabel(Me, lblMessage, True, "処理中です...")

            '設定を保存
            GetSaveProjectSetting(basComm.eGetSave.eSave, CmbProjectName.Text)

            Call StartExcelInfo()

            '読み込み中表示
            basCommForm.pShowMessageLabel(Me, lblMessage, False, "")
        End If

Exit_Sub:
    End Sub

    ''' <summary>
    ''' Adds the typed sheet name to LstSheet; the text box is left as typed.
    ''' </summary>
    Private Sub CmdSheetAdd_Click(sender As Object, e As EventArgs) Handles CmdSheetAdd.Click
        If TxtSheetAdd.Text.Length = 0 Then
            GoTo Exit_Sub
        End If

        basCommForm.pAddListBoxItem(basComm.pIn2String(TxtSheetAdd.Text, False, ""), LstSheet, True, False, True, False, False, False, True)

Exit_Sub:
    End Sub

    Private Sub CmdCloseLog_Click(sender As Object, e As EventArgs) Handles CmdCloseLog.Click
        ' Moves focus away first, since the focused control cannot be hidden cleanly while it
        ' keeps focus.
        CmbProjectName.Focus()
        LstLog.Visible = False
        CmdCloseLog.Visible = False
    End Sub

    ''' <summary>
    ''' Setting CmbPos.Text to one of its items selects it, so CmbPos_SelectedIndexChanged moves the
    ''' guide over this box; the other GotFocus handlers below work the same way.
    ''' </summary>
    Private Sub TxtHeaderLeft_GotFocus(sender As Object, e As EventArgs) Handles TxtHeaderLeft.GotFocus
        CmbPos.Text = mMSG_HEADER_LEFT
    End Sub

    Private Sub TxtHeaderCenter_GotFocus(sender As Object, e As EventArgs) Handles TxtHeaderCenter.GotFocus
        CmbPos.Text = mMSG_HEADER_CENTER
    End Sub

    Private Sub TxtHeaderRight_GotFocus(sender As Object, e As EventArgs) Handles TxtHeaderRight.GotFocus
        CmbPos.Text = mMSG_HEADER_RIGHT
    End Sub

    Private Sub TxtFotterLeft_GotFocus(sender As Object, e As EventArgs) Handles TxtFotterLeft.GotFocus
        CmbPos.Text = mMSG_FOTTER_LEFT
    End Sub

    Private Sub TxtFotterCenter_GotFocus(sender As Object, e As EventArgs) Handles TxtFotterCenter.GotFocus
        CmbPos.Text = mMSG_FOTTER_CENTER
    End Sub

    Private Sub TxtFotterRight_GotFocus(sender As Object, e As EventArgs) Handles TxtFotterRight.GotFocus
        CmbPos.Text = mMSG_FOTTER_RIGHT
    End Sub
    Private Sub CmdStop_Click(sender As Object, e As EventArgs) Handles CmdStop.Click
        '停止要求
        mbolStop = True
        ' Disabled at once so the stop request is made only once, and DoEvents repaints the button
        ' and message before the handler returns.
        CmdStop.Enabled = False
        lblMessage.Text = "中断中です..."
        Application.DoEvents()
        Exit Sub

    End Sub


    ''' <summary>
    ''' Writes the chosen CmbMoji item into the box picked in CmbPos, asking before it overwrites
    ''' text that is already there.
    ''' </summary>
    Private Sub CmdSetMoji_Click(sender As Object, e As EventArgs) Handles CmdSetMoji.Click
        Dim bolUpdate As Boolean = False
        Dim objTxt As TextBox = Nothing

        If CmbPos.SelectedIndex = -1 Then
            GoTo Exit_Sub
        End If
        If CmbMoji.SelectedIndex = -1 Then
            GoTo Exit_Sub
        End If

        objTxt = SetCmbPos2TextBox()
        If IsNothing(objTxt) Then
            bolUpdate = False
        ElseIf basComm.pIn2String(objTxt.Text, False, "") = "" Then
            objTxt.Text = basComm.pIn2String(CmbMoji.SelectedItem, False, "")

            bolUpdate = True
        Else
            Dim vmsgboxMsg1 As String = "値を上書きしますか"
            Dim vmsgret As MsgBoxResult
            vmsgret = MsgBox(vmsgboxMsg1, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認")
            If vmsgret = MsgBoxResult.Yes Then
                objTxt.Text = basComm.pIn2String(CmbMoji.SelectedItem, False, "")

                bolUpdate = True
            End If
        End If
        ' After a write, both selections are cleared and the guide is hidden, ready for the next
        ' position; if the user declines, the choices stay as they were.
        If bolUpdate Then
            PicGuide.Visible = False
            CmbPos.SelectedIndex = -1
            CmbMoji.SelectedIndex = -1
        End If
Exit_Sub:
    End Sub

    ''' <summary>
    ''' Opens the file list only for a saved project with a folder selected and an extension set;
    ''' the log is hidden first so it does not cover the form after the dialog closes.
    ''' </summary>
    Private Sub CmdFileList_Click(sender As Object, e As EventArgs) Handles CmdFileList.Click
        Dim frmobjExcelList As frmExcelList

        If basComm.pIn2String(CmbProjectName.Text, False, "") = "" Then
            GoTo Exit_Sub
        End If
        If basComm.pIn2String(CmbProjectName.Text, False, "") = mMSG_NEW Then
            GoTo Exit_Sub
        End If
        If LstFolder.SelectedIndex = -1 Then
            GoTo Exit_Sub
        End If

        If TxtExtend.Text.Length = 0 Then
            GoTo Exit_Sub
        End If

        LstLog.Visible = False
        CmdCloseLog.Visible = False

        frmobjExcelList = New frmExcelList

        frmobjExcelList.Width = Me.Width
        frmobjExcelList.Height = Me.Height

        ' The list form gets its options from this form: its date check box mirrors "do not change
        ' dates" and its read-only box mirrors ChkReadOnly.
        frmobjExcelList.ChkDateUpdate.Checked = rdoNotDateUpdate.Checked   '最終更新日の日付を変更しない
        frmobjExcelList.ChkReadOnly.Checked = ChkReadOnly.Checked   '読み取り専用 

        frmobjExcelList.ShowDialog(Me)

        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frmobjExcelList.Dispose()


Exit_Sub:
    End Sub

    Private Sub CmdExplorer_Click(sender As Object, e As EventArgs) Handles CmdExplorer.Click
        basFile.pOpenExploer(basFile.pGetPath2DeskTop())

    End Sub

    ''' <summary>
    ''' Enables the property group only while the box is checked; skipped during SetDefault, which
    ''' sets the group itself.
    ''' </summary>
    Private Sub ChkFileProperty_CheckedChanged(sender As Object, e As EventArgs) Handles ChkFileProperty.CheckedChanged
        If mbolEvents Then Exit Sub

        objGrpProperty.Enabled = ChkFileProperty.Checked
    End Sub

    ''' <summary>
    ''' Both date radio buttons enable the date group from rdoDateUpDate, so either CheckedChanged
    ''' event leaves the group matching the current choice.
    ''' </summary>
    Private Sub rdoNotDateUpdate_CheckedChanged(sender As Object, e As EventArgs) Handles rdoNotDateUpdate.CheckedChanged
        If mbolEvents Then Exit Sub
        objGrpDateChange.Enabled = rdoDateUpDate.Checked

    End Sub

    Private Sub rdoDateUpDate_CheckedChanged(sender As Object, e As EventArgs) Handles rdoDateUpDate.CheckedChanged
        If mbolEvents Then Exit Sub
        objGrpDateChange.Enabled = rdoDateUpDate.Checked
    End Sub

    Private Sub ChkSetPrintInfo_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSetPrintInfo.CheckedChanged
        If mbolEvents Then Exit Sub
        objGrpPrint.Enabled = ChkSetPrintInfo.Checked
    End Sub

    Private Sub ChkSetHeaderFotter_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSetHeaderFotter.CheckedChanged
        If mbolEvents Then Exit Sub
        objGrpPrintHF.Enabled = ChkSetHeaderFotter.Checked
    End Sub

    ''' <summary>
    ''' Copies a valid creation date into the three other date boxes; an invalid date changes
    ''' nothing.
    ''' </summary>
    Private Sub CmdSetDate_Click(sender As Object, e As EventArgs) Handles CmdSetDate.Click
        If Not basComm.pIsDate(TxtYMDCreate.Text, True) Then GoTo Exit_Sub

        TxtYMDUpDate.Text = TxtYMDCreate.Text
        TxtYMDCreateExcel.Text = TxtYMDCreate.Text
        TxtYMDUpDateExcel.Text = TxtYMDCreate.Text

Exit_Sub:
    End Sub

    Private Sub CmdAddFolder_Click(sender As Object, e As EventArgs) Handles CmdAddFolder.Click
        Dim strFolder As String

        strFolder = basFileForm.pOpenFolderDialog("対象フォルダ追加", "", False)

        If strFolder.Length = 0 Then GoTo Exit_Sub

        basCommForm.pAddListBoxItem(strFolder, LstFolder, True, False, True, False, False, False, True)

Exit_Sub:
    End Sub

    Private Sub CmdClearHeaderFotter_Click(sender As Object, e As EventArgs) Handles CmdClearHeaderFotter.Click
        Dim vmsgret As MsgBoxResult
        Dim vmsgboxMsg1 As String = "ヘッダー・フッターを全てクリアします."
        vmsgret = MsgBox(vmsgboxMsg1, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認")
        If vmsgret = MsgBoxResult.Yes Then
            TxtHeaderLeft.Text = ""
            TxtHeaderCenter.Text = ""
            TxtHeaderRight.Text = ""

            TxtFotterLeft.Text = ""
            TxtFotterCenter.Text = ""
            TxtFotterRight.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Opens the PDF stored next to the executable; any failure is reported with the exception text
    ''' instead of being thrown.
    ''' </summary>
    Private Sub CmdHelp_Click(sender As Object, e As EventArgs) Handles CmdHelp.Click
        Try
            basFile.pExecuteFile(basFile.pAdd_PathFile(basFile.pGetExePath(), "MELTEVIA.pdf"))
        Catch ex As Exception
            Dim vstrErr1 As String = "指定ファイルを開けませんでした." & vbCrLf & ex.Message
            MsgBox(vstrErr1, MsgBoxStyle.Critical, "確認")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the selected folder in the file explorer.
    ''' </summary>
    Private Sub objMenuOpenFolder_Click(sender As Object, e As EventArgs) Handles objMenuOpenFolder.Click
        If LstFolder.SelectedIndex = -1 Then
            GoTo Exit_Sub
        End If
        Dim strPathNet As String

        strPathNet = basComm.pIn2String(LstFolder.Text, False, "")
        basFile.pOpenExploer(strPathNet)

Exit_Sub:

    End Sub

    ''' <summary>
    ''' Acts only on a selected log line that begins with "file:" in any case; Mid from position 6
    ''' drops that five-character prefix, so "File: C:\a.xlsx" becomes "C:\a.xlsx" after Trim, and
    ''' the file opens only if pChk_File does not return failed.
    ''' </summary>
    Private Sub objMenuFileOpenFile_Click(sender As Object, e As EventArgs) Handles objMenuFileOpenFile.Click
        Dim strLogMsg As String
        Dim strFilePathName As String
        Dim strChk As String

        If LstLog.Items.Count = 0 Then
            GoTo Exit_Sub
        End If

        strLogMsg = LstLog.Text

        strChk = strLogMsg.ToLower()
        If strChk.IndexOf("file:") = 0 Then
            strFilePathName = Mid(strLogMsg, 6)
            strFilePathName = strFilePathName.Trim()

            basComm.pRetVal = basFile.pChk_File(strFilePathName)
            If basComm.pRetVal = basComm.eRetCode.failed Then
                GoTo Exit_Sub
            End If

            basFile.pExecuteFile(strFilePathName)

        End If

Exit_Sub:
    End Sub

    ''' <summary>
    ''' Same log-line parsing as opening a file, but the path is turned into its folder by
    ''' pGetFilePathName2PathNameNet and that folder is opened instead.
    ''' </summary>
    Private Sub objMenuFileOpenFolder_Click(sender As Object, e As EventArgs) Handles objMenuFileOpenFolder.Click
        Dim strLogMsg As String
        Dim strFilePathName As String
        Dim strPathNameNet As String
        Dim strChk As String

        If LstLog.Items.Count = 0 Then
            GoTo Exit_Sub
        End If

        strLogMsg = LstLog.Text

        strChk = strLogMsg.ToLower()
        If strChk.IndexOf("file:") = 0 Then
            strFilePathName = Mid(strLogMsg, 6)
            strFilePathName = strFilePathName.Trim()

            basComm.pRetVal = basFile.pChk_File(strFilePathName)
            If basComm.pRetVal = basComm.eRetCode.failed Then
                GoTo Exit_Sub
            End If

            strPathNameNet = basFile.pGetFilePathName2PathNameNet(strFilePathName)
            basFile.pOpenExploer(strPathNameNet)
        End If

Exit_Sub:
    End Sub
    ''' <summary>
    ''' Builds at most one message, and the first failing check wins: with file properties, print
    ''' info and header/footer all unchecked and dates left unchanged, the answer is "変更条件が未設定です."
    ''' and the date boxes are not checked.
    ''' </summary>
    Private Function ChkForm() As basComm.eRetCode
        Dim vRetCode As basComm.eRetCode = basComm.eRetCode.ok
        Dim vChkMessage As String = ""

        If ChkFileProperty.Checked = False And ChkSetPrintInfo.Checked = False And ChkSetHeaderFotter.Checked = False And rdoNotDateUpdate.Checked Then
            vChkMessage = "変更条件が未設定です."
        ElseIf rdoDateInput.Checked Then
            If Not basComm.pIsDate(TxtYMDCreate.Text, True) Then
                vChkMessage = "作成日が日付形式として無効です."
            ElseIf Not basComm.pIsDate(TxtYMDUpDate.Text, True) Then
                vChkMessage = "更新日が日付形式として無効です."
            ElseIf Not basComm.pIsDate(TxtYMDCreateExcel.Text, True) Then
                vChkMessage = "コンテンツの作成日が日付形式として無効です."
            ElseIf Not basComm.pIsDate(TxtYMDUpDateExcel.Text, True) Then
                vChkMessage = "前回保存日が日付形式として無効です."
            End If
        End If
        ' The extension is checked whichever date option is chosen.
        If vChkMessage.Length = 0 And TxtExtend.Text.Length = 0 Then
            vChkMessage = "Excel拡張子が未設定です."
        End If

        ' Any message means failure; it is shown here, so callers only test the returned code.
        If vChkMessage.Length > 0 Then
            vRetCode = basComm.eRetCode.failed
            MsgBox(vChkMessage, MsgBoxStyle.Question, "確認")
        End If

        Return vRetCode
    End Function
    ''' <summary>
    ''' Resets every option to its default and lays out the log list; mbolEvents is raised for the
    ''' whole run so CheckedChanged handlers stay silent, and the group enablement is applied once
    ''' at the end.
    ''' </summary>
    Private Sub SetDefault()

        mbolEvents = True

        'フォルダ
        LstFolder.Items.Clear()
        TxtExtend.Text = "xls,xlsx"
        TxtSheetAdd.Text = ""
        LstSheet.Items.Clear()
        ChkFolderSub.Checked = True '包括的検索
        ChkReadOnly.Checked = False '読み取り専用にする
        'パスワード
        TxtPasswordRead.Text = ""
        TxtPasswordWrite.Text = ""
        'フィアルプロパティ
        ChkFileProperty.Checked = False  '更新しない
        TxtTitle.Text = ""
        TxtSubject.Text = ""
        TxtCategory.Text = ""
        TxtComments.Text = ""
        TxtAuthor.Text = ""
        TxtCompany.Text = ""
        rdoDateUpDate.Checked = False    '作成・更新日時を更新
        rdoNotDateUpdate.Checked = True  '更新しない
        objGrpDateChange.Enabled = rdoDateUpDate.Checked
        rdoDateNow.Checked = True                'OSシステム日を使用
        rdoDateInput.Checked = False
        TxtYMDCreate.Text = ""
        TxtYMDUpDate.Text = ""
        TxtYMDCreateExcel.Text = ""
        TxtYMDUpDateExcel.Text = ""
        ChkSetPrintInfo.Checked = False	   '更新しない
        ChkSetHeaderFotter.Checked = False	   '更新しない
        rdoYoko.Checked = True	   '文字列の印字方向(0：縦書き、１：横書き)
        rdoN.Checked = True	   '拡大縮小印刷(0：拡大縮小しない(自動）、１：拡大縮小する)
        TxtHeaderLeft.Text = ""	   'ヘッダー(上・左)
        TxtHeaderCenter.Text = ""	   'ヘッダー中央)
        TxtHeaderRight.Text = ""	   'ヘッダー(上・右)
        TxtFotterLeft.Text = ""	   'フッター(下・左)
        TxtFotterCenter.Text = ""	   'フッター中央)
        TxtFotterRight.Text = ""	   'フッター(下・右)
        TxtPrintRowNum.Text = "40"
        TxtPrintHeaderY.Text = "0.8"
        TxtPrintUpperY.Text = "1.8"
        TxtPrintLowwerY.Text = "1.8"
        TxtPrintFotterY.Text = "0.8"
        TxtPrintLeftX.Text = "1.8"
        TxtPrintRightX.Text = "1.8"


        Dim objWH As basCommForm.pinfWH = basCommForm.pGetFormClientSize(Me)

        ' Fits the log below objGrpProperty, out to the right and bottom of the client area,
        ' leaving room for the close button: with a client width of 800 and objGrpProperty.Left
        ' 10, the log is 790 wide.
        LstLog.Width = objWH.w - objGrpProperty.Left
        LstLog.Height = objWH.h - objGrpProperty.Top - CmdCloseLog.Height - objGrpProperty.Height
        LstLog.Left = objGrpProperty.Left
        LstLog.Top = objGrpProperty.Top + objGrpProperty.Height
        LstLog.BringToFront()
        LstLog.Visible = False

        ' Places the close button at the log's top-right corner.
        CmdCloseLog.Left = LstLog.Left + LstLog.Width - CmdCloseLog.Width
        CmdCloseLog.Top = LstLog.Top
        CmdCloseLog.Visible = False
        CmdCloseLog.BringToFront()

        '進捗表示
        lblStatus.Text = ""
        objProgressBar.Value = 0
        objProgressBar.Visible = False

        '描画の制御
        objGrpProperty.Enabled = ChkFileProperty.Checked
        objGrpDateChange.Enabled = rdoDateUpDate.Checked
        objGrpPrint.Enabled = ChkSetPrintInfo.Checked
        objGrpPrintHF.Enabled = ChkSetHeaderFotter.Checked

        mbolEvents = False

    End Sub
    ''' <summary>
    ''' Fills the project list and the two header/footer combo boxes while the project change
    ''' handler is muted, so restoring the list neither loads nor saves a project.
    ''' </summary>
    Private Sub SetComboBox()

        mbolEventsComBoBox = True

        'プロジェクト名一覧の復元
        GetSetProjectNameList(basComm.eGetSave.eGet)

        '対象文字列設定
        basExcel.pSetHeaderFooterExcelTitle2ComboBox(CmbMoji)

        ' The blank first item lets the user choose no position; SetCmbPos2TextBox maps it to no
        ' text box, and CmbPos_SelectedIndexChanged hides the guide for it.
        CmbPos.Items.Add("")
        CmbPos.Items.Add(mMSG_HEADER_LEFT)
        CmbPos.Items.Add(mMSG_HEADER_CENTER)
        CmbPos.Items.Add(mMSG_HEADER_RIGHT)
        CmbPos.Items.Add(mMSG_FOTTER_LEFT)
        CmbPos.Items.Add(mMSG_FOTTER_CENTER)
        CmbPos.Items.Add(mMSG_FOTTER_RIGHT)

        mbolEventsComBoBox = False
    End Sub

    ''' <summary>
    ''' Maps the CmbPos item text to its header or footer text box; it returns Nothing when nothing
    ''' is selected or the blank item is chosen, and CmdSetMoji_Click tests for that.
    ''' </summary>
    Private Function SetCmbPos2TextBox() As TextBox
        Dim objTxt As TextBox = Nothing

        If CmbPos.SelectedIndex = -1 Then
            GoTo Exit_Try
        End If

        Select Case basComm.pIn2String(CmbPos.SelectedItem, False, "")
            Case mMSG_HEADER_RIGHT
                objTxt = TxtHeaderRight
            Case mMSG_HEADER_CENTER
                objTxt = TxtHeaderCenter
            Case mMSG_HEADER_LEFT
                objTxt = TxtHeaderLeft
            Case mMSG_FOTTER_RIGHT
                objTxt = TxtFotterRight
            Case mMSG_FOTTER_CENTER
                objTxt = TxtFotterCenter
            Case mMSG_FOTTER_LEFT
                objTxt = TxtFotterLeft
        End Select
Exit_Try:
        Return objTxt
    End Function

End Class
