' Converts text to and from a form where problem characters appear as "<#n>" decimal placeholders,
' and handles the events of the title grid Grid1. The grid never sorts itself: header clicks
' update the sort fields in CUsettings, save them and rebuild the rows through FillGrid. Long text
' cells are edited in a dialog that exchanges its text through the shared field BigTextEditText.
' Selection changes reach GridSelectionChange only while the ignoreGridSelChange flag is off.
Imports DevComponents.DotNetBar
Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic

Partial Public Class frm_WMP
	Inherits System.Windows.Forms.Form

#Region "Main"

#Region "Remove Sonderzeichen"
	''' <summary>
	''' Each listed character becomes "&lt;#" plus its decimal code, e.g. "It's" gives
	''' "It&lt;#39&gt;s". With NurFehlerAbfangen set, only Chr(0) and Chr(39) are encoded.
	''' Restore_Sonderzeichen reverses the encoding.
	''' </summary>
	Private Function Remove_Sonderzeichen(ByVal Text As String, Optional ByVal LeerzeichenErhalten As Boolean = True, Optional ByVal MaxTextLaenge As Integer = 0, Optional ByVal NurFehlerAbfangen As Boolean = False) As String
		' Varibalen-Dim
		Dim Zwischenspeicher As String = Text
		Dim I As Double
		Dim p1, p2 As Integer
		' --------------------

		If NurFehlerAbfangen = False Then
			' #####################################
			' Remove Sonderzeichen

			I = 0
			' --------------------------------------
			' Alle Zeichen abfangen und überprüfen
			Do
				' The characters <, # and > are not in the list, so placeholder text produced
				' earlier in the loop is never encoded again.
				Select Case I
					Case 171
						' Falschen Zeilenumbruch bereinigen
						If WP41Importer = True Then
							' With WP41Importer set, Chr(171) becomes an encoded CR LF pair, which
							' Restore_Sonderzeichen turns into a real line break.
							Zwischenspeicher = Replace(Zwischenspeicher, Chr(I), "<#13><#10>", , , vbBinaryCompare)
						End If

					Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 34, 39, 42, 91, 93, 127, 129, 141, 143, 144, 157, 44, 39 ' Abfangen und mit Platzhalter füllen, die folgenden Zeichen führen zu Datenbankfehlern
						If VB.InStr(Zwischenspeicher, Chr(I)) > 0 Then
							Zwischenspeicher = Replace(Zwischenspeicher, Chr(I), "<#" & Format(I, "") & ">")
						End If
				End Select

				I = I + 1
			Loop Until I > 255
		Else
			' #####################################
			' Remove Sonderzeichen
			' --------------------------------------

			If VB.InStr(Zwischenspeicher, Chr(0)) > 0 Then Zwischenspeicher = Replace(Zwischenspeicher, Chr(0), "<#0>")
			If VB.InStr(Zwischenspeicher, Chr(39)) > 0 Then Zwischenspeicher = Replace(Zwischenspeicher, Chr(39), "<#39>")
		End If

		' ------------------------------
		' Leerzeichen behandeln
		If LeerzeichenErhalten = False Then Zwischenspeicher = Replace(Zwischenspeicher, " ", "<#32>")

		' ------------------------------
		' Max Länge überprüfen?
		If MaxTextLaenge > 0 Then
			Zwischenspeicher = TextMaxLaengeCodes(Zwischenspeicher, MaxTextLaenge)
			' Truncation can cut a placeholder in half. If the last "<#" has no closing ">",
			' everything from it on is dropped, e.g. "ab<#3" becomes "ab".
			p1 = InStrRev(Zwischenspeicher, "<#", , vbBinaryCompare)
			If p1 > 0 Then
				p2 = InStr(p1, Zwischenspeicher, ">", vbBinaryCompare)
				If p2 = 0 Then Zwischenspeicher = VB.Left(Zwischenspeicher, p1 - 1)
			End If
		End If

		' ------------------------------
		' Fertig, Rückgabe
		Return (Zwischenspeicher)
	End Function

	''' <summary>
	''' Turns each "&lt;#n&gt;" back into Chr(n). After each replacement the scan starts again from
	''' the beginning. It stops when no "&lt;#" remains or the first one has no closing "&gt;".
	''' </summary>
	Private Function Restore_Sonderzeichen(ByVal Text As String) As String
		' BLÖD falls ein Titel ein <, # , > und vor allem Zahlen zw. 0 und 255 enthält !!!!!!!!
		Dim SZ As String = Text
		Dim z As String
		Dim peter As String
		Dim zahl, p1, p2 As Integer
		z = Text
		p1 = VB.InStr(1, z, "<#", )
		Do While p1 > 0
			p1 = VB.InStr(1, z, "<#", )
			If p1 > 0 Then
				p2 = VB.InStr(p1 + 1, z, ">", )
				If p2 > 0 Then
					' For "<#39>", Mid takes the whole tag, Left drops the ">" and Right drops the
					' "<#", leaving "39" for Val.
					peter = VB.Mid(z, p1, p2 - p1 + 1)
					peter = VB.Left(peter, VB.Len(peter) - 1)
					peter = VB.Right(peter, VB.Len(peter) - 2)
					zahl = Val(peter)
					' Replace swaps every occurrence of this tag at once, so each distinct code
					' needs only one pass.
					z = Replace(z, "<#" & peter & ">", Chr(zahl))
				Else
					Exit Do
				End If
			End If
		Loop
		SZ = z
		Return SZ
	End Function

#End Region

#End Region

#Region "Grid Events"
	''' <summary>
	''' Reordering and resizing columns both go through SetSpaltenSet.
	''' </summary>
	Private Sub Grid1_AfterDragColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles Grid1.AfterDragColumn
		SetSpaltenSet()
	End Sub

	Private Sub Grid1_AfterResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.AfterResizeColumn
		SetSpaltenSet()
	End Sub

	Private Sub Grid1_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.BeforeEdit
		Select Case Grid1.Cols(e.Col).Name
			' These columns can't be edited inline; the edit is cancelled before it starts.
			Case "WIF", "WINICON", "WERTUNG", "DAUER", "BITRATE", "BPM", "TYP", "GROESSE", "ANZGEHOERT", "ZULGEHOERT", "HINZUAM"
				e.Cancel = True
		End Select
	End Sub

	Private Sub Grid1_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles Grid1.BeforeSort
		' The grid's own sort is always cancelled; the row order comes from the saved settings
		' that FillGrid applies.
		e.Cancel = True
		Try
			' The duplicates filter can't be re-sorted, and a beep signals this. If no node is
			' selected, the exception is caught and nothing changes.
			If Tree1.SelectedNode.Name = "FILTER_DOPPELTE" Then
				Beep()
				Exit Sub
			End If
			CUsettings.WindowsMediaPlayer.SortErweitert = ""
			' Clicking the current sort column flips the direction; a new column starts ascending.
			If Grid1.Cols(e.Col).Name = CUsettings.WindowsMediaPlayer.SortCol Then
				CUsettings.WindowsMediaPlayer.SortDESC = Not CUsettings.WindowsMediaPlayer.SortDESC
			Else
				CUsettings.WindowsMediaPlayer.SortDESC = False
				CUsettings.WindowsMediaPlayer.SortCol = Grid1.Cols(e.Col).Name
			End If
			' The settings are saved before FillGrid rebuilds the rows.
			WP.Save_CU_Settings("", False)

			FillGrid()
		Catch ex As Exception

		End Try
	End Sub

	Private Sub Grid1_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.CellButtonClick
		Dim TN As String

		TN = Grid1.Cols(e.Col).Name
		Select Case TN
			Case "LYRIC"
				' BigTextEditText carries the cell text into frm_BigTextEdit and the edited text
				' back out.
				BigTextEditText = Grid1.GetData(e.Row, e.Col)

				Dim LTE As New frm_BigTextEdit
				If LTE.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
					' On OK, the cell and the row selection are updated and
					' Aenderungen_Uebernehmen is called; for lyrics, txt_Lyric is updated as well.
					Grid1.SetData(e.Row, e.Col, BigTextEditText, True)
					Grid1.Rows(e.Row).Selected = True
					txt_Lyric.Text = BigTextEditText
					Aenderungen_Uebernehmen(ZuAendern.Lyric, 0)
				End If
				Try
					LTE.Dispose()
				Catch ex As Exception

				End Try
			Case "KOMMENTAR"
				BigTextEditText = Grid1.GetData(e.Row, e.Col)

				Dim KTE As New frm_BigTextEdit
				If KTE.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
					Grid1.SetData(e.Row, e.Col, BigTextEditText, True)
					Grid1.Rows(e.Row).Selected = True
					Aenderungen_Uebernehmen(ZuAendern.Comment, 0)
				End If
				Try
					KTE.Dispose()
				Catch ex As Exception

				End Try
		End Select
	End Sub

	Private Sub Grid1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseUp
		Try
			' Row 0 is the header. A right click there opens the column menu, and no other menu is
			' shown.
			If Grid1.MouseRow = 0 Then
				If e.Button = Windows.Forms.MouseButtons.Right Then
					btn_SpaltenPopup.Popup(MousePosition)
				End If
				Exit Sub
			End If
			' In the WERTUNG column, a left click opens the rating menu. A right click on any row
			' opens the title list menu.
			If Grid1.Cols(Grid1.MouseCol).Name = "WERTUNG" Then
				If e.Button = Windows.Forms.MouseButtons.Left Then
					mnu_TitelWert.Popup(MousePosition)
				ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
					mnu_Titelliste.Popup(MousePosition)
				End If
			Else
				If e.Button = Windows.Forms.MouseButtons.Right Then
					mnu_Titelliste.Popup(MousePosition)
				End If
			End If
		Catch ex As Exception

		End Try
	End Sub

	Private Sub Grid1_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.SelChange
		' Set ignoreGridSelChange while code changes the selection, to keep GridSelectionChange
		' from running; RowColChange uses the same gate.
		If ignoreGridSelChange = False Then GridSelectionChange()
	End Sub

	Private Sub Grid1_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.RowColChange
		If ignoreGridSelChange = False Then GridSelectionChange()
	End Sub

#End Region

End Class
