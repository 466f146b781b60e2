' Once the form has closed, clears ActiveFormName and sets Loaded_Bibliothek back to False.
Partial Public Class frm_Bibliothek
	Inherits System.Windows.Forms.Form

	Private Sub frm_Bibliothek_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

		ActiveFormName = ""
		Loaded_Bibliothek = False

	End Sub

End Class
