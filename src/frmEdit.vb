''' <summary>
''' Collects a name and a command path for a new startup entry, checks that both are filled in, then
''' creates the entry in the startup list picked by the shared StartUp value and reloads that list.
''' Lists other than HKCURun, HKCURunOnce and StartUpUser first require blnHKLMRight to be set. Each
''' create-and-reload pair runs with blnLoading held True. The Browse button fills the path from a
''' file dialog.
''' </summary>
Public Class frmEdit
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Both fields must be non-empty. Either check exits before anything is created and leaves
        ' the form open with its text intact, so the user can correct it. Text made only of spaces
        ' passes, because the test compares with "" only.
        If txtName.Text = "" Then
            MsgBox(LANG_ERR_NEWNAME, MsgBoxStyle.Critical, "StartUp List")
            Exit Sub
        End If
        If txtPath.Text = "" Then
            MsgBox(LANG_ERR_NEWPATH, MsgBoxStyle.Critical, "StartUp List")
            Exit Sub
        End If

        ' StartUp is set outside this form and picks one of eight lists. A value that matches no
        ' case creates nothing, but the form still clears its fields and closes below.
        Select Case StartUp
            Case List.HKCURun
                ' Each branch sets blnLoading True before creating the entry and resets it after
                ' the reload. The reload runs even when creation returns False, so the shown list
                ' matches what was actually stored.
                blnLoading = True
                If CreateHKCURunKey(txtName.Text, txtPath.Text) = False Then
                    MsgBox(LANG_ERR_NEWKEY, MsgBoxStyle.Critical, "StartUp List")
                End If
                GetHKCURunList()
                blnLoading = False
            Case List.HKCURunOnce
                blnLoading = True
                If CreateHKCURunOnceKey(txtName.Text, txtPath.Text) = False Then
                    MsgBox(LANG_ERR_NEWKEY, MsgBoxStyle.Critical, "StartUp List")
                End If
                GetHKCURunOnceList()
                blnLoading = False
            Case List.HKLMRun
                ' This branch and the other HKLM and StartUpAll branches require blnHKLMRight.
                ' Without it, only the error is shown and nothing is created or reloaded, yet
                ' execution still reaches the clearing and closing code after the Select.
                If blnHKLMRight = False Then
                    MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List")
                Else
                    blnLoading = True
                    If CreateHKLMRunKey(txtName.Text, txtPath.Text) = False Then
                        MsgBox(LANG_ERR_NEWKEY, MsgBoxStyle.Critical, "StartUp List")
                    End If
                    GetHKLMRunList()
                    blnLoading = False
                End If
            Case List.HKLMRunOnce
                If blnHKLMRight = False Then
                    MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List")
                Else
                    blnLoading = True
                    If CreateHKLMRunOnceKey(txtName.Text, txtPath.Text) = False Then
                        MsgBox(LANG_ERR_NEWKEY, MsgBoxStyle.Critical, "StartUp List")
                    End If
                    GetHKLMRunOnceList()
                    blnLoading = False
                End If
            Case List.HKLMRunOnceEx
                If blnHKLMRight = False Then
                    MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List")
                Else
                    blnLoading = True
                    If CreateHKLMRunOnceExKey(txtName.Text, txtPath.Text) = False Then
                        MsgBox(LANG_ERR_NEWKEY, MsgBoxStyle.Critical, "StartUp List")
                    End If
                    GetHKLMRunOnceExList()
                    blnLoading = False
                End If
            Case List.HKLMRunServices
                If blnHKLMRight = False Then
                    MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List")
                Else
                    blnLoading = True
                    If CreateHKLMRunServicesKey(txtName.Text, txtPath.Text) = False Then
                        MsgBox(LANG_ERR_NEWKEY, MsgBoxStyle.Critical, "StartUp List")
                    End If
                    GetHKLMRunServicesList()
                    blnLoading = False
                End If
            Case List.HKLMRunServicesOnce
                If blnHKLMRight = False Then
                    MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List")
                Else
                    blnLoading = True
                    If CreateHKLMRunServicesOnceKey(txtName.Text, txtPath.Text) = False Then
                        MsgBox(LANG_ERR_NEWKEY, MsgBoxStyle.Critical, "StartUp List")
                    End If
                    GetHKLMRunServicesOnceList()
                    blnLoading = False
                End If
            Case List.StartUpAll
                If blnHKLMRight = False Then
                    MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List")
                Else
                    blnLoading = True
                    If CreateStartUpAllKey(txtName.Text, txtPath.Text) = False Then
                        MsgBox(LANG_ERR_NEWKEY, MsgBoxStyle.Critical, "StartUp List")
                    End If
                    GetStartUpAllList()
                    blnLoading = False
                End If
            Case List.StartUpUser
                blnLoading = True
                If CreateStartUpUserKey(txtName.Text, txtPath.Text) = False Then
                    MsgBox(LANG_ERR_NEWKEY, MsgBoxStyle.Critical, "StartUp List")
                End If
                GetStartUpUserList()
                blnLoading = False
        End Select

        ' This runs after any error message has been shown, whether creation succeeded, failed or
        ' was refused for lack of rights. The typed values are therefore gone once the form
        ' closes.
        txtPath.Text = ""
        txtName.Text = ""
        Me.Close()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ' The filter pairs each label with its patterns, separated by "|". The first entry shows
        ' .exe, .com and .bat files together, and the second shows every file.
        OpenFileDialog.Filter = LANG_EDIT_FILTEREXE + "|*.exe;*.com;*.bat|" + LANG_EDIT_FILTERALL + "|*.*"
        ' txtPath takes the chosen file only when the dialog ends with OK.
        If OpenFileDialog.ShowDialog() = DialogResult.OK Then txtPath.Text = OpenFileDialog.FileName
    End Sub
End Class
