Imports System.IO

Module basFile
    ''' <summary>
    ''' A file's name, read-only flag and times. A time left Nothing is not set by
    ''' pSetFile2FileDateTimeInfo.
    ''' </summary>
    Public Structure pinfFile
        Public Name As String           'ファイル名
        Public FullName As String       'フルパスファイル名
        Public IsReadOnly As Boolean    '読み取り専用
        Public DateCreate As Date       '作成日時
        Public DateWrite As Date        '更新日時
        Public DateAccess As Date       'アクセス日時
    End Structure

    ''' <summary>
    ''' Characters that a file or folder name can't hold on Windows, beside the control characters.
    ''' </summary>
    Private Const mINVALID_CHARS As String = "\/:*?""<>|"

    Public Function pChk_File(ByVal strFile As String) As eRetCode
        'ファイルの存在
        Return If(File.Exists(strFile), eRetCode.ok, eRetCode.failed)
    End Function

    Public Function pChk_Folder(ByVal strFolder As String) As eRetCode
        'フォルダの存在
        Return If(Directory.Exists(strFolder), eRetCode.ok, eRetCode.failed)
    End Function

    ''' <summary>
    ''' failed, with a message when bolMessage is set, for a character that a file or folder name
    ''' can't hold.
    ''' </summary>
    Public Function pChkFileName2InvalidChar(ByVal strName As String, ByVal bolMessage As Boolean) As eRetCode
        'ファイル名の使用文字種チェック
        For Each chrWork As Char In pIn2String(strName)
            If chrWork < " "c OrElse mINVALID_CHARS.IndexOf(chrWork) >= 0 Then
                If bolMessage Then
                    MsgBox("名称に使用できない文字が含まれています." & vbCrLf & mINVALID_CHARS, MsgBoxStyle.Critical, "確認")
                End If
                Return eRetCode.failed
            End If
        Next
        Return eRetCode.ok
    End Function

    Public Function pAdd_PathFile(ByVal strPath As String, ByVal strFile As String) As String
        'パスとファイル名の結合
        Return Path.Combine(pIn2String(strPath), pIn2String(strFile))
    End Function

    Public Function pGetExePath() As String
        '実行ファイルのフォルダ
        Return Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
    End Function

    Public Function pGetPath2DeskTop() As String
        'デスクトップ
        Return Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
    End Function

    ''' <summary>
    ''' This program's settings root under the user's application-data folder, created when
    ''' missing.
    ''' </summary>
    Public Function pGetPath2NasubyAppSettingExeRoute() As String
        '設定の格納パス
        Dim strPath As String = pAdd_PathFile(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), _
                                              Reflection.Assembly.GetExecutingAssembly().GetName().Name)
        pCreatePath(strPath)
        Return strPath
    End Function

    Public Function pCreatePath(ByVal strPath As String) As eRetCode
        'フォルダの作成
        Try
            Directory.CreateDirectory(strPath)
            Return eRetCode.ok
        Catch ex As Exception
            Return eRetCode.failed
        End Try
    End Function

    Public Function pGetFilePathName2PathName(ByVal strFile As String) As String
        'ファイルのフォルダ
        Return pGetFilePathName2PathNameNet(strFile)
    End Function

    Public Function pGetFilePathName2PathNameNet(ByVal strFile As String) As String
        'ファイルのフォルダ
        Return Path.GetDirectoryName(strFile)
    End Function

    ''' <summary>
    ''' The files of the folder, and of its subfolders with bolSubFolder, whose extension is one of
    ''' the comma-separated list ("xls,xlsx"), compared exactly and without case; dblSize is their
    ''' total size. An unreadable subfolder is passed over, unless bolStopOnError; bolSort sorts by
    ''' full name; a name holding strExclude and a file written before dtmFrom are left out.
    ''' failed for a missing folder or when nothing matches.
    ''' </summary>
    Public Function pGetPath2FileListNet(ByVal strFolder As String, _
        ByRef aryFiles() As pinfFile, _
        ByRef dblSize As Double, _
        ByVal bolSubFolder As Boolean, _
        ByVal strExtend As String, _
        ByVal bolStopOnError As Boolean, _
        ByVal bolSort As Boolean, _
        ByVal strExclude As String, _
        ByVal dtmFrom As Date) As eRetCode
        'ファイル一覧
        Dim aryExtend() As String = Split(LCase(Replace(pIn2String(strExtend), " ", "")), ",")
        Dim lstFiles As New List(Of pinfFile)
        Dim stkFolder As New Stack(Of String)
        Dim infWork As FileInfo

        pGetPath2FileListNet = eRetCode.failed
        dblSize = 0
        If pChk_Folder(strFolder) = eRetCode.failed Then
            Exit Function
        End If

        stkFolder.Push(strFolder)
        Do While stkFolder.Count > 0
            Try
                Dim strWork As String = stkFolder.Pop()
                For Each strFile As String In Directory.GetFiles(strWork)
                    infWork = New FileInfo(strFile)
                    If Array.IndexOf(aryExtend, LCase(infWork.Extension.TrimStart("."c))) < 0 Then Continue For
                    If pIn2String(strExclude) <> "" AndAlso InStr(1, infWork.Name, strExclude, CompareMethod.Text) > 0 Then Continue For
                    If infWork.LastWriteTime < dtmFrom Then Continue For
                    lstFiles.Add(pGetFileInfo(strFile, False))
                    dblSize = dblSize + infWork.Length
                Next
                If bolSubFolder Then
                    For Each strSub As String In Directory.GetDirectories(strWork)
                        stkFolder.Push(strSub)
                    Next
                End If
            Catch ex As Exception
                If bolStopOnError Then Exit Function
            End Try
        Loop

        If lstFiles.Count = 0 Then
            Exit Function
        End If
        If bolSort Then
            lstFiles.Sort(Function(a, b) String.CompareOrdinal(a.FullName, b.FullName))
        End If
        aryFiles = lstFiles.ToArray()
        Return eRetCode.ok
    End Function

    ''' <summary>
    ''' A file's name, read-only flag and times, in UTC with bolUtc.
    ''' </summary>
    Public Function pGetFileInfo(ByVal strFile As String, ByVal bolUtc As Boolean) As pinfFile
        'ファイル情報
        Dim infWork As New FileInfo(strFile)
        Dim infRet As New pinfFile

        infRet.Name = infWork.Name
        infRet.FullName = infWork.FullName
        infRet.IsReadOnly = infWork.IsReadOnly
        infRet.DateCreate = If(bolUtc, infWork.CreationTimeUtc, infWork.CreationTime)
        infRet.DateWrite = If(bolUtc, infWork.LastWriteTimeUtc, infWork.LastWriteTime)
        infRet.DateAccess = If(bolUtc, infWork.LastAccessTimeUtc, infWork.LastAccessTime)
        Return infRet
    End Function

    ''' <summary>
    ''' Sets the three times of a file; a time that is Nothing is left as it is.
    ''' </summary>
    Public Function pSetFile2FileDateTimeInfo(ByVal strFile As String, ByVal infFile As pinfFile) As eRetCode
        'ファイル日付の設定
        Try
            If infFile.DateCreate <> Nothing Then File.SetCreationTime(strFile, infFile.DateCreate)
            If infFile.DateWrite <> Nothing Then File.SetLastWriteTime(strFile, infFile.DateWrite)
            If infFile.DateAccess <> Nothing Then File.SetLastAccessTime(strFile, infFile.DateAccess)
            Return eRetCode.ok
        Catch ex As Exception
            Return eRetCode.failed
        End Try
    End Function

    Public Function pSetFileDateTime(ByVal strFile As String, ByVal dtmDate As Date) As eRetCode
        'ファイル日付を全て同じ日時に
        Dim infFile As New pinfFile
        infFile.DateCreate = dtmDate
        infFile.DateWrite = dtmDate
        infFile.DateAccess = dtmDate
        Return pSetFile2FileDateTimeInfo(strFile, infFile)
    End Function

    Public Function pFile2SetReadOnly(ByVal strFile As String) As eRetCode
        '読み取り専用にする
        Return mSetReadOnly(strFile, True)
    End Function

    Public Function pFile2SetNotReadOnly(ByVal strFile As String) As eRetCode
        '読み取り専用を解除
        Return mSetReadOnly(strFile, False)
    End Function

    Private Function mSetReadOnly(ByVal strFile As String, ByVal bolReadOnly As Boolean) As eRetCode
        Try
            Dim infWork As New FileInfo(strFile)
            infWork.IsReadOnly = bolReadOnly
            Return eRetCode.ok
        Catch ex As Exception
            Return eRetCode.failed
        End Try
    End Function

    ''' <summary>
    ''' Hands the path to Windows Explorer, which shows a folder and opens a file with its program.
    ''' </summary>
    Public Function pOpenExploer(ByVal strPath As String) As eRetCode
        'エクスプローラーで開く
        Try
            Process.Start("explorer.exe", """" & strPath & """")
            Return eRetCode.ok
        Catch ex As Exception
            MsgBox("指定ファイルを開けませんでした." & vbCrLf & ex.Message, MsgBoxStyle.Critical, "確認")
            Return eRetCode.failed
        End Try
    End Function

    Public Function pExecuteFile(ByVal strFile As String) As eRetCode
        'ファイルを開く
        Return pOpenExploer(strFile)
    End Function

End Module
