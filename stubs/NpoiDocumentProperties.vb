' Part of the stand-ins for Excel (Excel.vb) and DSOFile (DSOFile.vb): opens and saves a workbook's
' file through NPOI, and reads and writes its built-in document properties under the names Excel
' gives them: in an .xls the summary and document summary streams, in an .xlsx the core and
' extended properties. A property the file does not hold reads as Nothing.
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel

Friend Module NpoiDocumentProperties

    ' Throws for a file that is no workbook.
    Friend Function OpenWorkbook(strFile As String) As IWorkbook
        Return WorkbookFactory.Create(New IO.MemoryStream(IO.File.ReadAllBytes(strFile)))
    End Function

    ' Refuses a read-only file as Windows does, also where the user here is root.
    Friend Sub SaveWorkbook(objBook As IWorkbook, strFile As String)
        If New IO.FileInfo(strFile).IsReadOnly Then Throw New UnauthorizedAccessException("Access to the path is denied: " & strFile)
        Using objStream As New IO.FileStream(strFile, IO.FileMode.Create)
            objBook.Write(objStream, False)
        End Using
    End Sub

    Friend Function GetValue(objBook As IWorkbook, strName As String) As Object
        If TypeOf objBook Is HSSFWorkbook Then
            Dim objSummary = CType(objBook, HSSFWorkbook).SummaryInformation
            Dim objDocument = CType(objBook, HSSFWorkbook).DocumentSummaryInformation
            Select Case strName
                Case "Title" : Return objSummary?.Title
                Case "Subject" : Return objSummary?.Subject
                Case "Comments" : Return objSummary?.Comments
                Case "Author" : Return objSummary?.Author
                Case "Application Name" : Return objSummary?.ApplicationName
                Case "Creation Date" : Return objSummary?.CreateDateTime
                Case "Last Save Time" : Return objSummary?.LastSaveDateTime
                Case "Category" : Return objDocument?.Category
                Case "Company" : Return objDocument?.Company
            End Select
        Else
            Dim objCore = CType(objBook, XSSFWorkbook).GetProperties().CoreProperties
            Dim objExtended = CType(objBook, XSSFWorkbook).GetProperties().ExtendedProperties.GetUnderlyingProperties()
            Select Case strName
                Case "Title" : Return objCore.Title
                Case "Subject" : Return objCore.Subject
                Case "Comments" : Return objCore.Description
                Case "Author" : Return objCore.Creator
                Case "Application Name" : Return objExtended.Application
                Case "Creation Date" : Return objCore.Created
                Case "Last Save Time" : Return objCore.Modified
                Case "Category" : Return objCore.Category
                Case "Company" : Return objExtended.Company
            End Select
        End If
        ' Only these nine names are known here, and any other throws; Excel's
        ' BuiltinDocumentProperties also holds others, such as Keywords and Manager.
        Throw New ArgumentException("No such document property: " & strName)
    End Function

    Friend Sub SetValue(objBook As IWorkbook, strName As String, objValue As Object)
        If TypeOf objBook Is HSSFWorkbook Then
            Dim objHssf As HSSFWorkbook = CType(objBook, HSSFWorkbook)
            If objHssf.SummaryInformation Is Nothing OrElse objHssf.DocumentSummaryInformation Is Nothing Then
                objHssf.CreateInformationProperties()
            End If
            Select Case strName
                Case "Title" : objHssf.SummaryInformation.Title = CStr(objValue)
                Case "Subject" : objHssf.SummaryInformation.Subject = CStr(objValue)
                Case "Comments" : objHssf.SummaryInformation.Comments = CStr(objValue)
                Case "Author" : objHssf.SummaryInformation.Author = CStr(objValue)
                Case "Creation Date" : objHssf.SummaryInformation.CreateDateTime = CDate(objValue)
                Case "Last Save Time" : objHssf.SummaryInformation.LastSaveDateTime = CDate(objValue)
                Case "Category" : objHssf.DocumentSummaryInformation.Category = CStr(objValue)
                Case "Company" : objHssf.DocumentSummaryInformation.Company = CStr(objValue)
                Case Else : Throw New ArgumentException("No such document property: " & strName)
            End Select
        Else
            Dim objCore = CType(objBook, XSSFWorkbook).GetProperties().CoreProperties
            Select Case strName
                Case "Title" : objCore.Title = CStr(objValue)
                Case "Subject" : objCore.Subject = CStr(objValue)
                Case "Comments" : objCore.Description = CStr(objValue)
                Case "Author" : objCore.Creator = CStr(objValue)
                Case "Creation Date" : objCore.Created = CDate(objValue)
                Case "Last Save Time" : objCore.Modified = CDate(objValue)
                Case "Category" : objCore.Category = CStr(objValue)
                Case "Company" : CType(objBook, XSSFWorkbook).GetProperties().ExtendedProperties.GetUnderlyingProperties().Company = CStr(objValue)
                Case Else : Throw New ArgumentException("No such document property: " & strName)
            End Select
        End If
    End Sub

End Module
