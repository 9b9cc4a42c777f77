<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class PathTypeTests

    <Fact>
    Public Sub OkClosesThePathDialogOnlyForAKnownPath()
        Dim Dialog As New frmPathType
        Dim VisibleAfterUnknownPath As Boolean
        ' An unknown path must leave the dialog open; a path under APPPATH must then close it.
        Using New Dialogs(Sub(Box)
                              Dialog.Combo1.Text = "C:\ELSEWHERE"
                              Dialog.Command1.PerformClick()
                              VisibleAfterUnknownPath = Dialog.Visible
                              Dialog.Combo1.Text = "APPPATH\SUB\"
                              Dialog.Command1.PerformClick()
                          End Sub)
            ' Modal goes through ShowDialog, which blocks until the dialog hides, so the Dialogs
            ' timer is what answers it.
            Microsoft.VisualBasic.Compatibility.VB6.ShowForm(Dialog, Microsoft.VisualBasic.Compatibility.VB6.FormShowConstants.Modal)
        End Using
        Assert.True(VisibleAfterUnknownPath)
        Assert.False(Dialog.Visible)
    End Sub

End Class
