''' <summary>
''' Lists and edits the current user's Run startup values, keeping switched-off entries in a backup
''' key under the program's own Deleted\Registry\Run path. GetHKCURunList fills frmMain.lstView with
''' live values as checked rows and backed-up values as unchecked rows. DeleteHKCURunKey and
''' RestoreHKCURunKey each move one value between the two keys. DeleteHKCURunMainKey drops a
''' backed-up value for good, and CreateHKCURunKey adds a live value and confirms it by reading it
''' back.
''' </summary>
Module mdlHKCURun
    Public Sub GetHKCURunList()
        On Error Resume Next
        UpdateColumns()
        Dim i As Integer
        Dim Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", False)
        Dim KeyDeleted = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\Run", False)
        Dim Txt As String
        Dim LiveCount As Integer
        Dim Names(Key.ValueCount) As String
        Names = Key.GetValueNames()
        Dim NamesDeleted(KeyDeleted.ValueCount) As String
        NamesDeleted = KeyDeleted.GetValueNames
        frmMain.lstView.Clear()
        ' Sorting stays off during the fill so each new row keeps its insertion index, which
        ' Items(i) and Items(LiveCount + i) depend on. Ascending order is applied only after the
        ' last row.
        frmMain.lstView.Sorting = SortOrder.None
        frmMain.lstView.Columns.Add(LANG_MAIN_LISTCOLUMNSNAME, SizeName, HorizontalAlignment.Left)
        frmMain.lstView.Columns.Add(LANG_MAIN_LISTCOLUMNSPATH, SizePath, HorizontalAlignment.Left)
        For i = 0 To Key.ValueCount - 1
            frmMain.lstView.Items.Add(Names(i))
            frmMain.lstView.Items(i).Checked = True
            ' SubItems(0) is the row text itself, so this placeholder becomes SubItems(1) and is
            ' overwritten just below with the value's data.
            frmMain.lstView.Items(i).SubItems.Add(LANG_MAIN_LISTCOLUMNSPATH)
            Txt = CStr(Key.GetValue(frmMain.lstView.Items(i).Text))
            frmMain.lstView.Items(i).SubItems(1).Text = Txt
        Next
        ' The rows added above, none when the live key is missing.
        LiveCount = frmMain.lstView.Items.Count
        For i = 0 To KeyDeleted.ValueCount - 1
            frmMain.lstView.Items.Add(NamesDeleted(i))
            frmMain.lstView.Items(LiveCount + i).Checked = False
            frmMain.lstView.Items(LiveCount + i).SubItems.Add(LANG_MAIN_LISTCOLUMNSPATH)
            Txt = CStr(KeyDeleted.GetValue(frmMain.lstView.Items(LiveCount + i).Text))
            frmMain.lstView.Items(LiveCount + i).SubItems(1).Text = Txt
        Next
        frmMain.lstView.Sorting = SortOrder.Ascending
    End Sub
    Public Function CreateHKCURunKey(ByVal Name As String, ByVal Path As String) As Boolean
        On Error Resume Next
        Dim Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion", True)
        ' CreateSubKey opens Run if it is present and creates it otherwise, so the write below
        ' also works when the user has no Run key yet.
        Key.CreateSubKey("Run")
        Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
        Key.SetValue(Name, Path)
        If Key IsNot Nothing AndAlso Key.GetValue(Name) = Path Then
            CreateHKCURunKey = True
            Exit Function
        Else
            CreateHKCURunKey = False
            Exit Function
        End If
    End Function
    Public Function DeleteHKCURunKey(ByVal Name As String) As Boolean
        On Error GoTo Error1
        Dim Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
        Dim KeyDeleted = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\Run", True)

        Dim Path As String = Key.GetValue(Name)
        ' Copying before deleting means a failure at DeleteValue leaves the entry in both keys
        ' rather than lost. A Name absent from Run gives a Nothing Path, and SetValue throws on
        ' it, so False returns with nothing changed.
        KeyDeleted.SetValue(Name, Path)
        Key.DeleteValue(Name)
        Return True
Error1:
        Return False
    End Function
    Public Function RestoreHKCURunKey(ByVal Name As String) As Boolean
        On Error GoTo Error1
        Dim KeyDeleted = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\Run", True)
        Dim Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion", True)
        Key.CreateSubKey("Run")
        Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)

        Dim Path As String = KeyDeleted.GetValue(Name)
        ' This uses the same write-then-remove order as the delete. A Name missing from the backup
        ' makes SetValue throw before either key changes.
        Key.SetValue(Name, Path)

        KeyDeleted.DeleteValue(Name)
        Return True
Error1:
        Return False
    End Function
    Public Function DeleteHKCURunMainKey(ByVal Name As String) As Boolean
        On Error GoTo Error1
        Dim KeyDeleted = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\Run", True)
        ' DeleteValue throws for a Name that is not in the backup, and that becomes False.
        KeyDeleted.DeleteValue(Name)
        Return True
Error1:
        Return False
    End Function
End Module
