''' <summary>
''' Drives frmUpdatePrep through its controls, as a user would. Each test gets a shown form and two
''' fresh folders under the temp path, writes files with chosen write times, then types the old and
''' new paths into txtPath(0) and txtPath(1) and clicks cmdCompare. The assertions read which files
''' filOld and filUpdate list and select, and whether cmdCreate is enabled. cmdCreate writes
''' update.lst beside the assembly, and Dialogs answers the boxes it opens. Dispose closes the form
''' and deletes both folders and the list.
''' </summary>
Public Class UpdatePrepTests
    Implements IDisposable

    ''' <summary>
    ''' Each folder sits in its own Guid-named parent, which Dispose deletes whole.
    ''' </summary>
    Private ReadOnly OldFolder As String = Folder("old")
    Private ReadOnly NewFolder As String = Folder("new")
    Private ReadOnly Prep As New frmUpdatePrep
    Private ReadOnly UpdateList As String = Path.Combine(Path.GetDirectoryName(GetType(frmUpdatePrep).Assembly.Location), "update.lst")

    Public Sub New()
        ' Showing the form in the constructor lets PerformClick work, since a button does nothing
        ' on PerformClick unless it can be selected.
        Prep.Show()
    End Sub

    Private Shared Function Folder(Name As String) As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "prep" & Guid.NewGuid().ToString("N"), Name)).FullName
    End Function

    Private Shared Sub MakeFile(Folder As String, Name As String, Written As Date)
        File.WriteAllText(Path.Combine(Folder, Name), Name)
        ' Compare picks files by write time, so each test sets the time after writing.
        File.SetLastWriteTime(Path.Combine(Folder, Name), Written)
    End Sub

    Private Sub Compare(OldPath As String, NewPath As String)
        Prep.txtPath(0).Text = OldPath
        Prep.txtPath(1).Text = NewPath
        Prep.cmdCompare.PerformClick()
    End Sub

    <Fact>
    Public Sub TypedFoldersFillTheListsAndAMissingOneDisablesItsListSilently()
        MakeFile(OldFolder, "a.txt", #1/1/2024#)
        MakeFile(NewFolder, "b.txt", #1/1/2024#)
        Using Answers As New Dialogs(Dialogs.Reply(DialogResult.OK))
            ' A path that does not exist shows no box and only disables filUpdate.
            Prep.txtPath(1).Text = NewFolder & "missing"
            Assert.Empty(Answers.Messages)
        End Using
        Assert.False(Prep.filUpdate.Enabled)

        Compare(OldFolder, NewFolder)
        Assert.Equal({"a.txt"}, Prep.filOld.Items.Cast(Of String))
        Assert.Equal({"b.txt"}, Prep.filUpdate.Items.Cast(Of String))
        Assert.True(Prep.filUpdate.Enabled)
        Assert.True(Prep.cmdCreate.Enabled)

        ' The same folder on both sides disables cmdCreate.
        Prep.txtPath(0).Text = NewFolder
        Assert.False(Prep.cmdCreate.Enabled)
    End Sub

    <Fact>
    Public Sub CompareSelectsNewFilesAndFilesWithAnotherDate()
        MakeFile(OldFolder, "a.txt", #1/1/2024#)
        MakeFile(OldFolder, "b.txt", #1/1/2024#)
        MakeFile(NewFolder, "a.txt", #1/1/2024#)
        ' b.txt differs in date and c.txt is only new, so both are selected; a.txt, with the same
        ' date, is not.
        MakeFile(NewFolder, "b.txt", #2/2/2025#)
        MakeFile(NewFolder, "c.txt", #1/1/2024#)
        Compare(OldFolder, NewFolder)
        Assert.Equal({"b.txt", "c.txt"}, Prep.filUpdate.SelectedItems.Cast(Of String))
        Assert.True(Prep.cmdCreate.Enabled)

        ' A path that does not exist leaves the old list on its folder, which Compare reads.
        Prep.filUpdate.ClearSelected()
        Compare(OldFolder & "x", NewFolder)
        Assert.Equal({"b.txt", "c.txt"}, Prep.filUpdate.SelectedItems.Cast(Of String))

        Prep.filUpdate.ClearSelected()
        Dim EmptyFolder As String = Folder("empty")
        Compare(EmptyFolder, NewFolder)
        ' Against an empty old folder, every new file counts as new.
        Assert.Equal({"a.txt", "b.txt", "c.txt"}, Prep.filUpdate.SelectedItems.Cast(Of String))
        Directory.Delete(Path.GetDirectoryName(EmptyFolder), True)
    End Sub

    <Fact>
    Public Sub CreateWritesTheUpdateListWithAnInstallPathForEachFile()
        ' The extension decides the install path: DWG goes under APPPATH\DIES\ and PDF under
        ' APPPATH\PRICEBOOK\, while dll opens frmPathType, which is answered WINSYSPATH.
        MakeFile(NewFolder, "x.DWG", #1/1/2024#)
        MakeFile(NewFolder, "y.PDF", #1/1/2024#)
        MakeFile(NewFolder, "z.dll", #1/1/2024#)
        Compare(OldFolder, NewFolder)
        File.Delete(UpdateList)

        ' With no title, Create shows a message and writes no list.
        Prep.txtAppTitle.Text = ""
        Using Answers As New Dialogs(Dialogs.Reply(DialogResult.OK))
            Prep.cmdCreate.PerformClick()
            Assert.Equal({"You must enter an application title"}, Answers.Messages)
        End Using
        Assert.False(File.Exists(UpdateList))

        Prep.txtAppTitle.Text = "My App"
        Prep.txtExeName.Text = "App.exe"
        Prep.txtPrevVer.Text = "1.0.0.0"
        ' The answers go in order: the path dialog for z.dll, "150" typed into the prompt, then OK
        ' on the confirmation, which is why it is Messages(2).
        Using Answers As New Dialogs(Sub(Box)
                                         DirectCast(Box, frmPathType).Combo1.Text = "WINSYSPATH"
                                         DirectCast(Box, frmPathType).Command1.PerformClick()
                                     End Sub, Dialogs.Type("150"), Dialogs.Reply(DialogResult.OK))
            Prep.cmdCreate.PerformClick()
            Assert.Equal("Update.lst has been created", Answers.Messages(2))
        End Using
        ' The fourth line, " 3 ", is the count of the file lines that follow.
        Assert.Equal({"My App", "App.exe", "1.0.0.0", " 3 ", "150", "APPPATH\DIES\$x.DWG$", "APPPATH\PRICEBOOK\$y.PDF$", "WINSYSPATH$z.dll$"}, File.ReadAllLines(UpdateList))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Prep.Dispose()
        ' Deleting the parents removes the Guid folders that Folder made.
        Directory.Delete(Path.GetDirectoryName(OldFolder), True)
        Directory.Delete(Path.GetDirectoryName(NewFolder), True)
        File.Delete(UpdateList)
    End Sub

End Class
