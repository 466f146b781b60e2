' Converts a list of audio files into one chosen output format inside a wizard form, with helpers
' that turn characters into "<#n>" codes and back and that format sizes and durations. The second
' wizard page restores the last target folder and from then on lets format changes be saved. The
' third page stores every encoder choice, configures the recorder in SetzeEncoder and starts
' tmr_AudioKonverter. Each tick drives a small state machine over openPercent, exportPercent,
' istOeffnen and istExport: it loads the next entry of Arr_Export not yet marked "*", waits for
' the recorder's progress and finalization events, then requests the export to a numbered file in
' sTemp. When no unmarked entry is left, the timer stops and the wizard moves on.
Imports AudioCDArchiv7.WP_Module1.WP
Imports AudioCDArchiv7.GB_Helper
Imports AudioCDArchiv7.GB_Helper.GBFF
Imports AudioCDArchiv7.GB_Helper.GBFunc
Imports AudioSoundRecorder


Partial Public Class frm_MP3Export
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Start"

    ''' <summary>
    ''' Replaces each unwanted character with a code "&lt;#n&gt;" holding its decimal value, which
    ''' Restore_Sonderzeichen turns back. Full mode encodes control characters 0–31, double quote,
    ''' apostrophe, asterisk, square brackets, comma and a few codes above 126. "&lt;", "#" and
    ''' "&gt;" are never encoded. For example "Rock, Pop" becomes "Rock&lt;#44&gt; Pop", and with
    ''' LeerzeichenErhalten = False it becomes "Rock&lt;#44&gt;&lt;#32&gt;Pop".
    ''' </summary>
    Private Function Remove_Sonderzeichen(ByVal Text As String, Optional ByVal LeerzeichenErhalten As Boolean = True, Optional ByVal MaxTextLaenge As Integer = 0, Optional ByVal NurFehlerAbfangen As Boolean = False) As String

        '*****************************************************************
        '* Name:     Remove_Sonderzeichen
        '* Funktion: ersetzt/entfernt unerwünschte Zeichen in einem Text
        '*           z.B. wie sie für einen Dateinamen nicht zulässig sind
        '* Aufruf:
        '*           zu entfernender bzw. zu ersetzender Text = String
        '*           Leerzeichen erhalten (ja/nein) = Boolean       (optional == True)
        '*           maximale Text-Länge = Integer                  (optional == 0 = keine Beschränkung)
        '*           Funktion nur aufrufen, um Programmabstürze zu verhindern
        '*             d.h. um nur ggf. ein kritisches, nicht erlaubtes oder nicht darstellbares Zeichen
        '*             zu entfernen bzw. zu ersetzen = Boolean      (optional == False)
        '* Rückgabe: Ergebnis-Text nach Bereinigung
        '* V 1.1.0   Stand: 06.03.2021
        '*****************************************************************

        Dim ergebnis As String
        Dim i As Double
        Dim vp, ep As Integer

        ergebnis = Text

        If Not NurFehlerAbfangen Then
            ' Codes are handled in ascending order, so the "<#13><#10>" written for 171 comes
            ' after codes 10 and 13 were processed and stays as it is.
            For i = 0 To 255
                Select Case i

                    ' With WP41Importer set, Chr(171) becomes the code pair for carriage return
                    ' and line feed; otherwise it is left unchanged.
                    Case 171
                        'Anführungszeichen öffnend
                        'solange noch WP41 eingelesen wird
                        If WP41Importer Then ergebnis = Replace(ergebnis, Chr(i), "<#13><#10>")

                    ' The InStr check skips the Replace when the character is absent; Format(i,
                    ' "") writes the plain decimal number, e.g. Chr(34) becomes "<#34>".
                    Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 34, 39, 42, 91, 93, 127, 129, 141, 143, 144, 157
                        'Steuer- und Sonderzeichen
                        If InStr(ergebnis, Chr(i)) > 0 Then ergebnis = Replace(ergebnis, Chr(i), "<#" & Format(i, "") & ">")

                    Case 44 'Komma
                        If InStr(ergebnis, Chr(i)) > 0 Then ergebnis = Replace(ergebnis, Chr(i), "<#" & Format(i, "") & ">")

                    Case 39 'Apostroph
                        If InStr(ergebnis, Chr(i)) > 0 Then ergebnis = Replace(ergebnis, Chr(i), "<#" & Format(i, "") & ">")

                End Select
            Next
        Else
            ' Minimal mode escapes only the null character and the apostrophe, e.g. "Rock'n'Roll"
            ' becomes "Rock<#39>n<#39>Roll".
            If InStr(ergebnis, Chr(0)) > 0 Then ergebnis = Replace(ergebnis, Chr(0), "<#0>")
            If InStr(ergebnis, "'") > 0 Then ergebnis = Replace(ergebnis, "'", "<#39>")
        End If

        ' Spaces are handled after either mode, so they get the same "<#32>" form as the other
        ' codes.
        If LeerzeichenErhalten = False Then
            ergebnis = Replace(ergebnis, " ", "<#32>")
        End If

        ' A positive MaxTextLaenge shortens the text with TextMaxLaengeCodes; 0 or a negative
        ' value keeps the full length.
        If MaxTextLaenge > 0 Then
            ergebnis = TextMaxLaengeCodes(ergebnis, MaxTextLaenge)

            'Test, ob Max-Len Sonderzeichen abschnitt, dann das gesamte Sonderzeichen entfernen
            vp = InStrRev(ergebnis, "<#")
            ' If the cut left an unfinished code at the end, e.g. "Rock<#4" from "Rock<#44>",
            ' everything from its "<#" on is dropped, giving "Rock", so no half code remains. A
            ' complete last code is kept.
            If vp > 0 Then
                ep = InStr(vp, ergebnis, ">")
                If ep = 0 Then ergebnis = Strings.Left(ergebnis, vp - 1)
            End If
        End If

        Return ergebnis

    End Function

    ''' <summary>
    ''' Turns each "&lt;#n&gt;" back into Chr(n) by always taking the first code still in the text
    ''' and replacing all its occurrences at once, so each pass removes at least one code. The loop
    ''' ends when no "&lt;#" remains or the first "&lt;#" has no "&gt;" after it; that code and any
    ''' later ones then stay as text.
    ''' </summary>
    Private Function Restore_Sonderzeichen(ByVal Text As String) As String
        '*****************************************************************
        '* Name:     Restore_Sonderzeichen
        '* Funktion: ersetzt die Sonderzeichen-Kennungen zurück in einzelne Buchstaben,
        '*           bzw. Sonderzeichen
        '*           z.B. zu Prüf- oder Ausgabezwecken
        '* Aufruf:   Text = String
        '* V 1.1.0   Stand: 13.11.2021
        '*****************************************************************

        Dim Ansi As Integer
        Dim Inhalt As String
        Dim temp As String
        Dim Start As Integer
        Dim Ende As Integer

        'Vorbereitung:
        Restore_Sonderzeichen = Text
        Inhalt = Text

        Start = InStr(1, Inhalt, "<#")
        Do While Start > 0
            Start = InStr(1, Inhalt, "<#")
            If Start > 0 Then
                ' The search starts at Start + 1, so it finds the ">" that closes this code.
                Ende = InStr(Start + 1, Inhalt, ">")
                If Ende <= 0 Then
                    Exit Do
                ElseIf Ende > 0 Then
                    ' For "A<#44>B": Start = 2, Ende = 6, Mid takes 5 characters "<#44>", the next
                    ' two lines strip ">" and "<#" to leave "44", Val gives 44 and the token
                    ' becomes ",".
                    temp = Mid(Inhalt, Start, Ende - (Start - 1))
                    temp = Strings.Left(temp, Len(temp) - 1)
                    temp = Strings.Right(temp, Len(temp) - 2)
                    ' Val reads only leading digits; a code without a number such as "<#>" gives
                    ' an empty temp, so Ansi is 0 and the code becomes Chr(0).
                    Ansi = Val(temp)
                    Inhalt = Replace(Inhalt, "<#" & temp & ">", Chr(Ansi))
                End If
            End If
        Loop

        Restore_Sonderzeichen = Inhalt

    End Function

    ''' <summary>
    ''' Picks the largest 1024-based unit that the value strictly exceeds and divides down to it.
    ''' Nachkomma follows the decimal point in the format, so the default "#" shows at most one
    ''' decimal place. For example 1,536 bytes gives 1.5 kByte, while exactly 1,048,576 bytes is not
    ''' above the megabyte limit and shows as 1,024 kByte. Separators follow the current culture.
    ''' </summary>
    Private Function FormatiertGroesse(ByVal AnzahlBytes As Double, Optional ByVal Nachkomma As String = "#") As String
        '*****************************************************************
        'Name:    Function FormatiertGroesse()
        'Funktion: Rechnet alle Größenangaben in Bytes in die sinnvolle größere Einheit um und formatiert die Ausgabe
        'Aufruf:   AnzahlBytes  = Groesse als Double -> gesamte Anzahl als Bytes
        '          Nachkomma    = Format (Standard "#")-> Format der Nachkommastellen
        'Rückgabe: FormatiertGroesse ist der aufbereitete String mit Einheit
        'Datum:    09.09.2011
        'Version   2.1.01
        '*****************************************************************

        Dim rc As String

        rc = ""
        If AnzahlBytes > 1.0995116277760000E+12 Then   '1 Terabyte
            rc = Format(AnzahlBytes / 1024 / 1024 / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) & " TByte"
        ElseIf AnzahlBytes > 1.0737418240000000E+09 Then   '1 Gigabyte
            rc = Format(AnzahlBytes / 1024 / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) & " GByte"
        ElseIf AnzahlBytes > 1.048576000000000E+06 Then   '1 Megabyte
            rc = Format(AnzahlBytes / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) & " MByte"
        ElseIf AnzahlBytes > 1024 Then    '1 Kilobyte
            rc = Format(AnzahlBytes / 1024, "###,###,###,###,##0." & Nachkomma) & " kByte"
        Else
            rc = Format(AnzahlBytes, "###,###,###,###,##0." & Nachkomma) & " Bytes"
        End If

        Return rc

    End Function

    ''' <summary>
    ''' The Integer assignment rounds milliseconds to whole seconds (half to even), then the seconds
    ''' are split into minutes and seconds. For example 125,600 ms gives 126 s, Min = 2 and sek = 6,
    ''' returned as "2:06". Minutes have no upper limit and there is no hours part, so 3,725,000 ms
    ''' gives "62:05".
    ''' </summary>
    Private Function MilliSekunden_zu_MinutenSekundenString(ByVal MS As Double) As String
        'Ziel: Umrechnung der Angabe in Millisekunden in einen Zeit-String

        Dim rc As String
        Dim Min As Integer
        Dim sek As Integer

        rc = ""
        sek = MS / 1000
        Min = Int(sek / 60)
        sek = sek - Min * 60

        While sek >= 60
            Min = Min + 1
            sek = sek - 60
        End While

        If sek < 0 Then sek = 0
        ' Minutes have no leading zero, and seconds always have two digits.
        rc = Format(Min, "###########0") & ":" & Format(sek, "00")

        Return rc

    End Function

#End Region

    ''' <summary>
    ''' Index 1 is WMA. When the recorder reports it unavailable, a message appears and the
    ''' selection falls back to index 0, the MP3 branch in SetzeEncoder; that assignment raises this
    ''' event again, which then takes the Else path. Otherwise the tab with the same index is shown,
    ''' so the tab order in TabControl2 must match the combo order. The index is saved only once
    ''' LoadComplete is set, so setting the combo before then leaves the stored choice untouched.
    ''' </summary>
    Private Sub cbo_EncodeFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_EncodeFormat.SelectedIndexChanged

        If cbo_EncodeFormat.SelectedIndex = 1 And Not AudioSoundRecorder1.IsWmaAvailable() Then
            GBmsg(LangTxt(1657), LangTxt(1658), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
            cbo_EncodeFormat.SelectedIndex = 0
        Else
            TabControl2.SelectedTabIndex = cbo_EncodeFormat.SelectedIndex
            If LoadComplete Then CUsettings.BenutzerDefiniertExport.Encoder.LastFormatIndex = cbo_EncodeFormat.SelectedIndex
        End If

    End Sub

    ''' <summary>
    ''' Configures AudioSoundRecorder1 for the format in cbo_EncodeFormat and sets RippExtension,
    ''' which tmr_AudioKonverter_Tick uses for every target file name, so this must run before the
    ''' timer starts. Any format index outside 1 to 13, including 0, selects MP3. In every format,
    ''' index 0 or any unlisted index of the quality combo takes the Else branch; for WMA, OGG, AAC,
    ''' MP4 and MP3 that is the highest value.
    ''' </summary>
    Private Sub SetzeEncoder()

        With AudioSoundRecorder1
            Select Case cbo_EncodeFormat.SelectedIndex
                Case 1 'WMA
                    RippExtension = "wma"
                    Dim auswahl As Integer
                    .EncodeFormats.ForExporting = enumEncodingFormats.efWMA
                    With .EncodeFormats.WMA
                        .EncodeMode = enumWmaEncodeModes.wmaQuality

                        auswahl = 0
                        ' Index 1 to 5 gives quality 90, 75, 50, 25 and 10; index 0 or any other
                        ' gives 100.
                        Select Case cbo_WMA.SelectedIndex
                            Case 1
                                auswahl = 90
                            Case 2
                                auswahl = 75
                            Case 3
                                auswahl = 50
                            Case 4
                                auswahl = 25
                            Case 5
                                auswahl = 10
                            Case Else
                                auswahl = 100
                        End Select


                        .Quality = auswahl
                    End With

                Case 2 'WAV
                    RippExtension = "wav"
                    .EncodeFormats.ForExporting = enumEncodingFormats.efWAV
                    With .EncodeFormats.WAV
                        Select Case cbo_WAV.SelectedIndex
                            Case 1
                                .EncodeMode = enumWavEncodeModes.wav32
                            Case 2
                                .EncodeMode = enumWavEncodeModes.wav64
                            Case Else
                                .EncodeMode = enumWavEncodeModes.wav16
                        End Select
                    End With

                Case 3 'FLAC
                    RippExtension = "flac"
                    .EncodeFormats.ForExporting = enumEncodingFormats.efFLAC
                    With .EncodeFormats.FLAC
                        Select Case cbo_FLAC.SelectedIndex
                            Case 1
                                .EncodeMode = enumFLACEncodeModes.flac16
                            Case 2
                                .EncodeMode = enumFLACEncodeModes.flac8
                            Case Else
                                .EncodeMode = enumFLACEncodeModes.flac24
                        End Select
                    End With

                Case 4 'OGG
                    RippExtension = "ogg"
                    Dim auswahl As Integer
                    .EncodeFormats.ForExporting = enumEncodingFormats.efOGG
                    ' This property is set only in the OGG branch and no other branch resets it,
                    ' so it stays True on AudioSoundRecorder1 once OGG has been chosen.
                    .CddbAddTagOnCdRipping = True 'Test
                    With .EncodeFormats.OGG
                        .EncodeMode = enumOggEncodeModes.oggQuality
                        auswahl = 0
                        ' OGG quality runs from 10 at index 0 down to 2 at index 5.
                        Select Case cbo_OGG.SelectedIndex
                            Case 1
                                auswahl = 9
                            Case 2
                                auswahl = 7
                            Case 3
                                auswahl = 5
                            Case 4
                                auswahl = 3
                            Case 5
                                auswahl = 2
                            Case Else
                                auswahl = 10
                        End Select
                        .Quality = auswahl
                    End With

                ' AAC and MP4 both export through efM4A with the same quality table; they differ
                ' only in WrapInMP4 and in the extension "aac" or "m4a".
                Case 5 'AAC
                    RippExtension = "aac"
                    Dim auswahl As Integer
                    .EncodeFormats.ForExporting = enumEncodingFormats.efM4A
                    With .EncodeFormats.AAC
                        .WrapInMP4 = False
                        .EncodeMode = enumAacEncodeModes.aacQuality
                        auswahl = 0
                        ' Index 0 gives 500, and indexes 1 to 5 give 450, 375, 250, 125 and 50.
                        Select Case cbo_AAC.SelectedIndex
                            Case 1
                                auswahl = 450
                            Case 2
                                auswahl = 375
                            Case 3
                                auswahl = 250
                            Case 4
                                auswahl = 125
                            Case 5
                                auswahl = 50
                            Case Else
                                auswahl = 500
                        End Select
                        .Quality = auswahl
                    End With

                Case 6 'MP4
                    RippExtension = "m4a"
                    Dim auswahl As Integer
                    .EncodeFormats.ForExporting = enumEncodingFormats.efM4A
                    With .EncodeFormats.AAC
                        .WrapInMP4 = True
                        .EncodeMode = enumAacEncodeModes.aacQuality
                        auswahl = 0
                        Select Case cbo_MP4.SelectedIndex
                            Case 1
                                auswahl = 450
                            Case 2
                                auswahl = 375
                            Case 3
                                auswahl = 250
                            Case 4
                                auswahl = 125
                            Case 5
                                auswahl = 50
                            Case Else
                                auswahl = 500
                        End Select
                        .Quality = auswahl
                    End With

                Case 7 'VOC
                    RippExtension = "voc"
                    .EncodeFormats.ForExporting = enumEncodingFormats.efVOC
                    With .EncodeFormats.VOC
                        Select Case cbo_VOC.SelectedIndex
                            Case 1
                                .EncodeMode = enumVOCEncodeModes.voc8
                            Case Else
                                .EncodeMode = enumVOCEncodeModes.voc16
                        End Select
                    End With

                Case 8 'W64
                    RippExtension = "w64"
                    .EncodeFormats.ForExporting = enumEncodingFormats.efW64
                    With .EncodeFormats.W64
                        Select Case cbo_W64.SelectedIndex
                            Case 1
                                .EncodeMode = enumW64EncodeModes.w64_32
                            Case 2
                                .EncodeMode = enumW64EncodeModes.w64_64
                            Case Else
                                .EncodeMode = enumW64EncodeModes.w64_16
                        End Select
                    End With

                Case 9 'AIFF
                    RippExtension = "aiff"
                    .EncodeFormats.ForExporting = enumEncodingFormats.efAIFF
                    With .EncodeFormats.AIFF
                        Select Case cbo_AIFF.SelectedIndex
                            Case 1
                                .EncodeMode = enumAIFFEncodeModes.aiff32
                            Case 2
                                .EncodeMode = enumAIFFEncodeModes.aiff24
                            Case 3
                                .EncodeMode = enumAIFFEncodeModes.aiff16
                            Case Else
                                .EncodeMode = enumAIFFEncodeModes.aiff8
                        End Select
                    End With

                Case 10 'AU
                    RippExtension = "au"
                    .EncodeFormats.ForExporting = enumEncodingFormats.efAU
                    With .EncodeFormats.AU
                        Select Case cbo_AU.SelectedIndex
                            Case 1
                                .EncodeMode = enumAUEncodeModes.au16
                            Case 2
                                .EncodeMode = enumAUEncodeModes.au8
                            Case 3
                                .EncodeMode = enumAUEncodeModes.auQuality
                            ' AU and CAF default to the 32 mode in the Else branch, and index 3
                            ' picks their quality mode.
                            Case Else
                                .EncodeMode = enumAUEncodeModes.au32
                        End Select
                    End With

                Case 11 'CAF
                    RippExtension = "caf"
                    .EncodeFormats.ForExporting = enumEncodingFormats.efCAF
                    With .EncodeFormats.CAF
                        Select Case cbo_CAF.SelectedIndex
                            Case 1
                                .EncodeMode = enumCAFEncodeModes.caf16
                            Case 2
                                .EncodeMode = enumCAFEncodeModes.caf8
                            Case 3
                                .EncodeMode = enumCAFEncodeModes.cafQuality
                            Case Else
                                .EncodeMode = enumCAFEncodeModes.caf32
                        End Select
                    End With

                Case 12 'PAF
                    RippExtension = "paf"
                    .EncodeFormats.ForExporting = enumEncodingFormats.efPAF
                    With .EncodeFormats.PAF
                        Select Case cbo_PAF.SelectedIndex
                            Case 1
                                .EncodeMode = enumPAFEncodeModes.paf16
                            Case 2
                                .EncodeMode = enumPAFEncodeModes.paf8
                            Case Else
                                .EncodeMode = enumPAFEncodeModes.paf24
                        End Select
                    End With

                Case 13 'PVF
                    RippExtension = "pvf"
                    .EncodeFormats.ForExporting = enumEncodingFormats.efPVF
                    With .EncodeFormats.PVF
                        Select Case cbo_PVF.SelectedIndex
                            Case 1
                                .EncodeMode = enumPVFEncodeModes.pvf16
                            Case 2
                                .EncodeMode = enumPVFEncodeModes.pvf8
                            Case Else
                                .EncodeMode = enumPVFEncodeModes.pvf24
                        End Select
                    End With

                ' MP3 uses a custom option string on top of the preset; only the maximum bitrate
                ' depends on cbo_MP3.
                Case Else 'MP3
                    RippExtension = "mp3"
                    Dim auswahl As String


                    .EncodeFormats.ForExporting = enumEncodingFormats.efMP3
                    With .EncodeFormats.MP3
                        .EncodeMode = enumMp3EncodeModes.mp3Custom
                        .Preset = enumMp3EncodePresets.mp3_preset_extreme_quality
                        auswahl = ""
                        Select Case cbo_MP3.SelectedIndex
                            Case 1
                                auswahl = "256"
                            Case 2
                                auswahl = "192"
                            Case 3
                                auswahl = "160"
                            Case 4
                                auswahl = "128"
                            Case 5
                                auswahl = "96"
                            Case Else
                                auswahl = "320"
                        End Select

                        ' The string uses LAME command-line options: 44100 Hz output, new VBR mode
                        ' at its best setting, a minimum of 48 and the chosen maximum kbit/s, and
                        ' a 22000 Hz lowpass. For example cbo_MP3 index 2 gives "-B 192".
                        .CustomString = "-s 44100 --vbr-new -q 0 -V 0 -T -b 48 -B " & auswahl & " --lowpass 22000" 'kbit Maximalwert 320 für 44100 kHz
                    End With

            End Select
        End With

    End Sub

    ''' <summary>
    ''' The folder-name pattern only matters when a folder is created, so its combo follows the
    ''' checkbox.
    ''' </summary>
    Private Sub chk_CreateFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_CreateFolder.CheckedChanged
        cbo_Musik_Ordnername.Enabled = chk_CreateFolder.Checked
    End Sub

    ''' <summary>
    ''' Restoring the last folder also runs txt_Ordner_TextChanged, which sets the Next button
    ''' state. LoadComplete is set here, so later format changes are saved by
    ''' cbo_EncodeFormat_SelectedIndexChanged.
    ''' </summary>
    Private Sub WizardPage2_AfterPageDisplayed(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage2.AfterPageDisplayed

        With WizardPage2
            .BackButtonVisible = DevComponents.DotNetBar.eWizardButtonState.True
            .NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True
        End With

        txt_Ordner.Text = CUsettings.BenutzerDefiniertExport.LastFolder

        LoadComplete = True

    End Sub

    ''' <summary>
    ''' Lets the user pick the target folder; only an existing folder is accepted, and it is stored
    ''' with a trailing backslash.
    ''' </summary>
    Private Sub txt_Ordner_ButtonCustomClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Ordner.ButtonCustomClick

        Dim ordnerdialog As New FolderBrowserDialog
        Dim ordner As String

        'prepare FolderBrowserDialog
        With ordnerdialog
            .Description = LangTxt(2845)
            .RootFolder = Environment.SpecialFolder.Desktop
            ' A path in the text box that the dialog cannot use must not block it, so an error
            ' from SelectedPath is ignored and the dialog opens at its default.
            Try
                .SelectedPath = txt_Ordner.Text
            Catch ex As Exception
            End Try
            .ShowNewFolderButton = True

            'open FolderBrowserDialog
            If .ShowDialog(Me) = DialogResult.OK Then
                ordner = .SelectedPath

                If ordner <> "" Then
                    ' For example "D:\Musik" becomes "D:\Musik\"; a drive root such as "D:\"
                    ' already ends with a backslash and stays as it is.
                    If Strings.Right(ordner, 1) <> "\" Then ordner = ordner & "\"
                    If System.IO.Directory.Exists(ordner) Then
                        txt_Ordner.Text = ordner
                        WizardPage2.NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.Auto
                    End If
                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' An existing folder sets the Next button to Auto; empty text or a path that does not exist
    ''' sets it to True.
    ''' </summary>
    Private Sub txt_Ordner_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Ordner.TextChanged

        If Trim(txt_Ordner.Text) = "" Then
            WizardPage2.NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True
        ElseIf System.IO.Directory.Exists(txt_Ordner.Text) Then
            WizardPage2.NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.Auto
        Else
            WizardPage2.NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True
        End If

    End Sub

    ''' <summary>
    ''' Runs when the wizard reaches the conversion page. It persists every encoder selection, the
    ''' folder options and the target folder through Save_CU_Settings, configures the recorder with
    ''' SetzeEncoder, then starts the conversion loop.
    ''' </summary>
    Private Sub WizardPage3_AfterPageDisplayed(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage3.AfterPageDisplayed

        With WizardPage3
            .BackButtonVisible = DevComponents.DotNetBar.eWizardButtonState.True
            .NextButtonVisible = DevComponents.DotNetBar.eWizardButtonState.True
            .CancelButtonVisible = DevComponents.DotNetBar.eWizardButtonState.True
        End With

        LabelX6.Text = ""
        LabelX7.Text = ""

        ' DoEvents lets the cleared labels and the page repaint before settings are written.
        My.Application.DoEvents()

        CUsettings.BenutzerDefiniertExport.Encoder.LastFormatIndex = cbo_EncodeFormat.SelectedIndex
        CUsettings.BenutzerDefiniertExport.Encoder.AAC_Qualitaet = cbo_AAC.SelectedIndex
        CUsettings.BenutzerDefiniertExport.Encoder.AIFF_Bits = cbo_AIFF.SelectedIndex
        CUsettings.BenutzerDefiniertExport.Encoder.AU_Bits = cbo_AU.SelectedIndex
        CUsettings.BenutzerDefiniertExport.Encoder.CAF_Bits = cbo_CAF.SelectedIndex
        CUsettings.BenutzerDefiniertExport.Encoder.FLAC_Bits = cbo_FLAC.SelectedIndex
        CUsettings.BenutzerDefiniertExport.Encoder.Inited = True
        CUsettings.BenutzerDefiniertExport.Encoder.MP3_Bitrate = cbo_MP3.SelectedIndex
        CUsettings.BenutzerDefiniertExport.Encoder.MP4_Qualitaet = cbo_MP4.SelectedIndex
        CUsettings.BenutzerDefiniertExport.Encoder.OGG_Qualitaet = cbo_OGG.SelectedIndex
        CUsettings.BenutzerDefiniertExport.Encoder.PAF_Bits = cbo_PAF.SelectedIndex
        CUsettings.BenutzerDefiniertExport.Encoder.PVF_Bits = cbo_PVF.SelectedIndex
        CUsettings.BenutzerDefiniertExport.Encoder.VOC_Bits = cbo_VOC.SelectedIndex
        CUsettings.BenutzerDefiniertExport.Encoder.W64_Bits = cbo_W64.SelectedIndex
        CUsettings.BenutzerDefiniertExport.Encoder.WAV_Bits = cbo_WAV.SelectedIndex
        CUsettings.BenutzerDefiniertExport.Encoder.WMA_Qualitaet = cbo_WMA.SelectedIndex

        CUsettings.BenutzerDefiniertExport.DontCreateFolder = Not chk_CreateFolder.Checked
        CUsettings.BenutzerDefiniertExport.LastFolder = txt_Ordner.Text
        CUsettings.BenutzerDefiniertExport.MusikDateiname = cbo_Musik_Dateiname.Text
        CUsettings.BenutzerDefiniertExport.MusikOrdnername = cbo_Musik_Ordnername.Text

        Save_CU_Settings("", False)

        ' SetzeEncoder must come before the timer, because each target file name takes
        ' RippExtension from it.
        SetzeEncoder()

        ' Both percentages at 100 is the state the timer reads as "previous file done"; with
        ' istOeffnen and istExport False, the first tick starts the first unmarked entry.
        openPercent = 100
        exportPercent = 100
        tmr_AudioKonverter.Enabled = True

    End Sub

    ''' <summary>
    ''' Cancel only disables the button. The next tick that would start a file sees it disabled,
    ''' marks every entry in Arr_Export as done and so ends the run after the current file.
    ''' </summary>
    Private Sub btn_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Abbrechen.Click

        btn_Abbrechen.Enabled = False
        My.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Each tick polls the state instead of waiting. A new file starts only when the previous one
    ''' is fully loaded and exported (both percentages 100, no flag set) or its load timed out;
    ''' otherwise the tick updates ProgressBar2 and, once a file is loaded, requests its export. An
    ''' entry equal to "*" is done; any other entry holds "¦"-separated fields with the source path
    ''' in the second field.
    ''' </summary>
    Private Sub tmr_AudioKonverter_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_AudioKonverter.Tick
        Dim gibt_es_weitere_Tracks As Boolean
        Dim trackNot As Boolean
        Dim i As Integer


        ' Timeout: if loading still shows 0 percent more than 19 TimeToSerialNow units after the
        ' start, or the clock reads earlier than the start, the entry is marked done and trackNot
        ' forces the next file. This also skips a file whose StartFromFile returned an error and
        ' sent no progress event, because that error is only written to the console.
        If openPercent = 0 And exportPercent = 0 And istOeffnen And Not istExport Then
            If TimeToSerialNow() < openStartTime Or TimeToSerialNow() - openStartTime > 19 Then
                trackNot = True
                Arr_Export(currentIndex) = "*"
            End If
        End If

        ' Start branch: the previous file finished both stages, or it timed out.
        If (openPercent >= 100 And exportPercent >= 100 And Not istOeffnen And Not istExport) Or trackNot Then
            'Starten..


            If Not btn_Abbrechen.Enabled Then
                For i = 0 To Arr_Export.Count - 1
                    Arr_Export(i) = "*"
                Next
            End If

            gibt_es_weitere_Tracks = False

            ' Only the first unmarked entry is started per tick, and Exit For leaves the rest for
            ' later ticks; the entry itself is not marked "*" here.
            For i = 0 To Arr_Export.Count - 1

                If Arr_Export(i) <> "*" Then

                    Dim Sektoren() As String
                    Dim Typ As String
                    Dim arrTemp() As String
                    Dim track As String

                    arrTemp = Split(Arr_Export(i), "¦")
                    currentIndex = i
                    track = arrTemp(1)

                    Sektoren = Split(track, ".")
                    Typ = Trim(LCase(Sektoren(UBound(Sektoren))))

                    ' Target names come from the position in Arr_Export, not from the source name:
                    ' index 0 with MP3 gives sTemp & "Track01.mp3", and index 99 gives "Track100".
                    ExportFilename = sTemp & "Track" & Format(i + 1, "#######00") & "." & RippExtension

                    gibt_es_weitere_Tracks = True
                    ' Overall progress is the share of entries before this one, e.g. i = 3 of 10
                    ' entries shows 30.
                    ProgressBar1.Value = i / Arr_Export.Count * 100
                    ' Resets to the loading stage; RecordingPerc and RecordingFinalizationDone
                    ' move openPercent and istOeffnen forward.
                    openPercent = 0
                    exportPercent = 0
                    istOeffnen = True
                    istExport = False
                    LabelX6.Text = arrTemp(1)
                    LabelX7.Text = LangTxt(2846)

                    ' The usage counter grows when a file is started, whether or not its
                    ' conversion later succeeds.
                    CUsettings.Nutz.Dateien_Exportiert = CUsettings.Nutz.Dateien_Exportiert + 1


                    With AudioSoundRecorder1
                        ' Frees the previously loaded sound before loading the next file from its
                        ' path in normal recording mode; openStartTime is the base for the timeout
                        ' check above.
                        .RecordedSound.FreeMemory()
                        .SetRecordingMode(enumRecordingModes.RecodingMode_Normal)
                        Dim result As enumErrorCodes = .StartFromFile("", track)
                        openStartTime = TimeToSerialNow()

                        If result <> enumErrorCodes.SR_ERR_NONE Then
                            Console.WriteLine("STOPP!")
                        End If
                    End With


                    Exit For
                End If

            Next

            ' No unmarked entry is left, so polling stops and the wizard goes to the next page.
            If Not gibt_es_weitere_Tracks Then
                tmr_AudioKonverter.Enabled = False
                Wizard1.NavigateNext()
            End If
        Else
            ' The second bar shows the mean of both stages, e.g. loaded 100 and exported 40 gives
            ' 70.
            ProgressBar2.Value = (openPercent + exportPercent) / 2
            ' Export is requested once, right after loading finished; istExport is set first so
            ' later ticks do not issue it again.
            If Not istOeffnen And Not istExport And openPercent = 100 And exportPercent = 0 Then

                'Export von Dateien
                istExport = True

                LabelX7.Text = LangTxt(2847)

                Try
                    ' Removes a file of the same name left from an earlier run; a missing or
                    ' locked file is ignored and the request still goes ahead.
                    IO.File.Delete(ExportFilename)
                Catch ex As Exception
                    'ignore
                End Try

                Console.WriteLine(AudioSoundRecorder1.RecordedSound.GetDuration)

                ' The arguments 44100, 2, 16, 0 and -1 are the same for every format and file;
                ' only the target name changes.
                Dim res = AudioSoundRecorder1.RecordedSound.RequestExportToFile(44100, 2, 16, 0, -1, ExportFilename)


                ' A rejected request marks the entry done and restores the finished state, so the
                ' next tick starts the next file.
                If res <> enumErrorCodes.SR_ERR_NONE Then
                    Arr_Export(currentIndex) = "*"
                    exportPercent = 100
                    istExport = False
                End If


            End If
        End If


    End Sub

    ''' <summary>
    ''' Loading is complete; with exportPercent still 0, this lets the next tick request the export.
    ''' </summary>
    Private Sub AudioSoundRecorder1_RecordingFinalizationDone(ByVal sender As Object, ByVal e As AudioSoundRecorder.RecordingFinalizationDoneEventArgs) Handles AudioSoundRecorder1.RecordingFinalizationDone
        openPercent = 100
        istOeffnen = False
    End Sub

    ''' <summary>
    ''' Reports loading progress only; while it stays 0, the timeout in the timer can still skip the
    ''' file.
    ''' </summary>
    Private Sub AudioSoundRecorder1_RecordingPerc(ByVal sender As Object, ByVal e As AudioSoundRecorder.RecordingPercEventArgs) Handles AudioSoundRecorder1.RecordingPerc
        openPercent = e.nPercentage
    End Sub
End Class
