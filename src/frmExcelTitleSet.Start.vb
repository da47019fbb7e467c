' Batch-applies page setup, headers and footers, document properties and file dates to every file
' found under the folders in LstFolder, logging each step to LstLog. StartExcelInfo first gathers
' matching files from each folder into LstFile, then walks the sorted list one file at a time. For
' each file it may clear a read-only attribute, open the workbook through Excel to set page layout
' and built-in dates, and save and quit. It then writes file properties through
' pDSOSetFileProperty, sets or restores file timestamps and puts the read-only attribute back. The
' shared flag mbolStop is checked once per file so a stop request ends the run between files.
Partial Public Class frmExcelTitleSet
  Inherits System.Windows.Forms.Form

  '-----中止

  'Windows フォーム デザイナで必要です。

#Region "開始"
  ''' <summary>
  ''' Every option is read from the form controls once, into the locals below, before any file is
  ''' touched, so changing a control mid-run has no effect on the current run.
  ''' </summary>
  Private Sub StartExcelInfo()
    '-----引数
    '-----処理変数
    Dim retCode As eRetCode = eRetCode.failed
    Dim i As Integer = 0
    Dim j As Integer = 0
    Dim c As Integer = 0
    Dim aryInfFile() As pinfFile = Nothing
    ' TxtExtend supplies the wildcard pattern handed to pGetPath2FileListNet for each folder.
    Dim strWildFile As String = pIn2String(TxtExtend.Text, False, "")
    Dim dblSize As Double = 0
    Dim strReadPassword As String = pIn2String(TxtPasswordRead.Text, False, "")
    Dim strWritePassword As String = pIn2String(TxtPasswordWrite.Text, False, "")


    '----EXCEL
    Dim excel As New Microsoft.Office.Interop.Excel.Application
    Dim objWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
    Dim objWorkSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
    Dim objXlsActiveSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
    Dim aryXlsSheet() As String = Nothing
    Dim iXlsSheet As Integer = -1
    Dim bolFound As Boolean = False
    Dim lngCountRow As Long = 0
    ' lngRowinput is the row threshold used by the non-fit page layout; 0 means always fit the
    ' height to one page.
    Dim lngRowinput As Long = CLng(pIn2Number(TxtPrintRowNum.Text))
    Dim intSheetCount As Integer = 0
    Dim bolSheetActive As Boolean = False
    Dim strLogMsg As String = ""
    Dim infDSO As New pinfDSOFile
    Dim infDSONew As New pinfDSOFile
    Dim infXlsDocument As New pinfExlBuiltinDocumentProperties

    Dim infFile As New pinfFile
    Dim bolPrintInfo As Boolean = ChkSetPrintInfo.Checked
    Dim bolHF As Boolean = ChkSetHeaderFotter.Checked
    Dim bolReadOnly As Boolean = ChkReadOnly.Checked
    Dim bolReadOnlyCancel As Boolean = False
    Dim bolFilePropNotDateUpdate As Boolean = rdoNotDateUpdate.Checked
    Dim bolFileProp As Boolean = ChkFileProperty.Checked
    Dim bolFilePropXls As Boolean = False
    Dim bolFileDate As Boolean = rdoDateUpDate.Checked
    Dim bolFileDateNow As Boolean = rdoDateNow.Checked
    ' Holds only the date part, so CDate(strNowDate) later yields midnight of today, not the
    ' current time.
    Dim strNowDate As String = Format(Now, "yyyy/MM/dd")
    Dim bolIsExcelOpen As Boolean = False
    Dim bolPirntLayoutTate As Boolean = rdoTate.Checked
    Dim bolPirntLayoutFit As Boolean = rdo1.Checked
    Dim strProcCurrentFile As String = ""
    Dim intCount As Integer = 0
    Dim intCountTarget As Integer = 0

    ' Called with False here and with True at the end of the method, bracketing the run; CmdStop
    ' stays usable so mbolStop can be set while DoEvents lets the UI respond.
    pEnabledCommandBoutton(Me, False, False, True)
    CmdStop.Visible = True
    CmdStop.Enabled = True
    LstLog.Items.Clear()
    LstLog.Visible = True
    mbolStop = False
    ReDim aryXlsSheet(0)
    objProgressBar.Visible = True
    Application.DoEvents()
    pAddListBoxItem("処理の開始:" & CmbProjectName.Text & "  " & Format(Now, "hh:mm:ss"), LstLog, True, False, True, False, False, False, True)
    If bolPrintInfo = True Then
      pAddListBoxItem("  印刷設定を行う.", LstLog, True, False, True, False, False, False, True)
    End If
    If bolHF = True Then
      pAddListBoxItem("  ヘッダ・フッターの設定を行う.", LstLog, True, False, True, False, False, False, True)
    End If
    If bolFileProp = True Then
      pAddListBoxItem("  ファイルプロパティの設定を行う.", LstLog, True, False, True, False, False, False, True)
    End If
    If bolFileDate = True Then
      pAddListBoxItem("  ファイル日付の設定を行う.", LstLog, True, False, True, False, False, False, True)
    End If
    pAddListBoxItem("---------------------------------------------------------------------", LstLog, True, False, True, False, False, False, True)


    '----フォルダーの指定が多岐に渡っている場合、同じフォルダー・ファイルを指定する場合がある。
    '-----LstFileの重複が調査
    LstFile.Items.Clear()
    LstFile.Sorted = False
    For i = 0 To LstFolder.Items.Count - 1
      pShowMessageLabel(Me, lblMessage, True, "ファイル検索中です...")
      lblStatus.Text = LstFolder.Items(i)
      bolIsExcelOpen = False
      ' A missing folder is logged and skipped; the remaining folders are still searched.
      pRetVal = pChk_Folder(LstFolder.Items(i))

      If pRetVal = eRetCode.failed Then
        pAddListBoxItem("  対象フォルダが存在しない", LstLog, True, False, True, False, False, False, True)
        Continue For
      End If

      retCode = pGetPath2FileListNet(LstFolder.Items(i), aryInfFile, dblSize,
                      ChkFolderSub.Checked, strWildFile, False, True,
                       Nothing, Nothing)

      If retCode = eRetCode.failed Then
        pAddListBoxItem("  対象フォルダ." & lblStatus.Text & " 0件", LstLog, True, False, True, False, False, False, True)
      Else
        ' c counts every file found across folders, including ones that reach LstFile more than
        ' once through overlapping folders; it is compared with the final LstFile count below.
        c = c + UBound(aryInfFile) + 1
        pAddListBoxItem("  対象フォルダ." & lblStatus.Text & " " & Format(UBound(aryInfFile) + 1, "#,##0") & "件", LstLog, True, False, True, False, False, False, True)
        For j = 0 To UBound(aryInfFile)
          pAddListBoxItem(aryInfFile(j).FullName, LstFile, True, False, False, False, False, False, True)
        Next
      End If
    Next

    bolIsExcelOpen = False
    objProgressBar.Minimum = 0
    ' The maximum is Count - 1 because the bar value is set to the zero-based file index j;
    ' Math.Max keeps it at 0 when no file was found.
    objProgressBar.Maximum = Math.Max(0, LstFile.Items.Count - 1)
    intCountTarget = LstFile.Items.Count
    pAddListBoxItem("  対象ファイル数." & Format(intCountTarget, "#,##0"), LstLog, True, False, True, False, False, False, True)

    ' Example: 12 files found in total but LstFile holds 10 entries, so 2 are logged as
    ' duplicates.
    If c - intCountTarget > 0 Then
      pAddListBoxItem("  重複ファイル数." & Format(c - intCountTarget, "#,##0"), LstLog, True, False, True, False, False, False, True)
    End If

    '------シート指定数
    If LstSheet.Items.Count > -1 Then
      ' With an empty LstSheet, iXlsSheet becomes -1, which the sheet loop treats as "process
      ' every sheet".
      iXlsSheet = LstSheet.Items.Count - 1
      ReDim aryXlsSheet(LstSheet.Items.Count - 1)
      For i = 0 To LstSheet.Items.Count - 1
        aryXlsSheet(i) = LstSheet.Items(i)
      Next
    End If
    ' Sorting is switched on only after collection, so files are processed in sorted order rather
    ' than folder order.
    LstFile.Sorted = True
    '------エクセルのプロパティは１つのファイルで設定を行った場合
    '------設定が他のファイルにも反映されてしまう。
    '-------このため毎回ファイルごとにインスタンスを破棄・生成して処理を行う
    pShowMessageLabel(Me, lblMessage, True, "設定中です...")

    ' bolSetSpace is True for the form-entered properties, so they are written even when some
    ' fields are blank.
    infDSO.bolSetSpace = True
    infDSO.strTitle = pIn2String(TxtTitle.Text, False, "")
    infDSO.strSubject = pIn2String(TxtSubject.Text, False, "")
    infDSO.strCategory = pIn2String(TxtCategory.Text, False, "")
    infDSO.strComments = pIn2String(TxtComments.Text, False, "")
    infDSO.strAuthor = pIn2String(TxtAuthor.Text, False, "")
    infDSO.strCompany = pIn2String(TxtCompany.Text, False, "")
    ' Phase two: each file is processed in turn, and the stop flag is honoured only at the top of
    ' an iteration.
    For j = 0 To LstFile.Items.Count - 1
      strProcCurrentFile = LstFile.Items(j)


      If (mbolStop = True) Then
        pAddListBoxItem("-----処理中止-----", LstLog, False, False, True, False, False, False, True)
        Exit For
      End If
      bolIsExcelOpen = True
      bolSheetActive = False
      bolFilePropXls = False
      ' The workbook's properties are read anew for each file, so a file that Excel can't open
      ' gets none of the previous file's.
      infXlsDocument = New pinfExlBuiltinDocumentProperties
      lblStatus.Text = (j + 1).ToString("#,##0") & "/" & intCountTarget.ToString("#,##0") & ":" & strProcCurrentFile
      objProgressBar.Value = j
      bolReadOnlyCancel = False
      Application.DoEvents()
      pAddListBoxItem("File:" & strProcCurrentFile, LstLog, False, False, True, False, False, False, True)
      ' The file's original timestamps and attributes are captured here, before Excel or the
      ' property writer change them, so they can be restored at the end of the iteration.
      infFile = pGetFileInfo(strProcCurrentFile, False)

      ' A read-only file is skipped unless ChkReadOnly is checked; then its attribute is cleared
      ' and bolReadOnlyCancel marks it for restoring after processing.
      If infFile.IsReadOnly Then
        pAddListBoxItem("読み取り専用属性", LstLog, False, False, True, False, False, False, True)
        If bolReadOnly = False Then
          pAddListBoxItem("→処理しない", LstLog, False, False, True, False, False, False, True)
          Continue For
        Else
          pAddListBoxItem("→読み取り専用.属性解除", LstLog, False, False, True, False, False, False, True)
          mretCode = pFile2SetNotReadOnly(strProcCurrentFile)
          If mretCode = eRetCode.failed Then
            pAddListBoxItem("  →属性解除失敗", LstLog, False, False, True, False, False, False, True)
            Continue For

          Else
            pAddListBoxItem("  →属性解除", LstLog, False, False, True, False, False, False, True)
            bolReadOnlyCancel = True
          End If
        End If
      End If
      ' Excel is opened only when page setup, headers and footers, or the built-in dates must
      ' change; the property-only path never opens the workbook.
      If (bolPrintInfo = True) Or
         (bolHF = True) Or
         (bolFileDate = True) Then

        retCode = pOpenExcel(excel, strProcCurrentFile, False, strReadPassword, False)
        If retCode = eRetCode.failed Then
        Else

          ' bolSheetActive records that a workbook is open, so the Catch block knows it must close
          ' the workbook and quit Excel.
          bolSheetActive = True
          excel.DisplayAlerts = False
          excel.ScreenUpdating = False
          excel.EnableEvents = False
          Try
            intSheetCount = 0
            objWorkBook = excel.ActiveWorkbook

            If bolPrintInfo = True Or bolHF = True Then
              '--------ページ設定
              For Each objWorkSheet In objWorkBook.Sheets
                Application.DoEvents()

                '-------対象のシートか？

                bolFound = False
                ' intSheetCount is the sheet's one-based position, used only to remember the first
                ' sheet.
                intSheetCount = intSheetCount + 1
                ' When a sheet list exists, a sheet whose lowercased name makes pChkArray return
                ' ok is skipped, and every other sheet gets the page setup.
                If iXlsSheet = -1 Then
                  bolFound = True
                Else
                  If (pChkArray(LCase(objWorkSheet.Name), aryXlsSheet, True, True) = eRetCode.ok) Then
                    bolFound = False
                  Else
                    bolFound = True
                  End If
                End If
                ' The first sheet is remembered whatever its match result, and reactivated after
                ' the loop so the workbook is saved with that sheet active.
                If intSheetCount = 1 Then
                  objXlsActiveSheet = objWorkSheet
                End If
                If bolFound = True Then
                  objWorkSheet.Activate()
                  pAddListBoxItem("     " & objWorkSheet.Name, LstLog, False, False, True, False, False, False, True)

                  ' The used row count is fetched only in the non-fit mode, which is the only
                  ' place lngCountRow is read.
                  If (bolPirntLayoutFit) Then
                  Else
                    '----印刷対象があるか行数を収得
                    lngCountRow = pGetSheetRowMax(excel, objWorkSheet)
                  End If
                  With objWorkSheet.PageSetup()

                    '----ヘッダ・フッダ情報（先に行う必要あり）
                    If bolHF = True Then
                      .LeftHeader = pGetHeaderFotterExcelTitle2Code(TxtHeaderLeft.Text)
                      .CenterHeader = pGetHeaderFotterExcelTitle2Code(TxtHeaderCenter.Text)
                      .RightHeader = pGetHeaderFotterExcelTitle2Code(TxtHeaderRight.Text)
                      .LeftFooter = pGetHeaderFotterExcelTitle2Code(TxtFotterLeft.Text)
                      .CenterFooter = pGetHeaderFotterExcelTitle2Code(TxtFotterCenter.Text)
                      .RightFooter = pGetHeaderFotterExcelTitle2Code(TxtFotterRight.Text)
                    End If

                    If bolPrintInfo = True Then
                      '----Margin

                      .LeftMargin = pIn2Number(TxtPrintLeftX.Text) * 28.8
                      ' Each margin is the entered number times 28.8; for example an entry of 2
                      ' gives 57.6.
                      .RightMargin = pIn2Number(TxtPrintRightX.Text) * 28.8
                      .HeaderMargin = pIn2Number(TxtPrintHeaderY.Text) * 28.8
                      .TopMargin = pIn2Number(TxtPrintUpperY.Text) * 28.8
                      .BottomMargin = pIn2Number(TxtPrintLowwerY.Text) * 28.8
                      .FooterMargin = pIn2Number(TxtPrintFotterY.Text) * 28.8
                    End If

                    '----ページの向き
                    If (bolPirntLayoutTate = True) Then
                      .Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlPortrait
                    Else
                      .Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlLandscape
                    End If

                    '---用紙に合わせて印刷
                    If (bolPirntLayoutFit) Then
                      ' Zoom is set to False so that the FitToPages settings take effect.
                      .Zoom = False
                      .FitToPagesWide = 1
                      .FitToPagesTall = 1
                    Else
                      .Zoom = False
                      .FitToPagesWide = 1
                      If (lngRowinput = 0) Then
                        .FitToPagesTall = 1
                      Else
                        ' Example: lngRowinput 50 and a sheet of 120 rows gives FitToPagesTall =
                        ' False, which keeps the width at one page and lets the height span
                        ' several pages; with 30 rows the sheet is fitted to one page tall.
                        If (lngRowinput < lngCountRow) Then
                          .FitToPagesTall = False
                        Else
                          .FitToPagesTall = 1

                        End If
                      End If
                    End If
                  End With
                End If
              Next
              objXlsActiveSheet.Activate()


            End If
            ' The built-in dates are set either to today or to the typed dates; a typed date that
            ' fails pIsDate leaves that property unchanged.
            If bolFileDate = True Then
              '------ファイルの属性をセットする。
              If bolFileDateNow = True Then
                objWorkBook.BuiltinDocumentProperties("Creation Date").value = strNowDate  '2015/01/01
                objWorkBook.BuiltinDocumentProperties("Last Save Time").value = strNowDate  '2015/01/01

              Else
                If pIsDate(TxtYMDCreateExcel.Text, True) = True Then
                  objWorkBook.BuiltinDocumentProperties("Creation Date").value = TxtYMDCreateExcel.Text  '2015/01/01
                End If
                If pIsDate(TxtYMDUpDateExcel.Text, True) = True Then
                  objWorkBook.BuiltinDocumentProperties("Last Save Time").value = TxtYMDUpDateExcel.Text  '2015/01/01
                End If
              End If
            End If
            ' When the form's properties are not being applied, the workbook's existing built-in
            ' properties are read into infXlsDocument so they can be written back through
            ' pDSOSetFileProperty below.
            If bolFileProp = False Then
              pRetVal = pGetBuiltinDocumentProperties(objWorkBook, infXlsDocument)
            End If
            ' Disabling the compatibility check and setting Saved after Save keeps Close from
            ' stopping at a dialog.
            objWorkBook.CheckCompatibility = False
            excel.ActiveWorkbook.Save()
            excel.ActiveWorkbook.Saved = True
            excel.ScreenUpdating = True
            excel.DisplayAlerts = True
            excel.EnableEvents = True
            excel.ActiveWorkbook.Close()
            excel.Quit()
            pAddListBoxItem("   OK   :Excel Property", LstLog, False, False, True, False, False, False, True)
            Application.DoEvents()
          Catch ex As Exception
            ' On any Excel error, an open workbook is closed without saving and Excel is quit; the
            ' file still goes on to the property, date and read-only steps below.
            pAddListBoxItem("   Error:Excel Property" & ex.Message, LstLog, False, False, True, False, False, False, True)
            strLogMsg = ""
            If bolSheetActive = True Then
              bolSheetActive = False
              bolFilePropXls = True
              objWorkBook.Saved = True
              objWorkBook.Close()
              excel.DisplayAlerts = True
              excel.Quit()
            End If
            Application.DoEvents()
          End Try
        End If
      End If
      ' Pauses between the Excel step and the file-property and date steps for every file, whether
      ' or not Excel was opened.
      Call pSleepDoEvents(500)
      ' File properties are written only while ChkDSOFile is unchecked.
      If Not ChkDSOFile.Checked Then
        If bolFileProp = True Then
          '-------DSOFILEで処理
          retCode = pDSOSetFileProperty(strProcCurrentFile, infDSO)
          If retCode = eRetCode.failed Then
            pAddListBoxItem("   Error:" & infDSO.strErrMsg, LstLog, False, False, True, False, False, False, True)
          Else
            pAddListBoxItem("   OK   :File  Property", LstLog, False, False, True, False, False, False, True)
          End If
        Else
          '--ファイルの読み込み
          infDSONew.bolSetSpace = False
          infDSONew.strTitle = pIn2String(infXlsDocument.strTitle, False, "")
          If infDSONew.strTitle.Length > 0 Then infDSONew.bolSetSpace = True

          infDSONew.strSubject = pIn2String(infXlsDocument.strSubject, False, "")
          If infDSONew.strSubject.Length > 0 Then infDSONew.bolSetSpace = True

          infDSONew.strCategory = pIn2String(infXlsDocument.strCategory, False, "")
          If infDSONew.strCategory.Length > 0 Then infDSONew.bolSetSpace = True

          infDSONew.strComments = pIn2String(infXlsDocument.strComments, False, "")
          If infDSONew.strComments.Length > 0 Then infDSONew.bolSetSpace = True

          infDSONew.strAuthor = pIn2String(infXlsDocument.strAuthor, False, "")
          If infDSONew.strAuthor.Length > 0 Then infDSONew.bolSetSpace = True

          infDSONew.strCompany = pIn2String(infXlsDocument.strCompany, False, "")
          If infDSONew.strCompany.Length > 0 Then infDSONew.bolSetSpace = True

          If (infDSONew.bolSetSpace = True) Then
            retCode = pDSOSetFileProperty(strProcCurrentFile, infDSONew)
            If retCode = eRetCode.failed Then
              pAddListBoxItem("   Error:" & infDSONew.strErrMsg, LstLog, False, False, True, False, False, False, True)
            Else
              pAddListBoxItem("   OK   :File  Property", LstLog, False, False, True, False, False, False, True)
            End If
          End If
        End If
      End If

      ' Restoring the timestamps captured before processing undoes the write-time change caused by
      ' the save and the property write.
      If bolFilePropNotDateUpdate = True Then
        '------ファイル属性を戻す
        mretCode = pSetFile2FileDateTimeInfo(strProcCurrentFile, infFile)
      Else
        If bolFileDate = True Then
          If bolFileDateNow = True Then
            '-----現在の日付をセット
            pRetVal = pSetFileDateTime(strProcCurrentFile, CDate(strNowDate))
          Else
            ' Dates that fail pIsDate stay Nothing, and the access date always copies the write
            ' date, whether typed or left as Nothing.
            infFile.DateAccess = Nothing
            infFile.DateWrite = Nothing
            infFile.DateCreate = Nothing

            If pIsDate(TxtYMDCreate.Text, True) = True Then
              infFile.DateCreate = CDate(TxtYMDCreate.Text)
            End If
            If pIsDate(TxtYMDUpDate.Text, True) = True Then
              infFile.DateWrite = CDate(TxtYMDUpDate.Text)
            End If
            infFile.DateAccess = infFile.DateWrite
            pRetVal = pSetFile2FileDateTimeInfo(strProcCurrentFile, infFile)
          End If

        End If
      End If
      ' Puts back the read-only attribute that was cleared for this file, so it ends up read-only
      ' again even when the Excel step failed.
      If (bolReadOnlyCancel = True) Then
        mretCode = pFile2SetReadOnly(strProcCurrentFile)
        If mretCode = eRetCode.failed Then
          pAddListBoxItem("　→読み取り専用の設定に失敗", LstLog, False, False, True, False, False, False, True)
        Else
          pAddListBoxItem("　→読み取り専用の設定に成功", LstLog, False, False, True, False, False, False, True)
        End If

      End If
    Next
    ' Excel is quit also when no file was opened or the run was stopped.
    excel.Quit()

    ' The end-of-run reset runs whether the loop finished or was stopped, and clearing mbolStop
    ' lets the next run start.
    lblStatus.Text = ""
    objProgressBar.Minimum = 0
    objProgressBar.Maximum = 0
    objProgressBar.Visible = False
    pEnabledCommandBoutton(Me, True, False, True)
    LstLog.BringToFront()
    LstLog.Visible = True
    CmdCloseLog.BringToFront()
    CmdCloseLog.Visible = True
    CmdStop.Visible = False
    mbolStop = False

  End Sub
#End Region

  'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' The Finally block makes sure the base form is disposed even when disposing the components
    ' throws.
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

End Class
