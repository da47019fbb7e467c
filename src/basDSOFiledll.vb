Imports DSOFile

Module basDSOFiledll
    ''' <summary>
    ''' Carries values both ways; strErrMsg is filled only when an exception is caught.
    ''' </summary>
    Public Structure pinfDSOFile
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

    ''' <summary>
    ''' Returns ok only if pChk_File passes, the file opens and Title is not Nothing. Otherwise
    ''' failed, with strErrMsg set only on an exception.
    ''' </summary>
    Public Function pDSOGetFileProperty(ByVal strfile As String, ByRef rinfRro As pinfDSOFile) As eRetCode
        pDSOGetFileProperty = eRetCode.failed

        pRetVal = pChk_File(strfile)
        If pRetVal = eRetCode.failed Then
            Exit Function
        End If
        Try
            Dim infDso As New OleDocumentPropertiesClass

            infDso.Open(strfile, False)

            With infDso
                ' If Title reads Nothing, no field is touched and the result stays failed.
                If IsNothing(.SummaryProperties.Title) = False Then

                    rinfRro.strTitle = pIn2String(.SummaryProperties.Title)
                    rinfRro.strSubject = pIn2String(.SummaryProperties.Subject)
                    rinfRro.strCategory = pIn2String(.SummaryProperties.Category)
                    rinfRro.strComments = pIn2String(.SummaryProperties.Comments)
                    rinfRro.strAuthor = pIn2String(.SummaryProperties.Author)
                    rinfRro.strCompany = pIn2String(.SummaryProperties.Company)
                    rinfRro.strApplicationName = pIn2String(.SummaryProperties.ApplicationName)
                    'Application Name
                    If InStr(rinfRro.strApplicationName, "Microsoft") > 0 Then
                        rinfRro.strApplicationName = Replace(rinfRro.strApplicationName, "Microsoft", "")
                    End If
                    pDSOGetFileProperty = eRetCode.ok
                End If
            End With
            ' Not reached when a read throws.
            infDso.Close()
        Catch ex As Exception
            rinfRro.strErrMsg = ex.Message
        End Try

    End Function


    ''' <summary>
    ''' Writes only the six summary fields. strAuthorLast, strApplicationName and strKeyWord are
    ''' ignored. ByRef so strErrMsg reaches the caller.
    ''' </summary>
    Public Function pDSOSetFileProperty(ByVal strFile As String, ByRef infPro As pinfDSOFile) As eRetCode
        pDSOSetFileProperty = eRetCode.failed
        Try
            Dim objInf As New OleDocumentPropertiesClass
            objInf.Open(strFile, False)

            With objInf

                ' A field that converts to "" is skipped, so the file keeps its stored value and
                ' this call never clears a property.
                If infPro.bolSetSpace = True Then
                    If pIn2String(infPro.strTitle) <> "" Then
                        .SummaryProperties.Title = pIn2String(infPro.strTitle)
                    End If
                Else
                    If pIn2String(infPro.strTitle) <> "" Then
                        .SummaryProperties.Title = pIn2String(infPro.strTitle)
                    End If
                End If

                If infPro.bolSetSpace = True Then
                    If pIn2String(infPro.strSubject) <> "" Then
                        .SummaryProperties.Subject = pIn2String(infPro.strSubject)
                    End If
                Else
                    If pIn2String(infPro.strSubject) <> "" Then
                        .SummaryProperties.Subject = pIn2String(infPro.strSubject)
                    End If
                End If

                If infPro.bolSetSpace = True Then
                    If pIn2String(infPro.strCategory) <> "" Then
                        .SummaryProperties.Category = pIn2String(infPro.strCategory)
                    End If
                Else
                    If pIn2String(infPro.strCategory) <> "" Then
                        .SummaryProperties.Category = pIn2String(infPro.strCategory)
                    End If
                End If

                If infPro.bolSetSpace = True Then
                    If pIn2String(infPro.strComments) <> "" Then
                        .SummaryProperties.Comments = pIn2String(infPro.strComments)
                    End If
                Else
                    If pIn2String(infPro.strComments) <> "" Then
                        .SummaryProperties.Comments = pIn2String(infPro.strComments)
                    End If
                End If

                If infPro.bolSetSpace = True Then
                    If pIn2String(infPro.strAuthor) <> "" Then
                        .SummaryProperties.Author = pIn2String(infPro.strAuthor)
                    End If
                Else
                    If pIn2String(infPro.strAuthor) <> "" Then
                        .SummaryProperties.Author = pIn2String(infPro.strAuthor)
                    End If
                End If

                If infPro.bolSetSpace = True Then
                    If pIn2String(infPro.strCompany) <> "" Then
                        .SummaryProperties.Company = pIn2String(infPro.strCompany)
                    End If
                Else
                    If pIn2String(infPro.strCompany) <> "" Then
                        .SummaryProperties.Company = pIn2String(infPro.strCompany)
                    End If
                End If

                ' Save runs before Close. If any step throws, the result stays failed and the
                ' message goes to strErrMsg.
                .Save()
                .Close()
                pDSOSetFileProperty = eRetCode.ok
            End With
        Catch ex As Exception
            infPro.strErrMsg = ex.Message
        End Try

    End Function
End Module
