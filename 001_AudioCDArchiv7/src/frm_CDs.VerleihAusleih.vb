' Queues field changes for the marked disc while the user edits the credit, loan, borrowing,
' number, year and price controls. Each handler appends an entry shaped like Field=value|CDID|flag
' to Arr_AenderungenToDo, but only when LoadComplete is True and neither isKateLaden nor isCDLaden
' is set. Around every append it switches tmr_AenderungenTimeOut off and on again. Text values are
' wrapped in single quotes, while dates and numbers are written bare, and an empty or failing
' value is written as 0. The date pickers send both of their change events through their Click
' handlers, so each date entry is built on one code path.
Imports GB_Helper.GBFunc

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on every keystroke in the composer box. It cleans the text first and only then decides
    ''' whether to queue a change.
    ''' </summary>
    Private Sub txt_Info2_Komponist_TextChanged(sender As Object, e As System.EventArgs) Handles txt_Info2_Komponist.TextChanged
        Try
            ' The pipe is the separator inside the queued entries, so it must be removed before
            ' the text is embedded. If sender is not a TextBoxX, the cast throws and the empty
            ' Catch ignores it. This cleanup runs even while the form is loading, because it comes
            ' before the gate below.
            CType(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text = Replace(Replace(Replace(Replace(CType(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text, "|", ""), "¦", ""), "<", ""), ">", "")
        Catch ex As Exception
        End Try


        ' Controls are also filled from code while a disc or category is loading, which raises the
        ' same events. This gate keeps those fills out of the queue, so only user edits after
        ' loading are recorded. And evaluates all three flags, which here only costs the extra
        ' reads.
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then

            ' Switching the timer off and on around the Add restarts its countdown. A run of
            ' keystrokes therefore leaves the timer firing once, after the last one.
            tmr_AenderungenTimeOut.Enabled = False
            ' The third field is 1 or 0, taken from istMP3CD. If istMP3CD is False, the comparison
            ' gives True, Val(True) gives -1, -1 * -1 gives 1, and the field is "1". If istMP3CD
            ' is True, Val(False) gives 0 and the field is "0". The value is cut down by
            ' Remove_Sonderzeichen with a limit of 255 before it is quoted.
            Arr_AenderungenToDo.Add("Komponist='" & Remove_Sonderzeichen(txt_Info2_Komponist.Text, True, 255, False) & "'|" & MarkierteCD.ACA_CDID & "|" & Format(CInt(-1 * Val(MarkierteCD.istMP3CD = False)), "#0"))
            tmr_AenderungenTimeOut.Enabled = True

        End If


    End Sub

    ''' <summary>
    ''' Works the same way as the composer handler, including the istMP3CD-based third field, but
    ''' writes to Dirigent.
    ''' </summary>
    Private Sub txt_Info2_Dirigent_TextChanged(sender As Object, e As System.EventArgs) Handles txt_Info2_Dirigent.TextChanged
        Try
            CType(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text = Replace(Replace(Replace(Replace(CType(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text, "|", ""), "¦", ""), "<", ""), ">", "")
        Catch ex As Exception
        End Try


        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then

            tmr_AenderungenTimeOut.Enabled = False
            ' Each keystroke adds a new entry rather than replacing an older one. Several entries
            ' for Dirigent can therefore wait in the list, and the newest one carries the current
            ' text.
            Arr_AenderungenToDo.Add("Dirigent='" & Remove_Sonderzeichen(txt_Info2_Dirigent.Text, True, 255, False) & "'|" & MarkierteCD.ACA_CDID & "|" & Format(CInt(-1 * Val(MarkierteCD.istMP3CD = False)), "#0"))
            tmr_AenderungenTimeOut.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Mirrors the conductor handler for the Orchester field, with the same third field taken from
    ''' istMP3CD.
    ''' </summary>
    Private Sub txt_Info2_Orchester_TextChanged(sender As Object, e As System.EventArgs) Handles txt_Info2_Orchester.TextChanged
        Try
            CType(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text = Replace(Replace(Replace(Replace(CType(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text, "|", ""), "¦", ""), "<", ""), ">", "")
        Catch ex As Exception
        End Try


        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then

            tmr_AenderungenTimeOut.Enabled = False
            Arr_AenderungenToDo.Add("Orchester='" & Remove_Sonderzeichen(txt_Info2_Orchester.Text, True, 255, False) & "'|" & MarkierteCD.ACA_CDID & "|" & Format(CInt(-1 * Val(MarkierteCD.istMP3CD = False)), "#0"))
            tmr_AenderungenTimeOut.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Unlike composer, conductor and orchestra, the choir entry always ends in a fixed 0, whatever
    ''' istMP3CD holds.
    ''' </summary>
    Private Sub txt_Info2_Choere_TextChanged(sender As Object, e As System.EventArgs) Handles txt_Info2_Choere.TextChanged
        Try
            CType(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text = Replace(Replace(Replace(Replace(CType(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text, "|", ""), "¦", ""), "<", ""), ">", "")
        Catch ex As Exception
        End Try


        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then

            tmr_AenderungenTimeOut.Enabled = False
            ' The quoted value sits between single quotes, so the entry text reads like
            ' Choere='...'.
            Arr_AenderungenToDo.Add("Choere='" & Remove_Sonderzeichen(txt_Info2_Choere.Text, True, 255, False) & "'|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Soloist edits follow the choir pattern and also end in a fixed 0.
    ''' </summary>
    Private Sub txt_Info2_Solisten_TextChanged(sender As Object, e As System.EventArgs) Handles txt_Info2_Solisten.TextChanged
        Try
            CType(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text = Replace(Replace(Replace(Replace(CType(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text, "|", ""), "¦", ""), "<", ""), ">", "")
        Catch ex As Exception
        End Try


        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then

            tmr_AenderungenTimeOut.Enabled = False
            Arr_AenderungenToDo.Add("Solisten='" & Remove_Sonderzeichen(txt_Info2_Solisten.Text, True, 255, False) & "'|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Records the name of the person the disc was lent to. It uses the same cleanup, gate and
    ''' timer restart as the credit fields.
    ''' </summary>
    Private Sub txt_Verleih_An_TextChanged(sender As Object, e As System.EventArgs) Handles txt_Verleih_An.TextChanged
        Try
            CType(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text = Replace(Replace(Replace(Replace(CType(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text, "|", ""), "¦", ""), "<", ""), ">", "")
        Catch ex As Exception
        End Try


        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then

            tmr_AenderungenTimeOut.Enabled = False
            Arr_AenderungenToDo.Add("VerliehenAn='" & Remove_Sonderzeichen(txt_Verleih_An.Text, True, 255, False) & "'|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Builds the lend-date entry. The Click event, ValueChanged and ValueObjectChanged all end up
    ''' here. A cleared picker, where ValueObject is Nothing, is written as 0.
    ''' </summary>
    Private Sub dtp_Verleih_Datum_Click(sender As System.Object, e As System.EventArgs) Handles dtp_Verleih_Datum.Click
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then

            tmr_AenderungenTimeOut.Enabled = False
            ' 0 is the fallback for an empty picker. It is also kept when DateToSerial or Format
            ' throws, because the empty Catch leaves myStr unchanged.
            Dim myStr As String = "0"

            If Not dtp_Verleih_Datum.ValueObject Is Nothing Then
                Try
                    ' The format "###############0" writes a plain integer with no grouping and at
                    ' least one digit. For example, a serial of 45000 becomes "45000", and 0 stays
                    ' "0".
                    myStr = Format(DateToSerial(dtp_Verleih_Datum.Value), "###############0")
                Catch ex As Exception

                End Try
            End If

            ' Date serials are written without quotes, unlike the text fields. The third field is
            ' always 0.
            Arr_AenderungenToDo.Add("VerliehenDatum=" & myStr & "|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' The expected-return date for a lent disc. It has the same structure as the lend-date
    ''' handler, but writes to ErwRueckgabe.
    ''' </summary>
    Private Sub dtp_Verleih_Rueckgabe_Click(sender As System.Object, e As System.EventArgs) Handles dtp_Verleih_Rueckgabe.Click
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then

            tmr_AenderungenTimeOut.Enabled = False
            Dim myStr As String = "0"

            If Not dtp_Verleih_Rueckgabe.ValueObject Is Nothing Then
                Try
                    myStr = Format(DateToSerial(dtp_Verleih_Rueckgabe.Value), "###############0")
                Catch ex As Exception

                End Try
            End If

            Arr_AenderungenToDo.Add("ErwRueckgabe=" & myStr & "|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' The lending note takes the same cleanup and gate as the name fields.
    ''' </summary>
    Private Sub txt_Verleih_Notiz_TextChanged(sender As Object, e As System.EventArgs) Handles txt_Verleih_Notiz.TextChanged
        Try
            CType(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text = Replace(Replace(Replace(Replace(CType(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text, "|", ""), "¦", ""), "<", ""), ">", "")
        Catch ex As Exception
        End Try


        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then

            tmr_AenderungenTimeOut.Enabled = False
            ' The note passes 65500 to Remove_Sonderzeichen, where the name fields pass 255.
            Arr_AenderungenToDo.Add("VerleihNotiz='" & Remove_Sonderzeichen(txt_Verleih_Notiz.Text, True, 65500, False) & "'|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' The name of the person the disc was borrowed from, queued as AusgeliehenVon.
    ''' </summary>
    Private Sub txt_Ausleih_Von_TextChanged(sender As Object, e As System.EventArgs) Handles txt_Ausleih_Von.TextChanged
        Try
            CType(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text = Replace(Replace(Replace(Replace(CType(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text, "|", ""), "¦", ""), "<", ""), ">", "")
        Catch ex As Exception
        End Try


        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then

            tmr_AenderungenTimeOut.Enabled = False
            Arr_AenderungenToDo.Add("AusgeliehenVon='" & Remove_Sonderzeichen(txt_Ausleih_Von.Text, True, 255, False) & "'|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' The borrowed-on date, queued as AusgeliehenDatum. A missing or unconvertible value becomes
    ''' 0.
    ''' </summary>
    Private Sub dtp_Ausleih_Datum_Click(sender As System.Object, e As System.EventArgs) Handles dtp_Ausleih_Datum.Click
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then

            tmr_AenderungenTimeOut.Enabled = False
            Dim myStr As String = "0"

            If Not dtp_Ausleih_Datum.ValueObject Is Nothing Then
                Try
                    myStr = Format(DateToSerial(dtp_Ausleih_Datum.Value), "###############0")
                Catch ex As Exception

                End Try
            End If

            Arr_AenderungenToDo.Add("AusgeliehenDatum=" & myStr & "|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' The return date for a borrowed disc, queued as AusLeihRueckgabe.
    ''' </summary>
    Private Sub dtp_Ausleih_Rueckgabe_Click(sender As System.Object, e As System.EventArgs) Handles dtp_Ausleih_Rueckgabe.Click
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then

            tmr_AenderungenTimeOut.Enabled = False
            Dim myStr As String = "0"

            If Not dtp_Ausleih_Rueckgabe.ValueObject Is Nothing Then
                Try
                    myStr = Format(DateToSerial(dtp_Ausleih_Rueckgabe.Value), "###############0")
                Catch ex As Exception

                End Try
            End If

            Arr_AenderungenToDo.Add("AusLeihRueckgabe=" & myStr & "|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' The borrowing note, limited to 65500 like the lending note.
    ''' </summary>
    Private Sub txt_Ausleih_Notiz_TextChanged(sender As Object, e As System.EventArgs) Handles txt_Ausleih_Notiz.TextChanged
        Try
            CType(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text = Replace(Replace(Replace(Replace(CType(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text, "|", ""), "¦", ""), "<", ""), ">", "")
        Catch ex As Exception
        End Try


        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then

            tmr_AenderungenTimeOut.Enabled = False
            Arr_AenderungenToDo.Add("AusleihNotiz='" & Remove_Sonderzeichen(txt_Ausleih_Notiz.Text, True, 65500, False) & "'|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' The Click handlers read neither sender nor e, so passing Nothing works. One change can raise
    ''' both ValueChanged and ValueObjectChanged, and each call queues an entry with the same value.
    ''' </summary>
    Private Sub dtp_Verleih_Datum_ValueChanged(sender As Object, e As System.EventArgs) Handles dtp_Verleih_Datum.ValueChanged
        dtp_Verleih_Datum_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' ValueObjectChanged also covers the picker being cleared. In that case the Click handler
    ''' queues VerliehenDatum=0.
    ''' </summary>
    Private Sub dtp_Verleih_Datum_ValueObjectChanged(sender As Object, e As System.EventArgs) Handles dtp_Verleih_Datum.ValueObjectChanged
        dtp_Verleih_Datum_Click(Nothing, Nothing)
    End Sub

    Private Sub dtp_Verleih_Rueckgabe_ValueChanged(sender As Object, e As System.EventArgs) Handles dtp_Verleih_Rueckgabe.ValueChanged
        dtp_Verleih_Rueckgabe_Click(Nothing, Nothing)
    End Sub

    Private Sub dtp_Verleih_Rueckgabe_ValueObjectChanged(sender As Object, e As System.EventArgs) Handles dtp_Verleih_Rueckgabe.ValueObjectChanged
        dtp_Verleih_Rueckgabe_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The borrowed-on picker forwards both of its change events in the same way.
    ''' </summary>
    Private Sub dtp_Ausleih_Datum_ValueChanged(sender As Object, e As System.EventArgs) Handles dtp_Ausleih_Datum.ValueChanged
        dtp_Ausleih_Datum_Click(Nothing, Nothing)
    End Sub

    Private Sub dtp_Ausleih_Datum_ValueObjectChanged(sender As Object, e As System.EventArgs) Handles dtp_Ausleih_Datum.ValueObjectChanged
        dtp_Ausleih_Datum_Click(Nothing, Nothing)
    End Sub

    Private Sub dtp_Ausleih_Rueckgabe_ValueChanged(sender As Object, e As System.EventArgs) Handles dtp_Ausleih_Rueckgabe.ValueChanged
        dtp_Ausleih_Rueckgabe_Click(Nothing, Nothing)
    End Sub

    Private Sub dtp_Ausleih_Rueckgabe_ValueObjectChanged(sender As Object, e As System.EventArgs) Handles dtp_Ausleih_Rueckgabe.ValueObjectChanged
        dtp_Ausleih_Rueckgabe_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The second number is formatted as a whole number with no grouping. An empty control, or one
    ''' whose formatting fails, is written as DNo2=0.
    ''' </summary>
    Private Sub num_Info1_Nummer2_ValueObjectChanged(sender As Object, e As System.EventArgs) Handles num_Info1_Nummer2.ValueObjectChanged
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then

            tmr_AenderungenTimeOut.Enabled = False
            Dim myStr As String = "0"

            If Not num_Info1_Nummer2.ValueObject Is Nothing Then
                Try
                    myStr = Format(num_Info1_Nummer2.Value, "###############0")
                Catch ex As Exception

                End Try
            End If

            Arr_AenderungenToDo.Add("DNo2=" & myStr & "|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' The clear button queues 0 directly instead of reading the control. The result does not
    ''' depend on whether the control's value has already been reset at this point.
    ''' </summary>
    Private Sub num_Info1_Nummer2_ButtonClearClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles num_Info1_Nummer2.ButtonClearClick
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then

            tmr_AenderungenTimeOut.Enabled = False
            Dim myStr As String = "0"
            Arr_AenderungenToDo.Add("DNo2=" & myStr & "|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' The year, queued without quotes. Like the composer entry, its third field is 1 for a non-MP3
    ''' disc and 0 for an MP3 disc.
    ''' </summary>
    Private Sub num_Info2_Jahr_ValueObjectChanged(sender As Object, e As System.EventArgs) Handles num_Info2_Jahr.ValueObjectChanged
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then

            tmr_AenderungenTimeOut.Enabled = False
            Dim myStr As String = "0"

            If Not num_Info2_Jahr.ValueObject Is Nothing Then
                Try
                    myStr = Format(num_Info2_Jahr.Value, "###############0")
                Catch ex As Exception

                End Try
            End If

            Arr_AenderungenToDo.Add("Jahr=" & myStr & "|" & MarkierteCD.ACA_CDID & "|" & Format(CInt(-1 * Val(MarkierteCD.istMP3CD = False)), "#0"))
            tmr_AenderungenTimeOut.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' The purchase price, queued with two decimals and a point as the separator.
    ''' </summary>
    Private Sub num_Info2_Kaufpreis_ValueObjectChanged(sender As Object, e As System.EventArgs) Handles num_Info2_Kaufpreis.ValueObjectChanged
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then

            tmr_AenderungenTimeOut.Enabled = False
            Dim myStr As String = "0"

            If Not num_Info2_Kaufpreis.ValueObject Is Nothing Then
                Try
                    ' Format follows the current culture, so a comma decimal separator is replaced
                    ' with a point. For example, 12.5 under a comma culture formats as "12,50",
                    ' and the entry becomes Kaufpreis=12.50.
                    myStr = Replace(Format(num_Info2_Kaufpreis.Value, "###############0.00"), ",", ".")
                Catch ex As Exception

                End Try
            End If

            Arr_AenderungenToDo.Add("Kaufpreis=" & myStr & "|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Clearing the year writes 0 and keeps the istMP3CD-based third field, matching the
    ''' ValueObjectChanged path.
    ''' </summary>
    Private Sub num_Info2_Jahr_ButtonClearClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles num_Info2_Jahr.ButtonClearClick
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then

            tmr_AenderungenTimeOut.Enabled = False
            Dim myStr As String = "0"

            Arr_AenderungenToDo.Add("Jahr=" & myStr & "|" & MarkierteCD.ACA_CDID & "|" & Format(CInt(-1 * Val(MarkierteCD.istMP3CD = False)), "#0"))
            tmr_AenderungenTimeOut.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Clearing the price writes a bare 0 rather than "0.00", with a fixed third field of 0.
    ''' </summary>
    Private Sub num_Info2_Kaufpreis_ButtonClearClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles num_Info2_Kaufpreis.ButtonClearClick
        If LoadComplete = True And isKateLaden = False And isCDLaden = False Then

            tmr_AenderungenTimeOut.Enabled = False
            Dim myStr As String = "0"

            Arr_AenderungenToDo.Add("Kaufpreis=" & myStr & "|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True

        End If
    End Sub

End Class
