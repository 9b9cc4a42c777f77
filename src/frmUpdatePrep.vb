' Prepares a software update by comparing an "old" folder with an "update" folder and writing the
' chosen files to update.lst in the application's directory. Editing either path box repoints its
' file list and disables Create. Compare selects each update file that is missing from the old
' folder or has a different timestamp, then enables Create. Create asks for an install path for
' each selected file and writes the list file.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Windows.Forms
Friend Class frmUpdatePrep
	Inherits System.Windows.Forms.Form
	Dim SysRoot As String
    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        Dim Index As Short = cmdBrowse.GetIndex(eventSender)
        CmnDlgOpen.ShowDialog()
        ' Keeps only the folder part of the chosen file, e.g. "C:\A\b.txt" becomes "C:\A"; setting
        ' the text fires txtPath_TextChanged, which repoints the matching list.
        If CmnDlgOpen.FileName Like "*\*" Then
            txtPath(Index).Text = Mid(CmnDlgOpen.FileName, 1, InStrRev(CmnDlgOpen.FileName, "\") - 1)
        End If
    End Sub

    Private Sub cmdCompare_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCompare.Click
        Dim x, y As Short
        filUpdate.Refresh()
        filOld.Refresh()
        For x = 0 To filUpdate.Items.Count - 1
            For y = 0 To filOld.Items.Count - 1
                ' Names are matched without regard to case; Exit For leaves y below the old list's
                ' count.
                If UCase(filUpdate.Items(x)) = UCase(filOld.Items(y)) Then
                    If FileDateTime(filOld.Path & "\" & filOld.Items(y)) <> FileDateTime(filUpdate.Path & "\" & filUpdate.Items(x)) Then filUpdate.SetSelected(x, True)
                    Exit For
                End If
            Next
            ' Reaching this with y equal to the count means no name matched, so a file absent from
            ' the old folder (or any file when the old folder is empty) is selected.
            If y = filOld.Items.Count Then filUpdate.SetSelected(x, True)
        Next
        cmdCreate.Enabled = True
    End Sub

    Private Sub cmdCreate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreate.Click
        ' Holds at most 6001 selected entries.
        Dim SupportPath(6000) As String
        Dim SupportFiles(6000) As String
        Dim i, FNO, k As Short
        Dim Frees As String

        If txtAppTitle.Text = "" Then
            MsgBox("You must enter an application title")
            txtAppTitle.Focus()
            Exit Sub
        ElseIf txtExeName.Text = "" Then
            MsgBox("You must enter an Exe Name")
            txtExeName.Focus()
            Exit Sub
        End If
        ' The path is relative, so this removes Update.cab from the current directory, not the
        ' application folder.
        If Dir("Update.cab") <> "" Then Kill("Update.cab")
        FNO = FreeFile
        'Microsoft.VisualBasic.Compatibility.VB6.CurDir keeps returning the user default path, but not the location of the application!
        FileOpen(FNO, My.Application.Info.DirectoryPath & "\update.lst", OpenMode.Output)
        PrintLine(FNO, txtAppTitle.Text)
        PrintLine(FNO, txtExeName.Text)
        PrintLine(FNO, txtPrevVer.Text)
        k = 0
        For i = 0 To filUpdate.Items.Count - 1
            If filUpdate.GetSelected(i) Then
                SupportPath(k) = GetInstallPath(filUpdate.Items(i))
                SupportFiles(k) = filUpdate.Items(i)
                k = k + 1
            End If
        Next
        ' Layout is title, exe name, previous version, file count, free space, then one
        ' "path$name$" line per file.
        PrintLine(FNO, k)
        ' Val turns non-numeric or cancelled input into 0.
        Frees = Val(InputBox("Enter the amount of free disk space necessary for this update"))
        PrintLine(FNO, Frees)
        For i = 0 To k - 1
            PrintLine(FNO, SupportPath(i) & "$" & SupportFiles(i) & "$")
        Next i
        FileClose(FNO)

        MsgBox("Update.lst has been created")
    End Sub
    Private Function GetInstallPath(ByRef FileName As String) As String
        frmPathType.Label1.Text = "Select the install path for:  " & FileName
        ' These extensions are routed without asking the user; any other file shows frmPathType
        ' modally with "APPPATH" preset, and the combo text left when it closes is used.
        If UCase(FileName) Like "*.BAK" Or UCase(FileName) Like "*.DXF" Or UCase(FileName) Like "*.JPG" Or UCase(FileName) Like "*.DWG" Or UCase(FileName) Like "*.BMP" Or UCase(FileName) Like "*.GIF" Or UCase(FileName) Like "*.FCW" Then
            frmPathType.Combo1.Text = "APPPATH\DIES\"
            Return frmPathType.Combo1.Text
        ElseIf UCase(FileName) Like "*.PDF" Then
            frmPathType.Combo1.Text = "APPPATH\PRICEBOOK\"
            Return frmPathType.Combo1.Text
        Else
            frmPathType.Combo1.Text = "APPPATH"
            VB6.ShowForm(frmPathType, VB6.FormShowConstants.Modal, Me)
            Return frmPathType.Combo1.Text
        End If
    End Function


    Private Sub frmUpdatePrep_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        txtPath(0).Text = filOld.Path
        txtPath(1).Text = filUpdate.Path
    End Sub
    Private Sub Text1_Change()
    End Sub


	Private Sub txtPath_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPath.TextChanged
		Dim Index As Short = txtPath.GetIndex(eventSender)
		On Error GoTo ErrHand
		''check whether lists should be refreshed
		Select Case Index
			Case 0
				filOld.Path = txtPath(0).Text
				filOld.Refresh()
                filOld.Enabled = True
			Case 1
				filUpdate.Path = txtPath(1).Text
				filUpdate.Refresh()
                filUpdate.Enabled = True
		End Select
		' Any path change invalidates earlier selections, so Compare must run again before Create.
		cmdCreate.Enabled = False
FINISH: 
		Exit Sub
ErrHand: 
		Select Case Err.Number
			' Error 76 quietly disables the affected list; any other error is reported with its
			' description and number.
			Case 76
				If Index = 0 Then filOld.Enabled = False Else filUpdate.Enabled = False
				Resume FINISH
		End Select
        MsgBox(Err.Description & Err.Number & " On txtPath_change")
		Resume FINISH
    End Sub
End Class
