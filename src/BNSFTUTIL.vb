Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' Module members are shared and can be called without qualification anywhere in the Update
''' namespace.
''' </summary>
Module BNSFTUTIL
    Public Structure VS_FIXEDFILEINFO
        Dim dwSignature As Integer '' Contains the value 0xFEEF04BD.
        Dim dwStrucVersion As Integer '' Binary version number of this structure. The high-order word of this member contains the major version number, and the low-order word contains the minor version number.
        Dim dwFileVersionMS As Integer '' Most significant 32 bits of the file's binary version number.
        Dim dwFileVersionLS As Integer '' Least significant 32 bits of the file's binary version number.
        Dim dwProductVersionMS As Integer '' Most significant 32 bits of the binary version number of the product with which this file was distributed.
        Dim dwProductVersionLS As Integer '' Least significant 32 bits of the binary version number of the product with which this file was distributed.
        Dim dwFileFlagsMask As Integer '' Contains a bitmask specifying the valid bits in dwFileFlags. A bit is set only if its corresponding value is defined for the file.
        Dim dwFileFlags As Integer '' Contains a bitmask that specifies the Boolean attributes of the file.
        Dim dwFileOS As Integer '' Is the operating system for which this file was designed. This member can be one of the following values. Flag Description
        '' VOS_DOS The file was designed for MS-DOS.
        '' VOS_NT The file was designed for Windows NT.
        '' VOS__WINDOWS16 The file was designed for 16-bit Windows.
        '' VOS__WINDOWS32 The file was designed for the Win32 API.
        '' VOS_OS216 The file was designed for 16-bit OS/2.
        '' VOS_OS232 The file was designed for 32-bit OS/2.
        '' VOS__PM16 The file was designed for 16-bit Presentation Manager.
        '' VOS__PM32 The file was designed for 32-bit Presentation Manager.
        '' VOS_UNKNOWN The operating system for which the file was designed is unknown to the system.
        '' The following combinations are also defined: Flag Description
        '' VOS_DOS_WINDOWS16 The file was designed for 16-bit Windows running on MS-DOS.
        '' VOS_DOS_WINDOWS32 The file was designed for the Win32 API running on MS-DOS.
        '' VOS_OS216_PM16 The file was designed for 16-bit Presentation Manager running on 16-bit OS/2.
        '' VOS_OS232_PM32 The file was designed for 32-bit Presentation Manager running on 32-bit OS/2.
        '' VOS_NT_WINDOWS32 The file was designed for the Win32 API running on Windows NT.
        Dim dwFileType As Integer '' Is the general type of file. This member can be one of the following values. Flag Description
        '' VFT_UNKNOWN The file type is unknown to the system.
        '' VFT_APP The file contains an application.
        '' VFT_DLL The file contains a dynamic-link library (DLL).
        '' VFT_DRV The file contains a device driver. If dwFileType is VFT_DRV, dwFileSubtype contains a more specific description of the driver. Flag Description
        '' VFT2_DRV_KEYBOARD The file contains a keyboard driver.
        '' VFT2_DRV_LANGUAGE The file contains a language driver.
        '' VFT2_DRV_DISPLAY The file contains a display driver.
        '' VFT2_DRV_MOUSE The file contains a mouse driver.
        '' VFT2_DRV_NETWORK The file contains a network driver.
        '' VFT2_DRV_PRINTER The file contains a printer driver.
        '' VFT2_DRV_SOUND The file contains a sound driver.
        '' VFT2_DRV_SYSTEM The file contains a system driver.
        '' VFT_FONT The file contains a font. If dwFileType is VFT_FONT, dwFileSubtype contains a more specific description of the font file. Flag Description
        '' VFT2_FONT_RASTER The file contains a raster font.
        '' VFT2_FONT_TRUETYPE The file contains a TrueType font.
        '' VFT2_FONT_VECTOR The file contains a vector font.
        '' VFT_VXD The file contains a virtual device.
        '' VFT_STATIC_LIB The file contains a static-link library.
        Dim dwFileSubtype As Integer '' Is the function of the file. The possible values depend on the value of dwFileType. If dwFileType is VFT_DRV or VFT_FONT, dwFileSubtype contains more specific information about the driver or font.
        Dim dwFileDateMS As Integer '' Are the most significant 32 bits of the file's 64-bit binary creation date and time stamp.
        Dim dwFileDateLS As Integer '' Are the least significant 32 bits of the file's 64-bit binary creation date and time stamp.
    End Structure

    ''' <summary>
    ''' Passed by reference to SHFileOperationA, which reads the fields in this order. Reordering or
    ''' retyping a field changes what the API receives.
    ''' </summary>
    Public Structure SHFILEOPSTRUCT
        Dim hwnd As Integer '' = Handle to the window object that displays information about the status of the file operation.
        Dim wFunc As Integer '' = Value that indicates which operation to perform.
        Dim pFrom As String '' = One or more source file or directory names, each terminated by a NULL character.
        Dim pTo As String '' = The destination file or directory name.
        Dim fFlags As Short '' = Integer containing flags that control the file operation.
        Dim fAnyOperationsAborted As Integer ''= True if the user aborted any file operations before they were completed; otherwise, False.
        Dim hNameMappings As Integer ''= Handle to a file-mapping object that stores the old and new names of the files affected by the operation.
        Dim lpszProgressTitle As String '= Text displayed in the title bar of the progress dialog box when FOF_SIMPLEPROGRESS is set.
    End Structure

    '***********************************************
    '*The following is used to Shutdown the Computer
    '***********************************************
    ' ExitWindowsEx() Constants

    Public Const EWX_LOGOFF As Short = 0
    Public Const EWX_SHUTDOWN As Short = 1
    Public Const EWX_REBOOT As Short = 2
    Public Const EWX_FORCE As Short = 4

    '**************************************************
    '*Used by the SHFileOperation() API call
    '**************************************************

    ' SHFileOperation() Flags
    Public Const FO_MOVE = &H1
    Public Const FO_COPY = &H2
    Public Const FO_DELETE = &H3
    Public Const FO_RENAME = &H4

    Public Const FOF_MULTIDESTFILES = &H1
    Public Const FOF_CONFIRMMOUSE = &H2
    Public Const FOF_SILENT = &H4 '' don't create progress/report
    Public Const FOF_RENAMEONCOLLISION = &H8
    Public Const FOF_NOCONFIRMATION = &H10 '' Don't prompt the user.
    Public Const FOF_WANTMAPPINGHANDLE = &H20 '' Fill in SHFILEOPSTRUCT.hNameMappings Must be freed by caller with SHFreeNameMappings
    Public Const FOF_ALLOWUNDO = &H40
    Public Const FOF_FILESONLY = &H80 '' on *.*, do only files
    Public Const FOF_SIMPLEPROGRESS = &H100 '' means don't show names of files
    Public Const FOF_NOCONFIRMMKDIR = &H200 '' don't confirm making any needed dirs

    '***********************************************
    '*Used by the Windows 3.1,95,NT API call, 
    '*ShellExecute(),to execute program from with VB.
    '***********************************************
    ' ShellExecute() nShowCmd values

    Public Const SW_HIDE As Short = 0
    Public Const SW_SHOWNORMAL As Short = 1
    Public Const SW_NORMAL As Short = 1
    Public Const SW_SHOWMINIMIZED As Short = 2
    Public Const SW_SHOWMAXIMIZED As Short = 3
    Public Const SW_MAXIMIZE As Short = 3
    Public Const SW_SHOWNOACTIVATE As Short = 4
    Public Const SW_SHOW As Short = 5
    Public Const SW_MINIMIZE As Short = 6
    Public Const SW_SHOWMINNOACTIVE As Short = 7
    Public Const SW_SHOWNA As Short = 8
    Public Const SW_RESTORE As Short = 9
    Public Const SW_SHOWDEFAULT As Short = 10
    Public Const SW_MAX As Short = 10


    '***********************************************
    '*The following are used for file version information
    '***********************************************
    ' Dimension variables to receive file version info.
    Public VerBuf() As Byte
    Public Const VS_VERSION_INFO As Short = 1

    Public Const VS_USER_DEFINED As Short = 100


    ''' <summary>
    ''' 0xFEEF04BD read as a signed 32-bit Integer.
    ''' </summary>
    Public Const VS_FFI_SIGNATURE = -17890115
    ''' <summary>
    ''' &amp;H10000 has high word 1 and low word 0, that is, structure version 1.0.
    ''' </summary>
    Public Const VS_FFI_STRUCVERSION = 65536

    Public Const VS_FFI_FILEFLAGSMASK = 63
    Public Const VS_FF_DEBUG = 1
    Public Const VS_FF_PRERELEASE = 2
    Public Const VS_FF_PATCHED = 4
    Public Const VS_FF_PRIVATEBUILD = 8
    Public Const VS_FF_INFOINFERRED = 16
    Public Const VS_FF_SPECIALBUILD = 32

    Public Const VOS_UNKNOWN = 0
    Public Const VOS_DOS = 65536
    Public Const VOS_OS216 = 131072
    Public Const VOS_OS232 = 196608
    Public Const VOS_NT = 262144

    Public Const VOS__BASE = 0
    Public Const VOS__WINDOWS16 = 1
    Public Const VOS__PM16 = 2
    Public Const VOS__PM32 = 3
    Public Const VOS__WINDOWS32 = 4

    ''' <summary>
    ''' Each combination is the high-word OS value plus the low-word window-system value, e.g.
    ''' VOS_NT (262144) + VOS__WINDOWS32 (4) = 262148.
    ''' </summary>
    Public Const VOS_DOS_WINDOWS16 = 65537
    Public Const VOS_DOS_WINDOWS32 = 65540
    Public Const VOS_OS216_PM16 = 131074
    Public Const VOS_OS232_PM32 = 196611
    Public Const VOS_NT_WINDOWS32 = 262148

    ' dwFileType values
    Public Const VFT_UNKNOWN = 0
    Public Const VFT_APP = 1
    Public Const VFT_DLL = 2
    Public Const VFT_DRV = 3
    Public Const VFT_FONT = 4
    Public Const VFT_VXD = 5
    Public Const VFT_STATIC_LIB = 7

    ' dwFileSubtype values for VFT_DRV
    Public Const VFT2_UNKNOWN = 0
    Public Const VFT2_DRV_PRINTER = 1
    Public Const VFT2_DRV_KEYBOARD = 2
    Public Const VFT2_DRV_LANGUAGE = 3
    Public Const VFT2_DRV_DISPLAY = 4
    Public Const VFT2_DRV_MOUSE = 5
    Public Const VFT2_DRV_NETWORK = 6
    Public Const VFT2_DRV_SYSTEM = 7
    Public Const VFT2_DRV_INSTALLABLE = 8
    Public Const VFT2_DRV_SOUND = 9
    Public Const VFT2_DRV_COMM = 10
    Public Const VFT2_DRV_INPUTMETHOD = 11

    ' dwFileSubtype values for VFT_FONT
    Public Const VFT2_FONT_RASTER = 1
    Public Const VFT2_FONT_VECTOR = 2
    Public Const VFT2_FONT_TRUETYPE = 3

    ' VerFindFile() flags
    Public Const VFFF_ISSHAREDFILE = 1

    ' VerFindFile() return values
    Public Const VFF_CURNEDEST = 1
    Public Const VFF_FILEINUSE = 2
    Public Const VFF_BUFFTOOSMALL = 4

    ' VerInstallFile() flags
    Public Const VIFF_FORCEINSTALL = 1
    Public Const VIFF_DONTDELETEOLD = 2

    ' VerInstallFile() return values
    Public Const VIF_TEMPFILE = 1
    Public Const VIF_MISMATCH = 2
    Public Const VIF_SRCOLD = 4

    Public Const VIF_DIFFLANG = 8
    Public Const VIF_DIFFCODEPG = 16
    Public Const VIF_DIFFTYPE = 32

    Public Const VIF_WRITEPROT = 64
    Public Const VIF_FILEINUSE = 128
    Public Const VIF_OUTOFSPACE = 256
    Public Const VIF_ACCESSVIOLATION = 512
    Public Const VIF_SHARINGVIOLATION = 1024
    Public Const VIF_CANNOTCREATE = 2048
    Public Const VIF_CANNOTDELETE = 4096
    Public Const VIF_CANNOTRENAME = 8192
    Public Const VIF_CANNOTDELETECUR = 16384
    Public Const VIF_OUTOFMEMORY = 32768

    Public Const VIF_CANNOTREADSRC = 65536
    Public Const VIF_CANNOTREADDST = 131072
    Public Const VIF_BUFFTOOSMALL = 262144

    '***********************************************
    '*The following is used to Size & Locate Windows
    '***********************************************
    ' SetWindowPos() Flags
    Public Const SWP_NOMOVE As Short = 2
    Public Const SWP_NOSIZE As Short = 1
    Public Const FLAGS As Boolean = True

    Public Const HWND_TOPMOST As Short = -1
    Public Const HWND_NOTOPMOST As Short = -2

    Public Const SWP_HIDEWINDOW = &H80
    Public Const SWP_SHOWWINDOW = &H40

    '***********************************************
    '*The following is used to Find and Act as a 
    '*Foreground Window
    '***********************************************
    Public Const WM_QUIT = &H12

    ''' <summary>
    ''' Declare without a charset modifier marshals strings as ANSI, matching the A aliases used by
    ''' these declarations.
    ''' </summary>
    Public Declare Function RemoveDirectory Lib "kernel32" Alias "RemoveDirectoryA" (ByVal lpPathName As String) As Integer
    Public Declare Function GetForegroundWindow Lib "user32" () As Integer
    Public Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Public Declare Function ExitWindowsEx Lib "user32" (ByVal uFlags As Integer, ByVal dwReserved As Integer) As Boolean
    Public Declare Function SHFileOperation Lib "shell32.dll" Alias "SHFileOperationA" (ByRef lpFileOp As SHFILEOPSTRUCT) As Integer
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
    Public Declare Function VerFindFile Lib "version.dll" Alias "VerFindFileA" (ByVal uFlags As Integer, ByVal szFileName As String, ByVal szWinDir As String, ByVal szAppDir As String, ByVal szCurDir As String, ByRef lpuCurDirLen As Integer, ByVal szDestDir As String, ByRef lpuDestDirLen As Integer) As Integer
    Public Declare Function VerInstallFile Lib "version.dll" Alias "VerInstallFileA" (ByVal uFlags As Integer, ByVal szSrcFileName As String, ByVal szDestFileName As String, ByVal szSrcDir As String, ByVal szDestDir As String, ByVal szCurDir As String, ByVal szTmpFile As String, ByRef lpuTmpFileLen As Integer) As Integer
    Public Declare Function GetFileVersionInfoSize Lib "version.dll" Alias "GetFileVersionInfoSizeA" (ByVal lptstrFilename As String, ByRef lpdwHandle As Integer) As Integer
    Public Declare Function GetFileVersionInfo Lib "version.dll" Alias "GetFileVersionInfoA" (ByVal lptstrFilename As String, ByVal dwHandle As Integer, ByVal dwLen As Integer, ByRef lpData As Byte) As Integer
    Public Declare Function VerLanguageName Lib "version.dll" Alias "VerLanguageNameA" (ByVal wLang As Integer, ByVal szLang As String, ByVal nSize As Integer) As Integer
    Public Declare Function VerQueryValue Lib "version.dll" Alias "VerQueryValueA" (ByRef pBlock As Byte, ByVal lpSubBlock As String, ByRef lpBuffer As Integer, ByRef puLen As Integer) As Integer
    Public Declare Function WNetCancelConnection Lib "mpr.dll" Alias "WNetCancelConnectionA" (ByVal lpszName As String, ByVal fForce As Boolean) As Integer
    Public Declare Function GetWindowTask Lib "user32.dll" (ByVal hwnd As Short) As Short
    Public Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    Public Declare Function EnableWindow Lib "user32.dll" (ByVal hwnd As Integer, ByVal fEnable As Integer) As Integer
    Private Declare Function GetShortPathName Lib "kernel32" Alias "GetShortPathNameA" (ByVal lpszLongPath As String, ByVal lpszShortPath As String, ByVal cchBuffer As Integer) As Integer

    ''' <summary>
    ''' Pauses for WaitCntr seconds by polling the clock and calling DoEvents on every pass, so the
    ''' window keeps painting and taking input. Other event handlers can run during the wait, and
    ''' each pass sleeps briefly so the loop does not keep the processor busy.
    ''' </summary>
    Public Sub Wait(ByRef WaitCntr As Integer)

        Dim Deadline As Object
        'Replaces visual basic delay statement

        Deadline = DateAndTime.Now.AddSeconds(WaitCntr)
        Do
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(10)
        Loop While DateAndTime.Now <= Deadline
    End Sub

    ''' <summary>
    ''' Returns the 8.3 short form of the path, or the input unchanged when GetShortPathName returns
    ''' 0, for example when the path does not exist.
    ''' </summary>
    Public Function GetDOSPath(ByRef LongFileName As String) As String

        Dim DOSName As New VB6.FixedLengthString(255)
        Dim Length As Integer
        Dim LongName As String

        LongName = LongFileName & Chr(0)
        ' The API writes into the 255-character buffer and returns the length written; only that
        ' many characters are kept.
        Length = GetShortPathName(LongName, DOSName.Value, 255)
        If Length Then
            GetDOSPath = Mid(DOSName.Value, 1, Length)
        Else
            GetDOSPath = LongFileName
        End If
    End Function

    ' Hide or show Taskbar - uses a boolean passed as "ShowTaskbar"
    Public Sub ShowTaskBar(ByRef Show As Boolean)

        Dim lngTray As Integer
        ' If no window of this class exists FindWindow returns 0, and the SetWindowPos calls then
        ' have no window to act on.
        lngTray = FindWindow("Shell_traywnd", vbNullString)

        If Show Then
            SetWindowPos(lngTray, 0, 0, 0, 0, 0, SWP_SHOWWINDOW)
        Else
            SetWindowPos(lngTray, 0, 0, 0, 0, 0, SWP_HIDEWINDOW)
        End If

    End Sub

    ' Syntactic sugar
    Public Function TEXTRACT(ByRef Record As String, ByRef FieldNum As Short, ByRef Mark As String) As String

        Dim FieldCtr As Short
        Dim FieldText As String
        Dim MarkPos As Object
        Dim PrevMarkPos As Integer
        Dim RecordLen As Double
        '' Returns the field in a DELIMITED text string as specified by FieldNum
        '' And Mark as the field delimiter.  NOTE:  THIS IS NOT
        '' identical to parse string. Null sub strings are valid.
        '' This is designed specifically for parsing tabular data file
        '' records where data is specifically defined by position.......
        Record = RTrim(Record)
        RecordLen = Len(Record)

        If FieldNum < 1 Then FieldNum = 1

        If FieldNum = 1 Then
            MarkPos = InStr(1, Record, Mark)
            ' Text with no delimiter is the one field. An empty string still raises an error, which
            ' CheckSqlversion takes as no version read.
            If MarkPos = 0 And RecordLen > 0 Then MarkPos = RecordLen + 1
            FieldText = Mid(Record, 1, MarkPos - 1)
        Else
            MarkPos = 0
            For FieldCtr = 1 To FieldNum
                PrevMarkPos = MarkPos
                MarkPos = InStr(MarkPos + 1, Record, Mark)
                ' For FieldNum above 1, when there are fewer than FieldNum - 1 delimiters the whole
                ' trimmed string is returned rather than a field.
                If MarkPos = 0 And FieldCtr < FieldNum Then
                    TEXTRACT = Record
                    Exit Function
                End If
            Next FieldCtr
            ' With no delimiter after the last field, the field runs to the end of the string.
            If MarkPos = 0 Then
                FieldText = Trim(Mid(Record, PrevMarkPos + 1))
            Else
                ' PrevMarkPos holds the position of the previous delimiter, so the field is the
                ' text strictly between the two.
                FieldText = Mid(Record, PrevMarkPos + 1, MarkPos - PrevMarkPos - 1)
            End If
        End If
        TEXTRACT = FieldText

    End Function

    ' Disable/Enable Taskbar - uses a boolean passed as "Disable"
    Public Function DisableTaskBar(ByRef Disable As Boolean) As Integer

        ' THIS FUNCTION BLOCKS THE CTRL-ESC COMMAND ONLY

        '***************************************************************
        '** ENTER A TRUE/FALSE BOOLEAN VALUE
        '**   TRUE  = TaskBar is DISABLED
        '**   FALSE = TaskBar is ENABLED
        '***************************************************************

        Const Enable As Boolean = True
        Dim lReturn As Integer, lhWnd As Integer

        ShowTaskBar(Not Disable)

        '************************************************************
        '** Get the window classname and caption text of the taskbar
        '**     (Use Sniper.exe to determine the window class name)
        '************************************************************
        lhWnd = FindWindow("Shell_TrayWnd", "")

        '************************************************************
        '** Enable or disable the taskbar
        '************************************************************
        If Disable = False Then
            ' True converts to -1, which EnableWindow treats as nonzero, so the window is enabled.
            lReturn = EnableWindow(lhWnd, True)
        ElseIf Disable = Enable Then
            lReturn = EnableWindow(lhWnd, 0)

        End If

        DisableTaskBar = lReturn
    End Function

    Public Function Close_External_Application(ByVal strCaptionTitle As String) As Boolean

        '**********************************************************************
        '* Arguments :  StrCaptionTitle      i
        '*              the Title on the Titlebar to close the window
        '*
        '* Globals Used : none
        '**********************************************************************

    End Function

    ' Syntactic sugar
    Public Sub INSERT(ByRef InsertStr As Object, ByRef ModStr As Object, ByVal MarkNum As Integer, ByVal Mark As String)

        Dim InStrg As String
        Dim OutStr As String
        Dim iPoint, NTemp As Integer

        ' Note: This function functions best when Mark is
        ' at least two characters long.

        iPoint = 0
        NTemp = 0
        Do
            NTemp = NTemp + 1
            iPoint = InStr(iPoint + 1, ModStr, Mark)
        Loop Until NTemp = MarkNum

        InStrg = Mid(ModStr, 1, iPoint - 1)
        If InStrg = Mark Then InStrg = ""

        OutStr = Mid(ModStr, iPoint + 1)
        ' If nothing followed, Mark is appended so the result still ends in the delimiter.
        If OutStr = "" Then OutStr = Mark

        ModStr = InStrg & InsertStr & OutStr

    End Sub

    ' Wraps an API used for copy/move operations
    Public Function APIFileCopy(ByRef Source As String, ByRef Destination As String, ByRef ProgressTitle As String, Optional ByRef Move As Boolean = False) As Boolean

        '** Returns True if the operation was successful.
        ' Move=False means copy; Move=True means move.

        Dim SHFileOp As SHFILEOPSTRUCT
        Dim rc As Integer

        SHFileOp.pFrom = Source & vbNullChar & vbNullChar
        SHFileOp.pTo = Destination & vbNullChar & vbNullChar
        SHFileOp.lpszProgressTitle = ProgressTitle
        If Move Then
            SHFileOp.wFunc = FO_MOVE
        Else
            SHFileOp.wFunc = FO_COPY
        End If
        ' FOF_ALLOWUNDO Or FOF_NOCONFIRMATION is &H50. Existing files at the destination are
        ' overwritten without asking, and since FOF_SILENT is not set the shell may show its
        ' progress dialog.
        SHFileOp.fFlags = FOF_ALLOWUNDO Or FOF_NOCONFIRMATION

        rc = SHFileOperation(SHFileOp)

        ' SHFileOperation returns 0 on success; any other value gives False.
        If rc <> 0 Then
            APIFileCopy = False
        Else
            APIFileCopy = True
        End If

    End Function

    ' Same thing (attempts to compensate for Novell)
    Public Function SwipeAPIFileCopy(ByRef Source As String, ByRef Destination As String, ByRef ProgressTitle As String) As Boolean

        Dim SHFileOp As SHFILEOPSTRUCT
        Dim rc, Pause As Integer
        Dim BadCnt As Short

        SHFileOp.pFrom = Source & vbNullChar & vbNullChar
        SHFileOp.pTo = Destination & vbNullChar & vbNullChar
        SHFileOp.lpszProgressTitle = ProgressTitle
        SHFileOp.wFunc = FO_COPY
        ' FOF_SILENT suppresses the progress dialog, unlike APIFileCopy, and FOF_NOCONFIRMATION
        ' answers any prompt, such as an overwrite, with yes.
        SHFileOp.fFlags = FOF_ALLOWUNDO Or FOF_NOCONFIRMATION Or FOF_SILENT

        BadCnt = 0

nextone:
        rc = SHFileOperation(SHFileOp)

        '** If weird NT error of 1026, try it again.

        If rc <> 0 Then
            BadCnt = BadCnt + 1
            ' BadCnt counts failures and the message appears on the fourth one, so the copy is
            ' tried four times in all before returning False.
            If BadCnt > 3 Then
                Call MsgBox("Ralvirio is unable to send swipe files to the server.  Please verify that the network is up.  (" & rc & ")")
                SwipeAPIFileCopy = False
                Exit Function
            Else
                Randomize()
                ' Pause is an Integer, so the random 0.0 to 0.9 is rounded on assignment. Digits
                ' 0 to 5 give 0 (0.5 rounds to even) and 6 to 9 give 1, so the pause before a
                ' retry is 0 or 1 second.
                Pause = CDbl("0." & Mid(CStr(Rnd()), 3, 1))
                Wait(Pause)
                GoTo nextone
            End If
        End If

        SwipeAPIFileCopy = True

    End Function

    ' Shutdown Windows
    Public Sub ShutdownWindows(ByVal intParamater As Short)

        ' Windows API Constants
        ' 
        '*********************************************************************
        '* Call by: Call ShutdownWindows(#CONST#)
        '*          Options:
        '*                  EWX_LOGOFF = 0
        '*                  EWX_SHUTDOWN = 1
        '*                  EWX_REBOOT = 2
        '*                  EWX_FORCE = 4
        '*
        '* General Description: Logs user off.
        '*********************************************************************
        'I'm not sure what the last paramater is, but always
        'sets it to zero.

        Dim lngNull As Boolean
        ' End stops this process immediately, whatever ExitWindowsEx returned.
        lngNull = ExitWindowsEx(intParamater, 0)
        End

    End Sub

    ' API to launch a Windows Program from VBA Code.
    '**********************************************************************
    '* Description: API directive execute the Run command. CAUTION: Once the
    '*              program has launched, the following statements will
    '*              execute.
    '*
    '* Parameters: strFilePath     i/o
    '*             strParms        i/o
    '*             strDir          i/o
    '*             ShowMode        i
    '*
    '**********************************************************************
    Public Function Execute_Program(ByVal strFilePath As String, ByVal strParms As String, ByVal strDir As String, Optional ByRef ShowMode As Integer = 0) As Short
        '*** Note this function may display a message
        '*** box depending on the return value of the API function.
        '*** Use show mode parameter!
        '*** For the ShowMode:
        '***    0 = Hide the window
        '***    1 = Show the window normal state
        '***    2 = Show the window iconized
        '***    3 = Maximized the window
        Dim lngResult As Integer
        ' A ShowMode of 0 launches with SW_NORMAL, so the window is shown, not hidden. Other
        ' values pass straight through as nShowCmd, e.g. 3 maximizes.
        If ShowMode = 0 Then
            lngResult = ShellExecute(0, "Open", strFilePath, strParms, strDir, SW_NORMAL)
        Else
            lngResult = ShellExecute(0, "Open", strFilePath, strParms, strDir, ShowMode)
        End If

        ' ShellExecute returns a value above 32 on success and 32 or less on error. Each error
        ' value shows a message box and returns 0. A success value returns -1 with no message.
        Select Case lngResult
            Case 0
                Call MsgBox("Insufficent system memory or corrupt program file.", MsgBoxStyle.OkOnly, "Error running " & strFilePath)
                Execute_Program = 0
            Case 2
                Call MsgBox("File not found.", MsgBoxStyle.OkOnly, "Error running " & strFilePath)
                Execute_Program = 0
            Case 3
                Call MsgBox("Ishellnvalid path.", MsgBoxStyle.OkOnly, "Error running " & strFilePath)
                Execute_Program = 0
            Case 5
                Call MsgBox("Sharing or Protection Error.", MsgBoxStyle.OkOnly, "Error running " & strFilePath)
                Execute_Program = 0
            Case 6
                Call MsgBox("Seperate data segments are required for each task.", MsgBoxStyle.OkOnly, "Error running " & strFilePath)
                Execute_Program = 0
            Case 8
                Call MsgBox("Insufficient memory to run the program.", MsgBoxStyle.OkOnly, "Error running " & strFilePath)
                Execute_Program = 0
            Case 10
                Call MsgBox("Incorrect Windows version.", MsgBoxStyle.OkOnly, "Error running " & strFilePath)
                Execute_Program = 0
            Case 11
                Call MsgBox("Invalid program file.", MsgBoxStyle.OkOnly, "Error running " & strFilePath)
                Execute_Program = 0
            Case 12
                Call MsgBox("Program file requires a different operating system.", MsgBoxStyle.OkOnly, "Error running " & strFilePath)
                Execute_Program = 0
            Case 13
                Call MsgBox("Program requires MS-DOS 4.0.", MsgBoxStyle.OkOnly, "Error running " & strFilePath)
                Execute_Program = 0
            Case 14
                Call MsgBox("Unknown program file type.", MsgBoxStyle.OkOnly, "Error running " & strFilePath)
                Execute_Program = 0
            Case 15
                Call MsgBox("Windows program does not support protected memory mode.", MsgBoxStyle.OkOnly, "Error running " & strFilePath)
                Execute_Program = 0
            Case 16
                Call MsgBox("Invalid use of data segments when loading a second instance of a program.", MsgBoxStyle.OkOnly, "Error running " & strFilePath)
                Execute_Program = 0
            Case 19
                Call MsgBox("Attempt to run a compressed program file.", MsgBoxStyle.OkOnly, "Error running " & strFilePath)
                Execute_Program = 0
            Case 20
                Call MsgBox("Invalid dynamic link library.", MsgBoxStyle.OkOnly, "Error running " & strFilePath)
                Execute_Program = 0
            Case 21
                Call MsgBox("Program requires Windows 32-bit extensions.", MsgBoxStyle.OkOnly, "Error running " & strFilePath)
                Execute_Program = 0
            Case Is > 32
                Execute_Program = -1
            Case Else
                Call MsgBox("Error " & lngResult & ".", MsgBoxStyle.OkOnly, "Error running " & strFilePath)
                Execute_Program = 0
        End Select
    End Function

    ' Creates a formatted date/time STRING that represents the current
    ' date and time.  The format is:  MMDDHHmms.  It is used to
    ' serialize file names.
    Public Function SerializeDateTime() As String

        Dim SS, HH, MM, DD, MO As String
        Dim CurTime As DateTime

        CurTime = TimeOfDay

        If Month(Today) > 9 Then
            MO = CStr(Month(Today))
        Else
            MO = "0" & CStr(Month(Today))
        End If

        If Day(Today) > 9 Then
            DD = CStr(Day(Today))
        Else
            DD = "0" & CStr(Day(Today))
        End If

        If Hour(CurTime) > 9 Then
            HH = CStr(Hour(CurTime))
        Else
            HH = "0" & CStr(Hour(CurTime))
        End If

        If Minute(CurTime) > 9 Then
            MM = CStr(Minute(CurTime))
        Else
            MM = "0" & CStr(Minute(CurTime))
        End If

        If Second(CurTime) > 9 Then
            SS = Left(CStr(Second(CurTime)), 1)
        Else
            SS = "0"
        End If

        SerializeDateTime = MO & DD & HH & MM & SS

    End Function

    ' Keeps the window top most
    Public Sub SetFormOnTop(ByRef myForm As Object)

        SetWindowPos(myForm.hwnd, HWND_TOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)

    End Sub

    ''' <summary>
    ''' Only DBNull is caught. vbNullString is Nothing, not an empty String instance: VB's = "" test
    ''' treats it as empty, but calling a member such as Length on it throws.
    ''' </summary>
    Public Function NullCheck(ByRef Item As Object) As String

        If IsDBNull(Item) Then
            NullCheck = vbNullString
        Else
            NullCheck = CStr(Item)
        End If

    End Function

    ''' <summary>
    ''' Non-null values go through CShort, which throws for values outside -32768 to 32767 or for
    ''' text that is not a number.
    ''' </summary>
    Public Function NullCheckInt(ByRef Item As Object) As Short

        If IsDBNull(Item) Then
            NullCheckInt = 0
        Else
            NullCheckInt = CShort(Item)
        End If

    End Function

    Public Function NullCheckBool(ByRef Item As Object) As Boolean

        If IsDBNull(Item) Then
            NullCheckBool = False
        Else
            NullCheckBool = CBool(Item)
        End If

    End Function

    Public Function NullCheckSpecial(ByRef Item As Object) As String

        '** NOTICE:  If you pass a Null, you get a One-Space String
        If IsDBNull(Item) Then
            NullCheckSpecial = " "
        Else
            NullCheckSpecial = CStr(Item)
        End If

    End Function

    Public Function NullCheckSingle(ByRef Item As Object) As Single

        If IsDBNull(Item) Then
            NullCheckSingle = 0.0
        Else
            NullCheckSingle = CSng(Item)
        End If

    End Function

    Public Function NullCheckDouble(ByRef Item As Object) As Double

        If IsDBNull(Item) Then
            NullCheckDouble = 0.0
        Else
            NullCheckDouble = CDbl(Item)
        End If

    End Function

    ''' <summary>
    ''' The sign picks the method in ReplaceCS: positive replaces whole substrings, negative
    ''' replaces each character of the old string. The magnitude minus 1 is passed to InStr as its
    ''' compare mode, so 1 and -1 become 0 (binary) and 2 and -2 become 1 (text).
    ''' </summary>
    Public Enum OpMode
        StringBinaryCompare = 1
        StringTextCompare = 2
        StringDataBaseCompare = 3
        CharacterBinaryCompare = -1
        CharacterTextCompare = -2
        CharacterDataBaseCompare = -3
    End Enum

    ''' <summary>
    ''' Positive modes replace whole occurrences of strOld, while negative modes replace each single
    ''' character of strOld wherever it appears. blnUpdated is reset to False at the start and set
    ''' to True on any replacement. For example, "aXbXc", "X", "--" gives "a--b--c", and "a-b_c",
    ''' "-_", " " with CharacterBinaryCompare gives "a b c".
    ''' </summary>
    Public Function ReplaceCS(ByVal strWork As String, ByVal strOld As String, ByVal strNew As String, Optional ByVal intOPMode As OpMode = Nothing, Optional ByRef blnUpdated As Boolean = Nothing) As String

        ' Replaces all occurrances of a SubString with another SubString
        ' in a String.  intMode values are:
        ' +1 = binary sort                      -1 Character Binary
        ' +2 = textual sort                     -2 Character Textual
        ' +3 = database sort                    -3 Character Database
        '
        ' The blnUpdated Flag, if set, gives a True (Set) or False (Clear) depending
        ' on whether the string was modified.
        '**************************************************************************

        On Error Resume Next

        ' An omitted mode arrives as 0, which becomes a binary string compare.
        If intOPMode = 0 Then intOPMode = OpMode.StringBinaryCompare

        Dim LenIncrement, LenDecrement As Short
        Dim iTwo As Short
        Dim iPoint As Integer

        LenIncrement = Len(strNew)
        LenDecrement = Len(strOld)
        iPoint = 1
        blnUpdated = False

        If intOPMode < 0 Then
            intOPMode = CType(Math.Abs(intOPMode) - 1, OpMode)   '  Upshift from System Compares to Text Compares
            For iTwo = 1 To LenDecrement
                iPoint = 1
                Do
                    iPoint = InStr(iPoint, strWork, Mid(strOld, iTwo, 1), intOPMode)
                    If iPoint Then
                        strWork = Left(strWork, iPoint - 1) & strNew & Mid(strWork, iPoint + 1)
                        iPoint = iPoint + LenIncrement
                        blnUpdated = True
                    End If
                Loop While (iPoint)
            Next iTwo
        Else
            intOPMode = intOPMode - 1    '  +1 becomes 0 (Binary), +2 (Textual) becomes +1, etc.
            Do
                iPoint = InStr(iPoint, strWork, strOld, intOPMode)
                If iPoint Then
                    strWork = Left(strWork, iPoint - 1) & strNew & Mid(strWork, iPoint + LenDecrement)
                    ' Searching resumes after the inserted text, as in the character loop above,
                    ' so a strNew that contains strOld is not replaced again.
                    iPoint = iPoint + LenIncrement
                    blnUpdated = True
                End If
            Loop While (iPoint)
        End If
        ReplaceCS = strWork
    End Function

    '      name: Fractionize
    '   purpose: convert decimal number to the closest fractional number
    '            (i.e. 1.2532 = 1 1/2)
    Public Function Fractionize(ByRef Number As Single) As String

        Dim FracStr As String
        Dim DotPos As Short
        Dim Numerator As Short
        Dim Deci As Single
        Dim Denominator As Single
        Dim WholePart As String

        DotPos = InStr(CStr(Number), ".")
        If DotPos = 0 Then
            Fractionize = CStr(Number)
        Else
            'SET BASE VALUES
            WholePart = Mid(CStr(Number), 1, DotPos - 1)
            FracStr = Mid(CStr(Number), DotPos)
            Deci = CSng(FracStr)
            For Numerator = 1 To 1000
                'DIVIDE BY 1 THROUGH 1000
                Denominator = Numerator / Deci
                'SEE IF Denominator = INTEGER
                If InStr(CStr(Denominator), ".") = 0 Then
                    'GET FRACTION,FOR ULTIMATE OUTPUT
                    'RESET DECI TO Denominator
                    'THIS FOR K8 NORMAL REPORTING OF VALS
                    Exit For
                End If
            Next Numerator
            ' When no numerator up to 1000 gives a whole denominator, 1000 is paired with the
            ' nearest whole one.
            If Numerator > 1000 Then
                Numerator = 1000
                Denominator = System.Math.Round(Denominator)
            End If
            FracStr = CStr(Numerator) & "/" & CStr(Denominator)
            'CONVERT TO STRING AND ADD THE Number
            Fractionize = WholePart & " " & FracStr
        End If
    End Function

    Public Sub TwoSecondDelay(ByRef Events As Boolean)

        '***CAUTION.  Passing False to this Sub can cause HeadHunter to run
        'away.  If you want to be good and fair, ALWAYS pass True

        '***2 Second Delay
        '*** NOTE 1: It is undesirable to delay for more than 2 seconds
        'without allowing Windows Message Handling and
        'screen refresh.  Therefore, instead of executing
        'a simple pause loop, this module calls DoEvents periodically.

        '*** NOTE 2: If using the NT JournalLib Logon, the Accelerator
        'keys will NOT be processed, and no keystroke except ENTER
        'will do anything if DoEvents frequency is too long.

        Dim DELAY As Object
        DELAY = System.DateTime.FromOADate(Now.ToOADate + 0.00002)
        Do
            ' With Events False no messages are processed inside the loop, so the window neither
            ' repaints nor reacts to input until the loop ends.
            If Events Then System.Windows.Forms.Application.DoEvents()
        Loop While Now <= DELAY

    End Sub

    ''' <summary>
    ''' The result is the number of line endings, plus one when the file does not end with one. "a"
    ''' CRLF "b" gives 2, as does "a" CRLF "b" CRLF. The line ending used is the one FileEOLChars
    ''' finds.
    ''' </summary>
    Public Function FileLineCount(ByRef strFileName As String) As Integer

        ' Returns the number of lines in a file.  We can do this, except that
        ' sometimes you get files with just EOFCHR and no CR/LF in them.  So
        ' we first need to find out if they even exist, then enumerate them.
        ' Here, the critters aren't necissarilly limited to 256 characters

        On Error Resume Next

        Dim FF, iPos, EOLLength, StartPos As Short
        Dim IFile, Chunks, lpos, FSize, FLength As Integer
        Dim Block As String
        Dim Newline As String
        Dim Cnt As Integer

        Newline = FileEOLChars(strFileName)
        EOLLength = Len(Newline)
        ' With no line ending found, a non-empty file counts as one line and an empty file as 0.
        If EOLLength = 0 Then
            If FileLen(strFileName) > 0 Then FileLineCount = 1
            Exit Function
        End If
        Block = Space(31477)
        FF = FreeFile()
        FileOpen(FF, strFileName, OpenMode.Input)
        FSize = LOF(FF)
        lpos = 1
        Chunks = (FSize \ 31477) + 1

        For IFile = 1 To Chunks
            If IFile = Chunks Then
                FLength = FSize - Seek(FF) + 1
                Block = InputString(FF, FLength)
            Else
                Block = InputString(FF, 31477)
            End If
            ' DoEvents after each block keeps the window responsive on large files.
            System.Windows.Forms.Application.DoEvents()
            StartPos = 1
            Do
                iPos = InStr(StartPos, Block, Newline)
                If iPos <> 0 Then
                    Cnt = Cnt + 1
                    StartPos = iPos + EOLLength
                Else
                    lpos = lpos + StartPos - 1
                    Seek(FF, lpos)
                End If
            Loop While iPos <> 0
        Next IFile

        FileClose(FF)

        ' Only the last block read is checked for a trailing line ending.
        If Right(Block, EOLLength) <> Newline Then
            Cnt = Cnt + 1
        End If
        FileLineCount = Cnt


    End Function

    ''' <summary>
    ''' Only the first 1024 characters are examined, and the first match in the order CRLF, CR, LF
    ''' wins. CRLF is tested first because a CRLF file also contains CR and LF characters on their
    ''' own. Returns Nothing when none is found, including for an empty file.
    ''' </summary>
    Public Function FileEOLChars(ByRef strFile As String) As String

        ' This function looks at a file and determines the EOL characters.
        ' A file might have cr/lf, just cr, just lf, or no eol characters at all.

        On Error Resume Next

        Dim FF As Short
        Dim FileLength As Integer
        Dim Block As String

        FF = FreeFile()
        FileOpen(FF, strFile, OpenMode.Input)
        FileLength = LOF(FF)
        If FileLength > 1024 Then
            Block = InputString(FF, 1024)
        Else
            Block = InputString(FF, FileLength)
        End If

        If InStr(Block, vbCrLf) Then
            FileEOLChars = vbCrLf
        Else
            If InStr(Block, vbCr) Then
                FileEOLChars = vbCr
            Else
                If InStr(Block, vbLf) Then
                    FileEOLChars = vbLf
                Else
                    FileEOLChars = vbNullString
                End If
            End If
        End If
        FileClose(FF)

    End Function

    ''' <summary>
    ''' pos and DLen are Static, so one parse position is shared by every caller. A token number
    ''' above 0 restarts at the start of the string and returns that token. A token number of 0
    ''' returns the token after the one last returned. For example, with "a,b,c" and ",", token 2
    ''' gives "b". Calling token 1 and then token 0 twice gives "a", "b", "c", and the next 0 call
    ''' gives "" and resets the position.
    ''' </summary>
    Public Function ParseStr(ByVal strWork As String, ByRef intTokenNum As Short, ByRef strDelimitChr As String, Optional ByVal strEncapChr As String = "") As String

        On Error Resume Next

        Static pos As Short
        Static DLen As Short

        Dim ELen As Short
        Dim StrLength As Short
        Dim intRun As Short
        Dim iPos, ELPos, ERPos As Short
        Dim strTemp As String
        Dim blnRet As Boolean

        strTemp = ""
        ' Get length of string
        StrLength = Len(strWork)
        If Len(strEncapChr) Then ELen = Len(strEncapChr)

        ' And binds tighter than Or here. An empty string always resets the position, but running
        ' past the end resets it only in sequential mode (token 0).
        If (StrLength = 0) Or (pos > StrLength) And (intTokenNum = 0) Then
            pos = 0
            ParseStr = ""
            Exit Function
        End If

        If (intTokenNum > 0) Or (pos = 0) Then
            pos = 1
            DLen = Len(strDelimitChr)
        End If

        Do
            iPos = InStr(pos, strWork, strDelimitChr)
            If ELen Then
                ELPos = InStr(pos, strWork, strEncapChr)
                ERPos = InStr(ELPos + 1, strWork, strEncapChr)
                ' A delimiter that falls between the first pair of encapsulation characters found
                ' from pos is skipped, so a quoted field keeps its embedded delimiter. For
                ' example, with a comma delimiter and a double quote as strEncapChr, the first
                ' token of "a,b",c (quotes included) is a,b once the quotes are stripped below.
                If (iPos > ELPos) And (iPos < ERPos) Then iPos = InStr(ERPos, strWork, strDelimitChr)
            End If
            ' When no further delimiter exists InStr gives 0, so the end is set just past the
            ' string and the last token runs to the end.
            If iPos < pos Then iPos = StrLength + DLen
            If iPos Then
                If intTokenNum Then
                    intRun = intRun + 1
                    If intRun = intTokenNum Then
                        strTemp = Mid(strWork, pos, iPos - pos)
                        blnRet = True
                    Else
                        blnRet = False
                    End If
                Else
                    strTemp = Mid(strWork, pos, iPos - pos)
                    blnRet = True
                End If
                pos = iPos + DLen
            Else
                pos = 0
                blnRet = True
            End If
        Loop Until (blnRet = True)
        ' Every encapsulation character is removed from the token, including any inside the text.
        If ELen Then
            ParseStr = ReplaceCS(strTemp, strEncapChr, "", OpMode.StringBinaryCompare)
        Else
            ParseStr = strTemp
        End If


    End Function

    ''' <summary>
    ''' HWND_NOTOPMOST moves the form back below the topmost windows. Reading Handle creates the
    ''' form's window if it does not exist yet.
    ''' </summary>
    Public Sub Make_Window_TopMost(ByRef rfrmForm As System.Windows.Forms.Form, vboolOn As Boolean)

        Dim lngSuccess As Integer

        If vboolOn Then
            lngSuccess = SetWindowPos(rfrmForm.Handle.ToInt32(), HWND_TOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)
        Else
            lngSuccess = SetWindowPos(rfrmForm.Handle.ToInt32(), HWND_NOTOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)
        End If
    End Sub

    ''' <summary>
    ''' The file's version as "major.minor.build.private".
    ''' </summary>
    Public Function GetFileVersion(ByRef Path As String) As String
        With FileVersionInfo.GetVersionInfo(Path)
            Return .FileMajorPart & "." & .FileMinorPart & "." & .FileBuildPart & "." & .FilePrivatePart
        End With
    End Function

    ''' <summary>
    ''' Major.minor of the running system, such as "10.0": the token an "IF token THEN RUN" step
    ''' names.
    ''' </summary>
    Public Function GetOSVersion() As String
        Return Environment.OSVersion.Version.Major & "." & Environment.OSVersion.Version.Minor
    End Function

    ''' <summary>
    ''' Sets NT to whether this is Windows NT and returns the folder, ending in "\", of the program
    ''' that App Paths records for AppName, or "NOT INSTALLED" when it records none.
    ''' </summary>
    Public Function GetAppPath(ByRef AppName As String, ByRef NT As Boolean) As String
        Dim ExePath As String

        NT = (Environment.OSVersion.Platform = PlatformID.Win32NT)
        ExePath = Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\" & AppName, "", "")
        If ExePath = "" Then Return "NOT INSTALLED"
        Return Left(ExePath, InStrRev(ExePath, "\"))
    End Function

    ''' <summary>
    ''' Sets the string value ValueName under HKEY_LOCAL_MACHINE\SOFTWARE\Key\Section, creating the
    ''' key when needed.
    ''' </summary>
    Public Sub WriteIniReg(ByRef Key As String, ByRef Section As String, ByRef ValueName As String, ByRef Value As String)
        Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\" & Key & "\" & Section, ValueName, Value)
    End Sub

    Public Function GetInfoString(ByRef stringtoget As String) As String
        Return ""
    End Function
End Module
