Imports System.Diagnostics
Imports System.IO

Public Class StartTests
    <Fact>
    Public Sub FirstStartImportsTheDefaultsAndRestarts()
        ' A fresh HOME per run gives the started program an empty registry: Mono keeps the user
        ' hive under HOME and the machine hive at MONO_REGISTRY_PATH.
        Dim Home = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Dim Exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "StartUpList.exe")
        ' The program runs under mono without the shell, so the environment variables set below
        ' reach it.
        Dim Info As New ProcessStartInfo("mono", """" & Exe & """") With {.UseShellExecute = False}
        Info.EnvironmentVariables("HOME") = Home
        Info.EnvironmentVariables("MONO_REGISTRY_PATH") = Path.Combine(Home, "machine")
        Dim First = Process.Start(Info)
        ' The first process must exit within 60 seconds, because on a first start it is expected
        ' to launch a second copy of itself.
        Assert.True(First.WaitForExit(60000))

        Dim Values = Path.Combine(Home, ".mono/registry/CurrentUser/software/© ivanov pyotr sergeevich/startup list/values.xml")
        Dim Restarted As Process = Nothing
        ' Up to 300 polls of 100 ms, about 30 seconds, look for another process whose command line
        ' names the same executable and whose environment holds this HOME. Reading /proc can throw
        ' for a process that ends or can't be read, so such a process is skipped.
        For Wait As Integer = 1 To 300
            For Each Running In Process.GetProcesses()
                Try
                    If Running.Id <> First.Id AndAlso File.ReadAllText("/proc/" & Running.Id & "/cmdline").Contains(Exe) AndAlso File.ReadAllText("/proc/" & Running.Id & "/environ").Contains(Home) Then Restarted = Running
                Catch
                End Try
            Next
            ' Polling stops only once the restarted copy is seen and the user values file exists.
            If Restarted IsNot Nothing AndAlso File.Exists(Values) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.NotNull(Restarted)
        Restarted.Kill()
        ' Mono stores registry values as XML. The imported settings must hold Build as the string
        ' 3, the build that CheckUser accepts.
        Assert.Matches("name=""Build""\s+type=""string"">3<", File.ReadAllText(Values))
    End Sub

    <Fact>
    Public Sub LaterStartLoadsTheLanguageTheRememberedListAndTheButtonImages()
        ' Seed makes HKCURun the remembered list, so the window opens on the current user's Run
        ' key, which holds one entry.
        Seed("HKCURun")
        Values(Registry.CurrentUser, CurrentVersion & "\Run", "Editor", "/usr/bin/editor /min")
        Dim Main = StartMain()
        ' English labels show that the language file was read during Load.
        Assert.Equal("System Registry", Main.lblRegistry.Text)
        Assert.Equal("StartUp Folder", Main.lblStartUp.Text)
        Assert.Equal("Send To", Main.mnuSendTo.Text)
        Assert.Equal(List.HKCURun, StartUp)
        ' The link of the remembered list is marked as visited.
        Assert.True(Main.lblRegistryUserRun.LinkVisited)
        Assert.Equal("Editor", Main.lstView.Items(0).Text)
        Assert.Equal("/usr/bin/editor /min", Main.lstView.Items(0).SubItems(1).Text)
        ' An entry in the Run key shows as a checked, enabled row.
        Assert.True(Main.lstView.Items(0).Checked)

        ' Selecting a row runs the window's timer. Six images are expected in its list.
        SelectRow(Main, "Editor")
        Assert.Equal(6, Main.ImageList.Images.Count)
        Dim Canvas As New Drawing.Bitmap(200, 50)
        ' Each button must draw from the window's shared ImageList. Drawing each one into a bitmap
        ' checks that its image renders without throwing.
        For Each Button As Button In {Main.btnNew, Main.btnEdit, Main.btnRun, Main.btnRefresh, Main.btnRemove}
            Assert.Same(Main.ImageList, Button.ImageList)
            Button.DrawToBitmap(Canvas, New Drawing.Rectangle(0, 0, 200, 50))
        Next
    End Sub
End Class
