' Hides this form only when the combo box holds an accepted path choice; any other text keeps it
' open.
Option Strict Off
Option Explicit On

Friend Class frmPathType
	Inherits System.Windows.Forms.Form

	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		' Like with "APPPATH\*" accepts text such as "APPPATH\data", which begins with APPPATH and
		' a backslash.
		If Combo1.Text = "APPPATH" Or Combo1.Text = "WINSYSPATH" Or Combo1.Text Like "APPPATH\*" Then
			Me.Visible = False
		End If
	End Sub

End Class
