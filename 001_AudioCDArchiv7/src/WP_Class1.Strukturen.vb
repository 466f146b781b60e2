' Declares the value types that hold the program's settings, counters, print options, user rights
' and search data, plus two routines that export or print a C1FlexGrid list. Liste_Speichern
' chooses the file format from the name's ending, writes the file and opens it only if a file
' exists at that path afterwards. Drucken_Grid first fills unset print settings in the class
' member Drucken, then copies the grid into a table and generates the preview document; it also
' reads SysScreenFontName and SProgressCancel. Every structure here is a value type, so assigning
' one copies its scalar fields, but any ArrayList, array or Font it holds stays one shared object.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO.FileSystem
Partial Public Class WP_Class1

    ''' <summary>
    ''' Prfc groups timing data into eight numbered sections. Each section has a Begin_ value, a
    ''' duration and an ArrayList, and sections 3 to 8 add a maximum and a minimum. In a new Prfc
    ''' every Double is 0 and every ArrayList is Nothing, so a list must be created before anything
    ''' is added to it.
    ''' </summary>
    Public Structure Prfc
        Dim DisablePerformanceCounter As Boolean
        '1 Programmstart
        Dim Begin_MainShow As Double
        Dim StartMainDuration As Double
        ''' <summary>
        ''' Copying a Prfc copies the Double fields but only the reference of each ArrayList, so the
        ''' copy and the original then add to the same list.
        ''' </summary>
        Dim StartMainDurData As ArrayList
        '2 Archivierte CDs anzeigen.
        Dim Begin_CDsShow As Double
        Dim StartCDsDuration As Double
        Dim StartCDsDurData As ArrayList
        '3 Eine CD zeichnen.
        Dim Begin_DrawCDitem As Double
        Dim DrawCDitemDuration As Double
        Dim DrawCDitemDuration_Max As Double
        Dim DrawCDitemDuration_Min As Double
        Dim DrawCDitemData As ArrayList
        '4 Cache CD
        Dim Begin_CacheCD As Double
        Dim CacheCDDuration As Double
        Dim CacheCDDuration_Max As Double
        Dim CacheCDDuration_Min As Double
        Dim CacheCDData As ArrayList
        '5 Bibliothek eine Zeile vervollständigen
        Dim Begin_Biblio_EineZeile As Double
        Dim Biblio_EineZeileDuration As Double
        Dim Biblio_EineZeileDuration_Max As Double
        Dim Biblio_EineZeileDuration_Min As Double
        Dim Biblio_EineZeileData As ArrayList
        '6 Bild Reszien LowCache
        Dim Begin_BildResize As Double
        Dim Bildresize_Duration As Double
        Dim Bildresize_Duration_Max As Double
        Dim Bildresize_Duration_Min As Double
        Dim Bildresize_Data As ArrayList
        '7 ID3 Extrakt aus CopyBuffer
        Dim Begin_CBExtrakt As Double
        Dim CBExtrakt_Duration As Double
        Dim CBExtrakt_Duration_Max As Double
        Dim CBExtrakt_Duration_Min As Double
        Dim CBExtrakt_Data As ArrayList
        '8 Einzelne CD mit doppleklick Öffnen
        Dim Begin_EinzelCDoeffnen As Double

        'Teil1) Die Echten Datenbank zugriffe.
        Dim EinzelCDoeffnenDB_Duration As Double
        ''' <summary>
        ''' Section 8 has one start value, Begin_EinzelCDoeffnen, but two sets of duration, maximum,
        ''' minimum and list, so both parts are measured from the same Begin value.
        ''' </summary>
        Dim EinzelCDoeffnenDB_Duration_Max As Double
        Dim EinzelCDoeffnenDB_Duration_Min As Double
        Dim EinzelCDoeffnenDB_Data As ArrayList

        'Teil 2) Die Cache Zugriffe.
        Dim EinzelCDoeffnenCache_Duration As Double
        Dim EinzelCDoeffnenCache_Duration_Max As Double
        Dim EinzelCDoeffnenCache_Duration_Min As Double
        Dim EinzelCDoeffnenCache_Data As ArrayList


    End Structure





    ''' <summary>
    ''' MJB, mCD and WinMP repeat the same player, sorting and column groups, but they are separate
    ''' types, so values have to be copied field by field between them.
    ''' </summary>
    Structure MJB


        'Window größe,Position etc..

        'Wenn Bibliothek geschlossen wurde. Dann wird letzte Kategory gespeichert => LastKate
        Dim LastKate As String
        ''<Player>
        Dim PlayerVolume As Single
        Dim PlayerInited As Boolean
        Dim LyricSpeedEdit As Boolean
        '</Player>

        ''<TitelListe>
        '<>Spalten
        Dim SpaltenSet1 As String
        Dim SpaltenSet2 As String

        '</Spalten>
        '1) Sortierung
        Dim SortCol As String
        ''' <summary>
        ''' SortCol, on the line above, is a String here and in WinMP but an Integer in mCD, so a
        ''' sort column cannot be assigned across these structures without conversion.
        ''' </summary>
        Dim SortDESC As Boolean
        Dim SortErweitert As String

        ''TagBearbeitung
        Dim TaggerWidth As Integer


        'Tree Breite
        Dim TreeWidth As Integer
        'Ausgewählte Knoten
        Dim TreeExpandedNodes As ArrayList
        '</TitelListe>

        Dim TitellistWidth As Integer

        Dim FilterCollapsed As Boolean
        Dim TitellistCollapsed As Boolean

        Dim CoverSaveAsFolder As String

        ''<EXTRAKT>
        ''#########################
        'Orndername der bei Musiksuche im Extra Tab per Dialog angezeigt wird.
        Dim OrdnerMusikSuche As String



        'Checkboxen Einlesen Bereich
        Dim Einlesen_NichtOrdner As Boolean
        Dim Einlesen_NichtiTunes As Boolean
        Dim Einlesen_NichtWMP As Boolean
        Dim Einlesen_NichtKopieren As Boolean
        Dim Einlesen_Kuerzer5Seks As Boolean

        'Kompleter Arrayliste mit allen Aufzulistenden Dateien. EXTRAKT
        Dim SofortFileExist As Boolean
        '</EXTRAKT>
        Dim Suche As BibSuch

        Dim ZufallTyp As Integer
        Dim ZufallAnzahl As Integer

        Dim M3USavefolder As String

        Dim DontPlayAfterLoadPlaylist As Boolean

        Dim DontPlayAfterShufflelist As Boolean
        Dim ForceSaveShuffle As Boolean
        Dim PlaylistNICHTWiederholen As Boolean


        ''' <summary>
        ''' Partymodus is a nested PrtyM and is copied whole with MJB, except for its UserFolder
        ''' ArrayList, which stays shared. NtzSta also has a member named Partymodus, but there it
        ''' is an Integer.
        ''' </summary>
        Dim Partymodus As PrtyM

        Dim AllowRemotecontrol As Boolean
        Dim LocalIP As String
        Dim SaveFilesInFolder_Folder As String
    End Structure

    ''' <summary>
    ''' Methode is a plain Integer and is not tied to any enum, so the structure itself places no
    ''' limit on its range.
    ''' </summary>
    Public Structure NOrg
        Dim Methode As Integer
        Dim NichtAlsStandard As Boolean
        Dim NurEntfernte As Boolean
    End Structure

    ''' <summary>
    ''' Apart from the three String fields, the Double SessionAW and the six Ber fields, every
    ''' member is an Integer that starts at 0 in a new value, so counting up needs no setup.
    ''' </summary>
    Public Structure NtzSta
        Dim CPID As String
        Dim WinV As String
        Dim SessionAW As Double
        Dim ScRes As String
        Dim istSW As Integer
        Dim HilfeGeoeffnet As Integer
        Dim PDFGeoeffnet As Integer
        Dim VideoGeoeffnet As Integer

        ':) Es PUnkte Start
        'Mails die nicht gesendet werden konnten.
        Dim Nicht_Gesendete_Fehler As Integer
        Dim Gesendete_Fehler As Integer
        Dim BackupErstellt As Integer

        Dim CDs_archiviert As Integer
        Dim MP3CDImport As Integer
        Dim CD_Manuell_Eingegeben As Integer
        Dim CD_Internet_Gesucht As Integer
        Dim Gerippt_MP3 As Integer
        Dim Gerippt_WMA As Integer
        Dim Gerippt_M4A As Integer
        Dim Gerippt_WAV As Integer
        Dim Gerippt_FLAC As Integer
        Dim Gerippt_andere As Integer
        Dim Coverbild_Gesucht As Integer
        Dim Dateien_Umgewandelt As Integer
        Dim ID3Tag_Geaendert As Integer
        Dim Sync_iPod As Integer
        Dim Sync_iPhone As Integer
        Dim Sync_WinMobile As Integer
        Dim Sync_MP3Player As Integer
        Dim MusikWiederfinden As Integer
        Dim Neuorganisation As Integer
        Dim Play_In_CDs As Integer
        Dim Play_In_Bibliothek As Integer
        Dim Play_In_Jukebox As Integer
        Dim Play_In_Geraete As Integer
        Dim Play_In_iTunes As Integer
        Dim Play_In_WMP As Integer
        Dim OpenEQ As Integer
        Dim Lyrics_Gesucht As Integer
        Dim iPhone_iPod_Import As Integer
        Dim MP3Player_Import As Integer

        Dim Dateien_Exportiert As Integer
        Dim MP3CD_Erstellt As Integer
        Dim AudioCD_Erstellt As Integer
        Dim Hoerprobe_Gesucht As Integer
        ''' <summary>
        ''' Despite sharing its name with MJB.Partymodus, this field is an Integer counter and holds
        ''' no party settings.
        ''' </summary>
        Dim Partymodus As Integer
        Dim KlingeltonErstellt_iPhone As Integer
        Dim KlingeltonErstellt_Windows As Integer

        Dim Bereich_Archivierte_CDs As Ber
        Dim Bereich_Bilbiothek As Ber
        Dim Bereich_Jukebox As Ber
        Dim Bereich_Geraete As Ber
        Dim Bereich_WMP As Ber
        Dim Bereich_iTunes As Ber

        Dim Musik_von_Computer_gesucht As Integer
        Dim Titelvorschlagsuche As Integer
        Dim Drucken As Integer
    End Structure

    ''' <summary>
    ''' WindowState here uses the FormWindowState type, while fMa stores its WindowState as a
    ''' Single.
    ''' </summary>
    Public Structure NotzEdit
        Dim RibbonCollapsed As Boolean
        Dim Bounds As Rectangle
        Dim WindowState As FormWindowState
        Dim HideLineale As Boolean
        Dim AnsichtEntwurf As Boolean
        Dim HideTabellenGitternetz As Boolean
        Dim ExportFilterIndex As Integer
        Dim ExportPath As String
    End Structure

    ''' <summary>
    ''' The values are explicit and leave gaps (1 to 4, 11 to 14, 21, 25). Converting an integer
    ''' such as 5 or 0 yields a value with no named member, and renumbering a member changes what
    ''' any stored number means.
    ''' </summary>
    Enum PrtTpe
        CoverBild_aus_CDs = 1
        CoverBild_aus_Bibliothek = 2
        CoverBild_aus_iTunes = 3
        CoverBild_aus_Geraete = 4
        Liste_aus_Bibliothek = 11
        Liste_aus_iTunes = 12
        Liste_aus_WMP = 13
        Liste_aus_Geraete = 14
        CDs_Liste_mit_Cover = 21
        BigText = 25
    End Enum

    ''' <summary>
    ''' Standard is 0, so an uninitialized OptOeffnenMit field or variable already reads as
    ''' Standard.
    ''' </summary>
    Enum OptOeffnenMit
        Standard = 0
        EmailKonfig = 1
    End Enum

    ''' <summary>
    ''' BodyText and BodyText_File are independent fields; the structure does not decide which one
    ''' is used when both are set.
    ''' </summary>
    Public Structure PrDefMail
        Dim MailTo As String
        Dim MailSubject As String
        Dim Attachement As String
        Dim BodyText_File As String
        Dim BodyText As String
        Dim BodyReadOnly As Boolean

    End Structure

    ''' <summary>
    ''' In a new PrtVorsch, Paperkind is PaperKind.Custom (value 0) and Font is Nothing. These are
    ''' exactly the conditions Drucken_Grid tests before filling in A4 and an 8 point font.
    ''' </summary>
    Public Structure PrtVorsch
        Dim SeiteHinzugekommen As Boolean
        ''' <summary>
        ''' DruckTyp starts as 0, and since PrtTpe begins at 1, a new PrtVorsch holds no named print
        ''' type until one is assigned.
        ''' </summary>
        Dim DruckTyp As PrtTpe
        Dim LeftMargin As C1.C1Preview.Unit 'Right click on selection => Insert => Page Margin-Left.
        Dim RightMargin As C1.C1Preview.Unit 'Right click on selection => Insert => Page Margin-Right.
        Dim TopMargin As C1.C1Preview.Unit 'Right click on selection => Insert => Page Margin-Top.
        Dim BottomMargin As C1.C1Preview.Unit 'Right click on selection => Insert => Page Margin-Bottom.
        Dim Landscape As Boolean 'Right click on selection => Page Layout => Landscape or Portrait.
        Dim Paperkind As System.Drawing.Printing.PaperKind 'Right click on selection => Paper Size => Select Paper.
        Dim PaperSource As System.Drawing.Printing.PaperSource
        ''' <summary>
        ''' Font is a reference type, so copying a PrtVorsch shares the Font object instead of
        ''' duplicating it.
        ''' </summary>
        Dim Font As Font
    End Structure

    ''' <summary>
    ''' PaperSizes and PaperSources are arrays and are Nothing in a new PrPps, so a loop over them
    ''' needs a null check or an assignment first.
    ''' </summary>
    Public Structure PrPps
        Dim Name As String
        Dim CanDuplex As Boolean
        Dim PaperSizes() As System.Drawing.Printing.PaperSize
        Dim PaperSources() As System.Drawing.Printing.PaperSource
    End Structure

    Public Structure PrPrev
        Dim Bounds As Rectangle
        Dim Fullscreen As Boolean
        ''' <summary>
        ''' Each element of Printers is a PrPps stored by value, but the arrays inside each element
        ''' are still shared references.
        ''' </summary>
        Dim Printers() As PrPps
        Dim ExportPfad As String
        Dim ExportFilterindex As Integer
    End Structure

    Public Structure TXPrev
        Dim Bounds As Rectangle
        Dim Maximized As Boolean
        Dim LastSaveFolder As String
        Dim NotOpenFile As Boolean
    End Structure


    Public Structure Regs

        Dim IstGesendet As Boolean
        Dim NichtSenden As Boolean
        Dim ErneutErinnernAm As Double
    End Structure

    ''' <summary>
    ''' Einstellungöber die PCBenutzer die auch über dieses Programm laufen könnten;)
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure PlyImp
        Dim SehrKurzImport As Boolean
        Dim Nicht_iTunesAdd As Boolean
    End Structure

    ''' <summary>
    ''' Für den Fall diese im Cache zu speichern.
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure SearchRes
        Dim ASIN As String 'Item.ASIN()
        Dim Title As String 'tem.ItemAttributes.Title
        ''' <summary>
        ''' One Dim with two names and one As clause declares both Autor and Creator as String.
        ''' </summary>
        Dim Autor, Creator As String 'Item.ItemAttributes.Author
        Dim Produktionsgruppe As String 'Item.ItemAttributes.ProductGroup
        Dim Listenpreis As String 'Item.ItemAttributes.Errors.Item(0).Message
        Dim EAN As String 'Item.ItemAttributes.EAN
        Dim Bindung As String 'Item.ItemAttributes.Binding()
        Dim DeweyNummer As String  'Item.ItemAttributes.DeweyNummer
        Dim ISBN As String 'Item.ItemAttributes.ISBN()
        Dim Laenge As String 'Item.ItemAttributes.PackageDimensions.Length()
        Dim Breite As String 'Item.ItemAttributes.PackageDimensions.Width()
        Dim Hoehe As String 'Item.ItemAttributes.PackageDimensions.Height
        Dim AnzahlTeile As Double 'Item.ItemAttributes.NumberOfPages()
        Dim AnzahlSeiten As Double 'Item.ItemAttributes.NumberOfPages()
        Dim Publikationsdatum As String 'Item.ItemAttributes.PublicationDate()
        Dim Verlag As String
        Dim ReadingLevel As String 'Item.ItemAttributes.ReadingLevel()
        Dim Gewicht As String 'Item.ItemAttributes.PackageDimensions.Weight
        Dim BildKlein As String ' Item.SmallImage()
        Dim BildKleinBreite As Double 'Item.SmallImage.Width.
        Dim BildKleinHoehe As Double 'Item.SmallImage.Height.
        Dim BildMittel As String 'Item.MediumImage()
        Dim BildMittelBreite As Double 'Item.MediumImage.Width.
        Dim BildMittelHoehe As Double 'Item.MediumImage.Height.
        Dim BildGross As String 'Item.LargeImage.Width.
        Dim BildGrossBreite As Double 'Item.LargeImage.Width.
        Dim BildGrossHoehe As Double 'Item.LargeImage.Height.
        Dim Leserwertung As Double 'Item.CustomerReviews()
        Dim ItemID As String
        Dim Inhaltsbeschreibung As String 'Item.CustomerReviews.Review.Content()
        Dim DetailPageURL As String 'Item.DetailPageURL
        Dim TopLevelDomain As String

    End Structure

    ''' <summary>
    ''' Suchkritierien zu einem Artikel der als Vorlage dient. Sobald das geschehen ist, wird eine Ergebnisliste erstellt.
    ''' Die habe ich möglicherweise schon bei MediaDB.
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure VSSuch
        Dim Filename As String
        Dim Artist As String
        Dim Title As String
        Dim Volltext As String

        Dim DauerSekunden As Double

        Dim SucheVolltext As Boolean

        Dim istVorschlagsuche As Boolean

        'Werden getrennt, weil bei der gesamten (schnellsuche) auch schon Interpret angeben , dafür aber keinen Titel wünscht.
        ''' <summary>
        ''' Speichert das Lieblingsergebnis des Users in der DB ab. Es ist das einzige Ergebnis, welches danach in den automitageprüft und gespeichert wird.
        ''' </summary>
        ''' <remarks></remarks>
        Dim Result_Artist As String
        Dim Result_Title As String

        Dim ErgebnisUebernehmen As Boolean
    End Structure

    Public Structure Thus_Faellige
        Dim Sichtbar As Boolean
        Dim DarfAuftraegeErteilen As Boolean
        Dim DarfFaelligkeitenVerschieben As Boolean
    End Structure

    ''' <summary>
    ''' Every member group of TheUser is itself a Structure, so assigning a TheUser copies all
    ''' flags. Changing a flag on the copy leaves the original unchanged.
    ''' </summary>
    Public Structure TheUser
        Dim WinAdmin As Boolean
        Dim WPAdmin As Boolean
        Dim LoginDate As Double
        Dim LoginTime As Double
        Dim Loginname As String
        Dim PersonalID As String

        ''' <summary>
        ''' Info carries its own PersonalID next to the PersonalID field of TheUser; they are
        ''' separate fields, and nothing in these declarations keeps them equal.
        ''' </summary>
        Dim Info As WPUinf

        ''' <summary>
        ''' Every Sichtbar and Darf flag in the nested groups is a Boolean that is False in a new
        ''' TheUser until it is set explicitly.
        ''' </summary>
        Dim Allgemein As THus_Allg
        Dim FaelligeWartungsarbeiten As Thus_Faellige
        Dim InAuftragGegebene As THus_InAuftrag
        Dim MaschinenDB As THus_MaschDB
        Dim EinmaligeWartungen As THus_EinmalWart
        Dim Planung As THus_Planen
        Dim Kopfdaten As THus_Kopfdata
        Dim Archiv As THus_Archiv
        Dim Lebenslauf As THus_Leblauf
        Dim StoerungsModul As THus_Stoermodul
        Dim ErstatzteileMaterial As THus_Material
        Dim Wartungspersonal As THus_WartPersonal
        Dim Benutzermanager As THus_BenMan
        Dim Kontakte As THus_Kontakt
        Dim Druckreport As THus_DruckRep
        Dim AufgabenTermine As THus_AufgTermine
        Dim Notizen As THus_Notz
        Dim GesendeteEmails As THus_GesMails
    End Structure

    Public Structure THus_GesMails
        Dim Sichtbar As Boolean
        Dim DarfEmailsAndererSehen As Boolean
        Dim DarfLoeschen As Boolean
        Dim DarfErneutSenden As Boolean
    End Structure

    Public Structure THus_Allg
        Dim KontoLaeuftNieAb As Boolean
        Dim KontoIstGesperrt As Boolean
        Dim KannKennwortAendern As Boolean
        Dim MussKennwortAendern As Boolean

        Dim GenerellKeineSchreibrechte As Boolean
        Dim DarfImportieren As Boolean
        Dim DarfDatensicherung As Boolean
        Dim DarfDatenwiederherstellung As Boolean
        Dim DarfArchivieren As Boolean
    End Structure

    Public Structure THus_AufgTermine
        Dim Sichtbar As Boolean
        Dim DarfNeu As Boolean
        Dim DarfAendern As Boolean
        Dim DarfLoeschen As Boolean
    End Structure

    Public Structure THus_BenMan
        Dim Sichtbar As Boolean
        Dim DarfNeu As Boolean
        Dim DarfAendern As Boolean
        Dim DarfLoeschen As Boolean
        Dim DarfRechteAndererAendern As Boolean
    End Structure

    Public Structure THus_Archiv
        Dim Sichtbar As Boolean
        Dim DarfAnhangOeffnen As Boolean
    End Structure

    Public Structure THus_DruckRep
        Dim Sichtbar As Boolean
        Dim DarfLoeschen As Boolean
        Dim DarfErneutDrucken As Boolean
    End Structure

    Public Structure THus_EinmalWart
        Dim Sichtbar As Boolean
        Dim DarfNeue As Boolean
        Dim DarfAendern As Boolean
        Dim DarfLoeschen As Boolean
    End Structure

    Public Structure THus_InAuftrag
        Dim Sichtbar As Boolean
        Dim DarfAustragen As Boolean
    End Structure

    Public Structure THus_Kontakt
        Dim Sichtbar As Boolean
        Dim DarfNeu As Boolean
        Dim DarfAendern As Boolean
        Dim DarfLoeschen As Boolean
    End Structure

    Public Structure THus_Kopfdata
        Dim Sichtbar As Boolean
        Dim DarfNeue As Boolean
        Dim DarfAendern As Boolean
        Dim DarfLoeschen As Boolean
    End Structure

    Public Structure THus_Leblauf
        Dim Sichtbar As Boolean
        Dim DarfNeu As Boolean
        Dim DarfAendern As Boolean
        Dim DarfLoeschen As Boolean

        Dim DarfBildOeffnen As Boolean
        Dim DarfZeichnungOeffnen As Boolean
        Dim DarfAnhangOeffnen As Boolean
    End Structure

    Public Structure THus_MaschDB
        Dim Sichtbar As Boolean

        Dim DarfNeueAbteilung As Boolean
        Dim DarfAbteilungUmbenennen As Boolean
        Dim DarfAbteilungLoeschen As Boolean

        Dim DarfNeueMaschine As Boolean
        Dim DarfMaschineUmbenenen_KopfDatenAendern_Bild As Boolean
        Dim DarfMaschineLoeschen As Boolean
        Dim DarfKopfdaten_Zuordnen As Boolean

        Dim DarfNeueWartungsarbeit As Boolean
        Dim DarfWartungsarbeitAendern As Boolean
        Dim DarfWartungsarbeitLoeschen As Boolean

        Dim GesperrteAbteilungen As String

    End Structure

    Public Structure THus_Material
        Dim Sichtbar As Boolean
        Dim DarfNeu As Boolean
        Dim DarfAendern As Boolean
        Dim DarfLoeschen As Boolean
    End Structure

    Public Structure THus_Notz
        Dim Sichtbar As Boolean
        Dim DarfNeu As Boolean
        Dim DarfAendern As Boolean
        Dim DarfLoeschen As Boolean
    End Structure

    Public Structure THus_Planen
        Dim Sichtbar As Boolean
    End Structure

    Public Structure THus_Stoermodul
        Dim Sichtbar As Boolean
        Dim DarfNeu As Boolean
        Dim DarfAendern As Boolean
        Dim DarfLoeschen As Boolean
        Dim DarfPrioritaetAendern As Boolean
        Dim DarfStatusAendern As Boolean
    End Structure

    Public Structure THus_WartPersonal
        Dim Sichtbar As Boolean
        Dim DarfNeu As Boolean
        Dim DarfAendern As Boolean
        Dim DarfLoeschen As Boolean
    End Structure


    ''' <summary>
    ''' All members are Strings, and each is Nothing until assigned, not an empty string.
    ''' </summary>
    Public Structure WPUinf
        Dim PersonalID As String
        Dim Anrede As String
        Dim Vorname As String
        Dim Nachname As String
        Dim Abteilung As String

        Dim Telefon As String
        Dim Email As String

        Dim Benutzername As String
        Dim Kennwort As String
        Dim Beschreibung As String
        Dim RechteString As String

    End Structure

    ''' <summary>
    ''' mitSS and mitBS have the same shape, a single ArrayList named Artist, but as distinct types
    ''' they cannot be assigned to each other.
    ''' </summary>
    Public Structure knwArti
        Dim Slash As mitSS
        Dim Minus As mitBS
    End Structure

    Public Structure mitSS
        Dim Artist As ArrayList
    End Structure

    Public Structure mitBS
        Dim Artist As ArrayList
    End Structure

    Public Structure iTiPS
        Dim NurNeueHinzu As Boolean
    End Structure

    Public Structure RMusge
        Dim Maximum As Double
        Dim Recommended As Double
        Dim Threshold As Double
    End Structure


    ''' <summary>
    ''' Name and FileContent are two separate ArrayLists; the type does not link their entries, and
    ''' both are Nothing until created.
    ''' </summary>
    Structure sEQs
        Dim Name As ArrayList
        Dim FileContent As ArrayList
        Dim CurrentEQcontent As String
        Dim FormLocation As Point
    End Structure

    Public Structure mCD
        Dim SelKateID As String
        Dim CollapsedKates As ArrayList
        Dim KateWidth As Integer
        Dim KateCollapsed As Boolean
        Dim CDListeWidth As Integer
        '<Sort>
        Dim SortDESC As Boolean
        ''' <summary>
        ''' SortCol is an Integer here, unlike the String SortCol in MJB and WinMP.
        ''' </summary>
        Dim SortCol As Integer
        '</Sort>

        '<CD Ansicht>
        Dim Ansicht As CDAns
        Dim ChangeKateAfterDrag As Boolean
        Dim SpaltenReihenfolge As String
        Dim NichtBubblen As Boolean
        '</CD Ansicht>

        ''<Player>
        Dim PlayerVolume As Single
        Dim PlayerInited As Boolean
        Dim LyricSpeedEdit As Boolean
        '</Player>

        Dim CustomCoverbildOrdner As String
        Dim CoverSaveAsOrdner As String

        Dim CoverSaveAsFilter As Integer
        Dim LeereBereicheAusblenden As Boolean
        Dim CacheListeBereinigen As Boolean


    End Structure

    ''' <summary>
    ''' WinMP has a single SpaltenSet where MJB has SpaltenSet1 and SpaltenSet2, and it adds
    ''' NichtGefundeneEntfernen and DBDate, which MJB lacks.
    ''' </summary>
    Public Structure WinMP

        'Wenn Bibliothek geschlossen wurde. Dann wird letzte Kategory gespeichert => LastKate
        Dim LastKate As String
        ''<Player>
        Dim PlayerVolume As Single
        Dim PlayerInited As Boolean
        Dim LyricSpeedEdit As Boolean
        '</Player>

        ''<TitelListe>
        '<>Spalten
        Dim SpaltenSet As String
        '</Spalten>
        'Sortierung
        Dim SortCol As String
        Dim SortDESC As Boolean
        Dim SortErweitert As String

        ''TagBearbeitung
        Dim TaggerWidth As Integer

        'Tree Breite
        Dim TreeWidth As Integer
        'Ausgewählte Knoten
        Dim TreeExpandedNodes As ArrayList
        '</TitelListe>

        Dim CoverSaveAsFolder As String

        ''<EXTRAKT>
        ''#########################
        'Orndername der bei Musiksuche im Extra Tab per Dialog angezeigt wird.
        Dim OrdnerMusikSuche As String



        'Checkboxen Einlesen Bereich
        Dim Einlesen_NichtOrdner As Boolean
        Dim Einlesen_NichtiTunes As Boolean
        Dim Einlesen_NichtWMP As Boolean
        Dim Einlesen_NichtKopieren As Boolean
        Dim Einlesen_Kuerzer5Seks As Boolean

        'Kompleter Arrayliste mit allen Aufzulistenden Dateien. EXTRAKT
        Dim SofortFileExist As Boolean
        '</EXTRAKT>
        Dim Suche As BibSuch
        Dim NichtGefundeneEntfernen As Boolean
        Dim DBDate As Double

    End Structure


    Public Structure fMa
        Dim Bounds As Rectangle
        ''' <summary>
        ''' WindowState is a Single here, not the FormWindowState type that NotzEdit uses.
        ''' </summary>
        Dim WindowState As Single
        Dim FrmMax As Boolean

        Dim Init As Boolean

        Dim NavExpanded As Boolean
        Dim NavBarHeight As Integer
        Dim RibbonCollapsed As Boolean
        Dim SmallRibbonNav As Boolean
        Dim HideRibbonNav As Boolean

        Dim zuletztBereich As Integer
    End Structure

    Public Structure TTps
        Dim DisabledAll As Boolean
        ''' <summary>
        ''' Color holds a DotNetBar eTooltipColor value, so this structure depends on that library.
        ''' </summary>
        Dim Color As DevComponents.DotNetBar.eTooltipColor
        Dim KleineTooltipps As Boolean

    End Structure

    ''' <summary>
    ''' UserFolder is an ArrayList that is Nothing in a new PrtyM, and it is shared when a PrtyM (or
    ''' an MJB containing one) is copied.
    ''' </summary>
    Public Structure PrtyM
        Dim disableACAWallpaper As Boolean
        Dim disableWindowsWallpaper As Boolean

        'BECKGROUNDS LISTE
        Dim UserFolder As ArrayList
        Dim WallPaper_Songwechsel As Boolean
        Dim WallPaper_Zeitwechsel As Boolean
        Dim WallPaper_Zufall As Boolean
        Dim WallPaper_Sekunden As Integer
        Dim Wallpaper_NichtBewegen As Boolean
        Dim WallPaper_Inited As Boolean
        Dim UsePWD As Boolean
        Dim PWD As String
    End Structure

    ''' <summary>
    ''' Saves a title list as its grid shows it (header row included): ".xls" as Excel 2003, ".txt"
    ''' as tab-separated text (UTF-16), anything else as Excel 2007 (".xlsx" appended when missing),
    ''' then opens the file, as the CD area's list export does (frm_CDs.ListeExportieren).
    ''' </summary>
    Public Sub Liste_Speichern(ByVal Grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal Dateiname As String)
        ' Deletes the name exactly as passed, before any ".xlsx" is appended below. Errors such as
        ' a missing file are swallowed so the save is still attempted.
        Try : System.IO.File.Delete(Dateiname) : Catch ex As Exception
        End Try
        ' The test compares the last four characters in lower case. "Liste.XLS" gives ".xls" and
        ' takes this branch, while "Liste.xlsx" gives "xlsx" and falls through to the OpenXml
        ' branch.
        If VB.Right(LCase(Dateiname), 4) = ".xls" Then
            Try
                ' Without the OpenXml flag, SaveExcel writes the older binary format. AsDisplayed
                ' writes each cell's formatted text rather than its raw value.
                Grid.SaveExcel(Dateiname, "Audio-CD-Archiv v7", C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells Or C1.Win.C1FlexGrid.FileFlags.AsDisplayed)
            Catch ex As Exception
            End Try
        ElseIf VB.Right(LCase(Dateiname), 4) = ".txt" Then
            Dim cellStr As New System.Text.StringBuilder
            ' Every row and column is written, hidden columns included, because this loop does not
            ' test Visible as Drucken_Grid does.
            For r As Integer = 0 To Grid.Rows.Count - 1
                For c As Integer = 0 To Grid.Cols.Count - 1
                    ' A tab goes before every cell except the first, so cells "A", "B", "C" become
                    ' "A", tab, "B", tab, "C", followed by the CrLf added after the row.
                    If c > 0 Then cellStr.Append(vbTab)
                    ' GetDataDisplay returns the text as the grid formats it for display, which
                    ' matches the AsDisplayed flag used in the other branches.
                    cellStr.Append(Grid.GetDataDisplay(r, c))
                Next
                cellStr.Append(vbCrLf)
            Next
            Try
                ' A write error is caught and ignored; File.Exists below then decides whether
                ' anything is opened.
                System.IO.File.WriteAllText(Dateiname, cellStr.ToString, System.Text.Encoding.Unicode)
            Catch ex As Exception
            End Try
        Else
            ' "Liste" becomes "Liste.xlsx", while "Liste.XLSX" stays unchanged because the test
            ' runs on the lower-cased name.
            If VB.Right(LCase(Dateiname), 5) <> ".xlsx" Then Dateiname = Dateiname & ".xlsx"
            Try
                ' OpenXml selects the newer zipped XML workbook format, and IncludeFixedCells adds
                ' the fixed header rows.
                Grid.SaveExcel(Dateiname, "Audio-CD-Archiv v7", C1.Win.C1FlexGrid.FileFlags.OpenXml Or C1.Win.C1FlexGrid.FileFlags.AsDisplayed Or C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            Catch ex As Exception
            End Try
        End If
        ' Only a file present at the final path is opened, so when nothing could be written to
        ' that path, no program starts.
        If System.IO.File.Exists(Dateiname) Then
            Try
                ' Starting a document path opens it in the application registered for its
                ' extension; any error, such as a missing association, is ignored.
                System.Diagnostics.Process.Start(Dateiname)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds the print document of a title list (Druckvorschau): a heading, then one table row per
    ''' grid row with the columns shown that have a heading, in their order; margins, paper and font
    ''' of Drucken with the defaults of the other print functions.
    ''' </summary>
    Public Function Drucken_Grid(ByVal Grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal PDoc As C1.C1Preview.C1PrintDocument, ByVal Ueberschrift As String) As Boolean
        ' A zero margin, a Custom paper kind and a missing font count as unset. The defaults are
        ' written back into Drucken itself, so later print calls start from them.
        If Drucken.LeftMargin.Value = 0 Then Drucken.LeftMargin = CType("15mm", C1.C1Preview.Unit)
        If Drucken.RightMargin.Value = 0 Then Drucken.RightMargin = CType("10mm", C1.C1Preview.Unit)
        If Drucken.TopMargin.Value = 0 Then Drucken.TopMargin = CType("10mm", C1.C1Preview.Unit)
        If Drucken.BottomMargin.Value = 0 Then Drucken.BottomMargin = CType("10mm", C1.C1Preview.Unit)
        If Drucken.Paperkind = Drawing.Printing.PaperKind.Custom Then Drucken.Paperkind = Drawing.Printing.PaperKind.A4
        ' The font is built from SysScreenFontName at 8 points and becomes the body font of the
        ' whole document.
        If Drucken.Font Is Nothing Then Drucken.Font = New Font(SysScreenFontName, 8)

        ' Spalten holds the grid column indexes to print. A column qualifies when it is visible
        ' and its row 0 text, trimmed, is not empty; for example, with column 0 hidden and column
        ' 2 blank in a four-column grid, Spalten becomes {1, 3}.
        Dim Spalten As New List(Of Integer)
        For c As Integer = 0 To Grid.Cols.Count - 1
            If Grid.Cols(c).Visible And Trim(Grid.GetDataDisplay(0, c)) <> "" Then Spalten.Add(c)
        Next
        Dim Tabelle As New C1.C1Preview.RenderTable
        ' Grid row r maps to table row r, while table column i maps to grid column Spalten(i), so
        ' the table has no gaps where grid columns were skipped.
        For r As Integer = 0 To Grid.Rows.Count - 1
            ' When SProgressCancel is set, copying stops, and the document is still built from the
            ' rows copied so far.
            If SProgressCancel Then Exit For
            For i As Integer = 0 To Spalten.Count - 1
                ' Assigning Cells(r, i) grows the RenderTable as needed, so its size is never set
                ' beforehand.
                Tabelle.Cells(r, i).Text = Grid.GetDataDisplay(r, Spalten(i))
            Next
        Next
        ' Row 0 is the grid's heading row and is made bold. The count check covers an empty grid,
        ' where the table has no row 0.
        If Tabelle.Rows.Count > 0 Then Tabelle.Rows(0).Style.Font = New Font(Drucken.Font, FontStyle.Bold)

        With PDoc
            ' Clear drops any previous content of PDoc, so calling this again replaces the
            ' document instead of appending to it.
            .Clear()
            .StartDoc()
            With .PageLayout.PageSettings
                .BottomMargin = Drucken.BottomMargin
                .TopMargin = Drucken.TopMargin
                .LeftMargin = Drucken.LeftMargin
                .RightMargin = Drucken.RightMargin
                .Landscape = Drucken.Landscape
                .PaperKind = Drucken.Paperkind
            End With
            .Style.Font = Drucken.Font
            Dim Kopf As New C1.C1Preview.RenderText(Ueberschrift)
            ' The heading is four points larger than the body font and bold; with the default 8
            ' point font it prints at 12 points.
            Kopf.Style.Font = New Font(Drucken.Font.FontFamily, Drucken.Font.Size + 4, FontStyle.Bold)
            .Body.Children.Add(Kopf)
            .Body.Children.Add(Tabelle)
            .EndDoc()
            ' Generate lays out the pages. The function returns True on every path that reaches
            ' its end, and exceptions from the print library are not caught here.
            .Generate()
        End With
        Return True
    End Function

End Class
