Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The tests' window work runs on one thread, as the program's does (a form's default instance
''' belongs to its thread), each test in a new home folder. The modal windows that the program
''' opens are handled in turn by Dialogs; a message box with nothing left there is answered No.
''' </summary>
Friend Module Ui
    Private ReadOnly mWork As New BlockingCollection(Of Action)
    Private ReadOnly mHandled As New HashSet(Of Form)
    Private mThread As Thread
    Private mPath As String
    Private mFailure As Exception

    Friend ReadOnly Dialogs As New Queue(Of Action(Of Form))
    Friend ReadOnly Messages As New List(Of String)
    Friend Root As String

    Friend Sub Run(objTest As Action)
        If mThread Is Nothing Then
            mThread = New Thread(Sub()
                                     For Each objWork As Action In mWork.GetConsumingEnumerable()
                                         objWork()
                                     Next
                                 End Sub)
            mThread.SetApartmentState(ApartmentState.STA)
            mThread.IsBackground = True
            mThread.Start()
        End If
        Dim objDone As New ManualResetEventSlim
        mWork.Add(Sub()
                      Dim objTimer As System.Windows.Forms.Timer = StartTimer()
                      Try
                          Begin()
                          objTest()
                      Catch ex As Exception
                          mFailure = If(mFailure, ex)
                      Finally
                          objTimer.Dispose()
                          For Each objForm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                              objForm.Dispose()
                          Next
                          objDone.Set()
                      End Try
                  End Sub)
        objDone.Wait()
        If mFailure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(mFailure).Throw()
    End Sub

    ' A new settings root and an explorer.exe that notes every path it is given.
    Private Sub Begin()
        Root = Path.Combine(Path.GetTempPath(), "melteVia-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(Root, "bin"))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Root, ".config"))
        Dim strExplorer As String = Path.Combine(Root, "bin", "explorer.exe")
        File.WriteAllText(strExplorer, "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & Path.Combine(Root, "opened.txt") & """" & vbLf)
        Process.Start("chmod", "+x " & strExplorer).WaitForExit()
        mPath = If(mPath, Environment.GetEnvironmentVariable("PATH"))
        Environment.SetEnvironmentVariable("PATH", Path.Combine(Root, "bin") & ":" & mPath)
        mFailure = Nothing
        Dialogs.Clear()
        Messages.Clear()
    End Sub

    Friend ReadOnly Property SettingsRoot As String
        Get
            Return Path.Combine(Root, ".config", "melteVia")
        End Get
    End Property

    ' The paths given to explorer.exe so far, once count of them have arrived.
    Friend Function Opened(intCount As Integer) As String()
        Dim strFile As String = Path.Combine(Root, "opened.txt")
        For intTry As Integer = 1 To 100
            If File.Exists(strFile) AndAlso File.ReadAllLines(strFile).Length >= intCount Then Exit For
            Thread.Sleep(50)
        Next
        Return If(File.Exists(strFile), File.ReadAllLines(strFile), New String() {})
    End Function

    Private Function StartTimer() As System.Windows.Forms.Timer
        Dim objTimer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler objTimer.Tick, AddressOf HandleDialog
        objTimer.Start()
        Return objTimer
    End Function

    ' Notes a message box's text and does the next thing in Dialogs with the modal window, under a
    ' new timer, so that the windows which that opens are handled too. The file list window is
    ' taken once it has listed its files.
    Private Sub HandleDialog(sender As Object, e As EventArgs)
        For Each objForm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If Not objForm.Modal OrElse mHandled.Contains(objForm) Then Continue For
            If TypeOf objForm Is frmExcelList AndAlso Not CType(objForm, frmExcelList).lblNum.Text.EndsWith("ファイル") Then Continue For
            mHandled.Add(objForm)
            If objForm.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(objForm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(objForm)))
            End If
            Dim objNested As System.Windows.Forms.Timer = StartTimer()
            Try
                If Dialogs.Count > 0 Then Dialogs.Dequeue()(objForm) Else objForm.DialogResult = DialogResult.No
            Catch ex As Exception
                mFailure = If(mFailure, ex)
                objForm.DialogResult = DialogResult.Cancel
            Finally
                objNested.Dispose()
            End Try
            Exit For
        Next
    End Sub

    Friend Sub Answer(ParamArray aryAnswer() As DialogResult)
        For Each objAnswer As DialogResult In aryAnswer
            Dialogs.Enqueue(Sub(objForm) objForm.DialogResult = objAnswer)
        Next
    End Sub

    ' Chooses the first folder of the folder dialog, the Desktop, and presses OK.
    Friend Sub ChooseFirstFolder(objForm As Form)
        Dim objTree As TreeView = objForm.Controls.OfType(Of TreeView)().First()
        objTree.SelectedNode = objTree.Nodes(0)
        objForm.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
    End Sub

    ' Creates and shows the main window as the program's start, My.MyApplication, does.
    Friend Function StartMain() As frmExcelTitleSet
        Dim objApp As New Global.melteVia.My.MyApplication
        Dim intFlags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        objApp.GetType().GetMethod("OnCreateMainForm", intFlags).Invoke(objApp, Nothing)
        Dim frmMain As frmExcelTitleSet = objApp.GetType().GetProperty("MainForm", intFlags).GetValue(objApp)
        frmMain.Show()
        Application.DoEvents()
        Return frmMain
    End Function

    ' Raises a protected event method of a control, as Windows would.
    Friend Sub Raise(objControl As Control, strMethod As String, objArgs As EventArgs)
        objControl.GetType().GetMethod(strMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objControl, {objArgs})
    End Sub

    Friend Function NewFolder(strName As String) As String
        Return Directory.CreateDirectory(Path.Combine(Root, strName)).FullName
    End Function

    ' A workbook (.xls or .xlsx by its name) with the sheets Data (50 rows), Small (3 rows) and
    ' Summary (3 rows), and a title when one is given.
    Friend Function MakeBook(strFile As String, Optional strTitle As String = Nothing) As String
        Dim objBook As IWorkbook = If(strFile.EndsWith(".xls"), CType(New HSSFWorkbook(), IWorkbook), New XSSFWorkbook())
        For Each objSheet As Object() In {New Object() {"Data", 50}, New Object() {"Small", 3}, New Object() {"Summary", 3}}
            Dim objNew As ISheet = objBook.CreateSheet(objSheet(0))
            For intRow As Integer = 0 To objSheet(1) - 1
                objNew.CreateRow(intRow).CreateCell(0).SetCellValue("r" & intRow)
            Next
        Next
        If strTitle IsNot Nothing Then
            If TypeOf objBook Is HSSFWorkbook Then
                CType(objBook, HSSFWorkbook).CreateInformationProperties()
                CType(objBook, HSSFWorkbook).SummaryInformation.Title = strTitle
            Else
                CType(objBook, XSSFWorkbook).GetProperties().CoreProperties.Title = strTitle
            End If
        End If
        Using objStream As New FileStream(strFile, FileMode.Create)
            objBook.Write(objStream, False)
        End Using
        Return strFile
    End Function

    Friend Function OpenBook(strFile As String) As IWorkbook
        Return WorkbookFactory.Create(New MemoryStream(File.ReadAllBytes(strFile)))
    End Function

    ' Title, author and company of a workbook's file.
    Friend Function ReadProperties(strFile As String) As String()
        Dim objBook As IWorkbook = OpenBook(strFile)
        If TypeOf objBook Is HSSFWorkbook Then
            With CType(objBook, HSSFWorkbook)
                Return {.SummaryInformation?.Title, .SummaryInformation?.Author, .DocumentSummaryInformation?.Company}
            End With
        End If
        With CType(objBook, XSSFWorkbook).GetProperties()
            Return {.CoreProperties.Title, .CoreProperties.Creator, .ExtendedProperties.GetUnderlyingProperties().Company}
        End With
    End Function

End Module
