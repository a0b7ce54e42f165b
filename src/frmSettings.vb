''' <summary>
''' Saves the settings form's choices when OK is clicked. Each control's state is written as a
''' string value under the program's key in HKEY_CURRENT_USER: check boxes as "Yes" or "No", and
''' numeric up-down values as their decimal text. When blnHKLMRight is True, the icon check box also
''' adds or removes a CLSID entry under HKEY_CLASSES_ROOT and a matching Control Panel namespace key
''' under HKEY_LOCAL_MACHINE. After all writes, LoadSettings runs, frmMain.MainResize is called with
''' the same sender and e, and the form closes.
''' </summary>
Public Class frmSettings

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' A failing statement is skipped and the next one runs. For example, if the key cannot be
        ' opened, RegistryKey stays Nothing, each SetValue fails and is passed over, and the
        ' method still reaches Close.
        On Error Resume Next
        Dim RegistryKey As Microsoft.Win32.RegistryKey
        ' True opens the key for writing. The key is only opened here, not created.
        RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey ( _
            "SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List", True)
        RegistryKey.SetValue("Language", cmbLanguage.Text)

        ' The Boolean Checked is mapped to "Yes" or "No", and this pattern repeats for each check
        ' box below.
        Select Case chkGridShow.Checked
            Case False
                RegistryKey.SetValue("ShowGrid", "No")
            Case True
                RegistryKey.SetValue("ShowGrid", "Yes")
        End Select

        RegistryKey.SetValue("Menu", cmbMenuStyle.Text)
        ' A width of 16 is saved as the string "16", not as a DWord.
        RegistryKey.SetValue("MenuIconSizeWidth", nupMenuIconWidth.Value.ToString())
        RegistryKey.SetValue("MenuIconSizeHeight", nupMenuIconHeight.Value.ToString())
        Select Case chkMenuImage.Checked
            Case False
                RegistryKey.SetValue("MenuShowImage", "No")
            Case True
                RegistryKey.SetValue("MenuShowImage", "Yes")
        End Select
        Select Case chkMemory.Checked
            Case False
                RegistryKey.SetValue("Memory", "No")
            Case True
                RegistryKey.SetValue("Memory", "Yes")
        End Select
        Select Case chkAdminCheck.Checked
            Case False
                RegistryKey.SetValue("AdminCheck", "No")
            Case True
                RegistryKey.SetValue("AdminCheck", "Yes")
        End Select
        Select Case chkButtonImage.Checked
            Case False
                RegistryKey.SetValue("ButtonShowImage", "No")
            Case True
                RegistryKey.SetValue("ButtonShowImage", "Yes")
        End Select
        RegistryKey.SetValue("ButtonImageSizeWidth", nupButtonImageWidth.Value.ToString())
        RegistryKey.SetValue("ButtonImageSizeHeight", nupButtonImageHeight.Value.ToString())
        RegistryKey.SetValue("ButtonHeight", nupButton.Value.ToString())
        Select Case chkAutoResize.Checked
            Case False
                RegistryKey.SetValue("ButtonStretch", "No")
            Case True
                RegistryKey.SetValue("ButtonStretch", "Yes")
        End Select

        ' The steps below write under HKEY_CLASSES_ROOT and HKEY_LOCAL_MACHINE, so without
        ' blnHKLMRight only the per-user values above are saved.
        If blnHKLMRight = True Then
            Select Case chkIconCPL.Checked
                Case False
                    ' The whole CLSID subtree is removed first, then the namespace entry. If
                    ' either is absent, the error is skipped.
                    RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("CLSID", True)
                    RegistryKey.DeleteSubKeyTree("{D59F86C0-4FE2-4da8-B988-C967557F4A25}")
                    RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\ControlPanel\NameSpace", True)
                    RegistryKey.DeleteSubKey("{D59F86C0-4FE2-4da8-B988-C967557F4A25}")

                ' Each step creates a subkey and then reopens it by full path for writing. This
                ' builds CLSID\{guid} with DefaultIcon, Shell\Open\Command and ShellFolder.
                Case True ' Add Icon form CPL
                    RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("CLSID", True)
                    RegistryKey.CreateSubKey("{D59F86C0-4FE2-4da8-B988-C967557F4A25}")

                    RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{D59F86C0-4FE2-4da8-B988-C967557F4A25}", True)
                    RegistryKey.SetValue(vbNullChar, "StartUp List")
                    RegistryKey.SetValue("InfoTip", "StartUp List")
                    RegistryKey.SetValue("{305CA226-D286-468e-B848-2B2E8E697B74} 2", 5, Microsoft.Win32.RegistryValueKind.DWord)
                    RegistryKey.CreateSubKey("DefaultIcon")

                    RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{D59F86C0-4FE2-4da8-B988-C967557F4A25}\DefaultIcon", True)
                    ' For a program folder C:\Apps and assembly name Foo, this gives
                    ' C:\Apps\Foo.exe,0.
                    RegistryKey.SetValue(vbNullChar, My.Application.Info.DirectoryPath & "\" & _
                                         My.Application.Info.AssemblyName & ".exe,0")

                    RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{D59F86C0-4FE2-4da8-B988-C967557F4A25}", True)
                    RegistryKey.CreateSubKey("Shell")

                    RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{D59F86C0-4FE2-4da8-B988-C967557F4A25}\Shell", True)
                    RegistryKey.CreateSubKey("Open")

                    RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{D59F86C0-4FE2-4da8-B988-C967557F4A25}\Shell\Open", True)
                    RegistryKey.CreateSubKey("Command")

                    RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{D59F86C0-4FE2-4da8-B988-C967557F4A25}\Shell\Open\Command", True)
                    ' The same path as the icon without ",0", so C:\Apps\Foo.exe in that example.
                    RegistryKey.SetValue(vbNullChar, My.Application.Info.DirectoryPath & "\" & _
                                         My.Application.Info.AssemblyName & ".exe")

                    RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{D59F86C0-4FE2-4da8-B988-C967557F4A25}", True)
                    RegistryKey.CreateSubKey("ShellFolder")

                    RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{D59F86C0-4FE2-4da8-B988-C967557F4A25}\ShellFolder", True)
                    RegistryKey.SetValue("Attributes", &H48, Microsoft.Win32.RegistryValueKind.DWord)


                    RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\ControlPanel\NameSpace", True)
                    ' The same GUID is registered under the Control Panel namespace, and its
                    ' vbNullChar value is then set to the display text.
                    RegistryKey.CreateSubKey("{D59F86C0-4FE2-4da8-B988-C967557F4A25}")

                    RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\ControlPanel\NameSpace\{D59F86C0-4FE2-4da8-B988-C967557F4A25}", True)
                    RegistryKey.SetValue(vbNullChar, "StartUp List")

            End Select
        End If

        LoadSettings()
        frmMain.MainResize(sender, e)
        Close()
    End Sub

End Class
