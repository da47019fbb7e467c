Imports NPOI.SS.UserModel

''' <summary>
''' Runs the processing started by CmdStart over workbooks made with MakeBook, reading the results
''' back with NPOI and the run's log lines.
''' </summary>
Public Class StartTests

    ' The main window with a setting name and the folder books, holding the given workbooks.
    Private Shared Function Prepare(ParamArray aryFiles() As String) As frmExcelTitleSet
        ' Books go in Root/books, the folder that Book builds paths into.
        Dim strFolder As String = NewFolder("books")
        For Each strFile As String In aryFiles
            MakeBook(Path.Combine(strFolder, strFile))
        Next
        Dim frmMain = StartMain()
        ' Gives a setting name, under which a run that goes ahead saves the form.
        frmMain.CmbProjectName.Text = "Monthly"
        frmMain.LstFolder.Items.Add(strFolder)
        Return frmMain
    End Function

    Private Shared Function Book(strFile As String) As String
        Return Path.Combine(Root, "books", strFile)
    End Function

    Private Shared Function Log(frmMain As frmExcelTitleSet) As String()
        ' Copies the log items so later assertions are unaffected by the list changing.
        Return frmMain.LstLog.Items.Cast(Of String)().ToArray()
    End Function

    <Fact>
    Public Sub Start_ChecksTheFormAndAsksFirst()
        Run(Sub()
                Dim frmMain = Prepare("a.xlsx")
                ' Nothing to change is chosen, giving the first message.
                frmMain.CmdStart.PerformClick()
                frmMain.ChkSetPrintInfo.Checked = True
                frmMain.TxtExtend.Text = ""
                ' Print info is on but the extension box is empty, giving the second message.
                frmMain.CmdStart.PerformClick()
                frmMain.TxtExtend.Text = "xlsx"
                frmMain.rdoDateUpDate.Checked = True
                frmMain.rdoDateInput.Checked = True
                frmMain.TxtYMDCreate.Text = "2015/01/01"
                frmMain.TxtYMDUpDate.Text = "2015/13/40"
                ' The creation date is valid and the update date is not, giving the third message.
                frmMain.CmdStart.PerformClick()
                ' One message per click: each click stops at its first failed check and never
                ' reaches the start question.
                Assert.Equal({"変更条件が未設定です.", "Excel拡張子が未設定です.", "更新日が日付形式として無効です."}, Messages)
                ' With four valid dates entered the extension is still checked.
                frmMain.TxtYMDUpDate.Text = "2015/02/03"
                frmMain.TxtYMDCreateExcel.Text = "2014/05/06"
                frmMain.TxtYMDUpDateExcel.Text = "2014/07/08"
                frmMain.TxtExtend.Text = ""
                frmMain.CmdStart.PerformClick()
                Assert.Equal("Excel拡張子が未設定です.", Messages.Last())
                frmMain.TxtExtend.Text = "xlsx"

                frmMain.rdoDateNow.Checked = True
                ' Answering No to the start question.
                Answer(DialogResult.No)
                frmMain.CmdStart.PerformClick()
                Assert.Equal("処理を開始します.", Messages.Last())
                Assert.Empty(frmMain.LstLog.Items)
                ' A declined run writes no log lines and does not save the setting.
                Assert.False(File.Exists(Path.Combine(SettingsRoot, "Monthly", "ControlSetting.ini")))
            End Sub)
    End Sub

    <Fact>
    Public Sub Start_SetsPageSetupAndHeaderFooter_LeavesExcludedSheets_KeepsFileDates()
        Run(Sub()
                Dim frmMain = Prepare("a.xls", "b.xlsx")
                Dim dtmOld As New Date(2020, 1, 2, 3, 4, 5)
                ' An old write time on both books, to check below that it is kept.
                File.SetLastWriteTime(Book("a.xls"), dtmOld)
                File.SetLastWriteTime(Book("b.xlsx"), dtmOld)
                frmMain.ChkSetPrintInfo.Checked = True
                frmMain.ChkSetHeaderFotter.Checked = True
                frmMain.TxtPrintLeftX.Text = "2.5"
                frmMain.TxtHeaderLeft.Text = "&[ページ番号]/&[総ページ数]"
                frmMain.TxtFotterRight.Text = "&[ファイル名] &[シート名]"
                ' An entry of "SUM" is what leaves the sheet Summary unchanged, so sheets are not
                ' matched by exact, case-sensitive name.
                frmMain.LstSheet.Items.Add("SUM")
                ' Summary's left margin in each book before the run, to show later that it is
                ' untouched.
                Dim aryBefore As Double() = {"a.xls", "b.xlsx"}.Select(Function(s) OpenBook(Book(s)).GetSheet("Summary").GetMargin(MarginType.LeftMargin)).ToArray()
                Answer(DialogResult.Yes)
                frmMain.CmdStart.PerformClick()

                ' One OK line per book.
                Assert.Equal(2, Log(frmMain).Count(Function(s) s = "   OK   :Excel Property"))
                Assert.True(frmMain.LstLog.Visible)
                ' A confirmed run saves the setting.
                Assert.Contains("FilePropertyTitle:", File.ReadAllText(Path.Combine(SettingsRoot, "Monthly", "ControlSetting.ini")))
                For Each strFile As String In {"a.xls", "b.xlsx"}
                    Assert.Equal(dtmOld, File.GetLastWriteTime(Book(strFile)))
                    Dim dblBefore As Double = aryBefore(If(strFile = "a.xls", 0, 1))
                    Dim objBook As IWorkbook = OpenBook(Book(strFile))
                    For Each strSheet As String In {"Data", "Small"}
                        Dim objSheet As ISheet = objBook.GetSheet(strSheet)
                        ' Header codes are translated to Excel's: the page number entry to &P, the
                        ' total pages entry to &N.
                        Assert.Equal("&P/&N", objSheet.Header.Left)
                        ' The file name entry becomes &F, the sheet name entry &A.
                        Assert.Equal("&F &A", objSheet.Footer.Right)
                        ' Entries are multiplied by 28.8 and divided by 72: 2.5 gives 1.0 inch,
                        ' compared to three decimals.
                        Assert.Equal(2.5 * 28.8 / 72, objSheet.GetMargin(MarginType.LeftMargin), 3)
                        ' No header margin was entered, so 0.8 is the window's value, giving 0.32.
                        Assert.Equal(0.8 * 28.8 / 72, objSheet.GetMargin(MarginType.HeaderMargin), 3)
                        Assert.True(objSheet.PrintSetup.Landscape)
                        Assert.True(objSheet.FitToPage)
                        ' One page wide.
                        Assert.Equal(1S, objSheet.PrintSetup.FitWidth)
                    Next
                    ' Data has 50 rows, more than the 40 entered: no height limit.
                    Assert.Equal(0S, objBook.GetSheet("Data").PrintSetup.FitHeight)
                    ' Small's 3 rows fit within the entered row count, so it is limited to one
                    ' page high.
                    Assert.Equal(1S, objBook.GetSheet("Small").PrintSetup.FitHeight)
                    Assert.Equal("", objBook.GetSheet("Summary").Header.Left)
                    Assert.False(objBook.GetSheet("Summary").PrintSetup.Landscape)
                    ' Summary keeps the exact margin it had.
                    Assert.Equal(dblBefore, objBook.GetSheet("Summary").GetMargin(MarginType.LeftMargin))
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub Start_WritesFilePropertiesAndEnteredDates()
        Run(Sub()
                Dim frmMain = Prepare("a.xls", "b.xlsx")
                frmMain.ChkFileProperty.Checked = True
                frmMain.TxtTitle.Text = "Report"
                frmMain.TxtAuthor.Text = "Sato"
                frmMain.TxtCompany.Text = "Kaisha"
                frmMain.rdoDateUpDate.Checked = True
                frmMain.rdoDateInput.Checked = True
                frmMain.TxtYMDCreate.Text = "2015/01/01"
                frmMain.TxtYMDUpDate.Text = "2015/02/03"
                frmMain.TxtYMDCreateExcel.Text = "2014/05/06"
                frmMain.TxtYMDUpDateExcel.Text = "2014/07/08"
                Answer(DialogResult.Yes)
                frmMain.CmdStart.PerformClick()

                ' One OK line per book.
                Assert.Equal(2, Log(frmMain).Count(Function(s) s = "   OK   :File  Property"))
                For Each strFile As String In {"a.xls", "b.xlsx"}
                    ' Title, author and company are written to both the .xls and .xlsx formats.
                    Assert.Equal({"Report", "Sato", "Kaisha"}, ReadProperties(Book(strFile)))
                    ' The file's write time becomes the entered update date, at midnight.
                    Assert.Equal(New Date(2015, 2, 3), File.GetLastWriteTime(Book(strFile)))
                Next
                Dim objCore = CType(OpenBook(Book("b.xlsx")), NPOI.XSSF.UserModel.XSSFWorkbook).GetProperties().CoreProperties
                ' The Excel created and modified dates are compared by date part only, here from
                ' the .xlsx book.
                Assert.Equal(New Date(2014, 5, 6), objCore.Created.Value.Date)
                Assert.Equal(New Date(2014, 7, 8), objCore.Modified.Value.Date)
            End Sub)
    End Sub

    <Fact>
    Public Sub Start_SkipsReadOnlyFiles_OrForcesThemAndMakesThemReadOnlyAgain()
        Run(Sub()
                Dim frmMain = Prepare("a.xlsx")
                Dim objFile As New FileInfo(Book("a.xlsx"))
                objFile.IsReadOnly = True
                frmMain.ChkFileProperty.Checked = True
                frmMain.TxtTitle.Text = "Report"
                Answer(DialogResult.Yes)
                frmMain.CmdStart.PerformClick()
                ' Without the read-only option the file is skipped and logged.
                Assert.Contains("→処理しない", Log(frmMain))
                ' A null title shows the book was not written.
                Assert.Null(ReadProperties(objFile.FullName)(0))

                ' With this option the read-only file is processed anyway.
                frmMain.ChkReadOnly.Checked = True
                Answer(DialogResult.Yes)
                frmMain.CmdStart.PerformClick()
                Assert.Contains("　→読み取り専用の設定に成功", Log(frmMain))
                Assert.Equal("Report", ReadProperties(objFile.FullName)(0))
                ' Refresh makes FileInfo read the attribute again rather than report its earlier
                ' value.
                objFile.Refresh()
                ' The read-only attribute is set again after the write.
                Assert.True(objFile.IsReadOnly)
            End Sub)
    End Sub

    <Fact>
    Public Sub Stop_EndsTheRunBeforeTheNextFile()
        Run(Sub()
                Dim frmMain = Prepare("a.xlsx", "b.xlsx", "c.xlsx")
                frmMain.ChkFileProperty.Checked = True
                frmMain.TxtTitle.Text = "Report"
                ' A Windows Forms timer ticks on the window thread, so the stop click lands while
                ' the run is under way.
                Dim objTimer As New Timer With {.Interval = 50}
                AddHandler objTimer.Tick, Sub()
                                              ' Stops once the first book is logged OK and Stop
                                              ' can be pressed.
                                              If frmMain.LstLog.Items.Contains("   OK   :File  Property") AndAlso frmMain.CmdStop.Enabled Then
                                                  frmMain.CmdStop.PerformClick()
                                              End If
                                          End Sub
                objTimer.Start()
                Answer(DialogResult.Yes)
                frmMain.CmdStart.PerformClick()
                objTimer.Dispose()

                Assert.Contains("-----処理中止-----", Log(frmMain))
                ' The file in progress when 中止 is pressed is finished.
                Assert.Equal(2, Log(frmMain).Count(Function(s) s.StartsWith("File:")))
                Assert.Equal("Report", ReadProperties(Book("b.xlsx"))(0))
                ' The third book was never written.
                Assert.Null(ReadProperties(Book("c.xlsx"))(0))
                Assert.False(frmMain.CmdStop.Visible)
                ' After stopping, Stop is hidden and Start can be used again.
                Assert.True(frmMain.CmdStart.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub Start_LogsAnErrorForAFileThatIsNoWorkbook_AndGoesOn()
        Run(Sub()
                Dim frmMain = Prepare("b.xlsx")
                File.WriteAllText(Book("a.xls"), "no workbook")
                ' A .txt file does not match the xls,xlsx extensions and must not be picked up.
                File.WriteAllText(Book("c.txt"), "no workbook")
                frmMain.ChkSetPrintInfo.Checked = True
                frmMain.ChkFileProperty.Checked = True
                frmMain.TxtTitle.Text = "Report"
                Answer(DialogResult.Yes)
                frmMain.CmdStart.PerformClick()

                Dim aryLog As String() = Log(frmMain)
                ' Only the two files with matching extensions are processed, in this order.
                Assert.Equal({"File:" & Book("a.xls"), "File:" & Book("b.xlsx")}, aryLog.Where(Function(s) s.StartsWith("File:")))
                ' The unreadable book's error line comes right after its File line, and the run
                ' carries on to the next file.
                Assert.StartsWith("   Error:", aryLog(Array.IndexOf(aryLog, "File:" & Book("a.xls")) + 1))
                Assert.Equal("Report", ReadProperties(Book("b.xlsx"))(0))
                ' The failed file is left exactly as it was.
                Assert.Equal("no workbook", File.ReadAllText(Book("a.xls")))

                ' With file properties off, Excel can't open d.xlsx while it is broken, and it is
                ' whole again for DSO: d keeps its own properties, none of b's.
                MakeBook(Book("d.xlsx"), "Fourth")
                ' The book's bytes, to write back later.
                Dim aryBook As Byte() = File.ReadAllBytes(Book("d.xlsx"))
                ' 0 until b is processed, 1 once d has been broken, 2 once it is whole again.
                Dim intStep As Integer = 0
                Dim objTimer As New Timer With {.Interval = 50}
                AddHandler objTimer.Tick, Sub()
                                              Dim strLast As String = Log(frmMain).LastOrDefault(Function(s) s.StartsWith("File:"))
                                              ' d is broken while b is being processed, before the
                                              ' run reaches it.
                                              If intStep = 0 AndAlso strLast = "File:" & Book("b.xlsx") Then
                                                  File.WriteAllText(Book("d.xlsx"), "no workbook")
                                                  intStep = 1
                                              ElseIf intStep = 1 AndAlso strLast = "File:" & Book("d.xlsx") Then
                                                  File.WriteAllBytes(Book("d.xlsx"), aryBook)
                                                  intStep = 2
                                              End If
                                          End Sub
                objTimer.Start()
                frmMain.ChkFileProperty.Checked = False
                Answer(DialogResult.Yes)
                frmMain.CmdStart.PerformClick()
                objTimer.Dispose()
                ' Both steps must have happened, or the case in the comment above was not covered.
                Assert.Equal(2, intStep)
                ' d keeps its own title.
                Assert.Equal("Fourth", ReadProperties(Book("d.xlsx"))(0))
            End Sub)
    End Sub

End Class
