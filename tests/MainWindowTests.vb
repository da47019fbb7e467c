''' <summary>
''' Drives the main window through its buttons, menus and raised events, and checks what it shows
''' and what it writes under SettingsRoot. Each test runs inside Run, which gives it a new Root and
''' settings folder, so no test depends on another; StartMain builds the window as the program's
''' start does. Modal windows are answered in the order queued by Answer or Dialogs, and a message
''' box with nothing queued is answered No. Message box texts collect in Messages, so exact counts
''' and orders there also prove which questions were never asked. Paths passed to explorer.exe are
''' read back through Opened.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' Returns the whole ini of the named setting; tests only look for a "Key:value" text in it, so
    ''' line order and other keys are not checked.
    ''' </summary>
    Private Shared Function ReadIni(strName As String) As String
        Return File.ReadAllText(Path.Combine(SettingsRoot, strName, "ControlSetting.ini"))
    End Function

    ' Sets or clears a file's immutable flag, so that not even root can delete it.
    Private Shared Function Chattr(strFlag As String, strFile As String) As Integer
        ' The path is wrapped in double quotes so that a space in the temp folder path still
        ' reaches chattr as one argument.
        Dim objProcess As Process = Process.Start("chattr", strFlag & " """ & strFile & """")
        ' Waits so the flag is in place before the next click, and returns the exit code for the
        ' test to assert on.
        objProcess.WaitForExit()
        Return objProcess.ExitCode
    End Function

    <Fact>
    Public Sub Start_ShowsVersionSavedNamesAndFieldLists()
        Run(Sub()
                Directory.CreateDirectory(SettingsRoot)
                ' Replace.lst is written before StartMain because the window reads the saved names
                ' when it starts; the combo then lists a blank item and the new-setting item ahead
                ' of the names in file order.
                File.WriteAllLines(Path.Combine(SettingsRoot, "Replace.lst"), {"Monthly", "Yearly"})
                Dim frmMain = StartMain()
                ' The expected title is built from the assembly version, so the test needs no
                ' change when the version number does.
                Dim strVersion As String = GetType(frmExcelTitleSet).Assembly.GetName().Version.ToString()
                Assert.Equal("ExcelTitleSet ver:" & strVersion, frmMain.Text)
                Assert.Equal({"", "<新規設定>", "Monthly", "Yearly"}, frmMain.CmbProjectName.Items.Cast(Of String)())
                Assert.Equal(7, frmMain.CmbMoji.Items.Count)
                Assert.Contains("&[ページ番号]", frmMain.CmbMoji.Items.Cast(Of String)())
                Assert.Equal({"", "ヘッダー左", "ヘッダー中央", "ヘッダー右", "フッター左", "フッター中央", "フッター右"}, frmMain.CmbPos.Items.Cast(Of String)())
                Assert.Equal("xls,xlsx", frmMain.TxtExtend.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Save_WritesTheSettingFiles_AndRefusesANameNoFileCanHold()
        Run(Sub()
                Dim strFolder As String = NewFolder("books")
                Dim frmMain = StartMain()
                frmMain.CmbProjectName.Text = "Monthly"
                frmMain.LstFolder.Items.Add(strFolder)
                frmMain.LstSheet.Items.Add("sum")
                frmMain.TxtTitle.Text = "Report"
                ' A two-line value, to check how a line break is stored in the one-line-per-key
                ' ini.
                frmMain.TxtHeaderLeft.Text = "a" & vbNewLine & "b"
                frmMain.CmdSave.PerformClick()

                Assert.Contains("FilePropertyTitle:Report", ReadIni("Monthly"))
                ' The line break is saved as "@@-@@-@@", so "a", newline, "b" becomes one ini
                ' line.
                Assert.Contains("HeaderLeft:a@@-@@-@@b", ReadIni("Monthly"))
                Assert.Equal({strFolder}, File.ReadAllLines(Path.Combine(SettingsRoot, "Monthly", "Folder.lst")))
                Assert.Equal({"sum"}, File.ReadAllLines(Path.Combine(SettingsRoot, "Monthly", "Sheet.lst")))
                ' Only Monthly is listed, since this test started with no Replace.lst.
                Assert.Equal({"Monthly"}, File.ReadAllLines(Path.Combine(SettingsRoot, "Replace.lst")))

                ' A setting file that can't be deleted is kept, and the window lays out again.
                Dim strIni As String = Path.Combine(SettingsRoot, "Monthly", "ControlSetting.ini")
                ' Asserting 0 makes a run where the flag could not be set fail here, instead of
                ' passing without testing the locked case.
                Assert.Equal(0, Chattr("+i", strIni))
                frmMain.TxtTitle.Text = "Locked"
                Try
                    frmMain.CmdSave.PerformClick()
                Finally
                    Chattr("-i", strIni)
                End Try
                ' The "Locked" save left the old content in place.
                Assert.Contains("FilePropertyTitle:Report", ReadIni("Monthly"))
                ' PerformLayout must still raise Layout, showing the window is usable after the
                ' failed save.
                Dim bolLayout As Boolean = False
                AddHandler frmMain.Layout, Sub() bolLayout = True
                frmMain.PerformLayout()
                Assert.True(bolLayout)

                frmMain.CmbProjectName.Text = "a*b"
                frmMain.CmdSave.PerformClick()
                ' Single also proves the locked save showed no message box, as this is the only
                ' one in the test.
                Assert.Contains("使用できない文字", Messages.Single())
                ' Neither a folder nor a Replace.lst entry is made for the refused name.
                Assert.False(Directory.Exists(Path.Combine(SettingsRoot, "a*b")))
                Assert.Equal({"Monthly"}, File.ReadAllLines(Path.Combine(SettingsRoot, "Replace.lst")))
            End Sub)
    End Sub

    <Fact>
    Public Sub Switch_SavesTheShownSettingAndLoadsTheChosenOne()
        Run(Sub()
                Dim frmMain = StartMain()
                frmMain.CmbProjectName.Text = "Monthly"
                frmMain.TxtTitle.Text = "Report"
                frmMain.ChkSetPrintInfo.Checked = True
                frmMain.TxtPrintLeftX.Text = "2.5"
                frmMain.TxtHeaderLeft.Text = "a" & vbNewLine & "b"
                frmMain.CmdSave.PerformClick()
                ' Edited but not saved; the switch below must save it.
                frmMain.TxtTitle.Text = "Edited"

                frmMain.CmbProjectName.SelectedItem = "<新規設定>"
                ' Choosing the new-setting item saves the shown setting first, then clears the
                ' form.
                Assert.Equal("", frmMain.TxtTitle.Text)
                Assert.False(frmMain.ChkSetPrintInfo.Checked)
                Assert.Contains("FilePropertyTitle:Edited", ReadIni("Monthly"))

                ' Typed under the new-setting item, so it must be neither saved nor loaded back.
                frmMain.TxtTitle.Text = "Unsaved"
                frmMain.CmbProjectName.SelectedItem = "Monthly"
                Assert.Equal("Edited", frmMain.TxtTitle.Text)
                Assert.True(frmMain.ChkSetPrintInfo.Checked)
                ' Loading a checked print box must also enable its group, not just set the check.
                Assert.True(frmMain.objGrpPrint.Enabled)
                Assert.Equal("2.5", frmMain.TxtPrintLeftX.Text)
                Assert.Equal("a" & vbNewLine & "b", frmMain.TxtHeaderLeft.Text)
                ' Switching away from the new-setting item does not save it under its own name.
                Assert.False(Directory.Exists(Path.Combine(SettingsRoot, "<新規設定>")))
            End Sub)
    End Sub

    <Fact>
    Public Sub Delete_AsksThenRemovesTheSettingForGood()
        Run(Sub()
                Dim frmMain = StartMain()
                frmMain.CmbProjectName.Text = "Monthly"
                frmMain.TxtTitle.Text = "Report"
                frmMain.CmdSave.PerformClick()
                frmMain.CmbProjectName.SelectedItem = "Monthly"

                ' The confirmation is declined, so the setting folder must stay.
                Answer(DialogResult.No)
                frmMain.CmdDelete.PerformClick()
                Assert.True(Directory.Exists(Path.Combine(SettingsRoot, "Monthly")))

                Answer(DialogResult.Yes)
                frmMain.CmdDelete.PerformClick()
                ' Two messages, one question per click: deleting shows nothing after the Yes.
                Assert.Equal(2, Messages.Count)
                Assert.DoesNotContain("Monthly", frmMain.CmbProjectName.Items.Cast(Of String)())
                ' Replace.lst is kept but left empty rather than removed.
                Assert.Empty(File.ReadAllLines(Path.Combine(SettingsRoot, "Replace.lst")))
                Assert.False(Directory.Exists(Path.Combine(SettingsRoot, "Monthly")))
                Assert.Equal("", frmMain.TxtTitle.Text)

                ' Closing with the new-setting item shown must not write the deleted setting back.
                frmMain.CmbProjectName.SelectedItem = "<新規設定>"
                frmMain.CmdClose.PerformClick()
                Assert.False(Directory.Exists(Path.Combine(SettingsRoot, "Monthly")))
                Assert.Empty(File.ReadAllLines(Path.Combine(SettingsRoot, "Replace.lst")))
            End Sub)
    End Sub

    <Fact>
    Public Sub Exit_SavesTheSetting_AndTheNextStartHasItsPositionAndName()
        Run(Sub()
                Dim frmMain = StartMain()
                frmMain.CmbProjectName.Text = "Monthly"
                frmMain.TxtTitle.Text = "Report"
                ' A position is set so the next start can be checked to restore it.
                frmMain.Location = New Drawing.Point(123, 45)
                ' Close saves the shown setting and disposes the window.
                frmMain.CmdClose.PerformClick()
                Assert.True(frmMain.IsDisposed)
                Assert.Contains("FilePropertyTitle:Report", ReadIni("Monthly"))

                ' A second window reads the window position and the name list that Close saved.
                frmMain = StartMain()
                Assert.Equal(New Drawing.Point(123, 45), frmMain.Location)
                Assert.Contains("Monthly", frmMain.CmbProjectName.Items.Cast(Of String)())
            End Sub)
    End Sub

    <Fact>
    Public Sub Folders_AddByDialog_RemoveClearAndOpenInExplorer()
        Run(Sub()
                Dim frmMain = StartMain()
                ' ChooseFirstFolder selects the dialog tree's first node and presses OK.
                Dialogs.Enqueue(AddressOf ChooseFirstFolder)
                frmMain.CmdAddFolder.PerformClick()
                Dim strDesktop As String = frmMain.LstFolder.Items(0)
                Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), strDesktop)
                ' A cancelled folder dialog adds nothing.
                Answer(DialogResult.Cancel)
                frmMain.CmdAddFolder.PerformClick()
                Assert.Equal(1, frmMain.LstFolder.Items.Count)

                frmMain.LstFolder.SelectedIndex = 0
                frmMain.objMenuOpenFolder.PerformClick()
                ' Opened(1) waits until explorer.exe has noted one path, then returns every path
                ' noted so far.
                Assert.Equal({strDesktop}, Opened(1))

                frmMain.LstFolder.Items.Add(NewFolder("other"))
                frmMain.LstFolder.SelectedIndex = 1
                ' Removes only the selected item, the second one.
                frmMain.objMenuDelete1.PerformClick()
                Assert.Equal({strDesktop}, frmMain.LstFolder.Items.Cast(Of String)())

                frmMain.LstFolder.SelectedIndex = 0
                ' Clearing all asks first: No keeps the list, Yes empties it.
                Answer(DialogResult.No)
                frmMain.objMenuAll.PerformClick()
                Assert.Equal(1, frmMain.LstFolder.Items.Count)
                Answer(DialogResult.Yes)
                frmMain.objMenuAll.PerformClick()
                Assert.Equal(0, frmMain.LstFolder.Items.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub DropFolders_AddsTheFoldersOnly()
        Run(Sub()
                Dim frmMain = StartMain()
                Dim strFolder As String = NewFolder("books")
                Dim strFile As String = Path.Combine(Root, "note.txt")
                File.WriteAllText(strFile, "x")
                ' One drop holding a folder and a file.
                Dim objDrop As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {strFolder, strFile}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
                Raise(frmMain.LstFolder, "OnDragDrop", objDrop)
                ' The same drop a second time, to show a folder already listed is not added again.
                Raise(frmMain.LstFolder, "OnDragDrop", objDrop)
                Assert.Equal({strFolder}, frmMain.LstFolder.Items.Cast(Of String)())
                ' In a mixed drop the file is skipped without a message.
                Assert.Empty(Messages)

                ' A drop holding only a file shows the message instead.
                Raise(frmMain.LstFolder, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {strFile}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
                Assert.Equal({"ファイルは追加できません."}, Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub SheetAdd_AddsAnExcludedNameOnce()
        Run(Sub()
                Dim frmMain = StartMain()
                frmMain.TxtSheetAdd.Text = "sum"
                frmMain.CmdSheetAdd.PerformClick()
                ' A name already in the list, and then an empty text, are both ignored.
                frmMain.CmdSheetAdd.PerformClick()
                frmMain.TxtSheetAdd.Text = ""
                frmMain.CmdSheetAdd.PerformClick()
                Assert.Equal({"sum"}, frmMain.LstSheet.Items.Cast(Of String)())
            End Sub)
    End Sub

    <Fact>
    Public Sub HeaderFooter_FocusShowsTheGuide_InsertAsksBeforeOverwriting_ClearAsks()
        Run(Sub()
                Dim frmMain = StartMain()
                frmMain.ChkSetHeaderFotter.Checked = True
                ' Raising OnGotFocus on the footer-right box shows its position in CmbPos and
                ' shows the guide picture.
                Raise(frmMain.TxtFotterRight, "OnGotFocus", EventArgs.Empty)
                Assert.Equal("フッター右", frmMain.CmbPos.Text)
                Assert.True(frmMain.PicGuide.Visible)

                frmMain.CmbMoji.SelectedItem = "&[ファイル名]"
                ' The box is empty, so the text goes in without a question; the position selection
                ' is cleared and the guide hidden, so focus must be raised again before the next
                ' insert.
                frmMain.CmdSetMoji.PerformClick()
                Assert.Equal("&[ファイル名]", frmMain.TxtFotterRight.Text)
                Assert.Equal(-1, frmMain.CmbPos.SelectedIndex)
                Assert.False(frmMain.PicGuide.Visible)

                Raise(frmMain.TxtFotterRight, "OnGotFocus", EventArgs.Empty)
                frmMain.CmbMoji.SelectedItem = "&[シート名]"
                ' With text already in the box, inserting asks first; No keeps both the text and
                ' the shown position.
                Answer(DialogResult.No)
                frmMain.CmdSetMoji.PerformClick()
                Assert.Equal("&[ファイル名]", frmMain.TxtFotterRight.Text)
                Assert.Equal("フッター右", frmMain.CmbPos.Text)
                Answer(DialogResult.Yes)
                frmMain.CmdSetMoji.PerformClick()
                Assert.Equal("&[シート名]", frmMain.TxtFotterRight.Text)
                ' Exactly two questions, which proves the first insert into the empty box asked
                ' none.
                Assert.Equal({"値を上書きしますか", "値を上書きしますか"}, Messages)

                frmMain.TxtHeaderLeft.Text = "x"
                Answer(DialogResult.No)
                ' Clearing asks first; No leaves every header and footer box as it is.
                frmMain.CmdClearHeaderFotter.PerformClick()
                Assert.Equal("x", frmMain.TxtHeaderLeft.Text)
                Answer(DialogResult.Yes)
                frmMain.CmdClearHeaderFotter.PerformClick()
                ' Both boxes are joined so one assertion checks that each is empty.
                Assert.Equal("", frmMain.TxtHeaderLeft.Text & frmMain.TxtFotterRight.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub SetDate_CopiesAValidCreationDateOnly()
        Run(Sub()
                Dim frmMain = StartMain()
                frmMain.rdoDateUpDate.Checked = True
                frmMain.rdoDateInput.Checked = True
                ' Month 13 and day 40 make this creation date invalid.
                frmMain.TxtYMDCreate.Text = "2015/13/40"
                frmMain.CmdSetDate.PerformClick()
                ' The invalid date is not copied; only that it is absent is checked, not what the
                ' box holds.
                Assert.NotEqual("2015/13/40", frmMain.TxtYMDUpDate.Text)

                frmMain.TxtYMDCreate.Text = "2015/01/01"
                frmMain.CmdSetDate.PerformClick()
                ' A valid creation date is copied into all three other date boxes.
                Assert.Equal({"2015/01/01", "2015/01/01", "2015/01/01"}, {frmMain.TxtYMDUpDate.Text, frmMain.TxtYMDCreateExcel.Text, frmMain.TxtYMDUpDateExcel.Text})
            End Sub)
    End Sub

    <Fact>
    Public Sub Defaults_OptionBoxes_NumberKeys_AndEnter()
        Run(Sub()
                Dim frmMain = StartMain()
                frmMain.ChkFileProperty.Checked = True
                frmMain.rdoDateUpDate.Checked = True
                frmMain.ChkSetPrintInfo.Checked = True
                frmMain.ChkSetHeaderFotter.Checked = True
                ' Each check box or radio button enables its own group; And evaluates every
                ' operand.
                Assert.True(frmMain.objGrpProperty.Enabled And frmMain.objGrpDateChange.Enabled And frmMain.objGrpPrint.Enabled And frmMain.objGrpPrintHF.Enabled)
                ' Choosing not to update dates disables the date group again.
                frmMain.rdoNotDateUpdate.Checked = True
                Assert.False(frmMain.objGrpDateChange.Enabled)

                frmMain.TxtPrintLeftX.Text = "3"
                frmMain.LstFolder.Items.Add("x")
                ' Defaults reset the margin to 1.8, empty the folder list, uncheck the property
                ' box and disable the groups.
                frmMain.CmdDefault.PerformClick()
                Assert.Equal("1.8", frmMain.TxtPrintLeftX.Text)
                Assert.Equal(0, frmMain.LstFolder.Items.Count)
                Assert.False(frmMain.ChkFileProperty.Checked Or frmMain.objGrpProperty.Enabled Or frmMain.objGrpPrint.Enabled)

                frmMain.ChkSetPrintInfo.Checked = True
                frmMain.ChkFileProperty.Checked = True
                frmMain.ActiveControl = frmMain.TxtPrintRowNum
                ' Key presses go to the form while the row count box is active: digits, the point
                ' and backspace (ChrW(8)) pass, and only "a" is marked handled.
                For Each chrKey As Char In "5.a" & ChrW(8)
                    Dim objKey As New KeyPressEventArgs(chrKey)
                    Raise(frmMain, "OnKeyPress", objKey)
                    Assert.Equal(chrKey = "a"c, objKey.Handled)
                Next
                ' The same key in the title box is not filtered.
                frmMain.ActiveControl = frmMain.TxtTitle
                Dim objOther As New KeyPressEventArgs("a"c)
                Raise(frmMain, "OnKeyPress", objOther)
                Assert.False(objOther.Handled)

                frmMain.ActiveControl = frmMain.TxtTitle
                ' Enter on the form moves focus off the active box.
                Raise(frmMain, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                Assert.NotSame(frmMain.TxtTitle, frmMain.ActiveControl)
            End Sub)
    End Sub

    <Fact>
    Public Sub Log_ClosesAndOpensTheFileOfAFileLineOrItsFolder()
        Run(Sub()
                Dim frmMain = StartMain()
                Dim strFile As String = MakeBook(Path.Combine(NewFolder("books"), "a.xlsx"))
                frmMain.LstLog.Visible = True
                frmMain.CmdCloseLog.Visible = True
                frmMain.LstLog.Items.AddRange({"処理の開始:", "File:" & strFile})
                frmMain.LstLog.SelectedIndex = 0
                ' The header line names no file, so this click opens nothing, as the count of two
                ' below shows.
                frmMain.objMenuFileOpenFile.PerformClick()
                frmMain.LstLog.SelectedIndex = 1
                frmMain.objMenuFileOpenFile.PerformClick()
                ' Waits for the file's path so the folder click lands after it and the order in
                ' opened.txt is fixed.
                Opened(1)
                frmMain.objMenuFileOpenFolder.PerformClick()
                ' The file line opens the file itself, and the folder menu opens its folder.
                Assert.Equal({strFile, Path.GetDirectoryName(strFile)}, Opened(2))

                frmMain.CmdCloseLog.PerformClick()
                ' Closing the log hides both the list and its close button.
                Assert.False(frmMain.LstLog.Visible Or frmMain.CmdCloseLog.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub ExplorerAndHelp_OpenTheDesktopAndTheManualBesideTheProgram()
        Run(Sub()
                Dim frmMain = StartMain()
                frmMain.CmdExplorer.PerformClick()
                ' Waits for the desktop path so the manual's path is second.
                Opened(1)
                frmMain.CmdHelp.PerformClick()
                Dim aryOpened As String() = Opened(2)
                Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), aryOpened(0))
                Assert.Equal(Path.Combine(Path.GetDirectoryName(GetType(frmExcelTitleSet).Assembly.Location), "MELTEVIA.pdf"), aryOpened(1))
                ' "%PDF-" at the start shows the manual is an actual PDF file, not just an
                ' existing path.
                Assert.StartsWith("%PDF-", File.ReadAllText(aryOpened(1)))
                Assert.Empty(Messages)
            End Sub)
    End Sub

End Class
