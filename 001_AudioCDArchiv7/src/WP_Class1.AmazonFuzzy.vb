' Finds a store item for a CD by fuzzy-matching the catalogue search results against the album
' title and artist, and holds the string-distance helpers that matching relies on.
' Amazon_ASINvonAlbum sends one signed music search, then scores each returned item with
' Fuzzy_minDistance_WorteInText. That method normalizes words through Fuzzy_CreateString and
' compares word windows with Fuzzy_MaxDistance, which runs Fuzzy_DamerauLevenshteinDistance in
' both directions. The best hit's EAN is also left in the shared field RetEAN. Two small
' utilities, a local IPv4 lookup and a millisecond clock for timing, sit alongside.
Imports DRAVOVIA.FunktionenArt
Imports DRAVOVIA.WP
Imports System.Text.RegularExpressions
Imports System.Net
Imports AudioCDArchiv7.StringValidator
Imports System.Xml.Serialization
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports GB_Helper


Partial Public Class WP_Class1

    ''' <summary>
    ''' Returns "ASIN¦EAN¦URL" for the best-matching item, or "" when the call fails or nothing
    ''' comes close enough.
    ''' </summary>
    Public Function Amazon_ASINvonAlbum(ByVal Albumname As String, ByVal Artist As String) As String
        ' Sucht nach ASIN und EAN von Album und Interpret. Hier wird das Suchergebnis mit dem Album und dem Interpret verglichen.
        ' ret="ASIN"+"¦"+"EAN"+"¦"+"URL"
        ' In RetEAN wird die EAN beim absolut besten Treffer gesetzt

        If AllowULog Then AddToUserActionLog("CD-Kaufen, ASIN von Albumname. Album=", Albumname + ", Artist=" + Artist)

        Dim MaxDist_Titel As Integer ' should be less than this to get a match
        Dim MaxDist_Artist As Integer ' should be less than this to get a match
        Dim Dist_Titel As Integer
        Dim Dist_Artist As Integer
        Dim Ret, TmpEAN As String
        Ret = ""
        RetEAN = ""
        Dim ItemSearchRequest As New AmazonProductAdvtApi.ItemSearchRequest()
        Dim [IS] As New AmazonProductAdvtApi.ItemSearch()
        Dim ItemLookupRequest As New AmazonProductAdvtApi.ItemLookupRequest()
        Dim AnswerItemsX() As AmazonProductAdvtApi.Item
        Hmac = New AmazonProductAdvtApi.AmazonHmacAssertion("<AWS_ACCESS_KEY_ID>", "<AWS_SECRET_KEY>")
        Dim Answer As AmazonProductAdvtApi.ItemSearchResponse
        ' Fehlerabfrage
        Dim FehlerTxt As String
        Dim FehlerTrat As Boolean
        Dim tmp As String = ""
        ' A value made of just two quote characters counts as empty, so an empty artist switches
        ' matching to title only.
        If Artist = """""" Then Artist = ""
        If Albumname = """""" Then Albumname = ""

        ' ä, ü, ö, ß, Leerzeichen
        tmp = Replace(tmp, "ä", "ae", , , CompareMethod.Binary)
        tmp = Replace(tmp, "ö", "oe", , , CompareMethod.Binary)
        tmp = Replace(tmp, "ü", "ue", , , CompareMethod.Binary)
        tmp = Replace(tmp, "ß", "ss", , , CompareMethod.Binary)
        tmp = Replace(tmp, " ", "%20", , , CompareMethod.Binary)

        If AllowULog Then AddToUserActionLog("<Neuer Film>, Suche A, erste Seite", tmp)

        With ItemSearchRequest
            .Keywords = ""
            .ItemPage = CStr(1)
            .Artist = Artist
            .Title = Albumname
            .ResponseGroup = {"Large", "Tracks"}
            .SearchIndex = "Music"

        End With

        With [IS]
            .Request = {ItemSearchRequest}
            .SubscriptionId = "<AWS_SUBSCRIPTION_ID>" ' My AWS subscriptionid
            .AWSAccessKeyId = "<AWS_ACCESS_KEY_ID>"
            .AssociateTag = "<AMAZON_ASSOCIATE_TAG>"
        End With
        ' The signing policy has to be set on the proxy before ItemSearch is called, or the
        ' request goes out unsigned.
        AmazonApi.SetPolicy(Hmac.Policy)

        If AllowULog Then AddToUserActionLog("<Neuer Film>, A Suche Response", "")

        Answer = Nothing
        AnswerItemsX = Nothing
        If AllowULog Then AddToUserActionLog("<Neuer Film>, A Suche WebService", "")

        ' Lets pending UI messages run before the blocking web call.
        My.Application.DoEvents()
        ' Redefine endpoint uri
        AmazonApi.Destination = Amazon_Adresse("de")
        '' How To: Get an Amazon Associate ID
        '' http://www.amazon.com/gp/associates/join/get-associate-id.html
        '' Bevor Amazon anruft Fehlermeldung vorbereiten
        FehlerTxt = GB_Helper.Product.Name + ", " + GB_Helper.Product.Version + vbNewLine + vbNewLine + "+++ ASIN von Album +++" + vbNewLine + vbNewLine
        ' FehlerTxt is pre-filled with product name and version so that only the exception text
        ' needs appending if the call fails.
        FehlerTrat = False
        'Anrufen, Ergebnis als XML speichern
        If AllowULog Then AddToUserActionLog("<Neuer Film>, A Suche GetResponse", "")

        Dim AKZ_Warten As Double = 0
        Dim NurWarten As Boolean = False
        Try
            Answer = AmazonApi.ItemSearch([IS])
        Catch ex As Exception
            ' Errors whose message starts with "WSE101:" are still flagged as failures, but they
            ' never trigger the mail.
            If Left(ex.Message, 7) = "WSE101:" Then NurWarten = True
            FehlerTxt += ex.Message
            FehlerTrat = True
        End Try
        ' The error mail goes out at most once per session, because the session flag is set even
        ' when sending throws.
        If FehlerTrat = True And NurWarten = False And SessionAmazonSuchreoutienenFehlerGemeldet = False Then
            Try
                GBInet.SendMail("kundenservice@shop.example", "info@shop.example", "kundenservice@shop.example", "<SMTP_PASSWORD>", "Amazon AWSE Suchroutine: Fehler", FehlerTxt, "", "", False, "", "shop.example", 25, "", 5, False)
            Catch ex As Exception

            End Try
            SessionAmazonSuchreoutienenFehlerGemeldet = True
        End If

        ' A Nothing answer or a response without item groups throws here; the exception is
        ' swallowed and AnswerItemsX stays Nothing, so the loop below is skipped and "" is
        ' returned.
        Try ' fängt an Spinnen zu streiken (internal error) und spuckt kein Ergebnis aus => leeres Ergebnis
            AnswerItemsX = Answer.Items(0).Item
        Catch ex As Exception
        End Try

        ' The starting thresholds are exclusive upper bounds, so a distance of 500 or more is
        ' never a match. This includes the 1000 or 999 that the helpers produce when one side is
        ' empty.
        MaxDist_Titel = 500
        MaxDist_Artist = 500
        If AnswerItemsX IsNot Nothing Then
            For i As Integer = 0 To AnswerItemsX.Length - 1
                If AnswerItemsX(i).ASIN IsNot Nothing Then ' AsIn wird immer zurückgegeben
                    If Artist <> "" Then ' Vergleiche

                        Dist_Titel = Fuzzy_minDistance_WorteInText(AnswerItemsX(i).ItemAttributes.Title, Albumname)
                        Dist_Artist = Fuzzy_minDistance_WorteInText(ArrayToSingleString(AnswerItemsX(i).ItemAttributes.Artist), Artist)
                        ' Both thresholds shrink to the accepted distances, so a later item
                        ' replaces Ret only if it is strictly closer in both title and artist.
                        ' Example: hits at (title 3, artist 1) then (2, 0) keep the second, while
                        ' (2, 1) after (3, 0) is rejected because 1 is not below 0.
                        If Dist_Artist < MaxDist_Artist And Dist_Titel < MaxDist_Titel Then
                            TmpEAN = ""
                            Try
                                TmpEAN = AnswerItemsX(i).ItemAttributes.EAN
                            Catch ex As Exception
                                'EAN nicht bekannt
                            End Try
                            ' Ret is overwritten on each accepted item, so the last accepted one,
                            ' which is also the closest, is returned.
                            Ret = AnswerItemsX(i).ASIN + "¦" + TmpEAN + "¦" + AnswerItemsX(i).DetailPageURL
                            Console.WriteLine("Treffer: " + Ret + ", " + Dist_Titel.ToString + ", " + Dist_Artist.ToString)
                            RetEAN = AnswerItemsX(i).ItemAttributes.EAN
                            If Dist_Artist <= MaxDist_Artist Then
                                MaxDist_Artist = Dist_Artist
                            End If
                            If Dist_Titel < MaxDist_Titel Then
                                MaxDist_Titel = Dist_Titel
                            End If
                        End If
                    Else
                        ' Without an artist only the title distance counts; each accepted item
                        ' must be strictly closer than the previous one.
                        Dist_Titel = Fuzzy_minDistance_WorteInText(AnswerItemsX(i).ItemAttributes.Title, Albumname)
                        If Dist_Titel < MaxDist_Titel Then
                            TmpEAN = ""
                            Try
                                TmpEAN = AnswerItemsX(i).ItemAttributes.EAN
                            Catch ex As Exception
                                'EAN nicht bekannt
                            End Try
                            Ret = AnswerItemsX(i).ASIN + "¦" + TmpEAN + "¦" + AnswerItemsX(i).DetailPageURL
                            Console.WriteLine("Treffer: " + Ret + ", " + Dist_Titel.ToString)
                            RetEAN = AnswerItemsX(i).ItemAttributes.EAN
                            If Dist_Titel < MaxDist_Titel Then
                                MaxDist_Titel = Dist_Titel
                            End If
                        End If
                    End If
                End If
            Next
        End If


        Return Ret
    End Function


    ''' <summary>
    ''' Because the distance is computed with both argument orders, the result does not depend on
    ''' which string is passed first.
    ''' </summary>
    Public Function Fuzzy_MaxDistance(ByVal String1 As String, ByVal String2 As String, Optional ByVal GrossKleinBeachten As Boolean = False, Optional ByVal LeerzeichenEntfernen As Boolean = False) As Integer
        ' 01.08.2011 Gibt mindest Wortanzahl von allen Kombinationen zurück
        Dim Dist As Integer = Fuzzy_DamerauLevenshteinDistance(String1, String2, GrossKleinBeachten, LeerzeichenEntfernen)
        Dim Dist2 As Integer = Fuzzy_DamerauLevenshteinDistance(String2, String1, GrossKleinBeachten, LeerzeichenEntfernen)
        If Dist > Dist2 Then
            Return Dist
        Else
            Return Dist2
        End If
    End Function
    ''' <summary>
    ''' Returns 1000 when exactly one string is empty and 0 when both are; a Nothing string counts
    ''' as empty. Lowercasing and space removal apply only when the flags ask for them.
    ''' </summary>
    Public Function Fuzzy_DamerauLevenshteinDistance(ByVal String1 As String, ByVal String2 As String, Optional ByVal GrossKleinBeachten As Boolean = False, Optional ByVal LeerzeichenEntfernen As Boolean = False) As Integer
        ' 31.07.2011
        ' Obernimmt Strings von außen, da der Vergleich auch mit ersten Zeichen abbricht
        Dim cost As Integer
        Dim S1, S2 As String
        S1 = String1
        S2 = String2
        If GrossKleinBeachten = False Then
            S1 = LCase(S1)
            S2 = LCase(S2)
        End If
        If LeerzeichenEntfernen = True Then
            S1 = Replace(S1, " ", "")
            S2 = Replace(S2, " ", "")
        End If
        If S1 Is Nothing Then S1 = ""
        If S2 Is Nothing Then S2 = ""
        If (S1 = "" And S2 <> "") Or (S1 <> "" And S2 = "") Then
            Return 1000
        ElseIf S1 = "" And S2 = "" Then
            Return 0
        End If

        ' d(i, j) holds the edit distance between the first i characters of S1 and the first j
        ' characters of S2; row and column 0 hold the cost of deleting or inserting everything.
        Dim d(S1.Length, S2.Length) As Integer
        ' Step 1
        Dim i As Integer
        Dim j As Integer
        ' Step 1

        ' Step 2
        For i = 0 To S1.Length
            d(i, 0) = i
        Next i

        For j = 0 To S2.Length
            d(0, j) = j
        Next j
        ' Step 2

        ' Step 3
        For i = 1 To S1.Length
            ' Step 4
            For j = 1 To S2.Length
                ' Step 5
                If S1(i - 1) = S2(j - 1) Then
                    cost = 0
                Else
                    cost = 1
                End If
                ' Step 6 Hier die Standard DamerauLevensthein Kosten berechnung addieren.
                d(i, j) = Math.Min(d(i - 1, j) + 1, Math.Min(d(i, j - 1) + 1, d(i - 1, j - 1) + cost))

                ' Das hier ist einfach die Damaerau Erweiterung Kosten vom alten wert abziehen
                ' Also bei der Berechnung die ungefähr so aussehen
                ' S1 ='Hallo'
                ' S2 = 'Hallo '
                ' Durch ein Vertauschen von 2 Buchstaben (ul vs lu) 2 Kosten
                ' Hier muss einfach d(Index 1 -2 , Index 2 mit -2) +2 gerechnet werden
                ' von Bsp : d(4,4) steht dann der alte wert der hier benötigt wird um ihn zu vergleichen.
                If i > 1 And j > 1 Then
                    ' When the last two characters are swapped, the cell may instead come from two
                    ' steps back plus cost. Example "ab" vs "ba": insert, delete and substitute
                    ' all give 2 at d(2,2), but the swap gives d(0,0)+1 = 1, which is the result.
                    If S1(i - 1) = S2(j - 2) And S1(i - 2) = S2(j - 1) Then
                        d(i, j) = Math.Min(d(i, j), d(i - 2, j - 2) + cost)
                    End If
                End If
            Next j
        Next i
        Return d(S1.Length, S2.Length)
    End Function

    ''' <summary>
    ''' Lowercases and trims, folds umlauts and accented vowels to plain letters, and turns hyphens
    ''' and slashes into spaces. The AllowedChars list holds digits, a space and lowercase Latin
    ''' letters. Finally each run of a repeated character shrinks to one.
    ''' </summary>
    Public Function Fuzzy_CreateString(ByVal Str1 As String) As String
        ' 31.07.2011
        ' sonderzeichen entfernen
        Dim tmp As String
        tmp = ""
        tmp = Str1
        tmp = Trim(LCase(tmp))
        tmp = Replace(tmp, "ä", "ae")
        tmp = Replace(tmp, "ö", "oe")
        tmp = Replace(tmp, "ü", "ue")
        tmp = Replace(tmp, "ß", "s")
        tmp = Replace(tmp, "á", "a")
        tmp = Replace(tmp, "à", "a")
        tmp = Replace(tmp, "é", "e")
        tmp = Replace(tmp, "è", "e")
        tmp = Replace(tmp, "í", "i")
        tmp = Replace(tmp, "ì", "i")
        tmp = Replace(tmp, "ú", "u")
        tmp = Replace(tmp, "ù", "u")
        tmp = Replace(tmp, "ó", "o")
        tmp = Replace(tmp, "ò", "o")
        tmp = Replace(tmp, "-", " ")
        tmp = Replace(tmp, "/", " ")
        tmp = Replace(tmp, "\", " ")
        tmp = AllowedChars(tmp, "0123456789 qwertzuiopasdfghjklyxcvbnm")

        ' doppelte Zeichen entfernen
        For i As Integer = 1 To Len(tmp) - 1
            If i > 0 And i < Len(tmp) Then
                If Mid(tmp, i, 1) = Mid(tmp, i + 1, 1) Then
                    tmp = Replace(tmp, Mid(tmp, i, 1).ToString + Mid(tmp, i, 1).ToString, Mid(tmp, i, 1).ToString)
                    i -= 1
                End If
            End If
        Next
        Return tmp
    End Function


    ''' <summary>
    ''' Returns the smallest two-way distance between the shorter word list and any run of equally
    ''' many consecutive words in the longer one.
    ''' </summary>
    Public Function Fuzzy_minDistance_WorteInText(ByVal Text As String, ByVal Worte As String) As Integer
        Dim WortZählerText, WortZählerWorte As Integer

        Dim TextStr() As String = Split(Text, " ")
        Dim WorteStr() As String = Split(Worte, " ")
        WortZählerText = UBound(TextStr) + 1
        WortZählerWorte = UBound(WorteStr) + 1

        Dim strString1, strString2 As String
        Dim diff, index As Integer, verschiebung As Integer
        Dim strStringTextTmp() As String
        Dim strStringWorteTmp() As String
        For i As Integer = 0 To UBound(TextStr)
            TextStr(i) = Fuzzy_CreateString(Trim(LCase(TextStr(i))))
        Next
        For i As Integer = 0 To UBound(WorteStr)
            WorteStr(i) = Fuzzy_CreateString(Trim(LCase(WorteStr(i))))
        Next
        ' The longer word list always goes into strStringTextTmp; with equal counts the Else
        ' branch puts Worte there, which yields a single window.
        If UBound(TextStr) > UBound(WorteStr) Then
            strStringTextTmp = New String(UBound(TextStr)) {}
            strStringWorteTmp = New String(UBound(WorteStr)) {} ' WorteStr ist kleiner
            For i As Integer = 0 To UBound(TextStr)
                strStringTextTmp(i) = TextStr(i)
            Next
            For i As Integer = 0 To UBound(WorteStr)
                strStringWorteTmp(i) = WorteStr(i)
            Next
        Else
            strStringTextTmp = New String(UBound(WorteStr)) {}
            strStringWorteTmp = New String(UBound(TextStr)) {} ' TextStr ist kleiner
            For i As Integer = 0 To UBound(WorteStr)
                strStringTextTmp(i) = WorteStr(i)
            Next
            For i As Integer = 0 To UBound(TextStr)
                strStringWorteTmp(i) = TextStr(i)
            Next
        End If
        strString1 = strStringWorteTmp(0)
        For i As Integer = 1 To UBound(strStringWorteTmp)
            strString1 = strString1 + " " + strStringWorteTmp(i)
        Next

        diff = 999
        ' Example: Text "The Best Of Queen" against Worte "best of" tries "the best", "best of"
        ' and "of queen"; the middle one scores 0.
        For verschiebung = 0 To UBound(strStringTextTmp) - UBound(strStringWorteTmp)
            strString2 = strStringTextTmp(verschiebung)
            For index = verschiebung + 1 To verschiebung + 1 + UBound(strStringWorteTmp) - 1
                strString2 = strString2 + " " + strStringTextTmp(index)
            Next index
            Dim u As Integer = Fuzzy_MaxDistance(strString2, strString1)
            ' A distance of 1000 from an empty side never beats the starting 999, so 999 is
            ' returned then.
            If u < diff Then diff = u
        Next
        Return diff
    End Function


    Function GetLocalIP() As String
        Dim IPAdr As IPAddress
        Dim Adr As System.Array
        Dim i As Integer
        Try
            Adr = System.Net.Dns.GetHostEntry(System.Windows.Forms.SystemInformation.ComputerName.ToString).AddressList
            If Adr.Length > 0 Then
                For i = 0 To Adr.Length - 1
                    IPAdr = CType(Adr.GetValue(i), System.Net.IPAddress)
                    If IPAdr.ToString <> "0.0.0.0" And Not IPAdr.AddressFamily = Net.Sockets.AddressFamily.InterNetworkV6 Then
                        Return IPAdr.ToString
                    End If
                Next i
            End If
        Catch ex As Exception
            ' IP-Adresse nicht ermittelbar
        End Try
        Return "0.0.0.0"
    End Function

    ''' <summary>
    ''' Gibt die Zeit in Millisekunden zurück 1s=1000ms
    ''' Wird zur Geschwindigkeitsmessung verwendet
    ''' </summary>
    Public Function TimeDouble() As Double
        ' Counts milliseconds since local midnight, e.g. 01:02:03.004 gives 4 + 3000 + 120000 +
        ' 3600000 = 3723004. The value restarts at midnight, so a span measured across midnight
        ' comes out negative.
        Dim Jetzt As DateTime = Now
        Return Jetzt.Millisecond + (Jetzt.Second * 1000.0) + (Jetzt.Minute * 60.0 * 1000.0) + (Jetzt.Hour * 60.0 * 60.0 * 1000.0)
    End Function


End Class
