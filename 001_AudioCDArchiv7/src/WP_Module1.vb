Imports System.IO

''' <summary>
''' The program's global state: the working objects (WP, the settings records, the logged-in user,
''' the print settings), the caches that the areas share, the flags the areas and the worker threads
''' use to talk to each other, and the enums several areas share. A Module in the root namespace
''' makes every member reachable unqualified from all code of the program, and also as
''' WP_Module1.Name.
''' Values that the start code reads from settings are filled in there; the ones set here are the
''' state before any of that has run. Lists start empty rather than as Nothing, so a worker thread
''' or an area that runs before the start code has filled them finds a valid list.
''' </summary>
Public Module WP_Module1

#Region " Enumerationen "
    ''' <summary>
    ''' The area whose sound engines WP.Reset_ADJ_Engines sets up the first time it is opened.
    ''' Greaete (sic) is the devices area.
    ''' </summary>
    Public Enum FirstInitForm As Integer
        Keine = 0
        CDs = 1
        Bibliothek = 2
        JukeBox = 3
        WMP = 4
        iTunes = 5
        Greaete = 6
    End Enum

    ''' <summary>
    ''' What a device sync does with a track that is on the device but not in the archive. The
    ''' values are the positions in the settings combo box (LangTxt 750, 751, 752), which stores
    ''' SelectedIndex directly into CUsettings.Geraete.SyncKonfiktBehandlung.
    ''' </summary>
    Public Enum GeraeteSync As Integer
        AufGeraetLoeschen = 0
        VonGeraetImportieren = 1
        BeiSyncIgnorieren = 2
    End Enum

    ''' <summary>
    ''' The areas of the main window. setNavButtons stores the value in
    ''' CUsettings.FMain.zuletztBereich, so the numbers must stay as they are for saved settings.
    ''' </summary>
    Public Enum Bereich As Integer
        CDs = 0
        Bibliothek = 1
        Jukebox = 2
        WMP = 3
        iTunes = 4
        Geraete = 5
        zzz_Kein = 6
    End Enum

    ''' <summary>
    ''' Tables that get their IDs from ACADatenbank.NeueDBID.
    ''' </summary>
    Public Enum DBTabelle As Integer
        AlbumInfo
        CDS
        Kategorien
        Musik_Dateien
        Musik_Suche
        Playlisten
        Settings
        Tracks
    End Enum

    ''' <summary>
    ''' The tag field an area's Aenderungen_Uebernehmen writes into the selected titles.
    ''' </summary>
    Public Enum ZuAendern As Integer
        Album
        Artist
        Title
        Track
        Genre
        Year
        Comment
        Komponist
        Dirigent
        Orchester
        Lyric
        Rating
    End Enum

    ''' <summary>
    ''' The cover cache of the CD area keeps two sizes: Medium is 150 pixels, Large 300 pixels
    ''' (CacheImg150 and CacheImg300).
    ''' </summary>
    Public Enum CacheImageSize As Integer
        Medium = 150
        Large = 300
    End Enum

    ''' <summary>
    ''' The equalizer presets in the order of the preset buttons EQ00 to EQ17, then the entry that
    ''' loads a preset file.
    ''' </summary>
    Public Enum Equalizer_Presets As Integer
        Classical
        Club
        Dance
        Full_Bass
        Full_Bass_Treble
        Full_Treble
        Laptopspeakers
        Large_Hall
        Live
        Party
        Pop
        Reggae
        Rock
        Ska
        Soft
        Soft_Rock
        Techno
        AUS
        Datei_Laden
    End Enum

    ''' <summary>
    ''' What the database is doing at the moment, shown by the access indicator.
    ''' </summary>
    Public Enum DBz As Integer
        Idle = 0
        Query = 1
    End Enum

    ''' <summary>
    ''' The kind of slider of the WMP11 slider control (its SliderTyp: 0 volume, 1 position).
    ''' </summary>
    Public Enum TypeSlider As Integer
        Volume = 0
        Pos = 1
    End Enum
#End Region

#Region " Structures "
    ''' <summary>
    ''' The CD that is selected in the CD area. ACA_CDID is "" when none is; Count is the number of
    ''' selected CDs.
    ''' </summary>
    Public Structure MarkCD
        Public ACA_CDID As String
        Public ASIN As String
        Public EAN As String
        Public LargeImageURL As String
        Public Count As Integer
        Public TitelScanCount As Integer
        Public istAusgewaehlteCD As Boolean
        Public istMP3CD As Boolean
        Public istVonHand As Boolean
    End Structure

    ''' <summary>
    ''' One title of the iTunes library as WP.Read_iTunesDB reads it. Duration is in milliseconds;
    ''' the *_Serial fields are OLE Automation dates. Playists holds "playlistID|PlayOrderIndex"
    ''' pairs joined by "¦".
    ''' </summary>
    Public Structure iTSong
        Public Album As String
        Public Artist As String
        Public BitRate As Integer
        Public BPM As Integer
        Public Comment As String
        Public Composer As String
        Public DateAdded_Serial As Double
        Public DiscCount As Integer
        Public DiscNumber As Integer
        Public Duration As Double
        Public Genre As String
        Public ModificationDate_Serial As Double
        Public Name As String
        Public PlayedCount As Integer
        Public PlayedDate_Serial As Double
        Public PlayOrderIndex As Integer
        Public Rating As Integer
        Public SampleRate As Integer
        Public Size As Double
        Public sourceID As Integer
        Public Start As Integer
        Public Time As String
        Public TrackCount As Integer
        Public TrackDatabaseID As Integer
        Public trackID As Integer
        Public TrackNumber As Integer
        Public Year As Integer
        Public Playists As String
        Public Filename As String
        Public NeedUpdate As Boolean
    End Structure

    ''' <summary>
    ''' One user playlist of the iTunes library. TracksUndPlayorder holds "TrackDatabaseID|PlayOrderIndex".
    ''' </summary>
    Public Structure iTPlaylist
        Public Name As String
        Public Duration As Integer
        Public playlistID As Integer
        Public Size As Double
        Public sourceID As Integer
        Public Time As String
        Public TrackDatabaseID As Integer
        Public trackID As Integer
        Public NeedUpdate As Boolean
        Public TracksUndPlayorder As ArrayList
    End Structure

    ''' <summary>
    ''' The iTunes library as read into memory, with the changes still to be written back: tracks
    ''' to delete, "playlistID|TrackDatabaseID" to remove from a playlist, "playlistID|trackID" to
    ''' add to one. Song and Playlist are Nothing until the library has been read.
    ''' </summary>
    Public Structure iTDaten
        Public Song() As iTSong
        Public Playlist() As iTPlaylist
        Public NeedUpdate As Boolean
        Public Arr_DELETE_TrackDatabaseID As ArrayList
        Public Arr_REMOVEfromPlaylist_PlaylistIDpipeTrackDatabaseID As ArrayList
        Public Arr_AddToPlaylist_ListIDpipeTrackID As ArrayList
    End Structure
#End Region

#Region " Objekte und Einstellungen "
    ''' <summary>
    ''' The program's working object. It exists from the first use of this module on.
    ''' </summary>
    Public WP As New WP_Class1
    Public CUsettings As WP_Class1.CUsetting
    Public GlobalSettings As WP_Class1.GlobalSetting
    Public DBSettings As WP_Class1.DBSetting
    Public WPUser As WP_Class1.TheUser
    Public Drucken As WP_Class1.PrtVorsch
    Public Vorschlagsuche As WP_Class1.VSSuch
    Public DwnLoad As WP_Class1.DwnTD
    Public KnownArtists As WP_Class1.knwArti
    Public MarkierteCD As MarkCD
    Public iTunesData As iTDaten
    Public cThreads As cls_Threads

    ''' <summary>
    ''' The connection string of the archive database, set by GB_Datenbank.ConnectDB. Worker
    ''' threads open their own connections with it.
    ''' </summary>
    Public oConnConStr As String = ""
    ''' <summary>
    ''' The cache folder below the database folder, ending in "\".
    ''' </summary>
    Public CacheOrdner As String = ""
    ''' <summary>
    ''' The language of the interface, "de" or "en", set by GB_Helper.ClearLangTexte.
    ''' </summary>
    Public LangString As String = ""
    ''' <summary>
    ''' The factor by which the font sizes in the language texts are scaled. 1 leaves them as they
    ''' are.
    ''' </summary>
    Public FntFakt As Single = 1
    Public SysScreenFont As Font
    Public SysScreenFontName As String = "Segoe UI"
    Public FontHeight As Integer
    Public CPU_Cores As Integer = Environment.ProcessorCount
    ''' <summary>
    ''' True on Windows before Vista (NT 5.x). Other systems count as newer.
    ''' </summary>
    Public WinAelterAlsVista As Boolean = (Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major < 6)
    Public iTunesVersion As String = ""
    Public ScreenS As String = ""
    Public Ausnahme As String = ""
    Public IgnoriereFehlermeldungen As Boolean

    ''' <summary>
    ''' Installation and licence state written by the start code and the licence checks. Left as
    ''' they are here.
    ''' </summary>
    Public SignErr As Integer
    Public SignErrText As String = ""
    Public MonsterErr As Boolean
    Public UserSelectedDemoEditition As Boolean
    Public ShowOrderWiz As Boolean
    Public cpacst As String = ""
    Public cpacto As Boolean
    Public cpacru As Boolean
    Public cpacbc As Integer
    Public cpacbl As Boolean
    Public cpacbf As Boolean
    Public cpacba As Boolean
#End Region

#Region " Zustand des Programms "
    Public AllowULog As Boolean
    Public UserActionLogString As String = ""
    Public ActiveFormName As String = ""
    Public isOnClosing As Boolean
    Public isConnected_To_Internet As Boolean
    Public avail_iTunes As Boolean
    Public avail_WMP As Boolean
    Public User_is_IDLE As Boolean
    Public CuSetNichtSpeichern As Boolean
    Public GlobSetNichtSpeichern As Boolean
    Public DeleteSettingsStartup As Boolean
    Public DelCurrentUserSettings As Boolean
    Public RestartAsAdmin As Boolean
    Public RestartNormal As Boolean
    Public RestartAdminLiz As Boolean
    Public RestartRepair As Boolean
    Public ADJEngineFullReset As Boolean
    Public DBzugriff As DBz = DBz.Idle
    Public DBzerschossen As Boolean
    Public DBRestore As Boolean
    Public WP41Importer As Boolean
    Public noTagOps As Boolean
    Public PreventUpdatePlaycount As Boolean
    Public PreventCDSlisten As Boolean
    Public ErstesAuflistenDurch As Boolean
    Public tmp_KeinRAMfreeup As Boolean
    Public SProgressCancel As Boolean
    Public ReportIsCreating As Boolean
    Public AnzahlWiedergefunden As Integer
    Public optionalDBOptimierungText As String = ""

    Public Loaded_CDs As Boolean
    Public Loaded_Bibliothek As Boolean
    Public Loaded_Jukebox As Boolean
    Public Loaded_WMP As Boolean
    Public Loaded_iTunes As Boolean
    Public Loaded_Geraete As Boolean

    Public StartUp_CDarchivieren As Boolean
    Public StartUp_MP3CDarchivieren As Boolean
    Public StartUp_Musikhinzufuegen As Boolean
    Public StartUp_PlayTop50 As Boolean
    Public Geoeffnet_CDArchivieren As Boolean
    Public Geoeffnet_MP3CDArchivieren As Boolean
    Public BrennenGeoeffnet As Boolean
    Public EqualizerForm_IsOpen As Boolean
    Public EqualizerForm_Schliessen As Boolean
    Public BeiFrmiTunesClose_KeinAnderenOeffnen As Boolean
    Public frmCDSisClosing As Boolean
    Public AllowClientLoad As Boolean
    Public fe_Brenn As frm_Brennen
    ''' <summary>
    ''' The folder and file trees of an open burn dialog, so the CD area can allow drops on them.
    ''' Nothing while the dialog is closed.
    ''' </summary>
    Public Tree_CDBrennen_MP3Ordner As DevComponents.AdvTree.AdvTree
    Public Tree_CDBrennen_MP3Dateien As DevComponents.AdvTree.AdvTree
    ''' <summary>
    ''' Whether a TWAIN scanner was found, which enables the cover scan button.
    ''' </summary>
    Public TwainAvailable As Boolean

    ''' <summary>
    ''' Windows messages the main window watches for devices coming and going.
    ''' </summary>
    Public Const WM_DEVICECHANGE As Integer = &H219
    Public Const DBT_CONFIGCHANGED As Integer = &H18
    Public Const DBT_DEVICEARRIVAL As Integer = &H8000
    Public Const DBT_DEVICEREMOVECOMPLETE As Integer = &H8004
#End Region

#Region " Hintergrund-Threads "
    Public CancelAllThreads As Boolean
    Public RestartingAllThreads As Boolean
    Public RunningThreadCount As Integer
    Public cnt_BGaktivitaeten As Integer
    Public MainToDoCode As Integer
    Public MainStatusInfo As String = ""
    Public Jetzt_CDs_Zaehlen As Boolean
    Public CDsZaehlen_Laeuft As Boolean
    Public ZaehlerErgebnisse_CDs_verfuegbar As Boolean
    Public ZaehlerErgebnisse_CDs_Array As New ArrayList
    Public ZaehlerCDs_ToDo As New ArrayList
    Public Zuletzt_gezaehlt As Double
    Public Jetzt_PreLoadCDs As Boolean
    Public Jetzt_PreLoadCDS_Abbrechen As Boolean
    Public PreLoadCDsLaeuft As Boolean
    Public CancelPreLoadCDs As Boolean
    Public Zuletzt_preLoaded As Double
    Public JetztCacheBereinigen As Boolean
    Public LastCachCleanRun As Double
    Public LastPendingTagsRun As Double
    Public Arr_PlayCountUpdater As New ArrayList
    Public Arr_Pending_Tagging_Operations As New ArrayList
    Public Arr_Pending_FileDelete As New ArrayList
    Public Arr_CheckEmtyFolder As New ArrayList
#End Region

#Region " Caches "
    ''' <summary>
    ''' The list cache of the CD area: ListInfoIDs, ListInfo and ListInfoImages are parallel lists
    ''' (one index per CD), and so are CDDataIDs/CDData and CacheImgIDs/CacheImg150/CacheImg300.
    ''' They are saved to and loaded from the files named in DBSettings.CacheFile1..8.
    ''' </summary>
    Public ListInfoIDs As New ArrayList
    Public ListInfo As New ArrayList
    Public ListInfoImages As New ArrayList
    Public CDDataIDs As New ArrayList
    Public CDData As New ArrayList
    Public CacheImgIDs As New ArrayList
    Public CacheImg150 As New ArrayList
    Public CacheImg300 As New ArrayList
    ''' <summary>
    ''' Covers of the music areas: Bib_CoverIDs, Bib_CoverImg (Base64) and Bib_CoverBG are parallel.
    ''' </summary>
    Public Bib_CoverIDs As New ArrayList
    Public Bib_CoverImg As New ArrayList
    Public Bib_CoverBG As New ArrayList
    Public FilGrd_Querys As New ArrayList
    Public Arr_RealNames As New ArrayList
    Public Arr_SortNames As New ArrayList
    Public AlternateCDs As New ArrayList
    Public tmpCleanUpFilesArr As New ArrayList
    Public tmpCleanUpOrdner As New ArrayList
    Public DDImport_Liste As New ArrayList
    Public DDImport_Geraet As Boolean
    Public DDImport_iTunes As Boolean
    Public DDImport_WMP As Boolean
    Public imgFarbMarkierung(63) As Bitmap
    Public FarbmarkierungenErstellt As Boolean
    Public FarbQuery(6) As String
#End Region

#Region " Austausch zwischen den Bereichen und Dialogen "
    Public Arr_BrennListe As New ArrayList
    Public Arr_MultiLyricsSuche As New ArrayList
    Public Arr_Benutzerdef_Export_IDs As New ArrayList
    Public Arr_Kopie_nach_iTunes_IDs As New ArrayList
    Public ArrVolumeFile As New ArrayList
    Public ArrFileNotFoundInfo As New ArrayList
    Public SerienArray As New ArrayList
    Public ResultNeuePlaylist As String = ""
    Public BigTextEditText As String = ""
    Public BigTextEditArtistTitle As String = ""
    Public CoverSuche_Suchbegriff As String = ""
    Public Hoerprobe_Artist As String = ""
    Public Hoerprobe_Title As String = ""
    Public ChangeSortIndexRealName As String = ""
    Public DatumsPickerDatum As Date = Now
    Public Amazon_ErweiterSucheImage As Image
    Public Amazon_ASIN_ErweiterSuche As String = ""
    Public SessionAmazonSuchreoutienenFehlerGemeldet As Boolean
    Public RetEAN As String = ""
    Public WinMobiNeuFriendlyname As String = ""
    Public Apple2SyncGeraetName As String = ""
    Public istiPodSync As Boolean
    Public NeedDNoteSave As Boolean
    Public NoteUC As UserControl
    Public isDrag_CD As Boolean
    Public MoveCur As Cursor
    Public NoDropCur As Cursor

    Public Bib_SelectedRow As Integer
    Public Bib_Ermittelte_BPM As Integer
    Public Bib_BMP_Ermittelt As Boolean
    Public MaxRowWithImagesInFlexgrid As Integer = 100

    ''' <summary>
    ''' CD recognition: the track count of the inserted CD, the freedb alternatives found for it
    ''' (AlternateCDs) and the drive and track a custom title scan rips.
    ''' </summary>
    Public CurrentCDTracks As Double
    Public AlternateFreedbSucheDurch As Boolean
    Public CDArch_DriveIndex As Integer
    Public CDArch_TrackNo As Integer
    Public isRingtoneEditor As Boolean
    Public EditorOpenFile As String = ""
    Public EditorOpenTitel As String = ""
#End Region

#Region " Player, Jukebox, Partymodus, Fernbedienung "
    Public nSpeakers As Integer
    Public currPlayingDJPlayerIndex As Integer
    Public JukeboxIsReady As Boolean
    Public istPartyModus As Boolean
    Public PMLyricZoom As Double = 1
    Public PMWallpaperWechseln As Boolean
    ''' <summary>
    ''' Every named colour that is not a system colour, for the party mode's colour changes.
    ''' </summary>
    Public alleBenanntenFarben() As Color = BenannteFarben()
    Public Remote_Info_Playing_Artist As String = ""
    Public Remote_Info_Playing_Title As String = ""
    Public Remote_Info_Playing_PlayPosition As String = ""
    Public ACA_iTunes As iTunesLib.iTunesAppClass
    Public ACA_iTunes_Mediathek As iTunesLib.IITPlaylist
    Public ACA_iTunes_Source As iTunesLib.IITSource
    Public ACA_iTunes_mWin As iTunesLib.IITWindow
#End Region

#Region " Hilfsfunktionen "
    Private Function BenannteFarben() As Color()
        Dim Liste As New List(Of Color)
        For Each kc As KnownColor In [Enum].GetValues(GetType(KnownColor))
            Dim c As Color = Color.FromKnownColor(kc)
            If Not c.IsSystemColor AndAlso c.A = 255 Then Liste.Add(c)
        Next
        Return Liste.ToArray
    End Function

    ''' <summary>
    ''' The folder records of GB_Helper.Folders, for files that import GB_Helper.Folders and use
    ''' these names unqualified.
    ''' </summary>
    Public ReadOnly Property Current_User As GB_Helper.CurUsr
        Get
            Return GB_Helper.Folders.Current_User
        End Get
    End Property
    Public ReadOnly Property SystemFolder As String
        Get
            Return GB_Helper.Folders.SystemFolder
        End Get
    End Property

    ''' <summary>
    ''' Other names of GBFunc, GBFF and WP that some files use.
    ''' </summary>
    Public ReadOnly Property ALRITRA As WP_Class1
        Get
            Return WP
        End Get
    End Property
    Public ReadOnly Property SeltaLin As GB_Functions
        Get
            Return GB_Helper.GBFunc
        End Get
    End Property
    Public ReadOnly Property ELBELIA As GB_Filefunctions
        Get
            Return GB_Helper.GBFF
        End Get
    End Property

    ' The following hand calls on to the global objects, for the files that call these members
    ' unqualified (their Imports of GB_Helper.GBFunc, GB_Helper.GBFF and WP name fields, which
    ' Imports cannot reach). Members of a class with the same name still take precedence there.

    Public Function GBmsg(Prompt As String, Titel As String, Icon As GB_Functions.MsgboxImage,
                   Buttons As GB_Functions.GBMSGButton, Optional DefaultButton As Integer = 1, Optional ShowTextbox As Boolean = False,
                   Optional UseTexboxPasswordChars As Boolean = False, Optional TextVorgabe As String = "", Optional AllowRememberAnswer As Boolean = False, Optional RememberHandleString As String = "", Optional AutoAcceptSeconds As Integer = 0, Optional LinksAufloesen As Boolean = False) As MsgBoxResult
        Return GB_Helper.GBFunc.GBmsg(Prompt, Titel, Icon, Buttons, DefaultButton, ShowTextbox, UseTexboxPasswordChars, TextVorgabe, AllowRememberAnswer, RememberHandleString, AutoAcceptSeconds, LinksAufloesen)
    End Function
    Public Function TimeToSerialNow() As Double
        Return GB_Helper.GBFunc.TimeToSerialNow
    End Function
    Public Function DateToSerial(Optional Datum As Date = #12/31/1950#) As Double
        Return GB_Helper.GBFunc.DateToSerial(Datum)
    End Function
    Public Function DateToSerialNow() As Double
        Return GB_Helper.GBFunc.DateToSerialNow
    End Function
    Public Function JetztOADate() As String
        Return GB_Helper.GBFunc.JetztOADate
    End Function
    Public Function AllowedChars(ByVal Text As String, ByVal AllowChars As String) As String
        Return GB_Helper.GBFunc.AllowedChars(Text, AllowChars)
    End Function
    Public Sub ScreenFontAendern(ByVal Frm As Control, Optional ByVal inklWatermark As Boolean = False)
        GB_Helper.GBFunc.ScreenFontAendern(Frm, inklWatermark)
    End Sub
    Public Sub SchriftGroesseAnpassen(ByVal Frm As Control)
        GB_Helper.GBFunc.SchriftGroesseAnpassen(Frm)
    End Sub
    Public Sub SpeicherbedarfMinimieren(Optional ByVal AuslastungNichtPruefen As Boolean = False)
        GB_Helper.GBFunc.SpeicherbedarfMinimieren(AuslastungNichtPruefen)
    End Sub
    Public Sub Programm_Schliessen(ByVal EXE_Name As String)
        GB_Helper.GBFunc.Programm_Schliessen(EXE_Name)
    End Sub
    Public Function Bild_Scannen() As String
        Return GB_Helper.GBFunc.Bild_Scannen
    End Function

    Public Function ErstellDateiname(ByVal Text As String, Optional ByVal MaxLaenge As Integer = 255, Optional ByVal LeerzeichenErsetzen As Boolean = False, Optional ByVal Kleinschreibung As Boolean = False, Optional ByVal PfadErlaubt As Boolean = False) As String
        Return GB_Helper.GBFF.ErstellDateiname(Text, MaxLaenge, LeerzeichenErsetzen, Kleinschreibung, PfadErlaubt)
    End Function
    Public Sub MakeDir(ByVal Pfad As String)
        GB_Helper.GBFF.MakeDir(Pfad)
    End Sub
    Public Sub DeleteDir(ByVal Pfad As String, Optional ByVal NurInhalt As Boolean = False)
        GB_Helper.GBFF.DeleteDir(Pfad, NurInhalt)
    End Sub
    Public Sub SaveArrayList(ByVal Dateiname As String, ByVal Liste As ArrayList)
        GB_Helper.GBFF.SaveArrayList(Dateiname, Liste)
    End Sub
    Public Function FilenameOnly(ByVal Pfad As String, Optional ByVal OhneEndung As Boolean = False) As String
        Return GB_Helper.GBFF.FilenameOnly(Pfad, OhneEndung)
    End Function
    Public Function FolderNameFromFilename(ByVal Pfad As String) As String
        Return GB_Helper.GBFF.FolderNameFromFilename(Pfad)
    End Function
    Public Function TextMaxLaenge(ByVal Text As String, ByVal MaxLaenge As Integer) As String
        Return GB_Helper.GBFF.TextMaxLaenge(Text, MaxLaenge)
    End Function
    ''' <summary>
    ''' TextMaxLaenge for a text with "&lt;#n&gt;" codes (the copies of Remove_Sonderzeichen): where the
    ''' cut leaves only the "&lt;" of a code at the end, that "&lt;" goes as well. A code cut after its
    ''' "#" is left to the caller's own check.
    ''' </summary>
    Public Function TextMaxLaengeCodes(ByVal Text As String, ByVal MaxLaenge As Integer) As String
        Dim Gekuerzt As String = GB_Helper.GBFF.TextMaxLaenge(Text, MaxLaenge)
        If Len(Gekuerzt) < Len(Text) AndAlso Strings.Right(Gekuerzt, 1) = "<" AndAlso Mid(Text, Len(Gekuerzt) + 1, 1) = "#" Then Gekuerzt = Strings.Left(Gekuerzt, Len(Gekuerzt) - 1)
        Return Gekuerzt
    End Function
    Public Function FileSize(ByVal Dateiname As String) As Double
        Return GB_Helper.GBFF.FileSize(Dateiname)
    End Function

    Public Function Remove_Sonderzeichen(ByVal Text As String, Optional ByVal LeerzeichenErhalten As Boolean = True, Optional ByVal MaxTextLaenge As Integer = 0, Optional ByVal NurFehlerAbfangen As Boolean = False) As String
        Return GB_Helper.GBDB.Remove_Sonderzeichen(Text, LeerzeichenErhalten, MaxTextLaenge, NurFehlerAbfangen)
    End Function
    Public Function Restore_Sonderzeichen(ByVal Text As String) As String
        Return GB_Helper.GBDB.Restore_Sonderzeichen(Text)
    End Function
    Public Function NeueDBID(ByVal Tabelle As DBTabelle) As String
        Return GB_Helper.DB.NeueDBID(Tabelle)
    End Function
    Public Function NextDNo2() As Double
        Return GB_Helper.DB.NextDNo2
    End Function
    Public Function GetFileIDFromFilename(ByVal Filename As String, Optional ByVal IndexNeuErstellen As Boolean = False) As String
        Return GB_Helper.DB.GetFileIDFromFilename(Filename, IndexNeuErstellen)
    End Function
    Public Sub AnzahlTitelscans_Neu_Setzen(ByVal CDID As String, Optional ByVal ShowProgressText As Boolean = False)
        GB_Helper.DB.AnzahlTitelscans_Neu_Setzen(CDID, ShowProgressText)
    End Sub

    Public Function ReplaceIgnoreCase(ByVal Text As String, ByVal FindWhat As String, ByVal ReplaceWith As String) As String
        Return WP.ReplaceIgnoreCase(Text, FindWhat, ReplaceWith)
    End Function
    Public Function Artistname_von_ID(ByVal ArtistID As String) As String
        Return WP.Artistname_von_ID(ArtistID)
    End Function
    Public Function Artistname_Durch_ID_Ersetzen(ByVal Artistname As String) As String
        Return WP.Artistname_Durch_ID_Ersetzen(Artistname)
    End Function
    Public Function SortierIndex_fuer_Artist(ByVal Artist As String) As String
        Return WP.SortierIndex_fuer_Artist(Artist)
    End Function
    Public Sub Save_CU_Settings(Optional Filename As String = "", Optional SaveImed As Boolean = False)
        WP.Save_CU_Settings(Filename, SaveImed)
    End Sub
    Public Sub Release_iTunesLib()
        WP.Release_iTunesLib()
    End Sub
    Public Sub iPod_Temp_Bereinigung()
        WP.iPod_Temp_Bereinigung()
    End Sub
    Public Sub Exec_Pending_Tag_Operations()
        WP.Exec_Pending_Tag_Operations()
    End Sub

    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean

    ''' <summary>
    ''' Releases a cursor made from GetHicon (the areas' Dispose): the cursor, then its icon.
    ''' </summary>
    Public Sub ReleaseCursor(ByRef c As Cursor)
        If c Is Nothing Then Return
        Dim h As IntPtr = c.Handle
        c.Dispose()
        ' No user32 off Windows, so no icon to destroy.
        Try : DestroyIcon(h) : Catch ex As Exception : End Try
        c = Nothing
    End Sub

    ''' <summary>
    ''' Gives a SuperTooltip the regular screen font of this size (the areas' CreateSuperTooltipp).
    ''' A font that already fits is kept, so repeated tooltips don't pile up font handles.
    ''' </summary>
    Public Sub SetTooltipFont(ByVal Tooltip As DevComponents.DotNetBar.SuperTooltip, ByVal Size As Single)
        With Tooltip
            If .DefaultFont Is Nothing OrElse .DefaultFont.Size <> Size OrElse .DefaultFont.Style <> FontStyle.Regular OrElse .DefaultFont.OriginalFontName <> SysScreenFontName Then .DefaultFont = New Font(SysScreenFontName, Size, FontStyle.Regular)
        End With
    End Sub
#End Region

End Module
