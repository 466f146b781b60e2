Partial Public Class WP_Class1

    Private Function Remove_Sonderzeichen(ByVal Text As String,
                                          Optional ByVal LeerzeichenErhalten As Boolean = True,
                                          Optional ByVal MaxTextLaenge As Integer = 0,
                                          Optional ByVal NurFehlerAbfangen As Boolean = False) As String

        Dim NewText = Text

        If NurFehlerAbfangen = False Then

            ' === Positionen im Text suchen, wo Sonderzeichen vorhanden sind ===
            For ACSC As Double = 0 To 255

                ' Zeichen ersetzen
                Select Case ACSC

                    Case 171 ' <<
                        If WP41Importer = True Then
                            NewText = Replace(NewText, Chr(ACSC), "<#13><#10>")
                        End If

                    Case 0 To 31, 34, 39, 42, 91, 93, 127, 129, 141, 143, 144, 157, 44, 39 ' ACSC
                        If InStr(NewText, Chr(ACSC)) > 0 Then
                            ' Codes are written as decimal numbers, e.g. Chr(34) becomes "<#34>".
                            ' The characters "<", "#" and ">" are not in this list, so codes
                            ' inserted by earlier passes are never encoded again.
                            NewText = Replace(NewText, Chr(ACSC), "<#" & Format(ACSC, "") & ">")
                        End If

                End Select
            Next

        Else
            ' ## nur Sonderfall Fehler abfangen ##
            If InStr(NewText, Chr(0)) > 0 Then
                NewText = Replace(NewText, Chr(0), "<#0>")
            End If

            If InStr(NewText, Chr(39)) > 0 Then
                NewText = Replace(NewText, "'", "<#39>")
            End If

        End If


        ' --- Leerzeichen entfernen ---
        If LeerzeichenErhalten = False Then
            ' Space (32) is not in the loop list, so it is encoded only here.
            NewText = Replace(NewText, " ", "<#32>")
        End If

        ' ############################################
        ' ### Text auf bestimmte Länge zurecht machen 
        ' ### Sonderzeichen dürfen hierbei nicht zerstückelt werden !!
        ' ############################################
        If MaxTextLaenge > 0 Then
            Dim FullText = NewText
            NewText = GBFF.TextMaxLaenge(NewText, MaxTextLaenge)

            ' beim Kürzen dürfen unvollständige Sonderzeichen nicht vorhaneden sein nach dem Kürzen 
            ' Letztes Vorkommen des Codes am Textende finden
            Dim PosStart = InStrRev(NewText, "<#")
            ' Nur wenn Code vorhanden ist...
            If PosStart > 0 Then
                ' Mit dem Wert des Codes die erste Fundstelle ab dieser Position ermitteln:
                Dim PosEnde = InStr(PosStart, NewText, ">")
                ' Wenn nach Kürzungen der Code am Textende unvollständig ist...
                If PosEnde = 0 Then
                    ' ...diesen unvollständigen Code komplett abtrennen
                    NewText = Left(NewText, PosStart - 1)
                End If
            End If
            ' Ein am Textende abgeschnittenes "<" eines Codes ebenfalls entfernen
            If Right(NewText, 1) = "<" AndAlso Mid(FullText, Len(NewText), 2) = "<#" Then
                NewText = Left(NewText, Len(NewText) - 1)
            End If

        End If


        Return NewText

    End Function


    Private Function Restore_Sonderzeichen(ByVal Text As String) As String

        Dim cCode As String
        Dim cZeichen As String
        Dim cAsc As Integer
        Dim cV1, cV2 As Integer

        Dim NewText = Text
        cZeichen = Text

        cV1 = InStr(1, cZeichen, "<#")
        Do While cV1 > 0
            cV1 = InStr(1, cZeichen, "<#")
            If cV1 > 0 Then
                cV2 = InStr(cV1 + 1, cZeichen, ">")

                If cV2 > 0 Then
                    cCode = Mid(cZeichen, cV1, 1 + cV2 - cV1)
                    cCode = Left(cCode, Len(cCode) - 1)
                    cCode = Right(cCode, Len(cCode) - 2)
                    cAsc = Val(cCode)

                    ' Replaces every occurrence of this code at once. For example "<#34>" gives
                    ' cCode "34" and Chr(34). An empty or non-numeric code gives Val 0, so the
                    ' result is Chr(0).
                    cZeichen = Replace(cZeichen, "<#" & cCode & ">", Chr(cAsc))
                Else
                    ' A "<#" with no ">" after it stops the loop. Codes before it are already
                    ' restored, because the search always starts at position 1.
                    Exit Do
                End If
            End If


        Loop

        NewText = cZeichen

        Return NewText
    End Function


    ' --- alternative zu replace. Groß/Kleinschreibung wird ignoriert ---
    Function ReplaceIgnoreCase(ByVal Text As String, ByVal FindWhat As String, ByVal ReplaceWith As String)


        Dim cPrae As String
        Dim cZeichen As String
        Dim cPost As String
        Dim cV1 As Integer
        Dim nStart As Integer = 1
        Dim cSuch As String


        cSuch = FindWhat

        If InStr(LCase(Text), LCase(cSuch)) > 0 Then
            Do
                cV1 = InStr(nStart, LCase(Text), LCase(cSuch))
                cZeichen = Mid(Text, cV1, Len(cSuch))
                cPrae = Left(Text, cV1 - 1)
                ' Length of the text after the match. For "abXYcd" with "XY" at 3 this is 6-3-2+1
                ' = 2, giving "cd".
                If Len(Text) - cV1 - Len(cSuch) + 1 > 0 Then
                    cPost = Right(Text, Len(Text) - cV1 - Len(cSuch) + 1)
                Else
                    cPost = ""
                End If
                ' Whitespace around each match is dropped. For example "a  X  b" with X replaced
                ' by "-" gives "a-b".
                cPrae = RTrim(cPrae)
                cPost = LTrim(cPost)
                Text = cPrae & ReplaceWith & cPost
                nStart = Len(cPrae) + Len(ReplaceWith) + 1
            Loop While InStr(nStart, LCase(Text), LCase(cSuch)) > 0 And Not (LCase(FindWhat) = LCase(ReplaceWith))
        End If

        Return Text
    End Function


    '                              ###################
    '                              ### Verschiedenes ###
    '                              ###################

    ' --- Namen der Shortcuts aus Tooltips in derm Menü der Shared Controlls "Neue Favriten"  ---
    ' --- für das GUI übersetzen:                                                             ---
    Public Function LocalizeShortcutText(ByVal Text As String) As String

        Dim cFile As String = Text

        cFile = Replace(cFile, "Strg+", LangTxt(7428) & "+") '  "Strg+"   STRG 
        cFile = Replace(cFile, "Umschalt+", LangTxt(7429) & "+") ' "Umschalt+"   (Großschreibtaste 
        ' The key names are matched together with their "+", so the same letters inside other
        ' words are left unchanged.
        cFile = Replace(cFile, "+Eingabe", "+" & LangTxt(7430)) '  "+Eingabe"   Enter  
        cFile = Replace(cFile, "+Einfg", "+" & LangTxt(7431)) ' "+Einfg"   (alias: "Insert"), 
        cFile = Replace(cFile, "+Entf", "+" & LangTxt(7432)) '  "+Entf"   (alias: "Delete"), 
        cFile = Replace(cFile, "+Hoch", "+" & LangTxt(7433)) '  "+Hoch"   Pfeiltaste zeigt nach oben  (Chr(8593)) 
        cFile = Replace(cFile, "+Runter", "+" & LangTxt(7434)) ' "+Runter"   Pfeiltaste zeigt nach unten  (Chr(8595))
        cFile = Replace(cFile, "+Rechts", "+" & LangTxt(7435)) '  "+Rechts"   Pfeiltaste zeigt nach rechts (Chr(8594)) 
        cFile = Replace(cFile, "+Links", "+" & LangTxt(7436)) ' "+Links"   Pfeiltaste zeigt nach links (Chr(8592))

        Return cFile
    End Function


End Class
