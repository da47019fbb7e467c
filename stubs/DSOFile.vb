' Stand-in for DSOFile, the COM library that reads and writes the summary properties of an Office
' document: no COM here. OleDocumentPropertiesClass does that work on a workbook's file through
' NPOI (NpoiDocumentProperties.vb), with the members the program calls.
Imports NPOI.SS.UserModel

Namespace DSOFile

    Public Class OleDocumentPropertiesClass
        Private mFile As String
        Private mReadOnly As Boolean
        Private mBook As IWorkbook
        Private Shared ReadOnly mNAMES() As String = {"Title", "Subject", "Category", "Comments", "Author", "Company"}

        Public ReadOnly Property SummaryProperties As SummaryProperties

        ' Throws for a file that is no Office workbook.
        Public Sub Open(sfilename As String, Optional [ReadOnly] As Boolean = False)
            mBook = OpenWorkbook(sfilename)
            mFile = sfilename
            mReadOnly = [ReadOnly]
            _SummaryProperties = New SummaryProperties
            For Each strName As String In mNAMES
                CallByName(SummaryProperties, strName, CallType.Let, GetValue(mBook, strName))
            Next
            SummaryProperties.ApplicationName = GetValue(mBook, "Application Name")
        End Sub

        Public Sub Save()
            If mReadOnly Then Throw New System.IO.IOException("Opened read-only: " & mFile)
            For Each strName As String In mNAMES
                Dim objValue As Object = CallByName(SummaryProperties, strName, CallType.Get)
                If objValue IsNot Nothing Then SetValue(mBook, strName, objValue)
            Next
            SaveWorkbook(mBook, mFile)
        End Sub

        Public Sub Close()
            mBook?.Close()
            mBook = Nothing
        End Sub
    End Class

    ' The summary properties as read at Open; Save writes the six that the program sets.
    Public Class SummaryProperties
        Public Property Title As String
        Public Property Subject As String
        Public Property Category As String
        Public Property Comments As String
        Public Property Author As String
        Public Property Company As String
        Public Property ApplicationName As String
    End Class

End Namespace
