Imports Microsoft.Win32

''' <summary>
''' xUnit makes a new instance for each test, so AppName and AppFolder differ per test, and Dispose
''' removes whatever that test made.
''' </summary>
Public Class GenUpdateTests
    Implements IDisposable

    ''' <summary>
    ''' Install records the program under this HKLM key; GetAppPath finds it there too, as
    ''' RulesTests shows.
    ''' </summary>
    Private Const AppPaths As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\"
    Private ReadOnly ExeFolder As String = Path.GetDirectoryName(GetType(frmGenUpdate).Assembly.Location)
    ''' <summary>
    ''' The random name keeps a key left by another run from matching this test's program.
    ''' </summary>
    Private ReadOnly AppName As String = "UpdateTest" & Guid.NewGuid().ToString("N") & ".exe"
    Private ReadOnly AppFolder As String = Path.Combine(Path.GetTempPath(), "app" & Guid.NewGuid().ToString("N"))

    Private Sub WriteUpdateList(Versions As String)
        ' Lines in order: title, program name, allowed versions joined by commas, the count of
        ' file lines (" 1 " for the one entry here), "150", then one entry of install path and
        ' file name ended by $.
        File.WriteAllLines(Path.Combine(ExeFolder, "Update.lst"), {"My App", AppName, Versions, " 1 ", "150", "APPPATH$b.txt$"})
    End Sub

    ''' <summary>Installs a copy of the built exe as AppName, recorded under App Paths.</summary>
    Private Sub Install()
        Directory.CreateDirectory(AppFolder)
        File.Copy(GetType(frmGenUpdate).Assembly.Location, Path.Combine(AppFolder, AppName))
        ' The key's default value holds the full path of the program; GetAppPath returns its
        ' folder part.
        Registry.LocalMachine.CreateSubKey(AppPaths & AppName).SetValue("", AppFolder & "\" & AppName)
    End Sub

    ''' <summary>Starts the update as the program does, answering its dialogs, until it unloads.</summary>
    Private Shared Function RunUpdate(Form As frmGenUpdate, ParamArray Answers As Action(Of Form)()) As Dialogs
        ' Dialogs must start before Show, because the boxes come up while the form loads; its
        ' replies are used in order.
        Using Asked As New Dialogs(Answers)
            Form.Show()
            ' The 20-second limit turns a hang into a failed assert. DoEvents keeps messages
            ' flowing on this thread, so the answering timer ticks and the form can unload.
            Dim Until As Date = Now.AddSeconds(20)
            Do Until Form.IsDisposed OrElse Now > Until
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop
            Assert.True(Form.IsDisposed)
            ' Returning inside Using still disposes the Dialogs, but its Messages stay readable.
            Return Asked
        End Using
    End Function

    <Fact>
    Public Sub AnApplicationThatIsNotInstalledIsRefused()
        Dim TempFolder As String = Path.Combine(Path.GetTempPath(), "trcup")
        ' The folder is cleared first, so the check at 337 sees only what this run left: unzip.bat
        ' alone.
        If Directory.Exists(TempFolder) Then Directory.Delete(TempFolder, True)
        WriteUpdateList("1.0.0.0")
        ' Without Install there is no App Paths key, so the second OK answers the not-installed
        ' message.
        Dim Asked As Dialogs = RunUpdate(New frmGenUpdate, Dialogs.Reply(DialogResult.OK), Dialogs.Reply(DialogResult.OK))
        Assert.Equal({"Please close all programs before proceeding.", "My App has not been installed.  Run 'Setup.exe' to install My App"}, Asked.Messages)
        Assert.Equal({"unzip.bat"}, Directory.GetFiles(TempFolder).Select(AddressOf Path.GetFileName))
    End Sub

    <Fact>
    Public Sub AnInstalledVersionThatIsNotAllowedIsRefused()
        Install()
        WriteUpdateList("2.0.0.0,3.0.0.0")
        Dim Asked As Dialogs = RunUpdate(New frmGenUpdate, Dialogs.Reply(DialogResult.OK), Dialogs.Reply(DialogResult.OK))
        Assert.StartsWith("This update is configured to update versions:  2.0.0.0,3.0.0.0  to  My App.  You currently have version:  1.0.0.0 installed.", Asked.Messages(1))
        ' The refused update must leave the install folder holding only the program.
        Assert.Equal({Path.Combine(AppFolder, AppName)}, Directory.GetFileSystemEntries(AppFolder))

        ' An allowed version passes the check; under Mono Load then stops at the drive check.
        WriteUpdateList("0.9.0.0,1.0.0.0")
        Asked = RunUpdate(New frmGenUpdate, Dialogs.Reply(DialogResult.OK), Dialogs.Reply(DialogResult.OK))
        ' The second message is now an error from Load, not the version refusal.
        Assert.EndsWith("On UpdateLoad", Asked.Messages(1))
        Assert.DoesNotContain("This update is configured", Asked.Messages(1))
    End Sub

    <Fact>
    Public Sub ClosingTheWindowWhileItWorksAsksAndOnlyYesStopsTheUpdate()
        Dim Update As New frmGenUpdate
        Dim VisibleAfterNo, VisibleAfterYes As Boolean
        WriteUpdateList("1.0.0.0")
        ' Runs when Load first lets the window take input, with no message box open.
        Assert.NotEqual(IntPtr.Zero, Update.Handle)
        ' The queued call runs at the first message pump after Show. The first Close meets the No
        ' reply and must leave the window shown; the second meets Yes and must hide it.
        Update.BeginInvoke(Sub()
                               Update.Close()
                               VisibleAfterNo = Update.Visible
                               Update.Close()
                               VisibleAfterYes = Update.Visible
                           End Sub)
        ' Replies in order: No and Yes for the two cancel prompts, then OK for two later boxes.
        Dim Asked As Dialogs = RunUpdate(Update, Dialogs.Reply(DialogResult.No), Dialogs.Reply(DialogResult.Yes), Dialogs.Reply(DialogResult.OK), Dialogs.Reply(DialogResult.OK))
        Assert.Equal("Your system has not been fully updated.  Are you sure that you want to cancel this update?", Asked.Messages(0))
        Assert.Equal(Asked.Messages(0), Asked.Messages(1))
        Assert.True(VisibleAfterNo)
        Assert.False(VisibleAfterYes)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(Path.Combine(ExeFolder, "Update.lst"))
        ' With False, a key this test never created (only Install makes one) raises no error.
        Registry.LocalMachine.DeleteSubKeyTree(AppPaths & AppName, False)
        If Directory.Exists(AppFolder) Then Directory.Delete(AppFolder, True)
    End Sub

End Class
