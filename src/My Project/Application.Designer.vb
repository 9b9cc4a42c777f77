Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' One exe serves both programs, since both use update.lst beside it: /prep starts Update
        ''' Preparation, anything else the Generic Update.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            If InStr(Command(), "/prep", CompareMethod.Text) > 0 Then
                Me.MainForm = Global.Update.frmUpdatePrep
            Else
                Me.MainForm = Global.Update.frmGenUpdate
            End If
        End Sub

    End Class

End Namespace
