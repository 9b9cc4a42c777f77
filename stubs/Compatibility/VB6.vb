' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility), which is not to
' be had here: only the members that the Update forms and BNSFTUTIL use, written from their callers.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Enum FormShowConstants
        Modeless = 0
        Modal = 1
    End Enum

    Public Module Support
        ''' <summary>Modal shows Form as a dialog of Owner and returns once it is hidden or closed.</summary>
        Public Sub ShowForm(ByVal Form As Form, Optional ByVal Modal As FormShowConstants = FormShowConstants.Modeless, Optional ByVal Owner As Form = Nothing)
            If Modal = FormShowConstants.Modal Then
                Form.ShowDialog(Owner)
            Else
                Form.Show(Owner)
            End If
        End Sub
    End Module

    ''' <summary>A string whose Value always holds Length characters, padded with spaces.</summary>
    Public Class FixedLengthString
        Private ReadOnly Length As Integer
        Private Text As String

        Public Sub New(ByVal Length As Integer)
            Me.Length = Length
            Value = ""
        End Sub

        Public Property Value As String
            Get
                Return Text
            End Get
            Set(ByVal NewValue As String)
                Text = Left(NewValue & Space(Length), Length)
            End Set
        End Property
    End Class

    ''' <summary>A list box that lists what a folder, Path, holds.</summary>
    Public MustInherit Class FolderListBox
        Inherits ListBox

        Private Folder As String = CurDir()

        ''' <summary>A folder that does not exist throws DirectoryNotFoundException (VB error 76).</summary>
        Public Property Path As String
            Get
                Return Folder
            End Get
            Set(ByVal NewPath As String)
                If Not Directory.Exists(NewPath) Then Throw New DirectoryNotFoundException("Path not found")
                Folder = NewPath
                Refresh()
            End Set
        End Property

        ''' <summary>Lists Path anew. It shadows Control.Refresh, which Mono calls itself on repaints.</summary>
        Public Shadows Sub Refresh()
            ListFolder()
            MyBase.Refresh()
        End Sub

        Protected MustOverride Sub ListFolder()
    End Class

    ''' <summary>Lists the names of the files in Path that match Pattern.</summary>
    Public Class FileListBox
        Inherits FolderListBox

        Public Property Pattern As String = "*.*"
        Public Property Archive As Boolean = True
        Public Property Hidden As Boolean
        Public Property Normal As Boolean = True
        Public Property [ReadOnly] As Boolean = True
        Public Property [System] As Boolean

        Protected Overrides Sub ListFolder()
            Dim Names As New List(Of String)
            Dim Mask As String = UCase(If(Pattern = "*.*", "*", Pattern))
            For Each FullName As String In Directory.GetFiles(Path)
                Dim Attributes As FileAttributes = File.GetAttributes(FullName)
                If (Attributes And FileAttributes.Hidden) <> 0 And Not Hidden Then Continue For
                If (Attributes And FileAttributes.System) <> 0 And Not [System] Then Continue For
                If UCase(IO.Path.GetFileName(FullName)) Like Mask Then Names.Add(IO.Path.GetFileName(FullName))
            Next
            Names.Sort(StringComparer.OrdinalIgnoreCase)
            Items.Clear()
            Items.AddRange(Names.ToArray())
        End Sub
    End Class

    ''' <summary>Lists the subfolders of Path; DirList(i) is the full path of subfolder i.</summary>
    Public Class DirListBox
        Inherits FolderListBox

        Private Folders As String() = {}

        Public ReadOnly Property DirList(ByVal Index As Integer) As String
            Get
                Return Folders(Index)
            End Get
        End Property

        Public ReadOnly Property DirListCount As Integer
            Get
                Return Folders.Length
            End Get
        End Property

        Protected Overrides Sub ListFolder()
            Folders = Directory.GetDirectories(Path)
            Array.Sort(Folders, StringComparer.OrdinalIgnoreCase)
            Items.Clear()
            For Each FullName As String In Folders
                Items.Add(IO.Path.GetFileName(FullName))
            Next
        End Sub
    End Class

    ''' <summary>Controls of one kind known by index, as a VB6 control array.</summary>
    Public MustInherit Class ControlArray(Of T As Control)
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly Members As New Dictionary(Of T, Short)

        Protected Sub New(ByVal Container As System.ComponentModel.IContainer)
            Container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Overridable Sub SetIndex(ByVal Member As T, ByVal Index As Short)
            Members(Member) = Index
        End Sub

        Public Function GetIndex(ByVal Member As T) As Short
            Return Members(Member)
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Short) As T
            Get
                For Each Pair As KeyValuePair(Of T, Short) In Members
                    If Pair.Value = Index Then Return Pair.Key
                Next
                Throw New IndexOutOfRangeException()
            End Get
        End Property
    End Class

    Public Class ButtonArray
        Inherits ControlArray(Of Button)

        ''' <summary>Raised when any member is clicked, with that member as sender.</summary>
        Public Event Click As EventHandler

        Public Sub New(ByVal Container As System.ComponentModel.IContainer)
            MyBase.New(Container)
        End Sub

        Public Overrides Sub SetIndex(ByVal Member As Button, ByVal Index As Short)
            MyBase.SetIndex(Member, Index)
            AddHandler Member.Click, Sub(sender, e) RaiseEvent Click(sender, e)
        End Sub
    End Class

    Public Class TextBoxArray
        Inherits ControlArray(Of TextBox)

        ''' <summary>Raised when the text of any member changes, with that member as sender.</summary>
        Public Event TextChanged As EventHandler

        Public Sub New(ByVal Container As System.ComponentModel.IContainer)
            MyBase.New(Container)
        End Sub

        Public Overrides Sub SetIndex(ByVal Member As TextBox, ByVal Index As Short)
            MyBase.SetIndex(Member, Index)
            AddHandler Member.TextChanged, Sub(sender, e) RaiseEvent TextChanged(sender, e)
        End Sub
    End Class

    Public Class LabelArray
        Inherits ControlArray(Of Label)

        Public Sub New(ByVal Container As System.ComponentModel.IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class DirListBoxArray
        Inherits ControlArray(Of DirListBox)

        Public Sub New(ByVal Container As System.ComponentModel.IContainer)
            MyBase.New(Container)
        End Sub
    End Class

End Namespace
