' Utility members of WP_Class1 for file size, XML persistence, store lookups, search strings and
' database access. One pair of XmlSerializer routines writes and reads the GB_Helper.FdbQ record,
' and the read result goes into the shared GB_Helper.FreedbInfo. The store helpers build a product
' link from an ASIN, or ask the product advertising SOAP service for the ASIN and detail page of
' an EAN. The database part keeps three OleDb connections (main, artist images, archive images),
' each with its own reader field and query, execute and column helpers. Setze_mConn must run
' before any of those helpers, and a query's reader is read until the next query on the same
' connection closes it.
Imports Microsoft.VisualBasic
Imports System
Imports System.ComponentModel
Imports System.IO
Imports System.Data.OleDb
Imports System.Web.Services.Protocols

#Region " References "
Imports System.Security.Cryptography
Imports System.Xml
Imports System.Text
#End Region

Partial Public Class WP_Class1


    ''' <summary>
    ''' Returns the size in bytes as a Double. A missing file, or any error while reading its info,
    ''' gives 0, so 0 cannot tell an empty file from an absent one.
    ''' </summary>
    Public Function mFileLen(ByVal Filename As String) As Double
        Dim FileSizeInUnits As Double
        FileSizeInUnits = 0
        If (File.Exists(Filename) = True) Then
            Try
                FileSizeInUnits = My.Computer.FileSystem.GetFileInfo(Filename).Length
            Catch ex As Exception

            End Try
        End If
        Return FileSizeInUnits
    End Function

#Region " Freedb.XML laden/speichern "

    ''' <summary>
    ''' FileMode.Create truncates an existing file, so the previous XML is fully replaced by the
    ''' serialized public members of FdbInfo.
    ''' </summary>
    Public Sub Freedb_SaveXML(ByVal Filename As String, ByVal FdbInfo As GB_Helper.FdbQ)

        Dim FdbInfo_Serializer As New System.Xml.Serialization.XmlSerializer(GetType(GB_Helper.FdbQ))
        Dim FileStreams As New FileStream(Filename, FileMode.Create)
        FdbInfo_Serializer.Serialize(FileStreams, FdbInfo)
        FileStreams.Close()

        FileStreams = Nothing
        FdbInfo_Serializer = Nothing
    End Sub

    ''' <summary>
    ''' Has no return value; on success the record replaces GB_Helper.FreedbInfo. If deserialization
    ''' throws, the exception is swallowed and FreedbInfo keeps its earlier value.
    ''' </summary>
    Public Sub Freedb_LoadXML_InFreedbInfoStruct(ByVal Filename As String)

        Dim FdbInfo_Serializer As New System.Xml.Serialization.XmlSerializer(GetType(GB_Helper.FdbQ))
        ' The stream is opened outside the Try, so a missing or locked file throws to the caller.
        ' FileShare.Read lets other readers open the file at the same time.
        Dim FileStreams As New FileStream(Filename, FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim e As Exception

        Try
            'Beim Deserialisieren muß eine Typ-Konvertierung durchgeführt werden:
            GB_Helper.FreedbInfo = CType(FdbInfo_Serializer.Deserialize(FileStreams), GB_Helper.FdbQ)
        Catch ex As Exception
            e = ex
        End Try
        FileStreams.Close()
        FileStreams = Nothing
        FdbInfo_Serializer = Nothing
    End Sub

#End Region


    ''' <summary>
    ''' The ASIN goes into both the product path and the creativeASIN parameter. The result is also
    ''' echoed to the console.
    ''' </summary>
    Public Function Amazon_LinkDurchASIN(ByVal ASIN As String) As String

        Dim AmazonBuyLink As String

        AmazonBuyLink = "http://www.amazon.de/gp/product/" & ASIN & "?ie=UTF8&tag=YOUR_ASSOCIATE_TAG&linkCode=as2&camp=1638&creative=6742&creativeASIN=" & ASIN

        ' When the product flag IstEvvorio is set, the link is rebuilt with the alternative
        ' associate tag instead of the default one.
        If GB_Helper.Product.IstEvvorio = True Then
            AmazonBuyLink = "http://www.amazon.de/gp/product/" & ASIN & "?ie=UTF8&tag=PARTNER_ASSOCIATE_TAG&linkCode=as2&camp=1638&creative=6742&creativeASIN=" & ASIN
        End If

        ' Any interface language other than "de" switches the German store domain to the UK one.
        ' Replace acts on every occurrence, but the domain appears only once in the link.
        If LangString <> "de" Then
            AmazonBuyLink = Replace(AmazonBuyLink, "amazon.de", "amazon.co.uk")
        End If
        System.Console.WriteLine(AmazonBuyLink)
        Return AmazonBuyLink
    End Function


    ''' <summary>
    ''' The address of the product search: the program's setting for that web service when the exe's
    ''' .config sets it, else the store of the given domain ("de", "com", ...).
    ''' </summary>
    Public Function Amazon_Adresse(ByVal Domain As String) As Uri
        Dim Adresse As String = My.Settings.Neues_Projekt_v3_com_amazon_webservices_AWSECommerceService
        ' A setting equal to its declared default counts as unset. This way only an override from
        ' the config file leaves the store endpoint.
        If Adresse <> "" AndAlso Adresse <> CStr(My.Settings.Properties("Neues_Projekt_v3_com_amazon_webservices_AWSECommerceService").DefaultValue) Then Return New Uri(Adresse)
        ' The domain goes between the host prefix and the path. Amazon_ASINvonEAN always passes
        ' "de".
        Return New Uri("https://ecs.amazonaws" & "." & Domain & "/onca/soap?Service=AWSECommerceService")
    End Function

    ''' <summary>
    ''' Returns "ASIN¦DetailPageURL", joined by a broken bar. For example, ASIN B0001 and page U
    ''' give "B0001¦U". The result is "" when the call fails or returns no items, and a lone missing
    ''' part leaves that side empty, e.g. "¦U".
    ''' </summary>
    Public Function Amazon_ASINvonEAN(ByVal EAN As String) As String
        '  http://www.packtpub.com/article/Interacting_with_Amazon_using_VB_Dotnet

        'Metadaten an Amazon Schicken
        If AllowULog = True Then AddToUserActionLog("CD-Kaufen, ASIN von EAN. EAN=", EAN)
        Dim items As AmazonProductAdvtApi.Item()


        Dim ItemLookupRequest As AmazonProductAdvtApi.ItemLookupRequest
        Dim ItemLookupResponse As AmazonProductAdvtApi.ItemLookupResponse
        Dim ItemLookup As AmazonProductAdvtApi.ItemLookup
        Dim AmazonProductLink As String = ""


        ItemLookup = New AmazonProductAdvtApi.ItemLookup

        ItemLookupRequest = New AmazonProductAdvtApi.ItemLookupRequest
        ' Hmac is a class-level field. Its Policy is handed to AmazonApi below so the outgoing
        ' request gets signed with these credentials.
        Hmac = New AmazonProductAdvtApi.AmazonHmacAssertion("YOUR_AWS_ACCESS_KEY_ID", "YOUR_AWS_SECRET_KEY")
        ' One lookup by EAN in the Music index. ItemId gets a single element, and IdTypeSpecified
        ' must be True, or the serializer omits IdType.
        With ItemLookupRequest
            ReDim .ItemId(0)
            .ItemId(0) = EAN
            .IdType = AmazonProductAdvtApi.ItemLookupRequestIdType.EAN
            .IdTypeSpecified = True
            ' ReDim with upper bound 1 gives two slots, one for each response group requested.
            ReDim .ResponseGroup(1)
            .ResponseGroup(0) = "Large" ' ResponseGroup is a complicated thing. 
            .ResponseGroup(1) = "Tracks"
            ' You will need to know what you are asking for.
            ' You can return anything using ResponseGroup = "Large"
            .SearchIndex = "Music"

        End With


        With ItemLookup
            .SubscriptionId = "YOUR_SUBSCRIPTION_ID"
            ReDim .Request(0)
            .Request(0) = ItemLookupRequest
            .AWSAccessKeyId = "YOUR_AWS_ACCESS_KEY_ID"
            .AssociateTag = "YOUR_ASSOCIATE_TAG"
        End With

        ' The signing policy and the endpoint have to be set on the shared proxy before the call.
        ' Otherwise an earlier destination or policy would stay in effect.
        AmazonApi.SetPolicy(Hmac.Policy)
        ItemLookupResponse = Nothing
        items = Nothing
        ' Pumps pending UI messages before the blocking web service call.
        My.Application.DoEvents()
        AmazonApi.Destination = Amazon_Adresse("de")
        Try
            ' calling the Service and getting a reply
            ItemLookupResponse = AmazonApi.ItemLookup(ItemLookup)
        Catch Ex As Exception
        End Try
        ' If the call above failed, ItemLookupResponse is Nothing. The resulting exception is
        ' swallowed here, and items stays Nothing, so the method returns "".
        Try
            ' dig out the closest match (items(0)) to this ItemID
            items = ItemLookupResponse.Items(0).Item()
        Catch Ex As Exception
        End Try

        ' Only the first returned item is used. Each field is read in its own Try, so a missing
        ' ASIN still lets the detail URL through.
        If items IsNot Nothing Then

            Dim ASIN As String = ""
            Dim DETAILL As String = ""

            Try
                ASIN = items(0).ASIN
            Catch ex As Exception

            End Try
            Try
                DETAILL = items(0).DetailPageURL
            Catch ex As Exception

            End Try

            AmazonProductLink = ASIN & "¦" & DETAILL
        End If

        Return AmazonProductLink

    End Function

    ''' <summary>
    ''' Builds a quoted search phrase. For example, Artist "AC/DC", Album "Back in Black" and Title
    ''' "Hells Bells" give "ac/dc/back in black" +"hells bells", with the quotes kept. All inputs
    ''' blank give "".
    ''' </summary>
    Public Function BuildFreeDBSuchstring(ByVal Album As String, ByVal Artist As String, ByVal Title As String) As String
        Dim Suchstring As String = ""
        ' Quotes and plus signs are removed from the input because the result uses them as phrase
        ' and required-term markers.
        Album = Replace(Album, """", "")
        Album = Replace(Album, "+", "")
        Artist = Replace(Artist, """", "")
        Artist = Replace(Artist, "+", "")
        Title = Replace(Title, """", "")
        Title = Replace(Title, "+", "")

        ' Not applies to the whole comparison, so this branch needs both fields non-blank. Both
        ' blank leaves the phrase empty, and otherwise only the filled field is used.
        If Not Trim(Album) = "" And Not Trim(Artist) = "" Then
            Suchstring = Trim(Artist) & "/" & Trim(Album)
        ElseIf Trim(Album) = "" And Trim(Artist) = "" Then
        ElseIf Trim(Album) <> "" Then
            Suchstring = Trim(Album)
        Else
            Suchstring = Trim(Artist)
        End If

        Suchstring = Trim(Suchstring)
        If Suchstring <> "" Then
            Suchstring = """" & Suchstring & """"
        End If

        If Trim(Title) <> "" Then
            Dim TitelTeil As String = Trim(Title)
            ' The title is always a required quoted term. It stands alone when there is no artist
            ' or album phrase.
            TitelTeil = "+""" & TitelTeil & """"
            If Suchstring = "" Then
                Suchstring = TitelTeil
            Else
                Suchstring = Suchstring & " " & TitelTeil
            End If
        End If

        ' Lowercasing comes before the umlaut replacement so that capital umlauts are turned into
        ' two-letter forms as well. ß becomes "ss".
        Suchstring = LCase(Suchstring)
        Suchstring = Replace(Suchstring, "ä", "ae")
        Suchstring = Replace(Suchstring, "ö", "oe")
        Suchstring = Replace(Suchstring, "ü", "ue")
        Suchstring = Replace(Suchstring, "ß", "ss")
        Return Suchstring
    End Function

    ''' <summary>
    ''' Fills the shared KnownArtists object. On first run it writes built-in default lists of
    ''' artist names containing a hyphen or a slash to SpecialArtists.xml. After that it always
    ''' reads that file, so later changes to the defaults do not reach an existing file.
    ''' </summary>
    Public Sub getSpecialArtist()
        If Not File.Exists(GB_Helper.Arbeitspfad & "SpecialArtists.xml") Then
            KnownArtists.Minus.Artist = New ArrayList
            KnownArtists.Minus.Artist.Add("A-Ha")
            KnownArtists.Minus.Artist.Add("Marius Müller-Westernhagen")
            KnownArtists.Slash.Artist = New ArrayList
            KnownArtists.Slash.Artist.Add("AC/DC")
            KnownArtists.Slash.Artist.Add("De/Vision")

            Dim KnownArtists_Serializer As New System.Xml.Serialization.XmlSerializer(GetType(knwArti))
            Dim FileStreams As New FileStream(GB_Helper.Arbeitspfad & "SpecialArtists.xml", FileMode.Create)
            KnownArtists_Serializer.Serialize(FileStreams, KnownArtists)
            FileStreams.Close()
            FileStreams = Nothing
            KnownArtists_Serializer = Nothing
        Else
            Dim KnownArtists_Serializer As New System.Xml.Serialization.XmlSerializer(GetType(knwArti))
            Dim FileStreams As New FileStream(GB_Helper.Arbeitspfad & "SpecialArtists.xml", FileMode.Open, FileAccess.Read, FileShare.Read)
            ' A malformed file throws out of this method, since no Catch surrounds the
            ' deserialization.
            Try
                KnownArtists = CType(KnownArtists_Serializer.Deserialize(FileStreams), knwArti)
            Finally
                FileStreams.Close()
            End Try
            FileStreams = Nothing
            KnownArtists_Serializer = Nothing
        End If
    End Sub

#Region " DB-Verbindung "

    ''' <summary>
    ''' Must be called before any query or execute helper, since they dereference these fields. All
    ''' three connections use the same oConnConStr. Assigning them also reconnects the StateChange
    ''' handlers declared with Handles.
    ''' </summary>
    Public Sub Setze_mConn()
        'DB Connections und Recordsets

        mConn = New OleDbConnection(oConnConStr)
        iConn = New OleDbConnection(oConnConStr)
        aConn = New OleDbConnection(oConnConStr)
    End Sub

    ''' <summary>
    ''' Each close disposes the connection. The helpers below restore the connection string before
    ''' reopening, because a disposed OleDbConnection reports an empty one.
    ''' </summary>
    Private Sub aConn_StateChange(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs) Handles aConn.StateChange
        If e.CurrentState = ConnectionState.Closed Then aConn.Dispose()
    End Sub

    Private Sub iConn_StateChange(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs) Handles iConn.StateChange
        If e.CurrentState = ConnectionState.Closed Then iConn.Dispose()
    End Sub

    Private Sub mConn_StateChange(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs) Handles mConn.StateChange
        If e.CurrentState = ConnectionState.Closed Then mConn.Dispose()
    End Sub

#Region "                                               Haupt-Connection "

    ''' <summary>
    ''' Leaves mConn open and the result in mDBr for getDBText and getDBZahl to read. It returns
    ''' True only when ExecuteReader succeeded. On failure mDBr is not reassigned.
    ''' </summary>
    Private Function QueryDB(ByVal QueryString As String) As Boolean
        Dim SQLDBCmd As OleDbCommand
        QueryDB = False 'Rückgabe auf Flalse setzen
        If AllowULog = True Then WP.AddToUserActionLog("DB-Query", QueryString)
        Try
            ' Closing first makes any reader from an earlier query on mConn unusable. Nested
            ' reading therefore needs the separate iConn or aConn helpers.
            mConn.Close()
        Catch ex As Exception
        End Try
        ' After the StateChange handler has disposed the connection, its string is empty and must
        ' be set again before Open.
        If mConn.ConnectionString = "" Then mConn.ConnectionString = oConnConStr
        SQLDBCmd = New OleDbCommand(QueryString, mConn)
        Try
            mConn.Open()
            mDBr = SQLDBCmd.ExecuteReader
            QueryDB = True
        Catch ex As Exception
            ' Err.Description holds the caught exception's message. The failure is logged only
            ' when the session error log is enabled.
            If GlobalSettings.WriteSessionErrorLog = True Then WP.AddToErrorLog("DB-Query Error", Err.Description, QueryString)
            System.Console.WriteLine("DB-Query Error: " & Err.Description & ": " & QueryString)
            System.Console.WriteLine(QueryString)
        End Try
    End Function

    ''' <summary>
    ''' Runs a non-query statement and closes mConn again right away. It returns False on any
    ''' failure, including open errors, and the affected row count is discarded.
    ''' </summary>
    Private Function Execute(ByVal Command As String) As Boolean
        If AllowULog = True Then WP.AddToUserActionLog("DB-Execute", Command)
        Try
            mConn.Close()
        Catch ex As Exception
        End Try
        If mConn.ConnectionString = "" Then mConn.ConnectionString = oConnConStr
        Dim cmd As New System.Data.OleDb.OleDbCommand(Command, mConn)
        Try
            mConn.Open()
            cmd.ExecuteNonQuery()
            mConn.Close()
            Execute = True

        Catch ex As Exception
            Execute = False
            If GlobalSettings.WriteSessionErrorLog = True Then WP.AddToErrorLog("DB-Execute Error", Err.Description, Command)
            System.Console.WriteLine("DB-Execute Error: " & Err.Description)
            System.Console.WriteLine(Command)
        End Try
    End Function

    ''' <summary>
    ''' Reads a text column of the current mDBr row. An unknown column, a DBNull or a non-string
    ''' value gives "". Tabs are replaced only when character restoration is also on, so passing
    ''' False then True leaves tabs in place.
    ''' </summary>
    Private Function getDBText(ByVal Spaltenname As String, Optional ByVal SonderzeichenWiederherstellen As Boolean = True, Optional ByVal TabsEntfernen As Boolean = False) As String
        Dim Rückgabe As String = ""
        Try
            Rückgabe = mDBr.GetString(mDBr.GetOrdinal(Spaltenname))
            If SonderzeichenWiederherstellen = True Then
                Rückgabe = Restore_Sonderzeichen(Rückgabe)
                If TabsEntfernen = True Then
                    Rückgabe = Replace(Rückgabe, vbTab, " ")
                End If
            End If
        Catch ex As Exception
        End Try
        Return Rückgabe
    End Function
    ''' <summary>
    ''' GetValue returns an Object that is converted to Double implicitly. A DBNull, an unknown
    ''' column or a non-numeric value gives DefaultValue instead.
    ''' </summary>
    Private Function getDBZahl(ByVal Spaltenname As String, Optional ByVal DefaultValue As Double = 0) As Double
        Dim Rückgabe As Double = DefaultValue
        Try
            Rückgabe = mDBr.GetValue(mDBr.GetOrdinal(Spaltenname))
        Catch ex As Exception
            Rückgabe = DefaultValue
        End Try
        Return Rückgabe
    End Function

#End Region

#Region "                                               Interpreten-Info-Bilder-Connection "

    ''' <summary>
    ''' The same as QueryDB, but for iConn and iDBr, so its reader can stay open while the main
    ''' connection runs other queries.
    ''' </summary>
    Private Function iQueryDB(ByVal QueryString As String) As Boolean
        Dim SQLDBCmd As OleDbCommand
        iQueryDB = False 'Rückgabe auf Flalse setzen
        If AllowULog = True Then WP.AddToUserActionLog("DB-Query", QueryString)
        Try
            iConn.Close()
        Catch ex As Exception
        End Try
        If iConn.ConnectionString = "" Then iConn.ConnectionString = oConnConStr
        SQLDBCmd = New OleDbCommand(QueryString, iConn)
        Try
            iConn.Open()
            iDBr = SQLDBCmd.ExecuteReader
            iQueryDB = True
        Catch ex As Exception
            If GlobalSettings.WriteSessionErrorLog = True Then WP.AddToErrorLog("DB-Query Error", Err.Description, QueryString)
            System.Console.WriteLine("DB-Query Error: " & Err.Description & ": " & QueryString)
            System.Console.WriteLine(QueryString)
        End Try
    End Function

    ''' <summary>
    ''' The same as Execute, on iConn. Opening it closes any open iDBr reader.
    ''' </summary>
    Private Function iExecute(ByVal Command As String) As Boolean
        If AllowULog = True Then WP.AddToUserActionLog("DB-Execute", Command)
        Try
            iConn.Close()
        Catch ex As Exception
        End Try
        If iConn.ConnectionString = "" Then iConn.ConnectionString = oConnConStr
        Dim cmd As New System.Data.OleDb.OleDbCommand(Command, iConn)
        Try
            iConn.Open()
            cmd.ExecuteNonQuery()
            iConn.Close()
            iExecute = True
        Catch ex As Exception
            iExecute = False
            If GlobalSettings.WriteSessionErrorLog = True Then WP.AddToErrorLog("DB-Execute Error", Err.Description, Command)
            System.Console.WriteLine("DB-Execute Error: " & Err.Description)
            System.Console.WriteLine(Command)
        End Try
    End Function

    ''' <summary>
    ''' Reads from iDBr with the same null, type and tab rules as getDBText.
    ''' </summary>
    Private Function igetDBText(ByVal Spaltenname As String, Optional ByVal SonderzeichenWiederherstellen As Boolean = True, Optional ByVal TabsEntfernen As Boolean = False) As String
        Dim Rückgabe As String = ""
        Try
            Rückgabe = iDBr.GetString(iDBr.GetOrdinal(Spaltenname))
            If SonderzeichenWiederherstellen = True Then
                Rückgabe = Restore_Sonderzeichen(Rückgabe)
                If TabsEntfernen = True Then
                    Rückgabe = Replace(Rückgabe, vbTab, " ")
                End If
            End If
        Catch ex As Exception
        End Try
        Return Rückgabe
    End Function
    ''' <summary>
    ''' Reads from iDBr with the same default-on-failure rule as getDBZahl.
    ''' </summary>
    Private Function igetDBZahl(ByVal Spaltenname As String, Optional ByVal DefaultValue As Double = 0) As Double
        Dim Rückgabe As Double = DefaultValue
        Try
            Rückgabe = iDBr.GetValue(iDBr.GetOrdinal(Spaltenname))
        Catch ex As Exception
            Rückgabe = DefaultValue
        End Try
        Return Rückgabe
    End Function
#End Region

#Region "                                               Archiv-Info-Bilder-Connection "

    ''' <summary>
    ''' The same as QueryDB, for aConn and aDBr, independent of the other two connections.
    ''' </summary>
    Private Function aQueryDB(ByVal QueryString As String) As Boolean
        Dim SQLDBCmd As OleDbCommand
        aQueryDB = False 'Rückgabe auf Flalse setzen
        If AllowULog = True Then WP.AddToUserActionLog("DB-Query", QueryString)

        Try
            aConn.Close()
        Catch ex As Exception
        End Try
        If aConn.ConnectionString = "" Then aConn.ConnectionString = oConnConStr
        SQLDBCmd = New OleDbCommand(QueryString, aConn)
        Try
            aConn.Open()
            aDBr = SQLDBCmd.ExecuteReader

            aQueryDB = True
        Catch ex As Exception
            If GlobalSettings.WriteSessionErrorLog = True Then WP.AddToErrorLog("DB-Query Error", Err.Description, QueryString)
            System.Console.WriteLine("DB-Query Error: " & Err.Description & ": " & QueryString)
            System.Console.WriteLine(QueryString)
        End Try
    End Function

    ''' <summary>
    ''' The same as Execute, on aConn. Opening it closes any open aDBr reader.
    ''' </summary>
    Private Function aExecute(ByVal Command As String) As Boolean
        If AllowULog = True Then WP.AddToUserActionLog("DB-Execute", Command)
        Try
            aConn.Close()
        Catch ex As Exception
        End Try
        If aConn.ConnectionString = "" Then aConn.ConnectionString = oConnConStr
        Dim cmd As New System.Data.OleDb.OleDbCommand(Command, aConn)
        Try
            aConn.Open()
            cmd.ExecuteNonQuery()
            aConn.Close()
            aExecute = True

        Catch ex As Exception
            aExecute = False
            If GlobalSettings.WriteSessionErrorLog = True Then WP.AddToErrorLog("DB-Execute Error", Err.Description, Command)
            System.Console.WriteLine("DB-Execute Error: " & Err.Description)
            System.Console.WriteLine(Command)
        End Try
    End Function

    ''' <summary>
    ''' Reads from aDBr with the same null, type and tab rules as getDBText.
    ''' </summary>
    Private Function agetDBText(ByVal Spaltenname As String, Optional ByVal SonderzeichenWiederherstellen As Boolean = True, Optional ByVal TabsEntfernen As Boolean = False) As String
        Dim Rückgabe As String = ""
        Try
            Rückgabe = aDBr.GetString(aDBr.GetOrdinal(Spaltenname))
            If SonderzeichenWiederherstellen = True Then
                Rückgabe = Restore_Sonderzeichen(Rückgabe)
                If TabsEntfernen = True Then
                    Rückgabe = Replace(Rückgabe, vbTab, " ")
                End If
            End If
        Catch ex As Exception

        End Try
        Return Rückgabe
    End Function
    ''' <summary>
    ''' Reads from aDBr with the same default-on-failure rule as getDBZahl.
    ''' </summary>
    Private Function agetDBZahl(ByVal Spaltenname As String, Optional ByVal DefaultValue As Double = 0) As Double
        Dim Rückgabe As Double = DefaultValue
        Try
            Rückgabe = aDBr.GetValue(aDBr.GetOrdinal(Spaltenname))
        Catch ex As Exception
            Rückgabe = DefaultValue
        End Try
        Return Rückgabe
    End Function
#End Region

#End Region

End Class
