Module basFileForm
    ''' <summary>
    ''' A folder dialog starting at strFolder, with a new-folder button when bolNewFolder is set.
    ''' Returns the chosen folder, or "" when cancelled.
    ''' </summary>
    Public Function pOpenFolderDialog(ByVal strTitle As String, ByVal strFolder As String, ByVal bolNewFolder As Boolean) As String
        'フォルダの選択
        Using objDialog As New FolderBrowserDialog
            objDialog.Description = strTitle
            objDialog.SelectedPath = strFolder
            objDialog.ShowNewFolderButton = bolNewFolder
            If objDialog.ShowDialog() = DialogResult.OK Then
                Return objDialog.SelectedPath
            End If
        End Using
        Return ""
    End Function

End Module
