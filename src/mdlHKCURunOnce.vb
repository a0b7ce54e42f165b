''' <summary>
''' Manages the current user's RunOnce startup values alongside a backup key under the program's
''' Deleted\Registry\RunOnce path, which holds disabled entries. The list routine shows live values
''' checked and backed-up values unchecked in frmMain.lstView. The delete and restore routines move
''' a single value from one key to the other, writing the target before clearing the source.
''' DeleteHKCURunOnceMainKey removes a backed-up value permanently, and CreateHKCURunOnceKey writes
''' a new live value and verifies it by reading it back. Windows removes RunOnce values once they
''' have run, so live rows can vanish between refreshes.
''' </summary>
Module mdlHKCURunOnce
    Public Sub GetHKCURunOnceList()
        On Error Resume Next
        UpdateColumns()
        Dim i As Integer
        Dim Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce", False)
        Dim KeyDeleted = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\RunOnce", False)
        Dim Txt As String
        Dim LiveCount As Integer
        Dim Names(Key.ValueCount) As String
        Names = Key.GetValueNames()
        Dim NamesDeleted(KeyDeleted.ValueCount) As String
        NamesDeleted = KeyDeleted.GetValueNames
        ' Clear removes the columns as well as the items, which is why both columns are added
        ' again right after it.
        frmMain.lstView.Clear()
        ' Rows must stay in insertion order while being added, because each one is addressed by
        ' index straight after Add. Sorting is switched back on at the end.
        frmMain.lstView.Sorting = SortOrder.None
        frmMain.lstView.Columns.Add(LANG_MAIN_LISTCOLUMNSNAME, SizeName, HorizontalAlignment.Left)
        frmMain.lstView.Columns.Add(LANG_MAIN_LISTCOLUMNSPATH, SizePath, HorizontalAlignment.Left)
        For i = 0 To Key.ValueCount - 1
            frmMain.lstView.Items.Add(Names(i))
            ' A checked row marks a live RunOnce value, while the backed-up rows added below get
            ' False.
            frmMain.lstView.Items(i).Checked = True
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
    Public Function CreateHKCURunOnceKey(ByVal Name As String, ByVal Path As String) As Boolean
        On Error Resume Next
        Dim Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion", True)
        ' Makes sure RunOnce exists before it is reopened for writing. CreateSubKey leaves an
        ' existing key as it is.
        Key.CreateSubKey("RunOnce")
        Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce", True)
        Key.SetValue(Name, Path)
        ' The read-back must equal Path for True. A Nothing key fails the first test, so GetValue
        ' is never called on it.
        If Key IsNot Nothing AndAlso Key.GetValue(Name) = Path Then
            CreateHKCURunOnceKey = True
            Exit Function
        Else
            CreateHKCURunOnceKey = False
            Exit Function
        End If
    End Function
    Public Function DeleteHKCURunOnceKey(ByVal Name As String) As Boolean
        On Error GoTo Error1
        Dim Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce", True)
        Dim KeyDeleted = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\RunOnce", True)

        Dim Path As String = Key.GetValue(Name)
        ' The copy comes before DeleteValue so the entry survives a failure there. If Name is not
        ' in RunOnce, Path is Nothing and SetValue throws, returning False before either key is
        ' touched.
        KeyDeleted.SetValue(Name, Path)
        Key.DeleteValue(Name)
        Return True
Error1:
        Return False
    End Function
    Public Function RestoreHKCURunOnceKey(ByVal Name As String) As Boolean
        On Error GoTo Error1
        Dim KeyDeleted = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\RunOnce", True)
        Dim Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion", True)
        Key.CreateSubKey("RunOnce")
        Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce", True)

        Dim Path As String = KeyDeleted.GetValue(Name)
        ' If the backup lacks Name, SetValue throws on the Nothing Path and nothing is moved.
        ' Otherwise the value lands in RunOnce before it leaves the backup.
        Key.SetValue(Name, Path)

        KeyDeleted.DeleteValue(Name)
        Return True
Error1:
        Return False
    End Function
    Public Function DeleteHKCURunOnceMainKey(ByVal Name As String) As Boolean
        On Error GoTo Error1
        Dim KeyDeleted = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\RunOnce", True)
        ' An absent Name makes DeleteValue throw, which is reported as False.
        KeyDeleted.DeleteValue(Name)
        Return True
Error1:
        Return False
    End Function
End Module
