' Turns edits in the two CD info panels of the CD form into pending update entries rather than
' writing them at once. Each handler follows the same pattern. Text inputs first strip '|', '¦',
' '<' and '>' from their box. Then, only when LoadComplete is set and neither isKateLaden nor
' isCDLaden is, the handler appends a string of the form column assignment, '|',
' MarkierteCD.ACA_CDID, '|', flag to Arr_AenderungenToDo. Around each append
' tmr_AenderungenTimeOut is switched off and on again, which restarts its countdown, so a burst of
' edits keeps pushing the timer back. The two date boxes go through the shared DatumsPickerDatum
' field and a picker dialog, whose result lands back in the box and so reaches its TextChanged
' handler.
Imports System.Collections.ArrayList
Imports C1.Win.C1FlexGrid
Imports AudioDjStudio
Imports DevComponents.DotNetBar.Controls

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

#Region "Info1-Bereich"
    ''' <summary>
    ''' Each keystroke queues a complete entry, so Arr_AenderungenToDo can hold several entries for
    ''' the same column of one CD, each carrying the text as it stood at that moment. The artist
    ''' entry sets DArtist and DSortArtist together, the second taken from
    ''' WP.SortierIndex_fuer_Artist of the same text, so both columns change in one entry.
    ''' </summary>
    Private Sub txt_Info1_Artist_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Info1_Artist.TextChanged
        Try
            ' The '|' is the field separator of the queued entries, so removing it from the text
            ' keeps an entry splitting into exactly three parts. This runs before the load check,
            ' so text put in while loading is stripped as well. Assigning Text here can raise
            ' TextChanged again, but that pass finds nothing left to remove. Any failure is
            ' swallowed and the text is left as it is.
            DirectCast(sender, TextBoxX).Text = Replace(Replace(Replace(Replace(DirectCast(sender, TextBoxX).Text, "|", ""), "¦", ""), "<", ""), ">", "")
        Catch ex As Exception
        End Try


        ' Values set by code while a CD or categories are loading also arrive through this
        ' handler; these flags keep them from being queued as user edits.
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then
            ' Disabling and then re-enabling a Windows Forms timer restarts its interval, so the
            ' tick only comes once edits have stopped arriving for a full interval.
            tmr_AenderungenTimeOut.Enabled = False
            ' The third field is derived from MarkierteCD.istMP3CD. Only Artist, Album, Genre and
            ' Jahr do this; every other handler here writes a fixed 0 there. Text values go in
            ' single quotes after Remove_Sonderzeichen, while numbers and flags go in unquoted.
            Arr_AenderungenToDo.Add("DArtist='" & Remove_Sonderzeichen(txt_Info1_Artist.Text, True, 255, False) & "', DSortArtist='" & Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(txt_Info1_Artist.Text), True, 255, False) & "'|" & MarkierteCD.ACA_CDID & "|" & Format(CInt(-1 * Val(Not MarkierteCD.istMP3CD)), "#0"))
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub

    Private Sub txt_Info1_Album_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Info1_Album.TextChanged
        Try
            DirectCast(sender, TextBoxX).Text = Replace(Replace(Replace(Replace(DirectCast(sender, TextBoxX).Text, "|", ""), "¦", ""), "<", ""), ">", "")
        Catch ex As Exception
        End Try

        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then
            tmr_AenderungenTimeOut.Enabled = False
            Arr_AenderungenToDo.Add("DAlbum='" & Remove_Sonderzeichen(txt_Info1_Album.Text, True, 255, False) & "'|" & MarkierteCD.ACA_CDID & "|" & Format(CInt(-1 * Val(Not MarkierteCD.istMP3CD)), "#0"))
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' DatumsPickerDatum is the exchange point with frm_Datumspicker. It starts as Now, is replaced
    ''' by the box's date when the text parses, and is read back after OK. If the text is empty or
    ''' not a date, CDate throws and the dialog opens on today.
    ''' </summary>
    Private Sub txt_Info1_Veroeffentlicht_ButtonCustomClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Info1_Veroeffentlicht.ButtonCustomClick
        DatumsPickerDatum = Now
        Try
            DatumsPickerDatum = CDate(DirectCast(sender, TextBoxX).Text)
        Catch ex As Exception
        End Try

        Dim mdiKind As Form = New frm_Datumspicker()
        ' Cancel leaves the box untouched, so nothing is queued.
        If mdiKind.ShowDialog(Me) = DialogResult.OK Then
            Try
                ' 'D' is the long date pattern of the current culture. Writing Text raises
                ' txt_Info1_Veroeffentlicht_TextChanged, which queues ReleaseDatum, so the picker
                ' needs no queue code of its own.
                DirectCast(sender, TextBoxX).Text = Format(DatumsPickerDatum, "D")
            Catch ex As Exception
            End Try

        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' its result has been used.
        Try
            mdiKind.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_Info1_Veroeffentlicht_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Info1_Veroeffentlicht.TextChanged
        Try
            DirectCast(sender, TextBoxX).Text = Replace(Replace(Replace(Replace(DirectCast(sender, TextBoxX).Text, "|", ""), "¦", ""), "<", ""), ">", "")
        Catch ex As Exception
        End Try

        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then
            tmr_AenderungenTimeOut.Enabled = False
            ' The date is queued as the text shown in the box, in whatever pattern it holds, not
            ' as a date value.
            Arr_AenderungenToDo.Add("ReleaseDatum='" & Remove_Sonderzeichen(txt_Info1_Veroeffentlicht.Text, True, 255, False) & "'|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub

    Private Sub cbo_Info1_Bewertung_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_Info1_Bewertung.SelectedIndexChanged
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then
            tmr_AenderungenTimeOut.Enabled = False
            ' The rating stored is SelectedIndex, so the first entry gives 0. With nothing
            ' selected it is -1, and '##0' writes '-1'.
            Arr_AenderungenToDo.Add("Wertung=" & Format((cbo_Info1_Bewertung.SelectedIndex), "##0") & "|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub

    Private Sub txt_Info1_Nummer1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Info1_Nummer1.TextChanged
        Try
            DirectCast(sender, TextBoxX).Text = Replace(Replace(Replace(Replace(DirectCast(sender, TextBoxX).Text, "|", ""), "¦", ""), "<", ""), ">", "")
        Catch ex As Exception
        End Try

        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then
            tmr_AenderungenTimeOut.Enabled = False
            Arr_AenderungenToDo.Add("DNo1='" & Remove_Sonderzeichen(txt_Info1_Nummer1.Text, True, 255, False) & "'|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub

    Private Sub num_Info1_Nummer2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_Info1_Nummer2.ValueChanged
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then
            tmr_AenderungenTimeOut.Enabled = False
            Dim Wert As String = "0"
            ' An empty numeric box has no ValueObject. The column then gets 0 rather than the
            ' box's last Value.
            If num_Info1_Nummer2.ValueObject IsNot Nothing = True Then
                Try
                    ' The pattern has no group separator, so the number comes out as bare digits,
                    ' e.g. 12345 as '12345'.
                    Wert = Format(num_Info1_Nummer2.Value, "###############0")
                Catch ex As Exception
                End Try

            End If
            Arr_AenderungenToDo.Add("DNo2=" & Wert & "|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub

    Private Sub cbo_Info1_Genre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_Info1_Genre.TextChanged
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then
            tmr_AenderungenTimeOut.Enabled = False
            Arr_AenderungenToDo.Add("DGenre='" & Remove_Sonderzeichen(cbo_Info1_Genre.Text, True, 255, False) & "'|" & MarkierteCD.ACA_CDID & "|" & Format(CInt(-1 * Val(Not MarkierteCD.istMP3CD)), "#0"))
            tmr_AenderungenTimeOut.Enabled = True
            ' Kategorien_Laden(True) is called on every genre text change, after the entry is
            ' queued and the timer restarted.
            Kategorien_Laden(True)
        End If
    End Sub

    Private Sub chk_Info1_MaxiCD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_Info1_MaxiCD.CheckedChanged
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then
            tmr_AenderungenTimeOut.Enabled = False
            ' In Visual Basic True converts to -1, so -1 * Checked gives 1 for a checked box and 0
            ' for an unchecked one, written as '1' or '0'.
            Arr_AenderungenToDo.Add("istMaxi=" & Format(Val(-1 * chk_Info1_MaxiCD.Checked), "#0") & "|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub

    Private Sub chk_Info1_Sampler_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_Info1_Sampler.CheckedChanged
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then
            ' The TITEL_3 column of Grid_FullTitleList is visible only while the CD is marked as
            ' sampler. Because this sits inside the load check, loading a CD does not change the
            ' column here.
            Grid_FullTitleList.Cols(getTitelColNoFromName("TITEL_3")).Visible = chk_Info1_Sampler.Checked
            tmr_AenderungenTimeOut.Enabled = False
            Arr_AenderungenToDo.Add("DSampler=" & Format(Val(-1 * chk_Info1_Sampler.Checked), "#0") & "|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub

    Private Sub chk_Info1_inBesitz_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_Info1_inBesitz.CheckedChanged
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then
            tmr_AenderungenTimeOut.Enabled = False
            Arr_AenderungenToDo.Add("imBesitz=" & Format(Val(-1 * chk_Info1_inBesitz.Checked), "#0") & "|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub

    Private Sub chk_Info1_Wunschliste_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_Info1_Wunschliste.CheckedChanged
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then
            tmr_AenderungenTimeOut.Enabled = False
            Arr_AenderungenToDo.Add("Wunschliste=" & Format(Val(-1 * chk_Info1_Wunschliste.Checked), "#0") & "|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub
#End Region

#Region "Info2-Bereich"

    Private Sub num_Info2_Jahr_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_Info2_Jahr.ValueChanged
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then
            tmr_AenderungenTimeOut.Enabled = False
            Dim Wert As String = "0"
            If num_Info2_Jahr.ValueObject IsNot Nothing = True Then
                Try
                    Wert = Format(num_Info2_Jahr.Value, "###############0")
                Catch ex As Exception
                End Try

            End If
            ' Like Artist, the year entry carries the MP3-derived flag instead of 0.
            Arr_AenderungenToDo.Add("Jahr=" & Wert & "|" & MarkierteCD.ACA_CDID & "|" & Format(CInt(-1 * Val(Not MarkierteCD.istMP3CD)), "#0"))
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub

    Private Sub txt_Info2_EAN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Info2_EAN.TextChanged
        Try
            DirectCast(sender, TextBoxX).Text = Replace(Replace(Replace(Replace(DirectCast(sender, TextBoxX).Text, "|", ""), "¦", ""), "<", ""), ">", "")
        Catch ex As Exception
        End Try

        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then
            tmr_AenderungenTimeOut.Enabled = False
            ' The EAN passes 100 to Remove_Sonderzeichen where the other text fields pass 255.
            Arr_AenderungenToDo.Add("EAN='" & Remove_Sonderzeichen(txt_Info2_EAN.Text, True, 100, False) & "'|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub

    Private Sub txt_Info2_Herausgeber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Info2_Herausgeber.TextChanged
        Try
            DirectCast(sender, TextBoxX).Text = Replace(Replace(Replace(Replace(DirectCast(sender, TextBoxX).Text, "|", ""), "¦", ""), "<", ""), ">", "")
        Catch ex As Exception
        End Try

        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then
            tmr_AenderungenTimeOut.Enabled = False
            Arr_AenderungenToDo.Add("Publisher='" & Remove_Sonderzeichen(txt_Info2_Herausgeber.Text, True, 255, False) & "'|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub

    Private Sub txt_Info2_Studio_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Info2_Studio.TextChanged
        Try
            DirectCast(sender, TextBoxX).Text = Replace(Replace(Replace(Replace(DirectCast(sender, TextBoxX).Text, "|", ""), "¦", ""), "<", ""), ">", "")
        Catch ex As Exception
        End Try

        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then
            tmr_AenderungenTimeOut.Enabled = False
            Arr_AenderungenToDo.Add("Studio='" & Remove_Sonderzeichen(txt_Info2_Studio.Text, True, 255, False) & "'|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Works like the release date picker. On OK the new text runs through
    ''' txt_Info2_Kaufdatum_TextChanged and queues Kaufdatum.
    ''' </summary>
    Private Sub txt_Info2_Kaufdatum_ButtonCustomClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Info2_Kaufdatum.ButtonCustomClick
        DatumsPickerDatum = Now
        Try
            DatumsPickerDatum = CDate(DirectCast(sender, TextBoxX).Text)
        Catch ex As Exception
        End Try

        Dim mdiKind As Form = New frm_Datumspicker()
        If mdiKind.ShowDialog(Me) = DialogResult.OK Then
            Try
                DirectCast(sender, TextBoxX).Text = Format(DatumsPickerDatum, "D")
            Catch ex As Exception
            End Try

        End If
        Try
            mdiKind.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_Info2_Kaufdatum_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Info2_Kaufdatum.TextChanged
        Try
            DirectCast(sender, TextBoxX).Text = Replace(Replace(Replace(Replace(DirectCast(sender, TextBoxX).Text, "|", ""), "¦", ""), "<", ""), ">", "")
        Catch ex As Exception
        End Try

        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then
            tmr_AenderungenTimeOut.Enabled = False
            Arr_AenderungenToDo.Add("Kaufdatum='" & Remove_Sonderzeichen(txt_Info2_Kaufdatum.Text, True, 255, False) & "'|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub

    Private Sub num_Info2_Kaufpreis_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_Info2_Kaufpreis.GotFocus
        ' 10000 ms is 10 seconds while the price is typed; LostFocus sets the interval back.
        tmr_AenderungenTimeOut.Interval = 10000
    End Sub
    Private Sub num_Info2_Kaufpreis_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_Info2_Kaufpreis.LostFocus
        tmr_AenderungenTimeOut.Interval = 1000
    End Sub
    ''' <summary>
    ''' The queue timer is shared by every field in this file, so while the price box has focus a
    ''' change to any field waits the longer interval.
    ''' </summary>
    Private Sub num_Info2_Kaufpreis_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_Info2_Kaufpreis.ValueChanged
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then
            tmr_AenderungenTimeOut.Enabled = False
            Dim Wert As String = "0"
            If num_Info2_Kaufpreis.ValueObject IsNot Nothing = True Then
                Try
                    ' The decimal separator depends on the current culture, and replacing ',' by
                    ' '.' gives a period either way. For example, 12.5 under a German culture
                    ' formats as '12,50' and is queued as '12.50'. The pattern has no group
                    ' separator, so no other comma can appear.
                    Wert = Replace(Format(num_Info2_Kaufpreis.Value, "###############0.00"), ",", ".")
                Catch ex As Exception
                End Try

            End If
            Arr_AenderungenToDo.Add("Kaufpreis=" & Wert & "|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub

    Private Sub txt_Info2_Bezugsquelle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Info2_Bezugsquelle.TextChanged
        Try
            DirectCast(sender, TextBoxX).Text = Replace(Replace(Replace(Replace(DirectCast(sender, TextBoxX).Text, "|", ""), "¦", ""), "<", ""), ">", "")
        Catch ex As Exception
        End Try

        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then
            tmr_AenderungenTimeOut.Enabled = False
            Arr_AenderungenToDo.Add("BezugsQuelle='" & Remove_Sonderzeichen(txt_Info2_Bezugsquelle.Text, True, 255, False) & "'|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' This is the last text field of the panel and takes the same steps as Album, with a fixed 0
    ''' flag.
    ''' </summary>
    Private Sub txt_Info2_AufbewOrt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Info2_AufbewOrt.TextChanged
        Try
            DirectCast(sender, TextBoxX).Text = Replace(Replace(Replace(Replace(DirectCast(sender, TextBoxX).Text, "|", ""), "¦", ""), "<", ""), ">", "")
        Catch ex As Exception
        End Try

        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then
            tmr_AenderungenTimeOut.Enabled = False
            Arr_AenderungenToDo.Add("AufbewOrt='" & Remove_Sonderzeichen(txt_Info2_AufbewOrt.Text, True, 255, False) & "'|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub

#End Region

End Class
