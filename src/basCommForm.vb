Imports System.IO

Module basCommForm
    ''' <summary>
    ''' Width and height of a client area.
    ''' </summary>
    Public Structure pinfWH
        Public w As Integer
        Public h As Integer
    End Structure

    ''' <summary>
    ''' Form properties that pGetSaveFormSetting stores, one group for each of its six flags.
    ''' </summary>
    Private ReadOnly mFORM_PROPERTY() As String = {"Width,Height", "WindowState", "Left,Top", "TopMost", "Opacity", "ShowInTaskbar"}

    Public Function pGetFormClientSize(ByVal objForm As Form) As pinfWH
        'クライアント領域の大きさ
        Dim infWH As New pinfWH
        infWH.w = objForm.ClientSize.Width
        infWH.h = objForm.ClientSize.Height
        Return infWH
    End Function

    Private Function mIndexOfItem(ByVal objItems As IList, ByVal strItem As String, ByVal bolIgnoreCase As Boolean) As Integer
        For intIdx As Integer = 0 To objItems.Count - 1
            If String.Compare(pIn2String(objItems(intIdx)), strItem, bolIgnoreCase) = 0 Then Return intIdx
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Adds an item to a list box. bolUnique: an item the list holds (without case with
    ''' bolIgnoreCase) is not added again, and failed is returned; bolSelect selects the new item;
    ''' bolTop inserts it first; bolTrim trims it; bolClear empties the list first; bolRefresh
    ''' paints the list at once.
    ''' </summary>
    Public Function pAddListBoxItem(ByVal objItem As Object, _
        ByVal objList As ListBox, _
        ByVal bolUnique As Boolean, _
        ByVal bolIgnoreCase As Boolean, _
        ByVal bolSelect As Boolean, _
        ByVal bolTop As Boolean, _
        ByVal bolTrim As Boolean, _
        ByVal bolClear As Boolean, _
        ByVal bolRefresh As Boolean) As eRetCode
        'リストボックスへ追加
        Dim strItem As String = pIn2String(objItem, bolTrim, "")
        Dim intIdx As Integer = 0

        If bolClear Then objList.Items.Clear()
        If bolUnique AndAlso mIndexOfItem(objList.Items, strItem, bolIgnoreCase) >= 0 Then
            Return eRetCode.failed
        End If

        If bolTop Then
            objList.Items.Insert(0, strItem)
        Else
            intIdx = objList.Items.Add(strItem)
        End If
        If bolSelect Then objList.SelectedIndex = intIdx
        If bolRefresh Then objList.Update()
        Return eRetCode.ok
    End Function

    ''' <summary>
    ''' Adds an item to a combo box, with the first three flags of pAddListBoxItem.
    ''' </summary>
    Public Function pAddComboBoxItem(ByVal objItem As Object, _
        ByVal objCombo As ComboBox, _
        ByVal bolUnique As Boolean, _
        ByVal bolIgnoreCase As Boolean, _
        ByVal bolSelect As Boolean) As eRetCode
        'コンボボックスへ追加
        Dim strItem As String = pIn2String(objItem)
        Dim intIdx As Integer

        If bolUnique AndAlso mIndexOfItem(objCombo.Items, strItem, bolIgnoreCase) >= 0 Then
            Return eRetCode.failed
        End If
        intIdx = objCombo.Items.Add(strItem)
        If bolSelect Then objCombo.SelectedIndex = intIdx
        Return eRetCode.ok
    End Function

    ''' <summary>
    ''' Shows the label with the text in the middle of the form, in front and painted at once, or
    ''' hides it.
    ''' </summary>
    Public Sub pShowMessageLabel(ByVal objForm As Form, ByVal objLabel As Label, ByVal bolShow As Boolean, ByVal strMessage As String)
        'メッセージ表示
        If bolShow = False Then
            objLabel.Visible = False
            Exit Sub
        End If
        objLabel.Text = strMessage
        objLabel.Left = (objForm.ClientSize.Width - objLabel.Width) \ 2
        objLabel.Top = (objForm.ClientSize.Height - objLabel.Height) \ 2
        objLabel.BringToFront()
        objLabel.Visible = True
        objLabel.Refresh()
    End Sub

    ''' <summary>
    ''' Enables or disables every command button of the control, every control with bolAll, and
    ''' with bolChild also those inside its containers.
    ''' </summary>
    Public Sub pEnabledCommandBoutton(ByVal objParent As Control, ByVal bolEnabled As Boolean, ByVal bolAll As Boolean, ByVal bolChild As Boolean)
        'ボタンの有効・無効
        For Each objCtl As Control In objParent.Controls
            If bolAll OrElse TypeOf objCtl Is Button Then objCtl.Enabled = bolEnabled
            If bolChild AndAlso objCtl.HasChildren Then pEnabledCommandBoutton(objCtl, bolEnabled, bolAll, bolChild)
        Next
    End Sub

    Public Sub pControlRedrawOff(ByVal objCtl As Control)
        '描画停止
        objCtl.SuspendLayout()
    End Sub

    Public Sub pControlRedrawOn(ByVal objCtl As Control)
        '描画開始
        objCtl.ResumeLayout(True)
        objCtl.Invalidate(True)
    End Sub

    ''' <summary>
    ''' eSave stores the form's properties in "form name.ini" under the settings root, eGet puts
    ''' them back; each flag takes one group of mFORM_PROPERTY (size, window state, position,
    ''' topmost, opacity, taskbar). With no file the form keeps the designer's values.
    ''' </summary>
    Public Sub pGetSaveFormSetting(ByVal bolGetSave As eGetSave, _
        ByVal objForm As Form, _
        ByVal bolSize As Boolean, _
        ByVal bolWindowState As Boolean, _
        ByVal bolLocation As Boolean, _
        ByVal bolTopMost As Boolean, _
        ByVal bolOpacity As Boolean, _
        ByVal bolShowInTaskbar As Boolean)
        'フォームの設定の取得保存
        Dim strFile As String = pAdd_PathFile(pGetPath2NasubyAppSettingExeRoute(), objForm.Name & ".ini")
        Dim aryFlag() As Boolean = {bolSize, bolWindowState, bolLocation, bolTopMost, bolOpacity, bolShowInTaskbar}
        Dim lstKeys As New List(Of String)
        Dim objValue As Object
        Dim intPos As Integer

        For intIdx As Integer = 0 To UBound(aryFlag)
            If aryFlag(intIdx) Then lstKeys.AddRange(Split(mFORM_PROPERTY(intIdx), ","))
        Next

        Try
            If bolGetSave = eGetSave.eGet Then
                If File.Exists(strFile) = False Then Exit Sub
                For Each strLine As String In File.ReadAllLines(strFile)
                    intPos = InStr(strLine, ":")
                    If intPos > 0 AndAlso lstKeys.Contains(Left(strLine, intPos - 1)) Then
                        CallByName(objForm, Left(strLine, intPos - 1), CallType.Let, Mid(strLine, intPos + 1))
                    End If
                Next
            Else
                Using sw As New StreamWriter(strFile, False)
                    For Each strKey As String In lstKeys
                        objValue = CallByName(objForm, strKey, CallType.Get)
                        ' An enum is stored as its number, which converts back when it is read.
                        If TypeOf objValue Is [Enum] Then objValue = CInt(objValue)
                        sw.WriteLine(strKey & ":" & pIn2String(objValue))
                    Next
                End Using
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

End Module
