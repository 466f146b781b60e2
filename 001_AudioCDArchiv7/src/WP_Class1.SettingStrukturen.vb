' Collects usage statistics into one pipe-delimited string, hands it to
' mod_GBService.GBService.NtzStaAca7, and records in CUsettings.Nutz.SessionAW when to try again.
' Deletes empty or near-empty files and leftover lock files from the Cover and Disknote folders
' under GlobalSettings.Ordner_Datenbank. Declares the value-type settings structures that
' CUsetting and GlobalSetting nest into one settings tree, plus several enums. Because these are
' structures, copying a nested member gives an independent copy, so changes must be written
' through the full path such as CUsettings.Nutz.SessionAW. Reference-type fields such as the
' ArrayList members are the exception: their contents stay shared between copies.
Imports System.Net.Mail
Imports System.Text
Imports Microsoft.Web.Services3
Imports System.IO
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports vb = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Runtime.Serialization.Formatters.Binary
Imports OpenNETCF.Desktop.Communication
Imports Microsoft.Win32
Imports System.Security


Partial Public Class WP_Class1
    ''' <summary>
    ''' Builds the statistics record field by field, so its meaning depends entirely on position.
    ''' Counting the appends gives 73 fields joined by 72 pipes, with no pipe after the last.
    ''' Inserting, removing or reordering a field shifts every later value for whatever splits the
    ''' string on "|".
    ''' </summary>
    Sub NutzAW()
        Dim zuAW As String = ""
        ' The first two fields are copied unformatted, so a "|" inside either value would split it
        ' into two fields.
        zuAW &= CUsettings.Nutz.CPID & "|"
        zuAW &= CUsettings.Nutz.WinV & "|"
        Try
            ' Writes the resolution of the first screen back into the settings as well as into the
            ' record. For a 1920 by 1080 primary screen the "####0" format yields "1920 x 1080".
            ' If the screen query throws, ScRes keeps its previous value.
            CUsettings.Nutz.ScRes = vb.Format(Screen.AllScreens(0).Bounds.Width, "####0") & " x " & vb.Format(Screen.AllScreens(0).Bounds.Height, "####0")
            zuAW &= CUsettings.Nutz.ScRes & "|"
        Catch ex As Exception
            ' A placeholder keeps the field count unchanged when the resolution can't be read, so
            ' later positions stay aligned.
            zuAW &= "unbekannt|"
        End Try
        ' A single-digit format, unlike the eighteen-place format used for the counters that
        ' follow.
        zuAW &= vb.Format(CUsettings.Nutz.istSW, "0") & "|"
        ' Each area contributes four values in the same order: Anzahl, GesamtOffen, MinOffnen,
        ' MaxOffen. The pattern "#################0" prints the value as a plain whole number with
        ' no grouping, so a Double such as 12.7 goes out as "13". StartOpen and Closed from Ber
        ' are not sent.
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_Archivierte_CDs.Anzahl, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_Archivierte_CDs.GesamtOffen, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_Archivierte_CDs.MinOffnen, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_Archivierte_CDs.MaxOffen, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_Bilbiothek.Anzahl, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_Bilbiothek.GesamtOffen, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_Bilbiothek.MinOffnen, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_Bilbiothek.MaxOffen, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_Jukebox.Anzahl, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_Jukebox.GesamtOffen, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_Jukebox.MinOffnen, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_Jukebox.MaxOffen, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_Geraete.Anzahl, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_Geraete.GesamtOffen, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_Geraete.MinOffnen, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_Geraete.MaxOffen, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_WMP.Anzahl, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_WMP.GesamtOffen, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_WMP.MinOffnen, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_WMP.MaxOffen, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_iTunes.Anzahl, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_iTunes.GesamtOffen, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_iTunes.MinOffnen, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Bereich_iTunes.MaxOffen, "#################0") & "|"
        ' From here every field is a single counter from CUsettings.Nutz, formatted the same way
        ' and in a fixed order.
        zuAW &= vb.Format(CUsettings.Nutz.CDs_archiviert, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.CD_Manuell_Eingegeben, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.CD_Internet_Gesucht, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Gerippt_MP3, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Gerippt_WMA, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Gerippt_M4A, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Gerippt_WAV, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Gerippt_FLAC, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Gerippt_andere, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Coverbild_Gesucht, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Dateien_Umgewandelt, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.ID3Tag_Geaendert, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Sync_iPod, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Sync_iPhone, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Sync_WinMobile, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Sync_MP3Player, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.MusikWiederfinden, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Neuorganisation, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Play_In_CDs, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Play_In_Bibliothek, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Play_In_Jukebox, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Play_In_Geraete, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Play_In_iTunes, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Play_In_WMP, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.OpenEQ, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Lyrics_Gesucht, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.iPhone_iPod_Import, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.MP3Player_Import, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Dateien_Exportiert, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.MP3CD_Erstellt, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.AudioCD_Erstellt, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Hoerprobe_Gesucht, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Partymodus, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.KlingeltonErstellt_iPhone, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.KlingeltonErstellt_Windows, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.HilfeGeoeffnet, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.PDFGeoeffnet, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.VideoGeoeffnet, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Nicht_Gesendete_Fehler, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Gesendete_Fehler, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.MP3CDImport, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Musik_von_Computer_gesucht, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Titelvorschlagsuche, "#################0") & "|"
        zuAW &= vb.Format(CUsettings.Nutz.Drucken, "#################0") & "|"
        ' The last field has no trailing pipe, so a split on "|" yields no empty final element.
        zuAW &= vb.Format(CUsettings.Nutz.BackupErstellt, "#################0")

        ' SessionAW holds the next-send time as an OLE Automation date, a Double counted in days.
        ' On success it is set three hours ahead (+0.125 day). On any exception it is set only ten
        ' minutes ahead (about +0.00694 day), so a failed send is due again much sooner.
        Try
            mod_GBService.GBService.NtzStaAca7(zuAW)
            CUsettings.Nutz.SessionAW = Now.AddHours(3).ToOADate
        Catch ex As Exception
            CUsettings.Nutz.SessionAW = Now.AddMinutes(10).ToOADate
        End Try

    End Sub

    ''' <summary>
    ''' Cleans the database folder in four passes. The first two remove files smaller than 2 bytes
    ''' (0 or 1 byte) from Cover and Disknote, including subfolders. The last two remove files
    ''' matching lock-file name patterns, whatever their size. Every step swallows its own
    ''' exceptions, so a missing folder or a locked file skips only that item and never stops the
    ''' method.
    ''' </summary>
    Sub Bereinigen()

        ' Stays Nothing if GetFiles throws, for example when the folder doesn't exist; the Nothing
        ' check below then skips the whole pass.
        Dim myFiles() As String = Nothing  ' Create a reference
        Try
            ' The path is built by plain concatenation, so Ordner_Datenbank must already end with
            ' a directory separator for this to point into the Cover subfolder.
            myFiles = Directory.GetFiles(GlobalSettings.Ordner_Datenbank & "Cover", "*.*", System.IO.SearchOption.AllDirectories)
        Catch ex As Exception
        End Try
        If Not myFiles Is Nothing Then
            If myFiles.Length > 0 Then
                ' Each file has its own Try block, so one file that can't be inspected or deleted
                ' doesn't end the loop.
                For i As Integer = 0 To UBound(myFiles)
                    Try
                        Dim fi As System.IO.FileInfo
                        fi = New IO.FileInfo(myFiles(i))
                        ' A length below 2 means the file is empty or holds one byte, which no
                        ' usable image or note file can be.
                        If fi.Length < 2 Then
                            Try
                                ' Resets the attributes to Normal first. File.Delete fails on
                                ' read-only files, so without this those files would stay.
                                SetAttr(myFiles(i), vb.FileAttribute.Normal)
                            Catch ex As Exception
                            End Try
                            Try
                                ' If deletion still fails, the error is ignored and the file
                                ' remains until the next call.
                                File.Delete(myFiles(i))
                            Catch ex As Exception
                            End Try
                        End If
                    Catch ex As Exception
                    End Try
                Next
            End If
        End If
        Dim diskLabels() As String = Nothing  ' Create a reference
        Try
            ' Same pass as for Cover, applied to the Disknote folder and its subfolders.
            diskLabels = Directory.GetFiles(GlobalSettings.Ordner_Datenbank & "Disknote", "*.*", System.IO.SearchOption.AllDirectories)
        Catch ex As Exception
        End Try
        If Not diskLabels Is Nothing Then
            If diskLabels.Length > 0 Then
                For i As Integer = 0 To UBound(diskLabels)
                    Try
                        Dim fi As System.IO.FileInfo
                        fi = New IO.FileInfo(diskLabels(i))
                        If fi.Length < 2 Then
                            Try
                                SetAttr(diskLabels(i), vb.FileAttribute.Normal)
                            Catch ex As Exception
                            End Try
                            Try
                                File.Delete(diskLabels(i))
                            Catch ex As Exception
                            End Try
                        End If
                    Catch ex As Exception
                    End Try
                Next
            End If
        End If

        ' The lock-file passes check no size, so every match is removed even if it holds data.
        Dim LockFiles() As String = Nothing  ' Create a reference
        Try
            ' Matches names beginning with "~$-" that contain ".docx~" in the Disknote tree.
            LockFiles = Directory.GetFiles(GlobalSettings.Ordner_Datenbank & "Disknote", "~$-*.docx~*", System.IO.SearchOption.AllDirectories)
        Catch ex As Exception
        End Try
        If Not LockFiles Is Nothing Then
            If LockFiles.Length > 0 Then
                For i As Integer = 0 To UBound(LockFiles)
                    Try
                        SetAttr(LockFiles(i), vb.FileAttribute.Normal)
                    Catch ex As Exception
                    End Try
                    Try
                        File.Delete(LockFiles(i))
                    Catch ex As Exception
                    End Try
                Next
            End If
        End If
        ' Same removal for Cover, where the leftovers are names containing ".jpg~".
        Dim LockFilesCovers() As String = Nothing  ' Create a reference
        Try
            LockFilesCovers = Directory.GetFiles(GlobalSettings.Ordner_Datenbank & "Cover", "*.jpg~*", System.IO.SearchOption.AllDirectories)
        Catch ex As Exception
        End Try
        If Not LockFilesCovers Is Nothing Then
            If LockFilesCovers.Length > 0 Then
                For i As Integer = 0 To UBound(LockFilesCovers)
                    Try
                        SetAttr(LockFilesCovers(i), vb.FileAttribute.Normal)
                    Catch ex As Exception
                    End Try
                    Try
                        File.Delete(LockFilesCovers(i))
                    Catch ex As Exception
                    End Try
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stores the automatic-login switch and the default name and password as plain strings.
    ''' </summary>
    Public Structure ALogn
        Public UseAutoLogin As Boolean
        Public DefaultLoginName As String
        Public DefaultLoginPwd As String
    End Structure

    ''' <summary>
    ''' Title and file name together with a flag that marks the entry as a note.
    ''' </summary>
    Public Structure AlternEdit
        Public istNotiz As Boolean
        Public Titel As String
        Public Filename As String
    End Structure

    ''' <summary>
    ''' View and player state for one area: column set and sort, splitter widths, expanded tree
    ''' nodes and default folders. Gra and MBib repeat many of the same fields, each area keeping
    ''' its own copy.
    ''' </summary>
    Public Structure ApliTun
        Public LastPlaylist As String
        Public PlayerVolume As Single
        Public PlayerInited As Boolean
        Public LyricSpeedEdit As Boolean
        Public SpaltenSet As String
        Public SortCol As String
        Public SortDESC As Boolean
        Public SortErweitert As String
        Public TaggerWidth As Integer
        Public TreeWidth As Integer
        ''' <summary>
        ''' ArrayList is a reference type, so copying this structure shares the same list; a Nothing
        ''' value stays Nothing until a list is assigned.
        ''' </summary>
        Public TreeExpandedNodes As ArrayList
        Public CoverSaveAsFolder As String
        Public HideSmartLists As Boolean
        Public BackupFolder As String
        Public NichtAutoAlternativeDatei As Boolean
        ''' <summary>
        ''' A Double timestamp kept for the library database, stored as a number like SessionAW.
        ''' </summary>
        Public iTunesLibDBdate As Double
    End Structure

    ''' <summary>
    ''' Window bounds and maximized flag for the archiving area, switches for its automatic lookups,
    ''' and its encoder settings.
    ''' </summary>
    Public Structure Arch
        Public Counter As Double
        Public Bounds As Rectangle
        Public FrmMax As Boolean
        Public FolderAddImage As String
        Public NichtFreeDBauto As Boolean
        Public NichtCoverbildAuto As Boolean
        Public NichtLyricsAuto As Boolean
        Public NichtCDTEXTauto As Boolean
        Public NichtLocalDB As Boolean
        ''' <summary>
        ''' Arch and BenDefExpo each embed their own Enco value, so the two sets of encoder settings
        ''' change independently.
        ''' </summary>
        Public Encoder As WP_Class1.Enco
        Public PlayRipped As Boolean
        Public StandardRippLaenge As Integer
        Public SpaltenReihenfolge As String
        Public NichtAuswerfen As Boolean
        Public Automatisch_Nummerieren As Boolean
        Public Bezeichnungstyp As Integer
        Public NichtEigenerOrdnerFuerMusikdateien As Boolean
        Public DisableMoreInfo As Boolean
    End Structure

    ''' <summary>
    ''' AutoCompleteStringCollection is a reference type, so every copy of this structure refers to
    ''' the same collection.
    ''' </summary>
    Public Structure AutoCompletes
        Public Emailadressen As AutoCompleteStringCollection
    End Structure

    ''' <summary>
    ''' Values are given explicitly and leave gaps (0, 27–29, 61), so they are fixed codes rather
    ''' than positions; adding a member doesn't shift the others.
    ''' </summary>
    Public Enum BenAkt As Integer
        Irgendwas = 0
        EigenesKennwortAendern = 27
        Login = 28
        EmailSenden = 29
        LogOut = 61
    End Enum

    ''' <summary>
    ''' Encoder, naming patterns and last folder for a user-defined export, kept apart from the
    ''' archiving encoder.
    ''' </summary>
    Public Structure BenDefExpo
        Public Encoder As WP_Class1.Enco
        Public MusikOrdnername As String
        Public MusikDateiname As String
        Public DontCreateFolder As Boolean
        Public LastFolder As String
    End Structure

    ''' <summary>
    ''' Usage of one area. NutzAW sends Anzahl, GesamtOffen, MinOffnen and MaxOffen for six areas;
    ''' StartOpen and Closed are not part of the record.
    ''' </summary>
    Public Structure Ber
        Public Anzahl As Integer
        Public StartOpen As Double
        Public Closed As Double
        ''' <summary>
        ''' Doubles like these go out through the integer format in NutzAW, so fractional parts are
        ''' rounded away in the record.
        ''' </summary>
        Public GesamtOffen As Double
        Public MinOffnen As Double
        Public MaxOffen As Double
    End Structure

    ''' <summary>
    ''' Search options stored as negated flags, so the default False of each field leaves that
    ''' option on.
    ''' </summary>
    Public Structure BibSuch
        Public NichtGanzensWort As Boolean
        Public NichtZusammen As Boolean
        Public NichtAlbum As Boolean
        Public NichtArtist As Boolean
        Public NichtTitle As Boolean
    End Structure

    ''' <summary>
    ''' Position and options of the burning wizard, including the disc label text.
    ''' </summary>
    Public Structure BrnWz
        Public Position As Point
        Public CreateAudioCD As Boolean
        Public UseNonMP3 As Boolean
        Public DiskLabel As String
        Public CloseDisk As Boolean
        Public AlwaysEraseRWDisk As Boolean
    End Structure

    ''' <summary>
    ''' Bounds and maximized state of the browser window.
    ''' </summary>
    Public Structure Brws
        Public Bounds As Rectangle
        Public Maximized As Boolean
    End Structure

    ''' <summary>
    ''' Window bounds and search options for the CD-from-internet dialog.
    ''' </summary>
    Public Structure CDAmaz
        Public Bounds As Rectangle
        Public Volltextsuche As Boolean
        Public UebernehmenWeitersuchen As Boolean
    End Structure

    Public Structure CDAns
        Public Classical As Boolean
        Public CoverSize As Integer
        Public KeineWertung As Boolean
        Public CDNummer As Integer
        Public NichtGruppieren As Boolean
    End Structure

    ''' <summary>
    ''' Bounds and one option for the manual CD entry dialog.
    ''' </summary>
    Public Structure CDHand
        Public Bounds As Rectangle
        Public UebernehmenWeitersuchen As Boolean
    End Structure

    ''' <summary>
    ''' Root of the per-user settings; most areas are nested structures. The counters that NutzAW
    ''' sends live in Nutz.
    ''' </summary>
    Public Structure CUsetting
        Public KeepAreaOpen As Boolean
        Public PerformanceIndex As WP_Class1.Prfc
        ''' <summary>
        ''' Assigning CUsettings.Nutz to a local makes a copy, so changes to that local never reach
        ''' the stored settings.
        ''' </summary>
        Public Nutz As WP_Class1.NtzSta
        Public RAMusage As WP_Class1.RMusge
        Public Language As String
        Public LastTipp As Integer
        Public ToolTipps As WP_Class1.TTps
        Public ClassicSearch As Boolean
        Public BeendenBestaetigen As Boolean
        Public Init As Boolean
        Public ColorSchema As DevComponents.DotNetBar.Rendering.eOffice2007ColorScheme
        Public ColorLayer As Color
        ''' <summary>
        ''' The four bytes hold alpha, red, green and blue separately from ColorLayer;
        ''' Color.FromArgb can rebuild a Color value from them.
        ''' </summary>
        Public ColorL_A As Byte
        Public ColorL_R As Byte
        Public ColorL_G As Byte
        Public ColorL_B As Byte
        Public UseColorLayer As Boolean
        Public HideDBAccessInfo As Boolean
        Public HideCPULoad As Boolean
        Public FMain As WP_Class1.fMa
        Public DruckVorschau As WP_Class1.PrPrev
        Public NotizEditor As WP_Class1.NotzEdit
        Public AusblendenMinimiert As Boolean
        Public DruckenFontName As String
        Public DruckenFontSize As Integer
        Public DruckenMarginLeft As Integer
        Public DruckenMarginRight As Integer
        Public DruckenMarginTop As Integer
        Public DruckenMarginBottom As Integer
        Public Archivieren As WP_Class1.Arch
        Public MP3CDarchivieren As WP_Class1.M3A
        Public MusikOrdnername As String
        Public MusikDateiname As String
        Public StandardMusikpfad As String
        Public BigTextEditBounds As Rectangle
        Public Equalizer As WP_Class1.sEQs
        Public CDs As WP_Class1.mCD
        Public LyricsNieScrollen As Boolean
        Public CDZugriffExclusive As Boolean
        Public Bibliothek As WP_Class1.MBib
        Public iTunes As WP_Class1.ApliTun
        Public Geraete As WP_Class1.Gra
        Public WindowsMediaPlayer As WP_Class1.WinMP
        Public mRev As Integer
        Public PlayerImport As WP_Class1.PlyImp
        Public NeuOrganisation As WP_Class1.NOrg
        Public iTunes_iPod_sync As WP_Class1.iTiPS
        Public BrennWizard As WP_Class1.BrnWz
        Public Use00asTrack As Boolean
        Public noListBackground As Boolean
        Public VisualStyle As Integer
        Public NoCompleteSound As Boolean
        Public deaktivieren_iTunes As Boolean
        Public deaktivieren_WMP As Boolean
        Public SortIndex_NICHT_Kennzeichnen As Boolean
        Public SortIndex_nurErsterBuchstabe As Boolean
        Public SortIndex_Gelb As Boolean
        Public BenutzerDefiniertExport As WP_Class1.BenDefExpo
        Public deaktivieren_Sortierindex As Boolean
        Public CDausInet As WP_Class1.CDAmaz
        Public CDvonHand As WP_Class1.CDHand
        Public Backup As WP_Class1.DBBck
        Public Jukebox As WP_Class1.MJB
        Public SkipWelcome As Boolean
        Public RecentExportListFolder As String
        Public TXPrintPreview As WP_Class1.TXPrev
        Public Browser As WP_Class1.Brws
        Public FadeInTimeLength As Integer
        Public FadeOutTimeLength As Integer
        Public useGridOfficeStyle As Boolean
        Public ID3v2_Unicode As Boolean
        Public Ringtone_iPhone_Savefolder As String
        Public Ringtone_WinMobile_Savefolder As String
        Public DisableREARspeaker As Boolean
        ''' <summary>
        ''' Type from the AudioDjStudio library, stored directly in the settings.
        ''' </summary>
        Public Speaker_2nd As AudioDjStudio.enumSpeakers
        Public Registrierung As WP_Class1.Regs
        Public Started_Build_679 As Boolean
        Public Started_Build_683 As Boolean
        Public Started_Build_695 As Boolean
        Public Started_Build_727 As Boolean
    End Structure

    ''' <summary>
    ''' Backup options: whether to include the cache, and the last folder used.
    ''' </summary>
    Public Structure DBBck
        Public CacheSichern As Boolean
        Public LastFolder As String
    End Structure

    ''' <summary>
    ''' Eight fixed cache file slots rather than a collection, so the count is set by the structure
    ''' itself.
    ''' </summary>
    Public Structure DBSetting
        Public CacheFile1 As String
        Public CacheFile2 As String
        Public CacheFile3 As String
        Public CacheFile4 As String
        Public CacheFile5 As String
        Public CacheFile6 As String
        Public CacheFile7 As String
        Public CacheFile8 As String
        ''' <summary>
        ''' A Double, like the other stored times in these settings.
        ''' </summary>
        Public LastOptimize As Double
    End Structure

    ''' <summary>
    ''' Source, destination and a follow-up step with its arguments for one download job.
    ''' </summary>
    Public Structure DwnTD
        Public SourceFile As String
        Public DestinationFile As String
        Public ToDoAfter As String
        Public TDAarguments As String
    End Structure

    ''' <summary>
    ''' Sender, recipient, subject and attachment count of one mail.
    ''' </summary>
    Public Structure EmlInfo
        Public MailFrom As String
        Public MailTo As String
        Public Subject As String
        Public AttachmentCount As Integer
    End Structure

    ''' <summary>
    ''' Quality or bit depth per output format. LastFormatIndex holds a number for the format chosen
    ''' last.
    ''' </summary>
    Public Structure Enco
        Public Inited As Boolean
        Public LastFormatIndex As Integer
        Public MP3_Bitrate As Integer
        Public WMA_Qualitaet As Integer
        Public WAV_Bits As Integer
        Public FLAC_Bits As Integer
        Public OGG_Qualitaet As Integer
        Public AAC_Qualitaet As Integer
        Public MP4_Qualitaet As Integer
        Public VOC_Bits As Integer
        Public W64_Bits As Integer
        Public AIFF_Bits As Integer
        Public AU_Bits As Integer
        Public CAF_Bits As Integer
        Public PAF_Bits As Integer
        Public PVF_Bits As Integer
        Public Sample48Hz As Boolean
    End Structure

    ''' <summary>
    ''' Machine-wide settings, kept apart from the per-user CUsetting.
    ''' </summary>
    Public Structure GlobalSetting
        Public UseLogin As Boolean
        Public DisableAutoupdateSearch As Boolean
        ''' <summary>
        ''' Used as a raw prefix, as in Bereinigen ("Cover" and "Disknote" are appended directly),
        ''' so it has to end with a separator.
        ''' </summary>
        Public Ordner_Datenbank As String
        Public WriteSessionErrorLog As Boolean
        Public AutoLogin As WP_Class1.ALogn
        Public ColorSchema As DevComponents.DotNetBar.Rendering.eOffice2007ColorScheme
        Public ProzessPrioritaet As Integer
        Public CPUCores As Integer
    End Structure

    ''' <summary>
    ''' Settings for the devices area. It repeats the library's view fields but has its own import
    ''' switches and device options.
    ''' </summary>
    Public Structure Gra
        Public iPodiPhoneImport_SofortnachiTunes As Boolean
        Public TreeWidth As Integer
        Public TaggerWidth As Integer
        Public Suche As WP_Class1.BibSuch
        Public PlayerVolume As Single
        Public PlayerInited As Boolean
        Public LyricSpeedEdit As Boolean
        Public SpaltenSet As String
        Public SortCol As String
        Public SortDESC As Boolean
        Public SortErweitert As String
        Public TreeExpandedNodes As ArrayList
        Public CoverSaveAsFolder As String
        Public OrdnerMusikSuche As String
        Public Einlesen_NichtOrdner As Boolean
        Public Einlesen_NichtiTunes As Boolean
        Public Einlesen_NichtWMP As Boolean
        Public Einlesen_NichtKopieren As Boolean
        Public Einlesen_Kuerzer5Seks As Boolean
        Public SofortFileExist As Boolean
        Public disableAppleDevices As Boolean
        Public disableWindowsMobileDevices As Boolean
        ''' <summary>
        ''' The conflict-handling choice for device sync uses a type from WP_Module1.
        ''' </summary>
        Public SyncKonfiktBehandlung As WP_Module1.GeraeteSync
    End Structure

    ''' <summary>
    ''' Explicitly numbered from 0 (Keine) to 13 in steps of one.
    ''' </summary>
    Public Enum InFrm As Integer
        Keine = 0
        Heute = 1
        FaelligeWartungsarbeiten = 2
        InAuftragGegebeneWartungen = 3
        MaschinenDatenbank = 4
        Planung = 5
        Archiv = 6
        Lebenslauf = 7
        ErsatzteileUndMaterial = 8
        Druckreport = 9
        Kontakte = 10
        AufgabenUndTermine = 11
        Notizen = 12
        Postausgang = 13
    End Enum

    ''' <summary>
    ''' Explicit codes 1 to 4, fixed by their assigned values.
    ''' </summary>
    Public Enum LogActionID As Integer
        Abteilung_Neu = 1
        Abteilung_Umbenannt = 2
        Abteilung_Geloescht = 3
        Abteilung_Verschoben = 4
    End Enum

    ''' <summary>
    ''' Window bounds and maximized state, plus a copy flag, for MP3-CD archiving.
    ''' </summary>
    Public Structure M3A
        Public Bounds As Rectangle
        Public FrmMax As Boolean
        Public MusikKopieren As Boolean
    End Structure

    ''' <summary>
    ''' Library view and import settings. Its import flags are partly positive (Einlesen_iTunes,
    ''' Einlesen_WMP), while the matching fields in Gra are negated.
    ''' </summary>
    Public Structure MBib
        Public LastKate As String
        Public PlayerVolume As Single
        Public PlayerInited As Boolean
        Public LyricSpeedEdit As Boolean
        Public SpaltenSet As String
        Public SortCol As String
        Public SortDESC As Boolean
        Public SortErweitert As String
        Public TaggerWidth As Integer
        Public TreeWidth As Integer
        ''' <summary>
        ''' Shared by reference between copies of MBib, the same as the TreeExpandedNodes list in
        ''' ApliTun.
        ''' </summary>
        Public TreeExpandedNodes As ArrayList
        Public CoverSaveAsFolder As String
        Public OrdnerMusikSuche As String
        Public Einlesen_NichtOrdner As Boolean
        Public Einlesen_iTunes As Boolean
        Public Einlesen_WMP As Boolean
        Public Einlesen_NichtKopieren As Boolean
        Public Einlesen_Kuerzer5Seks As Boolean
        Public Einlesen_NichtFullCompare As Boolean
        Public Einlesen_KeineDoppelte As Boolean
        Public SofortFileExist As Boolean
        Public Suche As WP_Class1.BibSuch
        Public FarbName1 As String
        Public FarbName2 As String
        Public FarbName3 As String
        Public FarbName4 As String
        Public FarbName5 As String
        Public FarbName6 As String
        Public SaveAsFolder As String
    End Structure
End Class
