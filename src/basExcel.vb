Imports Microsoft.Office.Interop

Module basExcel
    ''' <summary>
    ''' The workbook's built-in document properties that the DSO step writes back to the file.
    ''' </summary>
    Public Structure pinfExlBuiltinDocumentProperties
        Public strTitle As String       'タイトル
        Public strSubject As String     '件名
        Public strCategory As String    '分類
        Public strComments As String    'コメント
        Public strAuthor As String      '作成者
        Public strCompany As String     '会社名
    End Structure

    ''' <summary>
    ''' The fields a header or footer can hold, under the names Excel's header dialog gives them,
    ''' and at the same index the code Excel takes for each.
    ''' </summary>
    Private ReadOnly mHF_TITLE() As String = {"&[ページ番号]", "&[総ページ数]", "&[日付]", "&[時刻]", "&[パス]", "&[ファイル名]", "&[シート名]"}
    Private ReadOnly mHF_CODE() As String = {"&P", "&N", "&D", "&T", "&Z", "&F", "&A"}

    Public Sub pSetHeaderFooterExcelTitle2ComboBox(ByVal objCombo As ComboBox)
        'ヘッダー・フッターの項目
        objCombo.Items.Clear()
        objCombo.Items.AddRange(mHF_TITLE)
    End Sub

    ''' <summary>
    ''' Turns the field names in a header or footer text into Excel's codes; other text stays.
    ''' </summary>
    Public Function pGetHeaderFotterExcelTitle2Code(ByVal strText As String) As String
        'ヘッダー・フッターの項目をコードへ
        Dim strWork As String = pIn2String(strText)
        For intIdx As Integer = 0 To UBound(mHF_TITLE)
            strWork = pReplaceString(strWork, mHF_TITLE(intIdx), mHF_CODE(intIdx), False, "")
        Next
        Return strWork
    End Function

    ''' <summary>
    ''' Opens the workbook in that Excel, so that ActiveWorkbook is it; Excel is shown with
    ''' bolVisible. failed when it can't be opened.
    ''' </summary>
    Public Function pOpenExcel(ByVal objExcel As Excel.Application, _
        ByVal strFile As String, _
        ByVal bolReadOnly As Boolean, _
        ByVal strPassword As String, _
        ByVal bolVisible As Boolean) As eRetCode
        'Excelを開く
        Try
            objExcel.Visible = bolVisible
            objExcel.Workbooks.Open(strFile, ReadOnly:=bolReadOnly, Password:=strPassword)
            Return eRetCode.ok
        Catch ex As Exception
            Return eRetCode.failed
        End Try
    End Function

    Public Function pGetSheetRowMax(ByVal objExcel As Excel.Application, ByVal objSheet As Excel.Worksheet) As Long
        '使用している最終行
        With objSheet.UsedRange
            Return .Row + .Rows.Count - 1
        End With
    End Function

    Public Function pGetBuiltinDocumentProperties(ByVal objWorkBook As Excel.Workbook, ByRef infDoc As pinfExlBuiltinDocumentProperties) As eRetCode
        '組み込みプロパティの取得
        Try
            With objWorkBook
                infDoc.strTitle = pIn2String(.BuiltinDocumentProperties("Title").Value)
                infDoc.strSubject = pIn2String(.BuiltinDocumentProperties("Subject").Value)
                infDoc.strCategory = pIn2String(.BuiltinDocumentProperties("Category").Value)
                infDoc.strComments = pIn2String(.BuiltinDocumentProperties("Comments").Value)
                infDoc.strAuthor = pIn2String(.BuiltinDocumentProperties("Author").Value)
                infDoc.strCompany = pIn2String(.BuiltinDocumentProperties("Company").Value)
            End With
            Return eRetCode.ok
        Catch ex As Exception
            Return eRetCode.failed
        End Try
    End Function

End Module
