''' <summary>
''' Shows and changes the machine-wide RunOnce startup values, with disabled entries parked in a
''' backup key under the program's Deleted\Registry\RunOnce path. GetHKLMRunOnceList lists live
''' values as checked rows and parked values as unchecked rows in frmMain.lstView. The delete and
''' restore functions shift one value between RunOnce and the backup, and DeleteHKLMRunOnceMainKey
''' erases a parked value. CreateHKLMRunOnceKey stores a new live value and verifies it. Write
''' access to this hive normally needs administrator rights, and Windows clears RunOnce values after
''' running them.
''' </summary>
Module mdlHKLMRunOnce
    Public Sub GetHKLMRunOnceList()
        On Error Resume Next
        UpdateColumns()
        Dim i As Integer
        Dim Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce", False)
        Dim KeyDeleted = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\RunOnce", False)
        Dim Txt As String
        Dim LiveCount As Integer
        Dim Names(Key.ValueCount) As String
        Names = Key.GetValueNames()
        Dim NamesDeleted(KeyDeleted.ValueCount) As String
        NamesDeleted = KeyDeleted.GetValueNames
        frmMain.lstView.Clear()
        ' With sorting off, each row stays at the index it was added at, which the indexed writes
        ' below need. Ascending order is set only once every row is in.
        frmMain.lstView.Sorting = SortOrder.None
        frmMain.lstView.Columns.Add(LANG_MAIN_LISTCOLUMNSNAME, SizeName, HorizontalAlignment.Left)
        frmMain.lstView.Columns.Add(LANG_MAIN_LISTCOLUMNSPATH, SizePath, HorizontalAlignment.Left)
        For i = 0 To Key.ValueCount - 1
            frmMain.lstView.Items.Add(Names(i))
            frmMain.lstView.Items(i).Checked = True
            ' SubItems(0) is the row's own text, so this added subitem is SubItems(1), the path
            ' column, whose text is set next.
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
    Public Function CreateHKLMRunOnceKey(ByVal Name As String, ByVal Path As String) As Boolean
        On Error Resume Next
        Dim Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion", True)
        ' CreateSubKey makes RunOnce only if it is missing and otherwise just opens it, so the
        ' reopen below finds a key.
        Key.CreateSubKey("RunOnce")
        Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce", True)
        Key.SetValue(Name, Path)
        ' Only a read-back equal to Path gives True. When no key was opened, the IsNot Nothing
        ' test stops evaluation before GetValue.
        If Key IsNot Nothing AndAlso Key.GetValue(Name) = Path Then
            CreateHKLMRunOnceKey = True
            Exit Function
        Else
            CreateHKLMRunOnceKey = False
            Exit Function
        End If
    End Function
    Public Function DeleteHKLMRunOnceKey(ByVal Name As String) As Boolean
        On Error GoTo Error1
        Dim Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce", True)
        ' OpenSubKey does not create the backup key, so if it is absent KeyDeleted is Nothing and
        ' the first call on it jumps to Error1.
        Dim KeyDeleted = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\RunOnce", True)

        ' When Name is not in RunOnce, Path is Nothing and SetValue throws, so False comes back
        ' with neither key changed.
        Dim Path As String = Key.GetValue(Name)
        ' The backup copy is written before the deletion from RunOnce, so a failure in between
        ' duplicates the entry rather than losing it. VB treats the Nothing from a deleted value as
        ' equal to "". A non-empty read-back falls through to Error1 and returns False.
        KeyDeleted.SetValue(Name, Path)
        Key.DeleteValue(Name)
        If Key.GetValue(Name) <> "" Then
        Else
            Return True
        End If
Error1:
        Return False
    End Function
    Public Function RestoreHKLMRunOnceKey(ByVal Name As String) As Boolean
        On Error GoTo Error1
        Dim KeyDeleted = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\RunOnce", True)
        Dim Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion", True)
        Key.CreateSubKey("RunOnce")
        Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce", True)

        Dim Path As String = KeyDeleted.GetValue(Name)
        ' The value reaches RunOnce before it is removed from the backup, so a failure in between
        ' duplicates it instead of losing it. A Name missing from the backup makes SetValue throw
        ' first.
        Key.SetValue(Name, Path)

        KeyDeleted.DeleteValue(Name)
        Return True
Error1:
        Return False
    End Function
    Public Function DeleteHKLMRunOnceMainKey(ByVal Name As String) As Boolean
        On Error GoTo Error1
        Dim KeyDeleted = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\RunOnce", True)
        ' DeleteValue throws when Name is absent from the backup, and that is turned into False.
        KeyDeleted.DeleteValue(Name)
        Return True
Error1:
        Return False
    End Function
End Module
