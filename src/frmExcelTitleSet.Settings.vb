' Loads and saves this form's control state for a named project. A key:value file holds the check
' boxes, radio buttons and text boxes, and one-entry-per-line list files hold the folder and sheet
' list boxes; a separate list at the settings root holds the project names for the combo box.
' GetSaveProjectSetting is the entry point for a project: it handles the value file, then passes
' the same direction and subfolder name to the folder and sheet routines, so one call loads or
' saves the whole project. While loading, redraw is suspended and mbolEvents is held True until
' every control has been assigned. Every save deletes the old file and rewrites it in full, and
' stops early when the delete does not take effect.
Imports System.IO

Partial Public Class frmExcelTitleSet
    Inherits Form
    '------------------------------------------------------------------------------------------------------------------------------------------------------------------
    '   設定値を Ini へ入出力する、Folder.lst, Replace.lst, Sheet.lst へ入出力する

    '------------------------------------------------------------------------------------------------------------------------------------------------------------------
    '   実行結果の設定値の取得保存
    '------------------------------------------------------------------------------------------------------------------------------------------------------------------
    '   戻り値：ok（正常）、failed（INIファイルを再作成できない）
    '------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Function GetSaveProjectSetting(ByVal bolGet As eGetSave, ByVal strName As String) As eRetCode
        '------------------------------------------------------------------------------------------------------------------------------------------------------------------
        Dim RET As eRetCode = eRetCode.failed   '戻り値
        ' Each project's files sit in the settings root joined with strName; the folder and sheet
        ' routines rebuild this same path from the same arguments, so all three files stay
        ' together.
        Dim strIniPath As String = pAdd_PathFile(pGetPath2NasubyAppSettingExeRoute(), strName)  '取得保存準備（INIパス）
        Dim strIniFile As String = ""   'INIファイル
        Dim sr As StreamReader
        Dim sw As StreamWriter
        Dim Name As String = ""
        Dim Line As String = ""
        Dim Pos As Integer = 0
        Dim FieldVal As String = ""
        ' Num is parsed from every value, but only the row count and the position keys use it,
        ' writing Num.ToString() back so the text box shows the parsed number rather than the raw
        ' field text.
        Dim Num As Double = 0.0
        ' Bln becomes True only when the value reads "TRUE" in any letter case, so an empty or
        ' unexpected value unchecks the control.
        Dim Bln As Boolean = False

        '初期処理
        pCreatePath(strIniPath)
        '描画停止
        pControlRedrawOff(Me)

        ' Only this value file belongs to GetSaveProjectSetting; Folder.lst and Sheet.lst in the
        ' same folder are handled by the two routines called near the end.
        strIniFile = pAdd_PathFile(strIniPath, "ControlSetting.ini")

        '取得
        If (bolGet = eGetSave.eGet) Then

            ' デフォルト値
            Call SetDefault()

            'イベント発生関数処理中に、該当処理発生すると、複数発生するため
            mbolEvents = True

            ' When the file is missing, the controls keep the values from SetDefault and the group
            ' boxes keep their current enabled state.
            If (File.Exists(strIniFile)) Then
                ' 先頭行ORファイル終端処理

                sr = New StreamReader(strIniFile)

                ' EOF以外ループ
                Do
                    ' ReadLine gives Nothing at end of file; in VB string comparison Nothing
                    ' equals "", so the last pass skips parsing and Loop Until then ends the loop.
                    Line = sr.ReadLine()
                    If Line <> "" Then
                        ' InStr is 1-based and finds the first colon only, so a value may itself
                        ' contain colons: "Extend:a:b" gives Pos 7, Name "Extend:" and FieldVal
                        ' "a:b".
                        Pos = InStr(Line, ":")
                        ' The dash separator lines written on save contain no colon and are
                        ' skipped here.
                        If Pos > 0 Then
                            ' Name keeps its trailing colon (Mid from 1 for Pos characters), which
                            ' is why every Case label below ends in ":".
                            Name = Mid(Line, 1, Pos)
                            FieldVal = Mid(Line, Pos + 1)
                            Num = pIn2Number(FieldVal)
                            If UCase(FieldVal) = "TRUE" Then
                                Bln = True
                            Else
                                Bln = False
                            End If

                            ' Unrecognised keys, including the "# File Make Date:" header line,
                            ' match no case and are ignored, so extra or obsolete lines do no
                            ' harm.
                            Select Case Name
                                Case "FileReadOnly:" : ChkReadOnly.Checked = Bln
                                Case "PasswordRead:" : TxtPasswordRead.Text = FieldVal
                                Case "PasswordWrite:" : TxtPasswordWrite.Text = FieldVal
                                Case "FolderSub:" : ChkFolderSub.Checked = Bln
                                Case "Extend:" : TxtExtend.Text = FieldVal
                                Case "DsoFile:" : ChkDSOFile.Checked = Bln
                                Case "FileProperty:" : ChkFileProperty.Checked = Bln
                                Case "FilePropertyTitle:" : TxtTitle.Text = FieldVal
                                Case "FilePropertySubject:" : TxtSubject.Text = FieldVal
                                Case "FileProperCategory:" : TxtCategory.Text = FieldVal
                                Case "FilePropertyComments:" : TxtComments.Text = FieldVal
                                Case "FilePropertyAuthor:" : TxtAuthor.Text = FieldVal
                                Case "FilePropertyCompany:" : TxtCompany.Text = FieldVal
                                ' Each date key sets only its own radio button; when several lines
                                ' say True, the state after loading follows the order of lines in
                                ' the file.
                                Case "NotDateUpdate:" : rdoNotDateUpdate.Checked = Bln
                                Case "DateUpdate:" : rdoDateUpDate.Checked = Bln
                                Case "SetDateNow:" : rdoDateNow.Checked = Bln
                                Case "SetDateInput:" : rdoDateInput.Checked = Bln
                                Case "SetDateInputCreate:" : TxtYMDCreate.Text = FieldVal
                                Case "SetDateInputUpdate:" : TxtYMDUpDate.Text = FieldVal
                                Case "SetDateInputCreateExcel:" : TxtYMDCreateExcel.Text = FieldVal
                                Case "SetDateInputUpdateExcel:" : TxtYMDUpDateExcel.Text = FieldVal
                                ' The orientation and count pairs set both buttons from one key,
                                ' so the later line of a pair decides the result; saving writes
                                ' rdoTate before rdoYoko and rdoN before rdo1, and because both
                                ' lines hold opposite values the outcome agrees either way.
                                Case "rdoTate:" : rdoTate.Checked = Bln : rdoYoko.Checked = Not Bln
                                Case "rdoYoko:" : rdoYoko.Checked = Bln : rdoTate.Checked = Not Bln
                                Case "rdo1:" : rdo1.Checked = Bln : rdoN.Checked = Not Bln
                                Case "rdoN:" : rdoN.Checked = Bln : rdo1.Checked = Not Bln
                                Case "SetPrintInfo:" : ChkSetPrintInfo.Checked = Bln
                                Case "SetHeaderFotter:" : ChkSetHeaderFotter.Checked = Bln
                                Case "PrintRowNum:" : TxtPrintRowNum.Text = Num.ToString()
                                ' Saving replaces line breaks with the marker "@@-@@-@@" so
                                ' multi-line header and footer text fits on one line; here the
                                ' marker becomes vbNewLine again, e.g. "A@@-@@-@@B" loads as A and
                                ' B on two lines.
                                Case "HeaderLeft:" : TxtHeaderLeft.Text = pReplaceString(FieldVal, "@@-@@-@@", vbNewLine, False, "")
                                Case "HeaderCenter:" : TxtHeaderCenter.Text = pReplaceString(FieldVal, "@@-@@-@@", vbNewLine, False, "")
                                Case "HeaderRight:" : TxtHeaderRight.Text = pReplaceString(FieldVal, "@@-@@-@@", vbNewLine, False, "")
                                Case "FotterLeft:" : TxtFotterLeft.Text = pReplaceString(FieldVal, "@@-@@-@@", vbNewLine, False, "")
                                Case "FotterCenter:" : TxtFotterCenter.Text = pReplaceString(FieldVal, "@@-@@-@@", vbNewLine, False, "")
                                Case "FotterRight:" : TxtFotterRight.Text = pReplaceString(FieldVal, "@@-@@-@@", vbNewLine, False, "")
                                Case "Header.Y.Pos:" : TxtPrintHeaderY.Text = Num.ToString()
                                Case "Upper.Y.Pos:" : TxtPrintUpperY.Text = Num.ToString()
                                Case "Lowwer.Y.Pos:" : TxtPrintLowwerY.Text = Num.ToString()
                                Case "Fotter.Y.Pos:" : TxtPrintFotterY.Text = Num.ToString()
                                Case "Left.X.Pos:" : TxtPrintLeftX.Text = Num.ToString()
                                Case "Right.X.Pos:" : TxtPrintRightX.Text = Num.ToString()
                            End Select
                        End If
                    End If

                Loop Until Line Is Nothing
                sr.Close()

                '----------------------------------------------------------------------
                ' グループの有効・無効
                objGrpProperty.Enabled = ChkFileProperty.Checked
                objGrpDateChange.Enabled = rdoDateUpDate.Checked
                objGrpPrint.Enabled = ChkSetPrintInfo.Checked
                objGrpPrintHF.Enabled = ChkSetHeaderFotter.Checked
            End If
        Else
            '最新の再作成
            If (File.Exists(strIniFile)) Then
                ' A failed delete is swallowed here and detected by the existence check that
                ' follows.
                Try
                    File.Delete(strIniFile)
                Catch ex As Exception
                End Try
                ' If the old file is still there, nothing is written; redraw is switched back on
                ' before the early return because it was switched off above. The folder and sheet
                ' files are left untouched in this case.
                If (File.Exists(strIniFile)) Then
                    pControlRedrawOn(Me)
                    Return eRetCode.failed
                End If
            End If

            '書き込み
            ' 開く
            sw = New StreamWriter(strIniFile)
            Try
                ' The header block is informational only; on load, the dash lines have no colon
                ' and the date line's key matches no case.
                sw.WriteLine("------------------------------------------------------")
                sw.WriteLine("# File Make Date:" & Format(Now, "yyyy/MM/dd HH:mm:ss"))
                sw.WriteLine("------------------------------------------------------")

                ' Booleans are written with Boolean.ToString, giving "True" or "False", which the
                ' UCase comparison with "TRUE" maps back on load.
                sw.Write("FileReadOnly:" & ChkReadOnly.Checked.ToString() & vbNewLine)
                ' Apart from the header and footer fields, text values are written as they stand,
                ' one key per line.
                sw.Write("PasswordRead:" & TxtPasswordRead.Text & vbNewLine)
                sw.Write("PasswordWrite:" & TxtPasswordWrite.Text & vbNewLine)
                sw.Write("FolderSub:" & ChkFolderSub.Checked.ToString() & vbNewLine)
                sw.Write("Extend:" & TxtExtend.Text & vbNewLine)
                sw.Write("DsoFile:" & ChkDSOFile.Checked.ToString() & vbNewLine)

                sw.Write("FileProperty:" & ChkFileProperty.Checked.ToString() & vbNewLine)
                sw.Write("FilePropertyTitle:" & TxtTitle.Text & vbNewLine)
                sw.Write("FilePropertySubject:" & TxtSubject.Text & vbNewLine)
                sw.Write("FileProperCategory:" & TxtCategory.Text & vbNewLine)
                sw.Write("FilePropertyComments:" & TxtComments.Text & vbNewLine)
                sw.Write("FilePropertyAuthor:" & TxtAuthor.Text & vbNewLine)
                sw.Write("FilePropertyCompany:" & TxtCompany.Text & vbNewLine)
                ' The write order here need not match the Case order on load, because the reader
                ' looks each key up by name.
                sw.Write("DateUpdate:" & rdoDateUpDate.Checked.ToString() & vbNewLine)
                sw.Write("NotDateUpdate:" & rdoNotDateUpdate.Checked.ToString() & vbNewLine)
                sw.Write("SetDateInput:" & rdoDateInput.Checked.ToString() & vbNewLine)
                sw.Write("SetDateNow:" & rdoDateNow.Checked.ToString() & vbNewLine)

                sw.Write("SetDateInputCreate:" & TxtYMDCreate.Text & vbNewLine)
                sw.Write("SetDateInputUpdate:" & TxtYMDUpDate.Text & vbNewLine)
                sw.Write("SetDateInputCreateExcel:" & TxtYMDCreateExcel.Text & vbNewLine)
                sw.Write("SetDateInputUpdateExcel:" & TxtYMDUpDateExcel.Text & vbNewLine)

                sw.Write("SetPrintInfo:" & ChkSetPrintInfo.Checked.ToString() & vbNewLine)
                sw.Write("SetHeaderFotter:" & ChkSetHeaderFotter.Checked.ToString() & vbNewLine)
                sw.Write("rdoTate:" & rdoTate.Checked.ToString() & vbNewLine)
                sw.Write("rdoYoko:" & rdoYoko.Checked.ToString() & vbNewLine)
                sw.Write("rdoN:" & rdoN.Checked.ToString() & vbNewLine)
                sw.Write("rdo1:" & rdo1.Checked.ToString() & vbNewLine)
                ' Row count and positions are written as raw text; on load they pass through
                ' pIn2Number before reaching the text boxes.
                sw.Write("PrintRowNum:" & TxtPrintRowNum.Text & vbNewLine)
                ' Line breaks inside header and footer text become "@@-@@-@@" so each field stays
                ' on a single line of the file.
                sw.Write("HeaderLeft:" & pReplaceString(TxtHeaderLeft.Text, vbNewLine, "@@-@@-@@", False, "") & vbNewLine)
                sw.Write("HeaderCenter:" & pReplaceString(TxtHeaderCenter.Text, vbNewLine, "@@-@@-@@", False, "") & vbNewLine)
                sw.Write("HeaderRight:" & pReplaceString(TxtHeaderRight.Text, vbNewLine, "@@-@@-@@", False, "") & vbNewLine)
                sw.Write("FotterLeft:" & pReplaceString(TxtFotterLeft.Text, vbNewLine, "@@-@@-@@", False, "") & vbNewLine)
                sw.Write("FotterCenter:" & pReplaceString(TxtFotterCenter.Text, vbNewLine, "@@-@@-@@", False, "") & vbNewLine)
                sw.Write("FotterRight:" & pReplaceString(TxtFotterRight.Text, vbNewLine, "@@-@@-@@", False, "") & vbNewLine)
                sw.Write("Header.Y.Pos:" & TxtPrintHeaderY.Text & vbNewLine)
                sw.Write("Upper.Y.Pos:" & TxtPrintUpperY.Text & vbNewLine)
                sw.Write("Fotter.Y.Pos:" & TxtPrintFotterY.Text & vbNewLine)
                sw.Write("Lowwer.Y.Pos:" & TxtPrintLowwerY.Text & vbNewLine)
                sw.Write("Left.X.Pos:" & TxtPrintLeftX.Text & vbNewLine)
                sw.Write("Right.X.Pos:" & TxtPrintRightX.Text & vbNewLine)

                sw.Close()
            Catch ex As Exception
                ' A write error is only printed to debug output; the method still goes on to the
                ' folder and sheet files and returns ok.
                Debug.Print(ex.Message)
            End Try
        End If

        ' for Project
        GetSaveProjectSettingFolder(bolGet, strName)

        ' for Project
        GetSaveProjectSettingSheet(bolGet, strName)

        ' ok is returned whenever the delete check above passed, whether or not the value file was
        ' actually read or written.
        RET = eRetCode.ok
        '描画開始

        pControlRedrawOn(Me)
        ' The form is refreshed after redraw is restored so the loaded values are painted at once.
        Me.Refresh()
        ' On the save path mbolEvents was never set True, so this leaves it False; on the load
        ' path it ends the suppression period.
        mbolEvents = False
        Return RET

    End Function
    '------------------------------------------------------------------------------------------------------------------------------------------------------------------
    ' 名称：プロジェクト設定値ＦＯＬＤＥＲの取得保存
    ' 機能：プロジェクト設定値
    '   Argument   I/O  Type           Contents
    ' --------------------------------------------------------------------------------------------
    '   bolGetSave  I   eGetSave        eGet: Get, other: Save
    '   strName     I   String         SubPath
    '------------------------------------------------------------------------------------------------------------------------------------------------------------------
    ' 備考：
    '------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub GetSaveProjectSettingFolder(ByVal bolGetSave As eGetSave,
                                        ByVal strName As String)
        '------------------------------------------------------------------------------------------------------------------------------------------------------------------
        Dim PATH As String = pAdd_PathFile(pGetPath2NasubyAppSettingExeRoute(), strName)          '格納パス
        ' Folder.lst holds one folder entry per line, in list box order.
        Dim strFile As String = ""   'リストファイル
        Dim sw As StreamWriter
        Dim sr As StreamReader
        Dim Msg As String = ""

        ' FILE
        strFile = pAdd_PathFile(PATH, "Folder.lst")
        ' 取得
        If (bolGetSave = eGetSave.eGet) Then

            ' The list is cleared before the file check, so a project with no Folder.lst ends up
            ' with an empty folder list, not the previous project's entries.
            LstFolder.Items.Clear()

            If (File.Exists(strFile) = False) Then
                Exit Sub
            End If
            sr = New StreamReader(strFile)
            ' EOF以外ループ
            Try

                Do

                    Msg = sr.ReadLine()

                    If Msg <> "" Then
                        ' Each non-empty line is added through pAddListBoxItem; blank lines, such
                        ' as a trailing one, are skipped.
                        pAddListBoxItem(Msg, LstFolder, True, False, True, False, False, False, True)
                    End If

                Loop Until Msg Is Nothing

                sr.Close()

            Catch ex As Exception
                ' A read error stops loading at that point; entries already added stay in the
                ' list.
                Debug.Print(ex.Message)
            End Try
        Else
            '　最新の再作成
            If (File.Exists(strFile)) Then
                Try
                    ' A delete error is only printed; the existence check after it decides whether
                    ' to go on.
                    File.Delete(strFile)
                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try
                If (File.Exists(strFile)) Then
                    ' If the old file cannot be removed, the save ends silently and the caller is
                    ' not told.
                    Exit Sub
                End If
            End If

            '書き込み
            If (1 = 1) Then
                ' 開く
                sw = New StreamWriter(strFile, False)

                Try

                    For ptr As Int32 = 0 To LstFolder.Items.Count - 1

                        ' Each item is turned into a string by pIn2String before writing, so every
                        ' entry becomes one line of text.
                        Msg = pIn2String(LstFolder.Items.Item(ptr), False, "")

                        If Msg = "" Then
                            Continue For
                        End If

                        ' The mMSG_NEW entry is a placeholder in the list box, not a folder, so it
                        ' is never written; empty items are skipped the same way.
                        If Msg = mMSG_NEW Then
                            Continue For
                        End If

                        sw.WriteLine(Msg)

                    Next ptr

                    ' Writes go through the StreamWriter opened above, and Close flushes them to
                    ' disk.
                    sw.Close()

                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try

            End If
        End If
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------------------------------------------
    ' 名称：プロジェクト設定値ＳＨＥＥＴの取得保存
    ' 機能：プロジェクト設定値
    '   Argument   I/O  Type           Contents
    ' --------------------------------------------------------------------------------------------
    '   bolGetSave  I   eGetSave        eGet: Get, other: Save
    '   strName     I   String         SubPath
    '------------------------------------------------------------------------------------------------------------------------------------------------------------------
    ' 備考：
    '------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub GetSaveProjectSettingSheet(ByVal bolGetSave As eGetSave,
                                        ByVal strName As String)
        '------------------------------------------------------------------------------------------------------------------------------------------------------------------
        Dim PATH As String = pAdd_PathFile(pGetPath2NasubyAppSettingExeRoute(), strName)          '格納パス
        ' Sheet.lst uses the same one-entry-per-line format as Folder.lst, but for LstSheet; the
        ' two files are read and written independently.
        Dim strFile As String = ""   'リストファイル
        Dim sw As StreamWriter
        Dim sr As StreamReader
        Dim Msg As String = ""

        ' FILE
        strFile = pAdd_PathFile(PATH, "Sheet.lst")
        ' 取得
        If (bolGetSave = eGetSave.eGet) Then

            ' Clearing first means a project without Sheet.lst shows an empty sheet list.
            LstSheet.Items.Clear()

            If (File.Exists(strFile) = False) Then
                Exit Sub
            End If
            sr = New StreamReader(strFile)
            ' EOF以外ループ
            Try

                Do

                    Msg = sr.ReadLine()

                    If Msg <> "" Then
                        ' Only non-empty lines become sheet list items.
                        pAddListBoxItem(Msg, LstSheet, True, False, True, False, False, False, True)
                    End If

                Loop Until Msg Is Nothing

                sr.Close()

            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try
        Else
            '　最新の再作成
            If (File.Exists(strFile)) Then
                Try
                    File.Delete(strFile)
                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try
                If (File.Exists(strFile)) Then
                    ' If Sheet.lst could not be deleted, the save ends here and the old sheet list
                    ' stays on disk.
                    Exit Sub
                End If
            End If

            '書き込み
            If (1 = 1) Then
                ' 開く
                sw = New StreamWriter(strFile, False)

                Try

                    For ptr As Int32 = 0 To LstSheet.Items.Count - 1

                        ' Empty items and the mMSG_NEW placeholder are skipped below, so only real
                        ' sheet entries reach the file.
                        Msg = pIn2String(LstSheet.Items.Item(ptr), False, "")

                        If Msg = "" Then
                            Continue For
                        End If

                        If Msg = mMSG_NEW Then
                            Continue For
                        End If

                        sw.WriteLine(Msg)

                    Next ptr

                    sw.Close()

                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try

            End If
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------------------------------------------------------------
    ' 名称：プロジェクト名称の取得保存
    ' 機能：プロジェクト設定値
    '   Argument   I/O  Type           Contents
    ' --------------------------------------------------------------------------------------------
    ' 備考：一覧
    '------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub GetSetProjectNameList(ByVal bolGetSave As eGetSave)
        '------------------------------------------------------------------------------------------------------------------------------------------------------------------
        Dim PATH As String = pGetPath2NasubyAppSettingExeRoute()          '格納パス
        ' Replace.lst sits directly in the settings root, not in a project subfolder, so it is one
        ' list shared by every project.
        Dim strFile As String = ""   'リストファイル
        Dim sw As StreamWriter
        Dim sr As StreamReader
        Dim Msg As String = ""

        ' FILE
        strFile = pAdd_PathFile(PATH, "Replace.lst")
        ' 取得
        If (bolGetSave = eGetSave.eGet) Then

            ' The combo always starts with an empty entry at index 0 and the mMSG_NEW entry at
            ' index 1, followed by the names read from the file.
            CmbProjectName.Items.Clear()
            CmbProjectName.Items.Add("")
            CmbProjectName.Items.Add(mMSG_NEW)

            If (File.Exists(strFile)) Then
                sr = New StreamReader(strFile)
                ' EOF以外ループ
                Try

                    Do

                        Msg = sr.ReadLine()

                        If Msg <> "" Then
                            ' Each non-empty line adds one project name after the two fixed
                            ' entries.
                            pAddComboBoxItem(Msg, CmbProjectName, True, False, False)
                        End If

                    Loop Until Msg Is Nothing

                    sr.Close()

                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try
            End If
            ' Index 0 is the empty entry, so after loading no project is selected, whether or not
            ' the file existed.
            CmbProjectName.SelectedIndex = 0
        Else
            '　最新の再作成
            If (File.Exists(strFile)) Then
                Try
                    File.Delete(strFile)
                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try
                If (File.Exists(strFile)) Then
                    ' When the old list cannot be deleted, the save stops and the file on disk
                    ' keeps its earlier names.
                    Exit Sub
                End If
            End If

            '書き込み
            If (1 = 1) Then
                ' 開く
                sw = New StreamWriter(strFile, False)

                Try

                    ' The whole combo list is written, including both fixed entries at positions 0
                    ' and 1, which the checks below then skip.
                    For ptr As Int32 = 0 To CmbProjectName.Items.Count - 1

                        Msg = pIn2String(CmbProjectName.Items.Item(ptr), False, "")

                        ' Skipping the empty entry and mMSG_NEW keeps the two fixed entries out of
                        ' the file, so the next load does not add them a second time.
                        If Msg = "" Then
                            Continue For
                        End If

                        If Msg = mMSG_NEW Then
                            Continue For
                        End If

                        sw.WriteLine(Msg)

                    Next ptr

                    ' Close flushes the written names; a failure before it is only printed to
                    ' debug output.
                    sw.Close()

                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try

            End If
        End If
    End Sub
End Class
