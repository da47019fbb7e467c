''' <summary>
''' These xUnit tests drive the file list window that the main window's 一覧 button opens, through its
''' controls only, against workbooks written into a books folder under Root. Each test calls Prepare
''' first, then writes its files, then runs InList: that clicks 一覧, runs the test's checks inside
''' the list window and closes it again. Checks on the files themselves, and on the main window's
''' log, come after that window is closed. Grid cells are read and written by fixed column indexes,
''' and edits go through Edit so that the grid marks a row as it would for a user.
''' </summary>
Public Class FileListTests

    ''' <summary>
    ''' Column indexes into objGrid; they must match the grid's column layout in frmExcelList, or
    ''' every Cell and Edit call here reads or writes the wrong column.
    ''' </summary>
    Private Const COL_変更 As Integer = 1
    Private Const COL_取得 As Integer = 2
    Private Const COL_ファイル名 As Integer = 4
    Private Const COL_タイトル As Integer = 5
    Private Const COL_読取専用 As Integer = 11
    Private Const COL_FILEFULL As Integer = 13

    ' The main window with a setting name and the folder books chosen.
    Private Shared Function Prepare() As frmExcelTitleSet
        ' Book builds its paths in this same books folder, so tests write their files only after
        ' Prepare has run.
        Dim strFolder As String = NewFolder("books")
        Dim frmMain = StartMain()
        frmMain.CmbProjectName.Text = "Monthly"
        frmMain.LstFolder.Items.Add(strFolder)
        frmMain.LstFolder.SelectedIndex = 0
        Return frmMain
    End Function

    Private Shared Function Book(strFile As String) As String
        Return Path.Combine(Root, "books", strFile)
    End Function

    ' Opens the file list window with 一覧 and does the work in it, then closes it.
    Private Shared Sub InList(frmMain As frmExcelTitleSet, objWork As Action(Of frmExcelList))
        ' Stays False if the list window never showed, so a click that opens nothing fails here
        ' instead of passing with no checks run.
        Dim bolDone As Boolean = False
        Dialogs.Enqueue(Sub(objForm)
                            objWork(CType(objForm, frmExcelList))
                            bolDone = True
                            ' The window is closed from inside the queued action only after the
                            ' work, which is what lets PerformClick below return.
                            CType(objForm, frmExcelList).CmdClose.PerformClick()
                        End Sub)
        frmMain.CmdFileList.PerformClick()
        Assert.True(bolDone)
    End Sub

    Private Shared Function Cell(frmList As frmExcelList, intCol As Integer, intRow As Integer) As String
        ' Item takes the column first. An empty cell gives Nothing through CStr, which is why the
        ' tests wrap reads in If(…, "").
        Return CStr(frmList.objGrid.Item(intCol, intRow).Value)
    End Function

    ' An edit of a cell as the user makes it.
    Private Shared Sub Edit(frmList As frmExcelList, intCol As Integer, intRow As Integer, strValue As String)
        ' CurrentCell must be set before BeginEdit, and EditingControl exists only while editing.
        ' EndEdit commits the text so the grid's own change handling runs and puts 変更 in the row.
        frmList.objGrid.CurrentCell = frmList.objGrid.Item(intCol, intRow)
        frmList.objGrid.BeginEdit(True)
        frmList.objGrid.EditingControl.Text = strValue
        frmList.objGrid.EndEdit()
    End Sub

    <Fact>
    Public Sub List_ShowsEveryMatchingFileOnceWithItsOwnProperties()
        Run(Sub()
                Dim frmMain = Prepare()
                MakeBook(Book("a.xlsx"), "First")
                File.WriteAllText(Book("b.xls"), "no workbook")
                MakeBook(Book("c.XLS"))
                File.WriteAllText(Book("d.txt"), "x")
                File.WriteAllText(Book("e.xlsm"), "x")
                MakeBook(Path.Combine(NewFolder("books/sub"), "f.xls"), "Sixth")
                ' f.xls sits in a subfolder that also gets its own entry in the folder list; the
                ' expectation below lists it once.
                frmMain.LstFolder.Items.Add(Path.Combine(Root, "books", "sub"))
                InList(frmMain, Sub(frmList)
                                    ' Matching goes by extension, without regard to case: b.xls is
                                    ' listed though it is no workbook, and c.XLS is listed despite
                                    ' its capitals, while d.txt and e.xlsm are left out, giving 4
                                    ' rows.
                                    Assert.Equal({Book("a.xlsx"), Book("b.xls"), Book("c.XLS"), Path.Combine(Root, "books", "sub", "f.xls")},
                                                 Enumerable.Range(0, frmList.objGrid.RowCount).Select(Function(i) Cell(frmList, COL_FILEFULL, i)))
                                    Assert.Equal("4 ファイル", frmList.lblNum.Text)
                                    Assert.Equal({"First", "", "", "Sixth"}, Enumerable.Range(0, 4).Select(Function(i) If(Cell(frmList, COL_タイトル, i), "")))
                                    ' Only rows 1 and 2 show "-": the file that is no workbook,
                                    ' and the .xls made with no title. The two titled books show
                                    ' blank.
                                    Assert.Equal({"", "-", "-", ""}, Enumerable.Range(0, 4).Select(Function(i) If(Cell(frmList, COL_取得, i), "")))
                                    Assert.Equal("a.xlsx", Cell(frmList, COL_ファイル名, 0))
                                    ' "×" marks a writable file; the read-only test expects "○"
                                    ' instead.
                                    Assert.Equal("×", Cell(frmList, COL_読取専用, 0))
                                End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub List_OfAFolderWithNoMatchingFileIsEmpty()
        Run(Sub()
                Dim frmMain = Prepare()
                File.WriteAllText(Book("d.txt"), "x")
                InList(frmMain, Sub(frmList)
                                    Assert.Equal(0, frmList.objGrid.RowCount)
                                    Assert.Equal("0 ファイル", frmList.lblNum.Text)
                                    frmList.CmdSave.PerformClick()
                                    ' Saving an empty list must not leave the progress bar shown.
                                    Assert.False(frmList.objProgressBar.Visible)
                                End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub Edit_MarksTheRow_SetAllAndClearAllMarkEveryRow()
        Run(Sub()
                Dim frmMain = Prepare()
                MakeBook(Book("a.xlsx"), "First")
                MakeBook(Book("b.xlsx"), "Second")
                InList(frmMain, Sub(frmList)
                                    Edit(frmList, COL_タイトル, 1, "Changed")
                                    Assert.Equal({"", "変更"}, {Cell(frmList, COL_変更, 0), Cell(frmList, COL_変更, 1)})

                                    ' Index 0 makes タイトル the column that SetAll and SetClear work
                                    ' on, as the checks that follow show.
                                    frmList.CmbTitle.SelectedIndex = 0
                                    frmList.TxtSet.Text = ""
                                    ' SetAll with empty text changes nothing, so row 0 keeps
                                    ' First.
                                    frmList.CmdSetAll.PerformClick()
                                    Assert.Equal("First", Cell(frmList, COL_タイトル, 0))
                                    frmList.TxtSet.Text = "All"
                                    frmList.CmdSetAll.PerformClick()
                                    Assert.Equal({"All", "All", "変更"}, {Cell(frmList, COL_タイトル, 0), Cell(frmList, COL_タイトル, 1), Cell(frmList, COL_変更, 0)})

                                    ' Answer gives the reply to SetClear's confirmation. No leaves
                                    ' the values, and Yes clears every row; the prompt is shown
                                    ' both times, as Messages confirms.
                                    Answer(DialogResult.No)
                                    frmList.CmdSetClear.PerformClick()
                                    Assert.Equal("All", Cell(frmList, COL_タイトル, 0))
                                    Answer(DialogResult.Yes)
                                    frmList.CmdSetClear.PerformClick()
                                    Assert.Equal({"", ""}, {Cell(frmList, COL_タイトル, 0), Cell(frmList, COL_タイトル, 1)})
                                    Assert.Equal({"タイトルをクリアします.", "タイトルをクリアします."}, Messages)
                                End Sub)
                ' Changes left unsaved when the window closes are not written.
                Assert.Equal("First", ReadProperties(Book("a.xlsx"))(0))

                ' Cleared and saved: the files lose the property.
                InList(frmMain, Sub(frmList)
                                    frmList.CmbTitle.SelectedIndex = 0
                                    Answer(DialogResult.Yes)
                                    frmList.CmdSetClear.PerformClick()
                                    frmList.CmdSave.PerformClick()
                                End Sub)
                ' After a clear and a save, the title reads as empty or Nothing, so both are
                ' folded to "".
                Assert.Equal({"", ""}, {"a.xlsx", "b.xlsx"}.Select(Function(s) If(ReadProperties(Book(s))(0), "")))
            End Sub)
    End Sub

    <Fact>
    Public Sub Save_WritesMarkedRows_KeepsDatesAsTheMainWindowSays_AndHandlesReadOnlyFiles()
        Run(Sub()
                Dim frmMain = Prepare()
                MakeBook(Book("a.xlsx"), "First")
                MakeBook(Book("b.xls"), "Second")
                MakeBook(Book("c.xlsx"), "Third")
                ' An old date makes it visible whether saving keeps or changes a file's last write
                ' time.
                Dim dtmOld As New Date(2020, 1, 2, 3, 4, 5)
                File.SetLastWriteTime(Book("a.xlsx"), dtmOld)
                Dim objReadOnly As New FileInfo(Book("b.xls"))
                objReadOnly.IsReadOnly = True
                InList(frmMain, Sub(frmList)
                                    ' These are the starting states under the main window's
                                    ' default date option; choosing rdoDateUpDate later unchecks
                                    ' ChkDateUpdate.
                                    Assert.True(frmList.ChkDateUpdate.Checked)
                                    Assert.False(frmList.ChkReadOnly.Checked)
                                    Assert.Equal("○", Cell(frmList, COL_読取専用, 1))
                                    Edit(frmList, COL_タイトル, 0, "New A")
                                    Edit(frmList, COL_タイトル, 1, "New B")
                                    ' First save: a.xlsx is written and its mark cleared. The
                                    ' read-only b.xls is skipped, keeps its mark and its old
                                    ' title, and no error is logged for it.
                                    frmList.CmdSave.PerformClick()
                                    Assert.Equal({"", "変更"}, {Cell(frmList, COL_変更, 0), Cell(frmList, COL_変更, 1)})
                                    Assert.Equal("Second", ReadProperties(Book("b.xls"))(0))

                                    ' With ChkReadOnly checked, the read-only file is written too
                                    ' and is left read-only afterwards. The marked row b is saved
                                    ' again here.
                                    frmList.ChkReadOnly.Checked = True
                                    frmList.CmdSave.PerformClick()
                                End Sub)
                ' c.xlsx was never edited, so it keeps Third.
                Assert.Equal({"New A", "New B", "Third"}, {"a.xlsx", "b.xls", "c.xlsx"}.Select(Function(s) ReadProperties(Book(s))(0)))
                Assert.Equal(dtmOld, File.GetLastWriteTime(Book("a.xlsx")))
                objReadOnly.Refresh()
                Assert.True(objReadOnly.IsReadOnly)
                Assert.Empty(frmMain.LstLog.Items)

                frmMain.rdoDateUpDate.Checked = True
                InList(frmMain, Sub(frmList)
                                    Assert.False(frmList.ChkDateUpdate.Checked)
                                    Edit(frmList, COL_タイトル, 0, "Newer A")
                                    frmList.CmdSave.PerformClick()
                                End Sub)
                ' With the date option off, saving moves the last write time.
                Assert.NotEqual(dtmOld, File.GetLastWriteTime(Book("a.xlsx")))
            End Sub)
    End Sub

    <Fact>
    Public Sub Save_ErrorsGoToTheMainWindowsLog()
        Run(Sub()
                Dim frmMain = Prepare()
                File.WriteAllText(Book("a.xls"), "no workbook")
                InList(frmMain, Sub(frmList)
                                    Edit(frmList, COL_タイトル, 0, "New")
                                    ' Saving a file that is no workbook fails. The row keeps 変更,
                                    ' and the main window's log gets "Error:" and the path, and is
                                    ' shown.
                                    frmList.CmdSave.PerformClick()
                                    Assert.Equal("変更", Cell(frmList, COL_変更, 0))
                                End Sub)
                Assert.Equal("Error:" & Book("a.xls"), frmMain.LstLog.Items(0))
                Assert.True(frmMain.LstLog.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub Menu_OpensTheFileAndItsFolder_ReloadListsNewFiles_ResizeFollows()
        Run(Sub()
                Dim frmMain = Prepare()
                MakeBook(Book("a.xlsx"))
                InList(frmMain, Sub(frmList)
                                    frmList.objGrid.CurrentCell = frmList.objGrid.Item(COL_ファイル名, 0)
                                    ' RowEnter is raised by hand so the context menu items act on
                                    ' row 0.
                                    Raise(frmList.objGrid, "OnRowEnter", New DataGridViewCellEventArgs(COL_ファイル名, 0))
                                    frmList.objMenuOpenExcel.PerformClick()
                                    Opened(1)
                                    frmList.objMenuOpenFolder.PerformClick()
                                    ' Open Excel opens the workbook's path, and open folder opens
                                    ' the folder holding it.
                                    Assert.Equal({Book("a.xlsx"), Path.Combine(Root, "books")}, Opened(2))

                                    MakeBook(Book("b.xlsx"))
                                    frmList.CmdReload.PerformClick()
                                    Assert.Equal(2, frmList.objGrid.RowCount)

                                    ' After a resize, the grid keeps equal margins left and right,
                                    ' and the close button stays against the right edge of the
                                    ' client area.
                                    frmList.Width = frmList.Width + 100
                                    Assert.Equal(frmList.ClientSize.Width - frmList.objGrid.Left * 2, frmList.objGrid.Width)
                                    Assert.Equal(frmList.ClientSize.Width - frmList.CmdClose.Width, frmList.CmdClose.Left)
                                End Sub)
                ' No message box came up in any of the steps above.
                Assert.Empty(Messages)
            End Sub)
    End Sub

End Class
