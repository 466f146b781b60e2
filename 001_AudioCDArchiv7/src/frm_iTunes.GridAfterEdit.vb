' Handles the end of a cell edit in the track grid. Once the form is loaded and not closing,
' switching rows or refilling the grid, the edited cell's text is copied into the matching tag
' editor control, but only while the ID3 tag panel is expanded. Aenderungen_Uebernehmen is then
' called with the field that changed. isAfterEdit is true only while this work runs.
Imports DevComponents.DotNetBar
Imports Microsoft.Win32
Imports VB = Microsoft.VisualBasic
Imports System.Web
Imports System
Imports System.Xml.XPath
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports TagLib

Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form

#Region "GRID - Operationen"
    Private Sub Grid1_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.AfterEdit
        GridIsEditieren = False
        ' Edits that end while any of these flags is set are ignored. The only effect then is
        ' clearing GridIsEditieren.
        If LoadComplete = True And isOnClosing = False And isChangingRow = False And isFillGrid = False Then
            ' Convert.ToString turns an empty cell (Nothing) into an empty string, so Wert is
            ' never Nothing.
            Dim Wert As String = Convert.ToString(Grid1.GetData(e.Row, e.Col))
            isAfterEdit = True
            ' Dispatch is by column name, not index, so the columns can be reordered without
            ' changing this code.
            Select Case Grid1.Cols(e.Col).Name
                Case Is = "ALBUM"
                    If ExpandablePanel_ID3Tag.Expanded = True Then txt_Tag_Album.Text = Wert
                    Aenderungen_Uebernehmen(ZuAendern.Album, 0)

                Case Is = "INTERPRET"
                    If ExpandablePanel_ID3Tag.Expanded = True Then txt_Tag_Artist.Text = Wert
                    ' The artist column also stores the edited text as the cell's user data; no
                    ' other column does.
                    Grid1.SetUserData(e.Row, e.Col, Wert)
                    Aenderungen_Uebernehmen(ZuAendern.Artist, 0)

                Case Is = "TITEL"
                    If ExpandablePanel_ID3Tag.Expanded = True Then txt_Tag_Title.Text = Wert
                    Aenderungen_Uebernehmen(ZuAendern.Title, 0)

                Case Is = "TRACK"
                    If ExpandablePanel_ID3Tag.Expanded = True Then
                        ' Val reads a leading number: "7a" gives 7, and "" gives 0.
                        Dim v As Double = Val(Wert)
                        ' Only 1 to 99 is copied. For example, "12" sets 12, while "0" or "150"
                        ' clears the control. Any exception from the assignment is discarded, so
                        ' the control keeps its previous value.
                        If v > 0 And v < 100 Then
                            Try
                                num_Tag_Track.Value = v
                            Catch ex As Exception
                            End Try
                        Else
                            num_Tag_Track.ValueObject = Nothing
                        End If
                    End If
                    Aenderungen_Uebernehmen(ZuAendern.Track, 0)

                Case Is = "GENRE"
                    If ExpandablePanel_ID3Tag.Expanded = True Then cbo_Tag_Genre.Text = Wert
                    Aenderungen_Uebernehmen(ZuAendern.Genre, 0)

                Case Is = "JAHR"
                    If ExpandablePanel_ID3Tag.Expanded = True Then
                        Dim v As Double = Val(Wert)
                        ' The year follows the same pattern with the range 1 to 2998: "1999" is
                        ' copied, and "" clears the control.
                        If v > 0 And v < 2999 Then
                            Try
                                num_Tag_Jahr.Value = v
                            Catch ex As Exception
                            End Try
                        Else
                            num_Tag_Jahr.ValueObject = Nothing
                        End If
                    End If
                    Aenderungen_Uebernehmen(ZuAendern.Year, 0)

                ' Lyrics have no control in the tag panel, so only the change is passed on.
                Case Is = "LYRIC"
                    Aenderungen_Uebernehmen(ZuAendern.Lyric, 0)

                Case Is = "KOMMENTAR"
                    If ExpandablePanel_ID3Tag.Expanded = True Then txt_Tag_Comment.Text = Wert
                    Aenderungen_Uebernehmen(ZuAendern.Comment, 0)

                Case Is = "KOMPONIST"
                    If ExpandablePanel_ID3Tag.Expanded = True Then txt_Tag_Komponist.Text = Wert
                    Aenderungen_Uebernehmen(ZuAendern.Komponist, 0)

                Case Is = "DIRIGENT"
                    If ExpandablePanel_ID3Tag.Expanded = True Then txt_Tag_Dirigent.Text = Wert
                    Aenderungen_Uebernehmen(ZuAendern.Dirigent, 0)

                Case Is = "ORCHESTER"
                    If ExpandablePanel_ID3Tag.Expanded = True Then txt_Tag_Orchester.Text = Wert
                    Aenderungen_Uebernehmen(ZuAendern.Orchester, 0)

            End Select
            isAfterEdit = False
        End If
        GridIsEditieren = False
    End Sub

#End Region

End Class
