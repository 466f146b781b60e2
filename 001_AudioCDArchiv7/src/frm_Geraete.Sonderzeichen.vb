' Escapes and restores characters in text using a "<#n>" marker, where n is the decimal character
' code. Remove_Sonderzeichen turns control characters, quotes, commas and a few other codes into
' such markers, optionally spaces too, and can shorten the result without leaving a half marker at
' the end. Restore_Sonderzeichen turns each complete marker back into its character.
Imports VB = Microsoft.VisualBasic
Imports System.Management
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Runtime.InteropServices
Imports Microsoft.Win32


Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' NurFehlerAbfangen = True limits escaping to Chr(0) and the apostrophe; otherwise the full
    ''' code list below applies. Text without any listed character comes back unchanged.
    ''' </summary>
    Private Function Remove_Sonderzeichen(Text As String, Optional LeerzeichenErhalten As Boolean = True, Optional MaxTextLaenge As Integer = 0, Optional NurFehlerAbfangen As Boolean = False) As String
        Dim i As Double
        Dim j As Integer
        Dim k As Integer
        Remove_Sonderzeichen = Text
        If NurFehlerAbfangen = False Then
            ' Markers consist only of "<", "#", digits and ">", and none of these is on the list,
            ' so a later pass never re-escapes an earlier marker.
            For i = 0 To 255
                Select Case i
                    ' With WP41Importer set, Chr(171) becomes "<#13><#10>", which Restore turns
                    ' into CR LF. Otherwise 171 stays as it is, because this Case matches before
                    ' the list below.
                    Case 171    '# = Doppelte Winkelklammer oeffnend --> bei der WP Konvertierung erzeugter Zeilenumbruch
                        If WP41Importer = True Then
                            Remove_Sonderzeichen = Replace(Remove_Sonderzeichen, Chr(i), "<#" & CStr(13) & ">" & "<#" & CStr(10) & ">")
                        End If
                    ' Example: "a,b" becomes "a<#44>b" and a tab becomes "<#9>". 39 is listed
                    ' twice, but Select Case only takes the first match, so the result is the
                    ' same.
                    Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 34, 39, 42, 91, 93, 127, 129, 141, 143, 144, 157, 44, 39
                        If InStr(Remove_Sonderzeichen, Chr(i)) > 0 Then
                            Remove_Sonderzeichen = Replace(Remove_Sonderzeichen, Chr(i), "<#" & Format(i, "") & ">")
                        End If
                End Select
            Next
        Else
            If InStr(Remove_Sonderzeichen, Chr(0)) > 0 Then
                Remove_Sonderzeichen = Replace(Remove_Sonderzeichen, Chr(0), "<#0>")
            End If
            If InStr(Remove_Sonderzeichen, Chr(39)) > 0 Then
                Remove_Sonderzeichen = Replace(Remove_Sonderzeichen, Chr(39), "<#39>")
            End If
        End If
        If LeerzeichenErhalten = False Then
            Remove_Sonderzeichen = Replace(Remove_Sonderzeichen, " ", "<#32>")
        End If
        If MaxTextLaenge > 0 Then
            Remove_Sonderzeichen = TextMaxLaengeCodes(Remove_Sonderzeichen, MaxTextLaenge)
            ' jetzt checken ob pzw. '#n' unterdrückt wurde und das ganze ggfs.um das '#'n' kürzen
            j = InStrRev(Remove_Sonderzeichen, "<#")
            If j > 0 Then
                ' Sonderzeichen gefunden
                k = InStr(j, Remove_Sonderzeichen, ">")
                If k = 0 Then
                    ' nur mögliche Ersetzung angefangen und wurde dann wohl abgeschnitten.. also wieder entfernen
                    Remove_Sonderzeichen = VB.Left(Remove_Sonderzeichen, j - 1)
                End If
            End If
        End If
    End Function

    Private Function Restore_Sonderzeichen(Text As String) As String
        Dim PosOE As Integer, PosCE As Integer, Zahl As Integer
        Dim Zeichen As String, res As String
        Restore_Sonderzeichen = Text
        res = Text
        PosOE = InStr(1, res, "<#")
        ' The first "<#" is looked up again after each pass because Replace removes every copy of
        ' that code at once. The loop ends when no "<#" is left or the first one lacks a closing
        ' ">".
        While PosOE > 0
            PosOE = InStr(1, res, "<#")
            If PosOE > 0 Then
                PosCE = InStr(PosOE + 1, res, ">")
                If PosCE <= 0 Then
                    Exit While
                End If
                ' "<#39>" is sliced out, then its last character and first two are stripped,
                ' leaving "39".
                Zeichen = Mid(res, PosOE, PosCE - PosOE + 1)
                Zeichen = VB.Left(Zeichen, Len(Zeichen) - 1)
                Zeichen = VB.Right(Zeichen, Len(Zeichen) - 2)
                ' Val reads the leading digits, so a marker with non-numeric content gives 0 and
                ' becomes Chr(0).
                Zahl = CInt(Val(Zeichen))
                res = Replace(res, "<#" & Zeichen & ">", Chr(Zahl))
            End If
        End While
        Restore_Sonderzeichen = res
    End Function

End Class
