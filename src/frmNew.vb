' Adds a new startup entry from a name and a command path typed or browsed by the user. OK checks
' both fields, then uses the shared StartUp value to pick which list to write to. It calls the
' matching Create...Key function and then the matching Get...List reload, with the blnLoading flag
' raised around both calls. Locations under HKLM, and StartUpAll, are written only when
' blnHKLMRight is set. Cancel closes the form without writing anything.
Option Explicit On

Public Class frmNew

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The name is checked before the path, so an empty name is reported first. Either failure
        ' exits before anything is written and leaves the form open for correction.
        If txtName.Text = "" Then
            MsgBox(LANG_ERR_NEWNAME, MsgBoxStyle.Critical, "StartUp List")
            Exit Sub
        End If
        If txtPath.Text = "" Then
            MsgBox(LANG_ERR_NEWPATH, MsgBoxStyle.Critical, "StartUp List")
            Exit Sub
        End If
        ' StartUp chooses the target list. There is no Case Else, so a value that matches no case
        ' writes nothing but still falls through to the clearing and closing below.
        Select Case StartUp
            Case List.HKCURun
                ' blnLoading is set before the create and cleared only after the list reload, so
                ' it covers both steps in every branch.
                blnLoading = True
                ' A failed create only shows a message. The list is reloaded either way, so the
                ' display follows whatever the store now holds.
                If Not CreateHKCURunKey(txtName.Text, txtPath.Text) Then
                    MsgBox(LANG_ERR_NEWKEY, MsgBoxStyle.Critical, "StartUp List")
                End If
                GetHKCURunList()
                blnLoading = False
            Case List.HKCURunOnce
                blnLoading = True
                If Not CreateHKCURunOnceKey(txtName.Text, txtPath.Text) Then
                    MsgBox(LANG_ERR_NEWKEY, MsgBoxStyle.Critical, "StartUp List")
                End If
                GetHKCURunOnceList()
                blnLoading = False
            Case List.HKLMRun
                ' Without blnHKLMRight, this branch shows the rights message and skips both the
                ' write and the reload. The form is still cleared and closed afterwards, so the
                ' typed entry is lost.
                If Not blnHKLMRight Then
                    MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List")
                Else
                    blnLoading = True
                    If Not CreateHKLMRunKey(txtName.Text, txtPath.Text) Then
                        MsgBox(LANG_ERR_NEWKEY, MsgBoxStyle.Critical, "StartUp List")
                    End If
                    GetHKLMRunList()
                    blnLoading = False
                End If
            Case List.HKLMRunOnce
                If Not blnHKLMRight Then
                    MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List")
                Else
                    blnLoading = True
                    If Not CreateHKLMRunOnceKey(txtName.Text, txtPath.Text) Then
                        MsgBox(LANG_ERR_NEWKEY, MsgBoxStyle.Critical, "StartUp List")
                    End If
                    GetHKLMRunOnceList()
                    blnLoading = False
                End If
            Case List.HKLMRunOnceEx
                If Not blnHKLMRight Then
                    MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List")
                Else
                    blnLoading = True
                    If Not CreateHKLMRunOnceExKey(txtName.Text, txtPath.Text) Then
                        MsgBox(LANG_ERR_NEWKEY, MsgBoxStyle.Critical, "StartUp List")
                    End If
                    GetHKLMRunOnceExList()
                    blnLoading = False
                End If
            Case List.HKLMRunServices
                If Not blnHKLMRight Then
                    MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List")
                Else
                    blnLoading = True
                    If Not CreateHKLMRunServicesKey(txtName.Text, txtPath.Text) Then
                        MsgBox(LANG_ERR_NEWKEY, MsgBoxStyle.Critical, "StartUp List")
                    End If
                    GetHKLMRunServicesList()
                    blnLoading = False
                End If
            Case List.HKLMRunServicesOnce
                If Not blnHKLMRight Then
                    MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List")
                Else
                    blnLoading = True
                    If Not CreateHKLMRunServicesOnceKey(txtName.Text, txtPath.Text) Then
                        MsgBox(LANG_ERR_NEWKEY, MsgBoxStyle.Critical, "StartUp List")
                    End If
                    GetHKLMRunServicesOnceList()
                    blnLoading = False
                End If
            ' StartUpAll is gated on blnHKLMRight like the HKLM lists. StartUpUser below is not,
            ' and follows the same ungated pattern as the two HKCU cases.
            Case List.StartUpAll
                If Not blnHKLMRight Then
                    MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List")
                Else
                    blnLoading = True
                    If Not CreateStartUpAllKey(txtName.Text, txtPath.Text) Then
                        MsgBox(LANG_ERR_NEWKEY, MsgBoxStyle.Critical, "StartUp List")
                    End If
                    GetStartUpAllList()
                    blnLoading = False
                End If
            Case List.StartUpUser
                blnLoading = True
                If Not CreateStartUpUserKey(txtName.Text, txtPath.Text) Then
                    MsgBox(LANG_ERR_NEWKEY, MsgBoxStyle.Critical, "StartUp List")
                End If
                GetStartUpUserList()
                blnLoading = False
        End Select
        ' Reached after every branch that passed validation, including failed creates and refused
        ' rights.
        txtPath.Text = ""
        txtName.Text = ""
        Close()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ' The filter is pairs of description|pattern joined by "|". The first pattern lists three
        ' extensions separated by ";", and the second matches any file.
        OpenFileDialog.Filter = LANG_NEW_FILTEREXE & "|*.exe;*.com;*.bat|" & LANG_NEW_FILTERALL & "|*.*"
        ' Only a file chosen with OK replaces the path; cancelling keeps what was typed.
        If OpenFileDialog.ShowDialog() = DialogResult.OK Then txtPath.Text = OpenFileDialog.FileName()
    End Sub
End Class
