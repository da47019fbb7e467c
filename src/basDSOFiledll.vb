' Reads and writes a file's OLE summary properties (title, subject, category, comments, author,
' company) through DSOFile's OleDocumentPropertiesClass, exchanging them through a pinfDSOFile
' structure passed ByRef. Both functions start from eRetCode.failed and switch to ok only after
' their last step succeeds. Any exception is caught and its message is stored in the structure's
' strErrMsg instead of propagating. Each function opens the file, works on SummaryProperties, and
' closes the object in Finally so the document is released on every path.
Imports DSOFile

Module basDSOFiledll
    ''' <summary>
    ''' Neither function reads or writes strAuthorLast or strKeyWord; strApplicationName is filled
    ''' only by the read, and strErrMsg only when an exception is caught.
    ''' </summary>
    Public Structure pinfDSOFile
        ''' <summary>
        ''' Only pDSOSetFileProperty reads this; the read path ignores it.
        ''' </summary>
        Public bolSetSpace As Boolean '/// 値をセットする際の空白の保証
        Public strTitle As String
        Public strSubject As String
        Public strCategory As String
        Public strComments As String
        Public strAuthor As String       'Author
        Public strAuthorLast As String
        Public strCompany As String
        Public strApplicationName As String '/// 作成に使ったソフト（取得のみ）
        Public strKeyWord As String
        Public strErrMsg As String '/// エラーメッセージ（取得のみ）
    End Structure

    Public Function pDSOGetFileProperty(ByVal strfile As String, ByRef rinfPro As pinfDSOFile) As eRetCode
        pDSOGetFileProperty = eRetCode.failed

        ' A failed file check returns before any property object is created, so rinfPro is left
        ' untouched, including strErrMsg.
        pRetVal = pChk_File(strfile)
        If pRetVal = eRetCode.failed Then
            Exit Function
        End If
        ' Declared outside Try so the Finally block can close it; it stays Nothing if construction
        ' fails.
        Dim infDso As OleDocumentPropertiesClass = Nothing
        Try
            infDso = New OleDocumentPropertiesClass

            infDso.Open(strfile, False)

            With infDso
                ' A Nothing Title skips every field, so the result stays failed with no message
                ' even though the file opened.
                If IsNothing(.SummaryProperties.Title) = False Then

                    rinfPro.strTitle = pIn2String(.SummaryProperties.Title)
                    rinfPro.strSubject = pIn2String(.SummaryProperties.Subject)
                    rinfPro.strCategory = pIn2String(.SummaryProperties.Category)
                    rinfPro.strComments = pIn2String(.SummaryProperties.Comments)
                    rinfPro.strAuthor = pIn2String(.SummaryProperties.Author)
                    rinfPro.strCompany = pIn2String(.SummaryProperties.Company)
                    rinfPro.strApplicationName = pIn2String(.SummaryProperties.ApplicationName)
                    'Application Name
                    If InStr(rinfPro.strApplicationName, "Microsoft") > 0 Then
                        ' Replace removes every occurrence but leaves any surrounding spaces, so
                        ' "Microsoft Word" becomes " Word".
                        rinfPro.strApplicationName = Replace(rinfPro.strApplicationName, "Microsoft", "")
                    End If
                    pDSOGetFileProperty = eRetCode.ok
                End If
            End With
        Catch ex As Exception
            ' Fields copied before the throw keep their new values.
            rinfPro.strErrMsg = ex.Message
        Finally
            ' Closed also when a read throws.
            If infDso IsNot Nothing Then infDso.Close()
        End Try

    End Function


    ''' <summary>
    ''' There is no pChk_File guard here, so a bad path shows up only as an error from Open,
    ''' reported through infPro.strErrMsg.
    ''' </summary>
    Public Function pDSOSetFileProperty(ByVal strFile As String, ByRef infPro As pinfDSOFile) As eRetCode
        pDSOSetFileProperty = eRetCode.failed
        Dim objInf As OleDocumentPropertiesClass = Nothing
        Try
            objInf = New OleDocumentPropertiesClass
            objInf.Open(strFile, False)

            With objInf

                ' With bolSetSpace a field that converts to "" clears the property; without it the
                ' field is skipped and the file keeps its stored value.
                If infPro.bolSetSpace = True Then
                    .SummaryProperties.Title = pIn2String(infPro.strTitle)
                Else
                    ' An empty result is treated as "no value", so this mode cannot clear a
                    ' property.
                    If pIn2String(infPro.strTitle) <> "" Then
                        .SummaryProperties.Title = pIn2String(infPro.strTitle)
                    End If
                End If

                If infPro.bolSetSpace = True Then
                    .SummaryProperties.Subject = pIn2String(infPro.strSubject)
                Else
                    If pIn2String(infPro.strSubject) <> "" Then
                        .SummaryProperties.Subject = pIn2String(infPro.strSubject)
                    End If
                End If

                If infPro.bolSetSpace = True Then
                    .SummaryProperties.Category = pIn2String(infPro.strCategory)
                Else
                    If pIn2String(infPro.strCategory) <> "" Then
                        .SummaryProperties.Category = pIn2String(infPro.strCategory)
                    End If
                End If

                If infPro.bolSetSpace = True Then
                    .SummaryProperties.Comments = pIn2String(infPro.strComments)
                Else
                    If pIn2String(infPro.strComments) <> "" Then
                        .SummaryProperties.Comments = pIn2String(infPro.strComments)
                    End If
                End If

                If infPro.bolSetSpace = True Then
                    .SummaryProperties.Author = pIn2String(infPro.strAuthor)
                Else
                    If pIn2String(infPro.strAuthor) <> "" Then
                        .SummaryProperties.Author = pIn2String(infPro.strAuthor)
                    End If
                End If

                If infPro.bolSetSpace = True Then
                    .SummaryProperties.Company = pIn2String(infPro.strCompany)
                Else
                    If pIn2String(infPro.strCompany) <> "" Then
                        .SummaryProperties.Company = pIn2String(infPro.strCompany)
                    End If
                End If

                ' The properties assigned above reach the file only here; if Save throws, the
                ' result stays failed.
                .Save()
                pDSOSetFileProperty = eRetCode.ok
            End With
        Catch ex As Exception
            infPro.strErrMsg = ex.Message
        Finally
            ' Closed also when a step throws.
            If objInf IsNot Nothing Then objInf.Close()
        End Try

    End Function
End Module
