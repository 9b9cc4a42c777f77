''' <summary>
''' Runs an application update from files beside the running program: Update.lst names the target
''' program and lists the steps, and Update.cab holds the payload. The Load handler checks the local
''' SQL Server version and extracts the cab into a TrcUp folder under the temp path through a
''' generated batch file. It then checks the install path, version and free disk space, backs up
''' database files, and walks the step lines to copy, register or run files before offering a
''' reboot. The form's visibility serves as the shared cancel flag: FormClosing hides the form, the
''' loops stop when they see it hidden, and the timFormUnload tick does the real close.
''' KillTempFiles clears the extraction folder at the end.
''' </summary>
Friend Class frmGenUpdate
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Install folder of the target program as returned by GetAppPath; later code appends names
	''' directly to it, so it is expected to end with a backslash.
	''' </summary>
	Dim MainAppPath As String
	Dim AppName As String
	Dim DescAppName As String
	Dim SysRoot As String
	''' <summary>
	''' Passed to GetAppPath and later read to choose between the registry and system.ini when the
	''' l3codeca.acm driver is installed.
	''' </summary>
	Dim NT As Boolean
	''' <summary>
	''' Compared against the version token of "IF … THEN RUN" steps to decide whether the step
	''' applies.
	''' </summary>
	Dim CurVerStr As String
	
	''' <summary>
	''' Passes the command line to modProcesses.SyncShell; both DOSRUN and conditional RUN steps go
	''' through here.
	''' </summary>
	Private Sub RunSetupPgm(ByRef ExeName As String)
		modProcesses.SyncShell(ExeName, 0, False, False)
	End Sub
	
	''' <summary>
	''' While the form is visible, a close is always cancelled. Answering Yes only hides the form,
	''' which makes the Load loops jump to End_UpdateLoad. The timer tick then closes the form, and
	''' because the form is hidden this handler lets that close through.
	''' </summary>
	Private Sub frmGenUpdate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		On Error Resume Next
		If Me.Visible Then
			If MsgBox("Your system has not been fully updated.  Are you sure that you want to cancel this update?", MsgBoxStyle.YesNo) = vbYes Then
				Me.Visible = False
				e.Cancel = True
			Else
				e.Cancel = True
			End If
		End If
	End Sub
	
	Private Sub frmGenUpdate_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error Resume Next
        ' CheckSqlversion returns 12 when it cannot connect, so a failed check never shows this
        ' message; only a reported major version below 12 does.
        If CheckSqlversion() < 12 Then
            MsgBox("To improve the stability of your Studio program, we would like to upgrade your SQL version. Please contact the SoltaLin Group to schedule a time to upgrade after this update is complete.")
        End If
        On Error GoTo Err_Handler

		CurVerStr = GetOSVersion()
		
		Me.Text = "  " & DescAppName & " Update"
		lblUpdater.Text = "Extracting " & DescAppName & " Update (Please Wait...)"
		
        ' An empty temp path cannot hold the extraction folder, so the form is closed through the
        ' unload timer instead of continuing.
        SysRoot = System.IO.Path.GetTempPath
		
		If SysRoot = "" Then
			timFormUnload.Enabled = True
			Exit Sub
		Else
			Me.Show()
			System.Windows.Forms.Application.DoEvents()
			
			On Error Resume Next
			If My.Computer.FileSystem.DirectoryExists(SysRoot) = False Then
				My.Computer.FileSystem.CreateDirectory(SysRoot)
			End If
			
			If My.Computer.FileSystem.DirectoryExists(SysRoot & "trcup\") = False Then
				My.Computer.FileSystem.CreateDirectory(SysRoot & "trcup\")
			End If
			
			' Clears files left from an earlier extraction; runs under Resume Next, so an empty
			' folder is not an error.
			Kill(SysRoot & "trcup\*.*")

            On Error GoTo Err_Handler

            Dim STmp As String
            Dim UnzipStr As String = ""
            Dim EntryCount As Integer
            Dim Ctr As Integer
            Dim NoSpace As Integer
            Dim VerPos As Integer
            Dim SizeReq As Integer
            Dim SrcFile As String
            Dim PrevVersions As String
            Dim LinNum As Integer
            Dim DestDir As String
            Dim DriveNum As Integer
            Dim DFN As Integer
            Dim IniStr As String
            Dim TCt As Integer
            Dim StrAry() As String
            Dim CurDateTime As String
            Dim StrTmp As String

            ' DirectoryPath ends in a backslash only at a drive root, so both branches build the
            ' same command with or without the extra separator.
            If My.Application.Info.DirectoryPath Like "*\" Then
                UnzipStr = """" & GetDOSPath(My.Application.Info.DirectoryPath) & """cabarc.exe -o X """ & GetDOSPath(My.Application.Info.DirectoryPath) & "Update.cab"" *.* " & GetDOSPath(SysRoot) & "TrcUp\" & vbCrLf
            Else
                UnzipStr = """" & GetDOSPath(My.Application.Info.DirectoryPath) & "\cabarc.exe"" -o X """ & GetDOSPath(My.Application.Info.DirectoryPath) & "\Update.cab"" *.* " & GetDOSPath(SysRoot) & "TrcUp\" & vbCrLf
            End If

            ' UPOVR.TXT serves as the completion marker: the batch deletes it, then recreates it
            ' by copying itself as its last step. The wait loop below polls for it.
            UnzipStr = UnzipStr & "DEL " & GetDOSPath(SysRoot) & "trcup\UPOVR.TXT" & vbCrLf
            UnzipStr = UnzipStr & "COPY " & GetDOSPath(SysRoot) & "trcup\UNZIP.BAT " & GetDOSPath(SysRoot) & "trcup\UPOVR.TXT" & vbCrLf

            My.Computer.FileSystem.WriteAllText(SysRoot & "trcup\unzip.bat", UnzipStr, False, System.Text.Encoding.ASCII)
			
			If My.Application.Info.DirectoryPath Like "*\" Then
                StrAry = System.IO.File.ReadAllLines(GetDOSPath(My.Application.Info.DirectoryPath) & "Update.lst")
            Else
                StrAry = System.IO.File.ReadAllLines(GetDOSPath(My.Application.Info.DirectoryPath) & "\Update.lst")
            End If

            If StrAry.Length > 0 Then
                DescAppName = StrAry(0)
                Me.Text = DescAppName & " Update"
                MsgBox("Please close all programs before proceeding.", , Me.Text)
                AppName = StrAry(1)
                PrevVersions = StrAry(2)
                EntryCount = CInt(StrAry(3))
                SizeReq = Val(StrAry(4))
                ' Two-digit month and day, four-digit year, then hour, minute and second without
                ' padding; used to name the backup folder.
                CurDateTime = Date.Today.Month.ToString("0#") & Date.Today.Day.ToString("0#") & Date.Today.Year & TimeOfDay.Hour & TimeOfDay.Minute & TimeOfDay.Second
                MainAppPath = GetAppPath(AppName, NT)
                If MainAppPath = "NOT INSTALLED" Then
                    MsgBox(DescAppName & " has not been installed.  Run 'Setup.exe' to install " & DescAppName, , Me.Text)
                    timFormUnload.Enabled = True
                    Exit Sub
                End If
                If PrevVersions <> "" Then
                    STmp = GetFileVersion(MainAppPath & AppName)
                    ' Wrapping both sides in commas avoids partial matches. With PrevVersions
                    ' "1.2,1.3" and version "1.3", ",1.2,1.3," contains ",1.3,", but version
                    ' "1.31" finds no match.
                    VerPos = InStr("," & PrevVersions & ",", "," & STmp & ",")
                    If VerPos = 0 Then
                        MsgBox("This update is configured to update versions:  " & PrevVersions & "  to  " & DescAppName & ".  You currently have version:  " & STmp & " installed.  Please upgrade your system to version:  " & PrevVersions & "  and run this update again.", , Me.Text)
                        timFormUnload.Enabled = True
                        Exit Sub
                    End If
                End If
                DriveNum = -1
                For Ctr = 0 To My.Computer.FileSystem.Drives.Count - 1
                    ' Drives are matched on the first two characters, the drive letter and colon.
                    ' A path with no matching drive leaves DriveNum at -1, which counts as too
                    ' little space.
                    If MainAppPath.Substring(0, 2).ToUpper() = My.Computer.FileSystem.Drives(Ctr).Name.Substring(0, 2).ToUpper() Then
                        DriveNum = Ctr
                        Exit For
                    End If
                Next Ctr
                NoSpace = 0
                If DriveNum >= 0 Then
                    ' SizeReq is in megabytes, counted as 1,000,000 bytes; a value of 50 requires
                    ' 50,000,000 free bytes on the install drive.
                    If My.Computer.FileSystem.Drives(DriveNum).AvailableFreeSpace < (SizeReq * 1000000) Then NoSpace = 1
                Else
                    NoSpace = 1
                End If
                If NoSpace Then
                    MsgBox("There is not enough free disk space available on this machine.  Clean off at least:  " & SizeReq & " MB and run the update again.")
                    GoTo End_UpdateLoad
                End If
                ' An UPDATE folder under the install path stops this run, since it signals a
                ' pending earlier update.
                If My.Computer.FileSystem.DirectoryExists(MainAppPath & "UPDATE\") = True Then
                    MsgBox("Another update is not completed. Please finish the previous update by opening and closing the Studio program. Once that update is completed, continue loading this update.")
                    GoTo End_UpdateLoad
                End If

                Me.Cursor = Cursors.WaitCursor

                On Error Resume Next
                ' Database files (*.MDF, *.LDF) at the top level of the install folder are copied
                ' into the timestamped backup folder. Errors are ignored here, and the user
                ' cancelling the copy dialog does not raise an error.
                MkDir(MainAppPath & CurDateTime & "Backup")
                If My.Computer.FileSystem.DirectoryExists(MainAppPath & CurDateTime & "Backup") = False Then
                    My.Computer.FileSystem.CreateDirectory(MainAppPath & CurDateTime & "Backup")
                End If

                Dim BakupDir As String
                BakupDir = MainAppPath & CurDateTime & "Backup\"
                Dim FullName As String
                Dim AbvFileName As String

                For Each FullName In My.Computer.FileSystem.GetFiles(MainAppPath, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.MDF")
                    AbvFileName = Mid(FullName, MainAppPath.Length + 1, FullName.Length - MainAppPath.Length)
                    My.Computer.FileSystem.CopyFile(FullName, BakupDir & AbvFileName, Microsoft.VisualBasic.FileIO.UIOption.AllDialogs, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                Next

                For Each FullName In My.Computer.FileSystem.GetFiles(MainAppPath, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.LDF")
                    AbvFileName = Mid(FullName, MainAppPath.Length + 1, FullName.Length - MainAppPath.Length)
                    My.Computer.FileSystem.CopyFile(FullName, BakupDir & AbvFileName, Microsoft.VisualBasic.FileIO.UIOption.AllDialogs, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                Next

                On Error GoTo Err_Handler
                ' Removes any stale marker so the wait loop cannot end before this extraction
                ' finishes.
                If My.Computer.FileSystem.FileExists(SysRoot & "trcup\UPOVR.TXT") Then My.Computer.FileSystem.DeleteFile(SysRoot & "trcup\UPOVR.TXT")

                Call Shell(GetDOSPath(SysRoot) & "trcup\unzip.bat", AppWinStyle.Hide, False)

                Do
                    Call Wait(1)

                    ' Cycles the bar as a busy indicator: once it reaches 94 it drops to 0, so
                    ' adding 5 never goes past 99.
                    If Progbar.Value >= 94 Then Progbar.Value = 0
                    Progbar.Value += 5
                    If Not (Me.Visible) Then GoTo End_UpdateLoad
                Loop Until My.Computer.FileSystem.FileExists(SysRoot & "trcup\UPOVR.TXT")

                ' Extra pause after the marker appears before the extracted files are used.
                Call Wait(3)
                LinNum = 1

                Me.Progbar.Value = 0

                For TCt = 5 To StrAry.Length() - 1
                    If Not Me.Visible Then GoTo End_UpdateLoad
                    STmp = StrAry(TCt)
                    Progbar.Value = (LinNum / EntryCount) * 100
                    ' DOSRUN step: field 2 is a path under the install folder. It runs with its
                    ' own folder as the current directory and receives the install path, without
                    ' its trailing backslash, as its argument.
                    If STmp Like "DOSRUN*" Then
                        lblUpdater.Text = "Running " & TEXTRACT(STmp, 2, "$") & "...  ( " & LinNum & " of " & EntryCount & " )"
                        System.Windows.Forms.Application.DoEvents()
                        Dim UserPass As String
                        UserPass = TEXTRACT(STmp, 1, "$")
                        UserPass = Mid(UserPass, 4)
                        UserPass = Mid(UserPass, 1, InStr(UserPass, " ") - 1)
                        STmp = TEXTRACT(STmp, 2, "$")
                        Dim FullFile As String
                        FullFile = MainAppPath & STmp
                        ChDir(Mid(FullFile, 1, InStrRev(FullFile, "\") - 1))
                        Call RunSetupPgm(FullFile & " " & Mid(MainAppPath, 1, Len(MainAppPath) - 1))
                        ' ZIPMAST.BAT gets an extra 30-second pause after it is launched.
                        If UCase(FullFile) Like "*ZIPMAST.BAT" Then
                            Call Wait(30)
                        End If
                    ElseIf STmp Like "IF * THEN RUN*" Then
                        lblUpdater.Text = "Running " & TEXTRACT(STmp, 2, "$") & "...  ( " & LinNum & " of " & EntryCount & " )"
                        System.Windows.Forms.Application.DoEvents()
                        DestDir = TEXTRACT(STmp, 1, "$")
                        DestDir = Mid(DestDir, 4)
                        DestDir = Mid(DestDir, 1, InStr(DestDir, " ") - 1)
                        If DestDir = CurVerStr Or DestDir = "ALL" Then
                            STmp = TEXTRACT(STmp, 2, "$")
                            Dim RunFile As String
                            RunFile = SysRoot & "trcup\" & STmp
                            Call RunSetupPgm(RunFile)
                        End If
                        Call Wait(1)
                    Else
                        lblUpdater.Text = "Copying " & TEXTRACT(STmp, 2, "$") & "...  ( " & LinNum & " of " & EntryCount & " )"
                        System.Windows.Forms.Application.DoEvents()
                        DestDir = TEXTRACT(STmp, 1, "$")
                        DestDir = UCase(DestDir)
                        Dim BuFile As String = ""
                        Select Case DestDir
                            Case "DESKTOP"
                                DestDir = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                                DestDir = DestDir & "\" & TEXTRACT(STmp, 2, "$")
                            Case "WINSYSPATH"
                                DestDir = System.Environment.SystemDirectory
                                DestDir = DestDir & "\" & TEXTRACT(STmp, 2, "$")
                            Case "APPPATH"
                                ' Only plain APPPATH destinations get a backup of the file being
                                ' replaced, kept in the same timestamped folder as the database
                                ' copies.
                                BuFile = MainAppPath & CurDateTime & "Backup\" & TEXTRACT(STmp, 2, "$")
                                DestDir = MainAppPath & TEXTRACT(STmp, 2, "$")
                            Case Else
                                ' The subfolder text is appended directly to the file name, so it
                                ' needs its own trailing backslash: "APPPATH\DATA\" with "a.dat"
                                ' gives MainAppPath & "DATA\a.dat". The key was uppercased, so the
                                ' folder name is uppercase too.
                                If DestDir Like "APPPATH\*" Then
                                    On Error Resume Next
                                    If My.Computer.FileSystem.DirectoryExists(MainAppPath & Mid(DestDir, InStr(DestDir, "\") + 1)) = False Then
                                        My.Computer.FileSystem.CreateDirectory(MainAppPath & Mid(DestDir, InStr(DestDir, "\") + 1))
                                    End If
                                    On Error GoTo Err_Handler
                                    DestDir = MainAppPath & Mid(DestDir, InStr(DestDir, "\") + 1) & TEXTRACT(STmp, 2, "$")
                                End If
                        End Select

                        SrcFile = SysRoot & "trcup\" & TEXTRACT(STmp, 2, "$")

                        ' Destinations under a DIES folder are copied with errors ignored and no
                        ' backup or permission change; every other file is moved over any existing
                        ' file.
                        If UCase(DestDir) Like "*\DIES\*" Then
                            On Error Resume Next
                            FileCopy(SrcFile, DestDir)
                            On Error GoTo Err_Handler
                        Else
                            If BuFile <> "" And My.Computer.FileSystem.FileExists(DestDir) Then
                                My.Computer.FileSystem.CopyFile(DestDir, BuFile, True)
                            End If
                            My.Computer.FileSystem.MoveFile(SrcFile, DestDir, True)
                            AddFileSecurity(DestDir)
                        End If

                        ' The codec gets a driver entry: on NT through WriteIniReg, otherwise by
                        ' rewriting system.ini after saving a copy as PPAKSysIni.bak.
                        If UCase(DestDir) Like "*3CODECA.ACM" Then
                            If NT = True Then
                                Call WriteIniReg("Microsoft\Windows NT\CurrentVersion", "Drivers32", "msacm.l3acm", "l3codeca.acm")
                            Else
                                If Dir(SysRoot & "\system.ini", vbNormal) <> "" Then
                                    If Dir(SysRoot & "\PPAKSysIni.Bak", vbNormal) <> "" Then Kill(SysRoot & "\ppaksysini.bak")
                                    FileCopy(SysRoot & "\system.ini", SysRoot & "\PPAKSysIni.bak")
                                    DFN = FreeFile()
                                    FileOpen(DFN, SysRoot & "\system.ini", OpenMode.Binary)
                                    IniStr = New String(vbNullChar, LOF(DFN))
                                    FileGet(DFN, IniStr)
                                    FileClose(DFN)
                                    STmp = ""
                                    ' Rebuilds the file line by line, adding the MSACM entry right
                                    ' after [DRIVERS32] and dropping existing copies, so the entry
                                    ' appears once.
                                    For Ctr = 1 To DelimiterCount(IniStr, vbCrLf)
                                        StrTmp = TEXTRACT(IniStr, CShort(Ctr), vbCrLf)
                                        ' Removes a leading line feed left by a split on CR LF.
                                        If StrTmp Like vbLf & "*" Then StrTmp = Mid(StrTmp, 2)
                                        If UCase(StrTmp) = "[DRIVERS32]" Then
                                            StrTmp = StrTmp & vbCrLf & "MSACM.L3ACM=L3CODECA.ACM"
                                            STmp = STmp & StrTmp & vbCrLf
                                        ElseIf UCase(StrTmp) = "MSACM.L3ACM=L3CODECA.ACM" Then
                                        Else
                                            STmp = STmp & StrTmp & vbCrLf
                                        End If
                                    Next Ctr
                                    DFN = FreeFile()
                                    FileOpen(DFN, SysRoot & "\system.ini", OpenMode.Output)
                                    PrintLine(DFN, STmp)
                                    FileClose(DFN)
                                End If
                            End If
                        End If

                        If UCase(DestDir) Like "*.OCX" Or UCase(DestDir) Like "*.DLL" Then
                            ' regsvr32 from the system folder runs silently on the copied file.
                            StrTmp = System.Environment.SystemDirectory & "\regsvr32.exe /s """ & DestDir & """"
                            Call SyncShell(StrTmp, 5, False, True)
                        End If
                    End If
                    LinNum = LinNum + 1
                Next TCt

                Dim StudioPath As String
                ' Strips the trailing backslash so setup.exe in the install folder can be
                ' addressed; if present it runs and the update waits for it to exit.
                StudioPath = MainAppPath.Remove(MainAppPath.Length - 1)
                If My.Computer.FileSystem.FileExists(StudioPath & "\setup.exe") Then
                    Dim studioSetupInfo As New System.Diagnostics.ProcessStartInfo
                    studioSetupInfo.FileName = StudioPath & "\setup.exe"
                    Dim studioSetupExe As Process = Process.Start(studioSetupInfo)
                    studioSetupExe.WaitForInputIdle()
                    studioSetupExe.WaitForExit()
                End If

                Call MsgBox("Update has completed successfully. You may now open " & DescAppName & ".")
                ' Both answers delete that setup.exe and clear the extraction folder; Yes also
                ' asks Windows to restart immediately.
                Select Case MsgBox("The update has completed successfully. You must reboot the computer before using the program. Do you wish to reboot your system now?", MsgBoxStyle.YesNo, "Update Complete")
                    Case MsgBoxResult.Yes
                        If My.Computer.FileSystem.FileExists(StudioPath & "\setup.exe") Then
                            My.Computer.FileSystem.DeleteFile(StudioPath & "\setup.exe")
                            System.Windows.Forms.Application.DoEvents()
                        End If
                        KillTempFiles(SysRoot & "TrcUp\")
                        Process.Start("shutdown", "-r -t 00")
                    Case Else
                        If My.Computer.FileSystem.FileExists(StudioPath & "\setup.exe") Then
                            My.Computer.FileSystem.DeleteFile(StudioPath & "\setup.exe")
                            System.Windows.Forms.Application.DoEvents()
                        End If
                        KillTempFiles(SysRoot & "TrcUp\")
                End Select
                On Error Resume Next
            End If

        End If
		
' Every exit path ends here, so the form closes through the timer after a message or a finished
' update.
End_UpdateLoad: 
		
		timFormUnload.Enabled = True
		
		Exit Sub
		
		
		
' Any error is shown with its number, then control resumes at End_UpdateLoad, which closes the
' form.
Err_Handler: 
		Select Case Err.Number
			
			Case Else
				MsgBox(Err.Description & Err.Number & "On UpdateLoad")
				Resume End_UpdateLoad
				Resume 
			End Select
	End Sub
	
	
	''' <summary>
	''' Counts the occurrences of Delimiter in Source. For "a,b,c" and ",", the first hit sets the
	''' count to 1 and each further search adds 1, including the final failed one, which gives 3;
	''' subtracting 1 yields 2. No occurrence returns 0.
	''' </summary>
	Function DelimiterCount(ByRef Source As String, ByRef Delimiter As String) As Integer
		Dim NextStart As Integer
		
		DelimiterCount = 1
		NextStart = InStr(Source, Delimiter)
		If NextStart = 0 Then
			DelimiterCount = 0
			Exit Function
		End If
		While NextStart > 0
			NextStart = InStr(NextStart + Len(Delimiter), Source, Delimiter)
			DelimiterCount = DelimiterCount + 1
		End While
		DelimiterCount = DelimiterCount - 1
		
	End Function
	
	''' <summary>
	''' Deletes the files in each subfolder whose uppercased path ends in digits followed by BACKUP,
	''' and removes the folder once it is empty. It then deletes *ARC.MDB files in ProgPath. Failed
	''' deletions are skipped silently.
	''' </summary>
	Sub KillOldBackups(ByRef ProgPath As String)
		
		
		On Error GoTo Err_Handler
		
		Dim xctr As Integer
		Dim I As Object
		' ProgPath is passed ByRef, so the caller's string also gains the trailing backslash.
		If Not ProgPath Like "*\" Then ProgPath = ProgPath & "\"
		Dir1.Path = ProgPath
		Dir1.Refresh()
		For xctr = 0 To Dir1.DirListCount - 1
			If UCase(Dir1.DirList(xctr)) Like ("*\######BACKUP") Or UCase(Dir1.DirList(xctr)) Like ("*#######BACKUP") Or UCase(Dir1.DirList(xctr)) Like ("*\########BACKUP") Then
				File1.Path = Dir1.DirList(xctr)
				File1.Pattern = "*.*"
				File1.Refresh()
				For I = 0 To File1.Items.Count - 1
					On Error Resume Next
					Kill(File1.Path & "\" & File1.Items(I))
					On Error GoTo 0
				Next I
				File1.Refresh()
				If File1.Items.Count = 0 Then
					On Error Resume Next
					RmDir(File1.Path)
					On Error GoTo Err_Handler
				End If
				
			End If
		Next xctr
		
		File1.Path = ProgPath
		File1.Pattern = "*.MDB"
		File1.Refresh()
		For I = 0 To File1.Items.Count - 1
			On Error Resume Next
			If UCase(File1.Items(I)) Like "*ARC.MDB" Then
				Kill(File1.Path & "\" & File1.Items(I))
			End If
			On Error GoTo 0
		Next I
		File1.Refresh()
		
FINISH: 
		Exit Sub
		
Err_Handler: 
		Select Case Err.Number
			
			Case Else
				MsgBox(Err.Description & Err.Number & " On KillOldBackups")
				Resume FINISH
		End Select
		Resume 
	End Sub
	
	''' <summary>
	''' Deletes every file in ProgPath while advancing the bar, then removes the folder itself. With
	''' 4 files, the first deletion shows 25. Failed deletions are skipped.
	''' </summary>
	Sub KillTempFiles(ByRef ProgPath As String)
		
		
		On Error GoTo Err_Handler
		
		Dim I As Object
		lblUpdater.Text = "Removing Temporary Setup Files..."
		System.Windows.Forms.Application.DoEvents()
		File1.Path = ProgPath
		File1.Pattern = "*.*"
		File1.Refresh()
		For I = 0 To File1.Items.Count - 1
			Me.Progbar.Value = ((I + 1) / File1.Items.Count) * 100
			System.Windows.Forms.Application.DoEvents()
			On Error Resume Next
			Kill(File1.Path & "\" & File1.Items(I))
			On Error GoTo 0
		Next I
		File1.Refresh()
        On Error Resume Next
        ' Drops the trailing backslash so RmDir receives the folder path; any failure, such as
        ' files left behind, is ignored.
        RmDir(Mid(ProgPath, 1, Len(ProgPath) - 1))
		
FINISH: 
		Exit Sub
		
Err_Handler: 
		Select Case Err.Number
			
			Case Else
				MsgBox(Err.Description & Err.Number & " On KillTempFiles")
				Resume FINISH
				Resume 
		End Select
	End Sub
	
	''' <summary>
	''' Closing from the tick rather than inside Load lets Load return first; hiding the form
	''' beforehand keeps FormClosing from cancelling.
	''' </summary>
	Private Sub timFormUnload_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles timFormUnload.Tick
		Me.Visible = False
        Me.Close()
	End Sub

    ''' <summary>
    ''' Connects to the local SQLEXPRESS instance with Windows authentication and returns the major
    ''' version, the part of ServerVersion before the first dot. "11.00.2100" gives 11. Any failure
    ''' leaves the default of 12.
    ''' </summary>
    Private Function CheckSqlversion() As Integer
        On Error Resume Next
        CheckSqlversion = 12

        Dim conSqlConnection As SqlClient.SqlConnection
        Dim SQL_version As String

        conSqlConnection = New SqlClient.SqlConnection("Data Source=.\SQLEXPRESS;" & "Integrated Security=True;" & "Connect Timeout=30")
        conSqlConnection.Open()
        SQL_version = conSqlConnection.ServerVersion
        CheckSqlversion = Val(TEXTRACT(SQL_version, 1, "."))
        conSqlConnection.Close()
    End Function

    ''' <summary>
    ''' Turns off protection of the file's access rules so it takes the inherited permissions of its
    ''' new folder, on top of the rules it already carries. Errors are only reported, so the update
    ''' continues.
    ''' </summary>
    Public Sub AddFileSecurity(ByVal fileName As String)
        On Error GoTo Err_Handler
        Dim fSecurity As System.Security.AccessControl.FileSecurity
        fSecurity = System.IO.File.GetAccessControl(fileName)
        fSecurity.SetAccessRuleProtection(False, False)
        System.IO.File.SetAccessControl(fileName, fSecurity)

FINISH:
        Exit Sub

Err_Handler:
        Select Case Err.Number
            Case Else
                MsgBox(Err.Description & Err.Number & "On UpdateLoad")
                Resume FINISH
        End Select
    End Sub
End Class
