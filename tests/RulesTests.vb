Imports Microsoft.Win32

Public Class RulesTests

    <Fact>
    Public Sub GetAppPathGivesTheFolderOfTheRecordedProgramOrNotInstalled()
        Dim AppName As String = "UpdateTest" & Guid.NewGuid().ToString("N") & ".exe"
        Dim Key As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\" & AppName
        Dim NT As Boolean = True
        Assert.Equal("NOT INSTALLED", GetAppPath(AppName, NT))
        ' The path mixes / and \, so the folder is cut only at the backslash.
        Registry.LocalMachine.CreateSubKey(Key).SetValue("", "/opt/My App\" & AppName)
        Try
            Assert.Equal("/opt/My App\", GetAppPath(AppName, NT))
            Assert.False(NT)
        Finally
            ' Finally removes the key even when an assert fails.
            Registry.LocalMachine.DeleteSubKeyTree(Key)
        End Try
    End Sub

    <Fact>
    Public Sub GetFileVersionGivesTheFourPartsOfTheFileVersion()
        Assert.Equal("1.0.0.0", GetFileVersion(GetType(frmGenUpdate).Assembly.Location))
    End Sub

    <Fact>
    Public Sub GetOSVersionGivesMajorDotMinor()
        Assert.Matches("^\d+\.\d+$", GetOSVersion())
    End Sub

    <Fact>
    Public Sub WriteIniRegSetsTheValueUnderSoftwareKeySection()
        Dim Key As String = "UpdateTest" & Guid.NewGuid().ToString("N")
        ' The key and section join as SOFTWARE\Key\CurrentVersion\Drivers32 under HKLM, and the
        ' name is set to the value.
        WriteIniReg(Key & "\CurrentVersion", "Drivers32", "msacm.l3acm", "l3codeca.acm")
        Try
            Assert.Equal("l3codeca.acm", Registry.LocalMachine.OpenSubKey("SOFTWARE\" & Key & "\CurrentVersion\Drivers32").GetValue("msacm.l3acm"))
        Finally
            Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\" & Key)
        End Try
    End Sub

    <Fact>
    Public Sub SyncShellWaitsForTheProgramUntilTheTimeout()
        Dim Marker As String = Path.Combine(Path.GetTempPath(), "shell" & Guid.NewGuid().ToString("N"))
        ' /bin/sh is split off at the first space, and the quoted script is passed on as
        ' arguments. Timeout 0 waits for the exit, so the marker exists once the call returns
        ' True.
        Assert.True(SyncShell("/bin/sh -c ""sleep 1; touch " & Marker & """", 0, False, True))
        Assert.True(File.Exists(Marker))
        File.Delete(Marker)

        Dim Started As Date = Now
        ' With Timeout 1 the wait stops after 1000 ms while sleep still runs, so the result is
        ' False and the call takes about a second.
        Assert.False(SyncShell("/bin/sleep 10", 1, False, True))
        Assert.InRange((Now - Started).TotalSeconds, 0.9, 5)
    End Sub

    <Fact>
    Public Sub TextractGivesTheFieldBetweenDelimiters()
        Assert.Equal("APPPATH\SUB\", TEXTRACT("APPPATH\SUB\$c.txt$", 1, "$"))
        Assert.Equal("c.txt", TEXTRACT("APPPATH\SUB\$c.txt$", 2, "$"))
        Assert.Equal(vbLf & "b", TEXTRACT("a" & vbCrLf & "b" & vbCrLf & "c", 2, vbCrLf))
        ' Asking past the last field gives the whole input back.
        Assert.Equal("a$b$", TEXTRACT("a$b$", 4, "$"))
        Assert.Equal("setup.exe", TEXTRACT("DOSRUN x$setup.exe", 2, "$"))
        ' Without the delimiter, field 1 is the whole text.
        Assert.Equal("11", TEXTRACT("11", 1, "."))
    End Sub

    <Fact>
    Public Sub WaitAndTwoSecondDelayEndAndLeaveTheProcessorIdle()
        Dim Started As Date = Now
        Dim Busy As TimeSpan = Process.GetCurrentProcess().TotalProcessorTime
        Wait(1)
        ' At most half a second of CPU over a one-second Wait shows that it sleeps rather than
        ' spins.
        Assert.InRange(Process.GetCurrentProcess().TotalProcessorTime - Busy, TimeSpan.Zero, TimeSpan.FromSeconds(0.5))
        Assert.InRange((Now - Started).TotalSeconds, 1, 5)

        ' A background thread keeps a hung delay from holding the test process open, and Join
        ' bounds the wait to 5 seconds.
        Dim Delay As New Threading.Thread(Sub() TwoSecondDelay(False)) With {.IsBackground = True}
        Delay.Start()
        Assert.True(Delay.Join(5000))
    End Sub

    <Fact>
    Public Sub FractionizeGivesAFractionForTheDecimalPart()
        Assert.Equal("1 1/2", Fractionize(1.5))
        Assert.Equal("1 1000/3000", Fractionize(1.3333))
    End Sub

    <Fact>
    Public Sub AddFileSecurityReportsAFailureOnce()
        Dim Update As New frmGenUpdate
        ' A second box would reach the throwing answer; Assert.Single confirms that only one
        ' message was recorded.
        Using Asked As New Dialogs(Dialogs.Reply(DialogResult.OK), Sub(Box) Throw New Exception("asked again"))
            Update.AddFileSecurity(Path.Combine(Path.GetTempPath(), "missing" & Guid.NewGuid().ToString("N")))
            Assert.Single(Asked.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub DelimiterCountCountsEachDelimiter()
        Dim Update As New frmGenUpdate
        Assert.Equal(2, Update.DelimiterCount("a,b,c", ","))
        ' vbCrLf counts as one delimiter per occurrence: the text has two line ends, so the result
        ' is 2.
        Assert.Equal(2, Update.DelimiterCount("[Drivers32]" & vbCrLf & "x=y" & vbCrLf, vbCrLf))
        Assert.Equal(0, Update.DelimiterCount("abc", ","))
    End Sub

    <Fact>
    Public Sub KillTempFilesDeletesTheFilesAndTheFolder()
        Dim Root As String = Path.Combine(Path.GetTempPath(), "kill" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(Root, "trcup"))
        File.WriteAllText(Path.Combine(Root, "trcup", "a.dll"), "a")
        File.WriteAllText(Path.Combine(Root, "trcup", "unzip.bat"), "b")
        ' The path mixes / with \ and ends in a backslash. Call is needed to run a method on a new
        ' instance as a statement.
        Call New frmGenUpdate().KillTempFiles(Root & "/trcup\")
        Assert.False(Directory.Exists(Path.Combine(Root, "trcup")))
        Directory.Delete(Root)
    End Sub

End Class
