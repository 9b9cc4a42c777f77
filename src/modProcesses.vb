Module modProcesses

    ''' <summary>
    ''' Runs CommandLine (a program, quoted when its path holds spaces, then its arguments) and
    ''' returns once it has ended, or after Timeout seconds when Timeout is above 0. Returns whether
    ''' it ended in that time.
    ''' </summary>
    Public Function SyncShell(ByVal CommandLine As String, ByVal Timeout As Integer, ByVal WaitForInputIdle As Boolean, ByVal Hide As Boolean) As Boolean
        Dim StartInfo As New ProcessStartInfo
        Dim ArgsStart As Integer

        CommandLine = Trim(CommandLine)
        If Left(CommandLine, 1) = """" Then
            ArgsStart = InStr(2, CommandLine, """") + 1
            StartInfo.FileName = Mid(CommandLine, 2, ArgsStart - 3)
        Else
            ArgsStart = InStr(CommandLine & " ", " ")
            StartInfo.FileName = Left(CommandLine, ArgsStart - 1)
        End If
        StartInfo.Arguments = Trim(Mid(CommandLine, ArgsStart))
        StartInfo.UseShellExecute = False
        StartInfo.CreateNoWindow = Hide
        If Hide Then StartInfo.WindowStyle = ProcessWindowStyle.Hidden

        Using Program As Process = Process.Start(StartInfo)
            If WaitForInputIdle Then Program.WaitForInputIdle()
            If Timeout > 0 Then Return Program.WaitForExit(Timeout * 1000)
            Program.WaitForExit()
            Return True
        End Using
    End Function

End Module
