''' <summary>
''' Moves an entry, given by a name and a command-line path, between the nine locations of the List
''' enum, and offers string helpers for command lines. SendTo runs the move in three stages: remove
''' the entry from Input, write it to Output, then reload Output's list and mark its link label on
''' frmMain as visited. Any failed stage jumps to a rollback that removes the Output entry, writes
''' Input again and reloads Input's list instead. SendTo writes the shared fields StartUp and
''' blnLoading on both paths. GetCommandLineFileName and GetCommandLineAttributes split one command
''' line into file and arguments, after ConvertCommandLine has removed its quotes.
''' </summary>
Module mdlOther
    Public strPath As String, strName As String
    Public blnHKLMRight As Boolean
    ''' <summary>
    ''' Set by SendTo to the location whose list it reloaded last: Output after a successful move,
    ''' Input after a rollback.
    ''' </summary>
    Public StartUp As List
    ''' <summary>
    ''' Every Select Case in SendTo handles all nine values, mapping each one to its own Delete,
    ''' Create and Get routines and to exactly one link label on frmMain.
    ''' </summary>
    Public Enum List
        HKLMRun
        HKLMRunOnce
        HKLMRunOnceEx
        HKLMRunServices
        HKLMRunServicesOnce
        HKCURun
        HKCURunOnce
        StartUpUser
        StartUpAll
    End Enum
    ''' <summary>
    ''' SendTo sets blnLoading to True before it changes anything and sets it back to False only at
    ''' its two exits.
    ''' </summary>
    Public blnLoading As Boolean, blnStartUpAllRight As Boolean
    ''' <summary>
    ''' Returns True when Dir finds a match for fileName. Any error during the check is reported as
    ''' the file not existing.
    ''' </summary>
    Public Function FileExist(ByVal fileName As String) As Boolean
        On Error Resume Next
        ' Dir returns the matching name, so any result other than no characters counts as found.
        FileExist = Not (Dir(fileName) = "")
        ' When Dir raises, Resume Next has already skipped the assignment above. This line still
        ' forces False, so a malformed or unreadable path reads as missing.
        If Err.Number Then FileExist = False
    End Function
    ''' <summary>
    ''' Removes every double quote from CommandLine. For example, "C:\Program Files\app.exe" /min
    ''' becomes C:\Program Files\app.exe /min.
    ''' </summary>
    Public Function ConvertCommandLine(ByVal CommandLine As String) As String
        Dim pos As Integer
        On Error Resume Next
        ' Each pass removes one quote, so a line with n quotes takes n passes, plus one final pass
        ' that finds none.
        Do
            ' The search restarts at 1 each time, so a quote that moves into the place of the one
            ' just removed is still found.
            pos = InStr(1, CommandLine, Chr(34), vbTextCompare)
            ' Joins the text before and after the quote at pos. Once no quote is left, pos is 0
            ' and Left gets a length of -1, which raises. Resume Next skips this assignment, so
            ' the string stays as it is, and the loop test on pos then ends the loop.
            CommandLine = Left(CommandLine, pos - 1) & _
            Right(CommandLine, Len(CommandLine) - pos)
        Loop While pos
        ConvertCommandLine = CommandLine
    End Function
    ''' <summary>
    ''' Returns the executable part of a command line: everything up to the first dot whose three
    ''' characters end the line or are followed by a space, plus those three. Quotes are stripped
    ''' first.
    ''' </summary>
    Public Function GetCommandLineFileName(ByVal CommandLine As String) As String
        ' A value of 0 in intPosPoint means no qualifying dot has been seen yet. The test below
        ' requires it to still be 0, which is how later dots are passed over.
        Dim intPosPoint As Integer, i As Integer
        On Error Resume Next
        CommandLine = ConvertCommandLine(CommandLine)
        ' The first pass calls Mid with a start of 0, which raises; Resume Next skips that If, so
        ' the scan really begins at 1. Mid beyond the end yields no characters, so Trim of it is
        ' blank, and a dot exactly three characters from the end qualifies.
        For i = 0 To Len(CommandLine)
            ' Only the first such dot counts, so a dot in a folder name or in the arguments, as in
            ' C:\Tools\app.exe /config my.cfg, does not move the cut.
            If Mid(CommandLine, i, 1) = "." And intPosPoint = 0 And Trim(Mid(CommandLine, i + 4, 1)) = "" Then intPosPoint = i
        Next
        ' With no such dot the cut point is past the end, and Left returns the whole line as the
        ' file name.
        If intPosPoint = 0 Then intPosPoint = Len(CommandLine)
        ' Exactly three characters after the dot are kept. For C:\Tools\app.exe /min the dot is
        ' at 13, and Left(..., 16) gives C:\Tools\app.exe.
        GetCommandLineFileName = Left(CommandLine, intPosPoint + 3)
    End Function
    ''' <summary>
    ''' Returns what follows the file name: the quote-free line minus as many leading characters as
    ''' GetCommandLineFileName returned. For C:\Tools\app.exe /min that is 21 minus 16, so Right
    ''' keeps " /min", leading space included. When the whole line counts as the file name, the
    ''' count is 0 and the result has no characters.
    ''' </summary>
    Public Function GetCommandLineAttributes(ByVal CommandLine As String) As String
        On Error Resume Next
        CommandLine = ConvertCommandLine(CommandLine)
        ' GetCommandLineFileName strips quotes again, which changes nothing because they are
        ' already gone, so both lengths measure the same string.
        GetCommandLineAttributes = Right(CommandLine, Len(CommandLine) - Len(GetCommandLineFileName(CommandLine)))
    End Function
    ''' <summary>
    ''' Moves the entry Name, whose command line is Path, from location Input to location Output and
    ''' returns True. If any Delete or Create step reports False, it runs the rollback at Finish and
    ''' returns False.
    ''' </summary>
    Public Function SendTo(ByVal Input As List, _
                           ByVal Output As List, _
                           ByVal Name As String, _
                           ByVal Path As String) As Boolean
        blnLoading = True
        ' blnCreating stays False while the Input entry is being removed. Finish reads it to tell
        ' a failed removal apart from a failed write.
        Dim blnCreating As Boolean
        ' Removal from Input comes first. Only a True result from the Delete...Key routine leads
        ' on to its Delete...MainKey routine. A False result jumps to Finish before anything is
        ' written to Output.
        Select Case Input
            Case List.HKCURun
                If DeleteHKCURunKey(Name) = True Then
                    DeleteHKCURunMainKey(Name)
                Else
                    GoTo Finish
                End If
            Case List.HKCURunOnce
                If DeleteHKCURunOnceKey(Name) = True Then
                    DeleteHKCURunOnceMainKey(Name)
                Else
                    GoTo Finish
                End If
            Case List.HKLMRun
                If DeleteHKLMRunKey(Name) = True Then
                    DeleteHKLMRunMainKey(Name)
                Else
                    GoTo Finish
                End If
            Case List.HKLMRunOnce
                If DeleteHKLMRunOnceKey(Name) = True Then
                    DeleteHKLMRunOnceMainKey(Name)
                Else
                    GoTo Finish
                End If
            Case List.HKLMRunOnceEx
                If DeleteHKLMRunOnceExKey(Name) = True Then
                    DeleteHKLMRunOnceExMainKey(Name)
                Else
                    GoTo Finish
                End If
            Case List.HKLMRunServices
                If DeleteHKLMRunServicesKey(Name) = True Then
                    DeleteHKLMRunServicesMainKey(Name)
                Else
                    GoTo Finish
                End If
            Case List.HKLMRunServicesOnce
                If DeleteHKLMRunServicesOnceKey(Name) = True Then
                    DeleteHKLMRunServicesOnceMainKey(Name)
                Else
                    GoTo Finish
                End If
            ' The two folder locations are the only Input cases whose Delete...Key call also takes
            ' Path.
            Case List.StartUpAll
                If DeleteStartUpAllKey(Name, Path) = True Then
                    DeleteStartUpAllMainKey(Name)
                Else
                    GoTo Finish
                End If
            Case List.StartUpUser
                If DeleteStartUpUserKey(Name, Path) = True Then
                    DeleteStartUpUserMainKey(Name)
                Else
                    GoTo Finish
                End If
        End Select
        ' Set only after the Input entry has been removed, so a failure from here on makes Finish
        ' remove the Output entry as well.
        blnCreating = True
        ' Writes Name and Path to Output. A False result sends control to Finish. On success no
        ' Delete...MainKey routine runs for Output.
        Select Case Output
            Case List.HKCURun
                If CreateHKCURunKey(Name, Path) = False Then GoTo Finish
            Case List.HKCURunOnce
                If CreateHKCURunOnceKey(Name, Path) = False Then GoTo Finish
            Case List.HKLMRun
                If CreateHKLMRunKey(Name, Path) = False Then GoTo Finish
            Case List.HKLMRunOnce
                If CreateHKLMRunOnceKey(Name, Path) = False Then GoTo Finish
            Case List.HKLMRunOnceEx
                If CreateHKLMRunOnceExKey(Name, Path) = False Then GoTo Finish
            Case List.HKLMRunServices
                If CreateHKLMRunServicesKey(Name, Path) = False Then GoTo Finish
            Case List.HKLMRunServicesOnce
                If CreateHKLMRunServicesOnceKey(Name, Path) = False Then GoTo Finish
            Case List.StartUpAll
                If CreateStartUpAllKey(Name, Path) = False Then GoTo Finish
            Case List.StartUpUser
                If CreateStartUpUserKey(Name, Path) = False Then GoTo Finish
        End Select
        ' After a successful move, reloads Output's list, records Output in StartUp, and marks
        ' only Output's link label as visited while clearing the other eight. For example, Output
        ' = HKLMRunOnce marks lblRegistryAllRunOnce, and StartUpUser marks lblStartupUser.
        Select Case Output
            Case List.HKCURun
                GetHKCURunList()
                StartUp = List.HKCURun
                frmMain.lblRegistryAllRun.LinkVisited = False
                frmMain.lblRegistryAllRunOnce.LinkVisited = False
                frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                frmMain.lblRegistryAllRunServices.LinkVisited = False
                frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                frmMain.lblRegistryUserRun.LinkVisited = True
                frmMain.lblRegistryUserRunOnce.LinkVisited = False
                frmMain.lblStartupUser.LinkVisited = False
                frmMain.lblStartUpAll.LinkVisited = False
            Case List.HKCURunOnce
                GetHKCURunOnceList()
                StartUp = List.HKCURunOnce
                frmMain.lblRegistryAllRun.LinkVisited = False
                frmMain.lblRegistryAllRunOnce.LinkVisited = False
                frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                frmMain.lblRegistryAllRunServices.LinkVisited = False
                frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                frmMain.lblRegistryUserRun.LinkVisited = False
                frmMain.lblRegistryUserRunOnce.LinkVisited = True
                frmMain.lblStartupUser.LinkVisited = False
                frmMain.lblStartUpAll.LinkVisited = False
            Case List.HKLMRun
                GetHKLMRunList()
                StartUp = List.HKLMRun
                frmMain.lblRegistryAllRun.LinkVisited = True
                frmMain.lblRegistryAllRunOnce.LinkVisited = False
                frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                frmMain.lblRegistryAllRunServices.LinkVisited = False
                frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                frmMain.lblRegistryUserRun.LinkVisited = False
                frmMain.lblRegistryUserRunOnce.LinkVisited = False
                frmMain.lblStartupUser.LinkVisited = False
                frmMain.lblStartUpAll.LinkVisited = False
            Case List.HKLMRunOnce
                GetHKLMRunOnceList()
                StartUp = List.HKLMRunOnce
                frmMain.lblRegistryAllRun.LinkVisited = False
                frmMain.lblRegistryAllRunOnce.LinkVisited = True
                frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                frmMain.lblRegistryAllRunServices.LinkVisited = False
                frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                frmMain.lblRegistryUserRun.LinkVisited = False
                frmMain.lblRegistryUserRunOnce.LinkVisited = False
                frmMain.lblStartupUser.LinkVisited = False
                frmMain.lblStartUpAll.LinkVisited = False
            Case List.HKLMRunOnceEx
                GetHKLMRunOnceExList()
                StartUp = List.HKLMRunOnceEx
                frmMain.lblRegistryAllRun.LinkVisited = False
                frmMain.lblRegistryAllRunOnce.LinkVisited = False
                frmMain.lblRegistryAllRunOnceEx.LinkVisited = True
                frmMain.lblRegistryAllRunServices.LinkVisited = False
                frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                frmMain.lblRegistryUserRun.LinkVisited = False
                frmMain.lblRegistryUserRunOnce.LinkVisited = False
                frmMain.lblStartupUser.LinkVisited = False
                frmMain.lblStartUpAll.LinkVisited = False
            Case List.HKLMRunServices
                GetHKLMRunServicesList()
                StartUp = List.HKLMRunServices
                frmMain.lblRegistryAllRun.LinkVisited = False
                frmMain.lblRegistryAllRunOnce.LinkVisited = False
                frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                frmMain.lblRegistryAllRunServices.LinkVisited = True
                frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                frmMain.lblRegistryUserRun.LinkVisited = False
                frmMain.lblRegistryUserRunOnce.LinkVisited = False
                frmMain.lblStartupUser.LinkVisited = False
                frmMain.lblStartUpAll.LinkVisited = False
            Case List.HKLMRunServicesOnce
                GetHKLMRunServicesOnceList()
                StartUp = List.HKLMRunServicesOnce
                frmMain.lblRegistryAllRun.LinkVisited = False
                frmMain.lblRegistryAllRunOnce.LinkVisited = False
                frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                frmMain.lblRegistryAllRunServices.LinkVisited = False
                frmMain.lblRegistryAllRunServicesOnce.LinkVisited = True
                frmMain.lblRegistryUserRun.LinkVisited = False
                frmMain.lblRegistryUserRunOnce.LinkVisited = False
                frmMain.lblStartupUser.LinkVisited = False
                frmMain.lblStartUpAll.LinkVisited = False
            Case List.StartUpAll
                GetStartUpAllList()
                StartUp = List.StartUpAll
                frmMain.lblRegistryAllRun.LinkVisited = False
                frmMain.lblRegistryAllRunOnce.LinkVisited = False
                frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                frmMain.lblRegistryAllRunServices.LinkVisited = False
                frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                frmMain.lblRegistryUserRun.LinkVisited = False
                frmMain.lblRegistryUserRunOnce.LinkVisited = False
                frmMain.lblStartupUser.LinkVisited = False
                frmMain.lblStartUpAll.LinkVisited = True
            Case List.StartUpUser
                GetStartUpUserList()
                StartUp = List.StartUpUser
                frmMain.lblRegistryAllRun.LinkVisited = False
                frmMain.lblRegistryAllRunOnce.LinkVisited = False
                frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                frmMain.lblRegistryAllRunServices.LinkVisited = False
                frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                frmMain.lblRegistryUserRun.LinkVisited = False
                frmMain.lblRegistryUserRunOnce.LinkVisited = False
                frmMain.lblStartupUser.LinkVisited = True
                frmMain.lblStartUpAll.LinkVisited = False
        End Select
        ' Each exit resets blnLoading only after the list and the labels have been updated.
        blnLoading = False
        SendTo = True
        Exit Function

' This is the rollback path, reached only through GoTo when a Delete or Create step returns False.
Finish:
        ' From here on, errors in the undo calls are ignored, so each later step still runs.
        On Error Resume Next
        blnLoading = True
        ' Removes whatever may have been written to Output for this name. Nothing was written
        ' there when the delete from Input failed, so an entry of that name already in Output is
        ' left alone.
        If Not blnCreating Then GoTo RestoreInput
        ' Unlike the removal from Input, both Delete calls for Output run here, and their results
        ' are ignored.
        Select Case Output
            Case List.HKCURun
                DeleteHKCURunKey(Name)
                DeleteHKCURunMainKey(Name)
            Case List.HKCURunOnce
                DeleteHKCURunOnceKey(Name)
                DeleteHKCURunOnceMainKey(Name)
            Case List.HKLMRun
                DeleteHKLMRunKey(Name)
                DeleteHKLMRunMainKey(Name)
            Case List.HKLMRunOnce
                DeleteHKLMRunOnceKey(Name)
                DeleteHKLMRunOnceMainKey(Name)
            Case List.HKLMRunOnceEx
                DeleteHKLMRunOnceExKey(Name)
                DeleteHKLMRunOnceExMainKey(Name)
            Case List.HKLMRunServices
                DeleteHKLMRunServicesKey(Name)
                DeleteHKLMRunServicesMainKey(Name)
            Case List.HKLMRunServicesOnce
                DeleteHKLMRunServicesOnceKey(Name)
                DeleteHKLMRunServicesOnceMainKey(Name)
            Case List.StartUpAll
                DeleteStartUpAllKey(Name, Path)
                DeleteStartUpAllMainKey(Name)
            Case List.StartUpUser
                DeleteStartUpUserKey(Name, Path)
                DeleteStartUpUserMainKey(Name)
        End Select
' Reached on every failure, including when removal from Input returned False. Create...Key is
' called again for Input with Name and Path, followed by Input's Delete...MainKey routine, and
' neither result is checked.
RestoreInput:
        Select Case Input
            Case List.HKCURun
                CreateHKCURunKey(Name, Path)
                DeleteHKCURunMainKey(Name)
            Case List.HKCURunOnce
                CreateHKCURunOnceKey(Name, Path)
                DeleteHKCURunOnceMainKey(Name)
            Case List.HKLMRun
                CreateHKLMRunKey(Name, Path)
                DeleteHKLMRunMainKey(Name)
            Case List.HKLMRunOnce
                CreateHKLMRunOnceKey(Name, Path)
                DeleteHKLMRunOnceMainKey(Name)
            Case List.HKLMRunOnceEx
                CreateHKLMRunOnceExKey(Name, Path)
                DeleteHKLMRunOnceExMainKey(Name)
            Case List.HKLMRunServices
                CreateHKLMRunServicesKey(Name, Path)
                DeleteHKLMRunServicesMainKey(Name)
            Case List.HKLMRunServicesOnce
                CreateHKLMRunServicesOnceKey(Name, Path)
                DeleteHKLMRunServicesOnceMainKey(Name)
            Case List.StartUpAll
                CreateStartUpAllKey(Name, Path)
                DeleteStartUpAllMainKey(Name)
            Case List.StartUpUser
                CreateStartUpUserKey(Name, Path)
                DeleteStartUpUserMainKey(Name)
        End Select
        ' Shows Input again instead of Output. It reloads Input's list, sets StartUp to Input and
        ' marks Input's link label, using the same label mapping as the success path.
        Select Case Input
            Case List.HKCURun
                GetHKCURunList()
                StartUp = List.HKCURun
                frmMain.lblRegistryAllRun.LinkVisited = False
                frmMain.lblRegistryAllRunOnce.LinkVisited = False
                frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                frmMain.lblRegistryAllRunServices.LinkVisited = False
                frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                frmMain.lblRegistryUserRun.LinkVisited = True
                frmMain.lblRegistryUserRunOnce.LinkVisited = False
                frmMain.lblStartupUser.LinkVisited = False
                frmMain.lblStartUpAll.LinkVisited = False
            Case List.HKCURunOnce
                GetHKCURunOnceList()
                StartUp = List.HKCURunOnce
                frmMain.lblRegistryAllRun.LinkVisited = False
                frmMain.lblRegistryAllRunOnce.LinkVisited = False
                frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                frmMain.lblRegistryAllRunServices.LinkVisited = False
                frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                frmMain.lblRegistryUserRun.LinkVisited = False
                frmMain.lblRegistryUserRunOnce.LinkVisited = True
                frmMain.lblStartupUser.LinkVisited = False
                frmMain.lblStartUpAll.LinkVisited = False
            Case List.HKLMRun
                GetHKLMRunList()
                StartUp = List.HKLMRun
                frmMain.lblRegistryAllRun.LinkVisited = True
                frmMain.lblRegistryAllRunOnce.LinkVisited = False
                frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                frmMain.lblRegistryAllRunServices.LinkVisited = False
                frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                frmMain.lblRegistryUserRun.LinkVisited = False
                frmMain.lblRegistryUserRunOnce.LinkVisited = False
                frmMain.lblStartupUser.LinkVisited = False
                frmMain.lblStartUpAll.LinkVisited = False
            Case List.HKLMRunOnce
                GetHKLMRunOnceList()
                StartUp = List.HKLMRunOnce
                frmMain.lblRegistryAllRun.LinkVisited = False
                frmMain.lblRegistryAllRunOnce.LinkVisited = True
                frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                frmMain.lblRegistryAllRunServices.LinkVisited = False
                frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                frmMain.lblRegistryUserRun.LinkVisited = False
                frmMain.lblRegistryUserRunOnce.LinkVisited = False
                frmMain.lblStartupUser.LinkVisited = False
                frmMain.lblStartUpAll.LinkVisited = False
            Case List.HKLMRunOnceEx
                GetHKLMRunOnceExList()
                StartUp = List.HKLMRunOnceEx
                frmMain.lblRegistryAllRun.LinkVisited = False
                frmMain.lblRegistryAllRunOnce.LinkVisited = False
                frmMain.lblRegistryAllRunOnceEx.LinkVisited = True
                frmMain.lblRegistryAllRunServices.LinkVisited = False
                frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                frmMain.lblRegistryUserRun.LinkVisited = False
                frmMain.lblRegistryUserRunOnce.LinkVisited = False
                frmMain.lblStartupUser.LinkVisited = False
                frmMain.lblStartUpAll.LinkVisited = False
            Case List.HKLMRunServices
                GetHKLMRunServicesList()
                StartUp = List.HKLMRunServices
                frmMain.lblRegistryAllRun.LinkVisited = False
                frmMain.lblRegistryAllRunOnce.LinkVisited = False
                frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                frmMain.lblRegistryAllRunServices.LinkVisited = True
                frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                frmMain.lblRegistryUserRun.LinkVisited = False
                frmMain.lblRegistryUserRunOnce.LinkVisited = False
                frmMain.lblStartupUser.LinkVisited = False
                frmMain.lblStartUpAll.LinkVisited = False
            Case List.HKLMRunServicesOnce
                GetHKLMRunServicesOnceList()
                StartUp = List.HKLMRunServicesOnce
                frmMain.lblRegistryAllRun.LinkVisited = False
                frmMain.lblRegistryAllRunOnce.LinkVisited = False
                frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                frmMain.lblRegistryAllRunServices.LinkVisited = False
                frmMain.lblRegistryAllRunServicesOnce.LinkVisited = True
                frmMain.lblRegistryUserRun.LinkVisited = False
                frmMain.lblRegistryUserRunOnce.LinkVisited = False
                frmMain.lblStartupUser.LinkVisited = False
                frmMain.lblStartUpAll.LinkVisited = False
            Case List.StartUpAll
                GetStartUpAllList()
                StartUp = List.StartUpAll
                frmMain.lblRegistryAllRun.LinkVisited = False
                frmMain.lblRegistryAllRunOnce.LinkVisited = False
                frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                frmMain.lblRegistryAllRunServices.LinkVisited = False
                frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                frmMain.lblRegistryUserRun.LinkVisited = False
                frmMain.lblRegistryUserRunOnce.LinkVisited = False
                frmMain.lblStartupUser.LinkVisited = False
                frmMain.lblStartUpAll.LinkVisited = True
            Case List.StartUpUser
                GetStartUpUserList()
                StartUp = List.StartUpUser
                frmMain.lblRegistryAllRun.LinkVisited = False
                frmMain.lblRegistryAllRunOnce.LinkVisited = False
                frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                frmMain.lblRegistryAllRunServices.LinkVisited = False
                frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                frmMain.lblRegistryUserRun.LinkVisited = False
                frmMain.lblRegistryUserRunOnce.LinkVisited = False
                frmMain.lblStartupUser.LinkVisited = True
                frmMain.lblStartUpAll.LinkVisited = False
        End Select
        blnLoading = False
        ' The result is False on this path even when every undo step succeeded.
        SendTo = False
    End Function
    ''' <summary>
    ''' Removes every space. The search restarts at 1 after each cut, so C:\My App\a.exe becomes
    ''' C:\MyApp\a.exe.
    ''' </summary>
    Public Function DelSpace(ByVal Stroka As String) As String
        Dim intI As Integer
        On Error Resume Next
        Do
            intI = InStr(1, Stroka, " ", vbTextCompare)
            If intI = 0 Then Exit Do
            ' Joins the text on either side of the space at intI. The string shrinks by one
            ' character each pass, so the loop runs once per space and then once more to find
            ' none.
            Stroka = Left(Stroka, intI - 1) & Right(Stroka, Len(Stroka) - intI)
        Loop
        DelSpace = Stroka
    End Function
    Public SizeName As Integer, SizePath As Integer
End Module
