' Stand-in for Microsoft Excel, driven through Microsoft.Office.Interop.Excel: no Excel and no COM
' here. It holds only the members that the program calls and does their work on the workbook's
' file through NPOI: Save writes the page setup, headers, footers and document properties that
' were set into the file (NpoiDocumentProperties.vb). A workbook with a password can't be opened.
Imports NPOI.SS.UserModel

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlPageOrientation
        xlPortrait = 1
        xlLandscape = 2
    End Enum

    Public Class Application
        Public Property DisplayAlerts As Boolean = True
        Public Property ScreenUpdating As Boolean = True
        Public Property EnableEvents As Boolean = True
        Public Property Visible As Boolean
        Public Property ActiveWorkbook As Workbook
        Public ReadOnly Property Workbooks As Workbooks

        Public Sub New()
            _Workbooks = New Workbooks(Me)
        End Sub

        ' Closes the open workbook without saving it.
        Public Sub Quit()
            ActiveWorkbook?.Close()
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly mApp As Application

        Friend Sub New(objApp As Application)
            mApp = objApp
        End Sub

        ' Opens the file as the active workbook; throws for a file NPOI can't read as a workbook.
        Public Function Open(Filename As String, Optional [ReadOnly] As Boolean = False, Optional Password As String = "") As Workbook
            mApp.ActiveWorkbook = New Workbook(mApp, Filename, [ReadOnly])
            Return mApp.ActiveWorkbook
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly mApp As Application
        Private ReadOnly mFile As String
        Private ReadOnly mReadOnly As Boolean
        Private ReadOnly mBook As IWorkbook

        Public Property Saved As Boolean = True
        Public Property CheckCompatibility As Boolean = True
        Public ReadOnly Property Sheets As New List(Of Worksheet)

        Friend Sub New(objApp As Application, strFile As String, bolReadOnly As Boolean)
            mApp = objApp
            mFile = strFile
            mReadOnly = bolReadOnly
            mBook = OpenWorkbook(strFile)
            For intIdx As Integer = 0 To mBook.NumberOfSheets - 1
                Sheets.Add(New Worksheet(mBook, intIdx))
            Next
        End Sub

        Public ReadOnly Property BuiltinDocumentProperties(Name As String) As DocumentProperty
            Get
                Return New DocumentProperty(mBook, Name)
            End Get
        End Property

        Public Sub Save()
            If mReadOnly Then Throw New System.IO.IOException("Opened read-only: " & mFile)
            For intIdx As Integer = 0 To Sheets.Count - 1
                Sheets(intIdx).PageSetup.Apply(mBook.GetSheetAt(intIdx))
            Next
            SaveWorkbook(mBook, mFile)
            Saved = True
        End Sub

        ' Closes without saving.
        Public Sub Close()
            mBook.Close()
            If mApp.ActiveWorkbook Is Me Then mApp.ActiveWorkbook = Nothing
        End Sub
    End Class

    Public Class DocumentProperty
        Private ReadOnly mBook As IWorkbook
        Private ReadOnly mName As String

        Friend Sub New(objBook As IWorkbook, strName As String)
            mBook = objBook
            mName = strName
        End Sub

        Public Property Value As Object
            Get
                Return GetValue(mBook, mName)
            End Get
            Set(value As Object)
                SetValue(mBook, mName, value)
            End Set
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly mBook As IWorkbook
        Private ReadOnly mIndex As Integer

        Public ReadOnly Property PageSetup As New PageSetup

        Friend Sub New(objBook As IWorkbook, intIndex As Integer)
            mBook = objBook
            mIndex = intIndex
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return mBook.GetSheetName(mIndex)
            End Get
        End Property

        Public Sub Activate()
            mBook.SetActiveSheet(mIndex)
        End Sub

        ' The rows from the first to the last that hold anything.
        Public ReadOnly Property UsedRange As Range
            Get
                Dim objSheet As ISheet = mBook.GetSheetAt(mIndex)
                Return New Range(objSheet.FirstRowNum + 1, objSheet.LastRowNum - objSheet.FirstRowNum + 1)
            End Get
        End Property
    End Class

    ' A block of whole rows: its first row (from 1) and its number of rows.
    Public Class Range
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Count As Integer

        Friend Sub New(intRow As Integer, intCount As Integer)
            _Row = intRow
            _Count = intCount
        End Sub

        Public ReadOnly Property Rows As Range
            Get
                Return Me
            End Get
        End Property
    End Class

    ' What the program sets on a sheet's page setup; Workbook.Save writes the values that were set
    ' into the sheet. Margins are in points; Zoom False fits the page to FitToPagesWide and
    ' FitToPagesTall, where False leaves that direction free.
    Public Class PageSetup
        Public Property LeftHeader As String
        Public Property CenterHeader As String
        Public Property RightHeader As String
        Public Property LeftFooter As String
        Public Property CenterFooter As String
        Public Property RightFooter As String
        Public Property LeftMargin As Double?
        Public Property RightMargin As Double?
        Public Property TopMargin As Double?
        Public Property BottomMargin As Double?
        Public Property HeaderMargin As Double?
        Public Property FooterMargin As Double?
        Public Property Orientation As XlPageOrientation?
        Public Property Zoom As Object
        Public Property FitToPagesWide As Object
        Public Property FitToPagesTall As Object

        Friend Sub Apply(objSheet As ISheet)
            If LeftHeader IsNot Nothing Then objSheet.Header.Left = LeftHeader
            If CenterHeader IsNot Nothing Then objSheet.Header.Center = CenterHeader
            If RightHeader IsNot Nothing Then objSheet.Header.Right = RightHeader
            If LeftFooter IsNot Nothing Then objSheet.Footer.Left = LeftFooter
            If CenterFooter IsNot Nothing Then objSheet.Footer.Center = CenterFooter
            If RightFooter IsNot Nothing Then objSheet.Footer.Right = RightFooter
            If LeftMargin.HasValue Then objSheet.SetMargin(MarginType.LeftMargin, LeftMargin.Value / 72)
            If RightMargin.HasValue Then objSheet.SetMargin(MarginType.RightMargin, RightMargin.Value / 72)
            If TopMargin.HasValue Then objSheet.SetMargin(MarginType.TopMargin, TopMargin.Value / 72)
            If BottomMargin.HasValue Then objSheet.SetMargin(MarginType.BottomMargin, BottomMargin.Value / 72)
            If HeaderMargin.HasValue Then objSheet.SetMargin(MarginType.HeaderMargin, HeaderMargin.Value / 72)
            If FooterMargin.HasValue Then objSheet.SetMargin(MarginType.FooterMargin, FooterMargin.Value / 72)
            If Orientation.HasValue Then objSheet.PrintSetup.Landscape = (Orientation.Value = XlPageOrientation.xlLandscape)
            If Zoom IsNot Nothing Then
                objSheet.FitToPage = (TypeOf Zoom Is Boolean AndAlso Zoom = False)
                If Not objSheet.FitToPage Then objSheet.PrintSetup.Scale = CShort(Zoom)
            End If
            If FitToPagesWide IsNot Nothing Then objSheet.PrintSetup.FitWidth = If(TypeOf FitToPagesWide Is Boolean, 0S, CShort(FitToPagesWide))
            If FitToPagesTall IsNot Nothing Then objSheet.PrintSetup.FitHeight = If(TypeOf FitToPagesTall Is Boolean, 0S, CShort(FitToPagesTall))
        End Sub
    End Class

End Namespace
