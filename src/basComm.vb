Module basComm
    ''' <summary>
    ''' Result of the program's own functions.
    ''' </summary>
    Public Enum eRetCode
        ok          '正常
        failed      '異常
    End Enum

    ''' <summary>
    ''' Direction of the functions that both read and store a setting.
    ''' </summary>
    Public Enum eGetSave
        eGet        '取得
        eSave       '保存
    End Enum

    ''' <summary>
    ''' Shared result variable for calls whose result is only tested once.
    ''' </summary>
    Public pRetVal As eRetCode = eRetCode.ok

    ''' <summary>
    ''' The text of a value. Nothing and DBNull give strDefault; bolTrim trims the text.
    ''' </summary>
    Public Function pIn2String(ByVal objIn As Object, _
        Optional ByVal bolTrim As Boolean = False, _
        Optional ByVal strDefault As String = "") As String
        '文字列へ変換

        If IsNothing(objIn) OrElse IsDBNull(objIn) Then
            Return strDefault
        End If

        pIn2String = objIn.ToString()
        If bolTrim = True Then
            pIn2String = pIn2String.Trim()
        End If

    End Function

    ''' <summary>
    ''' The number in a value; 0 for a value that is no number.
    ''' </summary>
    Public Function pIn2Number(ByVal objIn As Object) As Double
        '数値へ変換

        If IsNumeric(objIn) Then
            Return CDbl(objIn)
        End If
        Return 0

    End Function

    ''' <summary>
    ''' True only for a real date. bolTrim trims the text first, so the empty masked box
    ''' ("    /  /") reads as no date.
    ''' </summary>
    Public Function pIsDate(ByVal strIn As String, ByVal bolTrim As Boolean) As Boolean
        '日付チェック

        Return IsDate(pIn2String(strIn, bolTrim, ""))

    End Function

    ''' <summary>
    ''' The program's version, as shown in the title.
    ''' </summary>
    Public Function pGetAppVersion() As String
        'バージョン

        Return Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()

    End Function

    ''' <summary>
    ''' ok when the value matches one entry of the array: with bolPartial when it holds the entry,
    ''' else when it equals it; bolIgnoreCase compares without case. failed for an empty array.
    ''' </summary>
    Public Function pChkArray(ByVal objValue As Object, _
        ByVal aryList() As String, _
        ByVal bolIgnoreCase As Boolean, _
        ByVal bolPartial As Boolean) As eRetCode
        '配列に含まれるか
        Dim strValue As String = pIn2String(objValue)
        Dim strItem As String
        Dim cmpMethod As CompareMethod = If(bolIgnoreCase, CompareMethod.Text, CompareMethod.Binary)

        pChkArray = eRetCode.failed
        If IsNothing(aryList) Then
            Exit Function
        End If

        For Each strItem In aryList
            strItem = pIn2String(strItem)
            If bolPartial Then
                If InStr(1, strValue, strItem, cmpMethod) > 0 Then Return eRetCode.ok
            ElseIf StrComp(strValue, strItem, cmpMethod) = 0 Then
                Return eRetCode.ok
            End If
        Next

    End Function

    ''' <summary>
    ''' Replaces every occurrence; bolIgnoreCase finds without case. Nothing gives strDefault.
    ''' </summary>
    Public Function pReplaceString(ByVal strIn As String, _
        ByVal strFind As String, _
        ByVal strReplace As String, _
        ByVal bolIgnoreCase As Boolean, _
        ByVal strDefault As String) As String
        '置換

        If IsNothing(strIn) Then
            Return strDefault
        End If
        ' Replace gives Nothing for an empty text, so such a text is returned as it is.
        If strIn.Length = 0 OrElse pIn2String(strFind) = "" Then
            Return strIn
        End If

        Return Replace(strIn, strFind, strReplace, 1, -1, If(bolIgnoreCase, CompareMethod.Text, CompareMethod.Binary))

    End Function

End Module
