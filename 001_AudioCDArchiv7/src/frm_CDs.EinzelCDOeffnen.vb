' Opens the CD selected in Lvw_CDs in the form's detail views. It stops playback when player 0 is
' active, then gets the disc record from the in-memory cache (CDDataIDs and CDData, matched by
' CDID) or else from the CDS and Tracks tables. It then fills the title grids, info fields, note
' editor, loan panels and cover controls. A record loaded from the database is joined into one
' delimited string and appended to the cache, so the next open of that disc takes the cache path.
' isCDLaden stays raised while loading, Zuvor_geoeffnete_CDID stops the same disc from being
' reopened, and both phases are timed in CUsettings.PerformanceIndex.
Imports System.Text
Imports System.IO
Imports AudioCDArchiv7.WP_Module1
Imports AudioCDArchiv7.Language
Imports System.Drawing
Imports DevComponents.DotNetBar
Imports System.Drawing.Imaging
Imports AudioCDArchiv7.Frm_PerformanceIndex
Imports AudioCDArchiv7.GB_Helper
Imports AudioCDArchiv7.frm_CDs
Imports System.Threading
Imports AudioCDArchiv7.GB_Classes
Imports C1.Win.C1Report
Imports AudioCDArchiv7.My.Resources
Imports C1.Win.C1FlexGrid
Imports TXTextControl
#Region " API Bereich "

#End Region
Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form
#Region "Menüführung und Export"

    ''' <summary>
    ''' Loads the single selected disc and pushes all of its data into the form. The record is first
    ''' gathered into local variables from one of two sources. The cache string has 52 fields split
    ''' on "◊", and its last field holds tracks split on "▫", each track having 13 fields split on
    ''' "¦". The database rows are rebuilt into exactly that layout. The UI part then reads both
    ''' sources the same way, through ListTitel.
    ''' </summary>
    Private Sub EinzelCD_Oeffnen()
        ' Leaves silently unless exactly one disc is selected, loading has finished, no category
        ' load is running, the cache list exists and the selection differs from the disc already
        ' shown.
        If Lvw_CDs.SelectedItems.Count <> 1 Then Exit Sub
        If LoadComplete = False Then Exit Sub
        If isKateLaden Then Exit Sub
        If CDDataIDs Is Nothing Then Exit Sub
        If Lvw_CDs.SelectedItems(0).Name = Zuvor_geoeffnete_CDID Then Exit Sub
        ' Raised here and lowered at the very end, and also on the database-open failure path, so
        ' other handlers can tell that a disc is being loaded.
        isCDLaden = True
        lbl_Info1_PlayTitle.Text = ""
        Me.Cursor = Cursors.WaitCursor
        With AudioDjStudio1
            ' A status of 0 on player 0 skips the stop sequence. Otherwise both players 0 and 1
            ' are stopped, the thread waits FadeOutTimeLength, and then both are closed. Each call
            ' has its own Try, so a failure on one player does not skip the steps for the other.
            If .GetPlayerStatus(0) = 0 Then
            Else
                Try
                    .StopSound(0)
                Catch ex As Exception

                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception

                End Try
                ' Blocks the calling thread between stopping and closing the sounds, for the
                ' configured fade-out length.
                Thread.Sleep(CUsettings.FadeOutTimeLength)
                Try
                    .CloseSound(0)
                Catch ex As Exception

                End Try
                Try
                    .CloseSound(1)
                Catch ex As Exception

                End Try
            End If
        End With
        If CUsettings.PerformanceIndex.DisablePerformanceCounter = False Then
            CUsettings.PerformanceIndex.Begin_EinzelCDoeffnen = WP.TimeDouble
        End If

        ' Replaces each shared cache list with a synchronized ArrayList wrapper unless it already
        ' is one. The IsSynchronized check stops a wrapper being wrapped again. The same guarded
        ' block appears twice more below, and once a list is wrapped those repeats change nothing.
        If ListInfoIDs.IsSynchronized = False Then ListInfoIDs = ArrayList.Synchronized(ListInfoIDs)
        If ListInfo.IsSynchronized = False Then ListInfo = ArrayList.Synchronized(ListInfo)
        If ListInfoImages.IsSynchronized = False Then ListInfoImages = ArrayList.Synchronized(ListInfoImages)
        If CDDataIDs.IsSynchronized = False Then CDDataIDs = ArrayList.Synchronized(CDDataIDs)
        If CDData.IsSynchronized = False Then CDData = ArrayList.Synchronized(CDData)
        If CacheImgIDs.IsSynchronized = False Then CacheImgIDs = ArrayList.Synchronized(CacheImgIDs)
        If CacheImg150.IsSynchronized = False Then CacheImg150 = ArrayList.Synchronized(CacheImg150)
        If CacheImg300.IsSynchronized = False Then CacheImg300 = ArrayList.Synchronized(CacheImg300)

        ' Resets the player controls for the new disc. The hidden pause button is placed over the
        ' play button, every transport button and the position slider are disabled, and the button
        ' tags and lyric box are cleared.
        btn_Info1_Pause.Location = btn_Info1_Play.Location
        btn_Info1_Pause.Visible = False
        btn_Info1_Pause.Enabled = False
        btn_Info1_Play.Visible = True
        btn_Info1_Play.Enabled = False
        btn_Info1_Stopp.Enabled = False
        btn_Info1_Prev.Enabled = False
        btn_Info1_Next.Enabled = False
        btn_Info1_Next.Tag = ""
        btn_Info1_Prev.Tag = ""
        btn_Info1_Play.Tag = ""
        txt_Info1_Lyric.Text = ""
        txt_Info1_Lyric.Tag = ""
        lbl_Info1_Kategorie.Text = ""
        Slider_Pos.Enabled = False
        btn_Info1_JetztScrollStarten.Enabled = False

        ' The selection is read again inside a Try. An empty ID ends the method before any data is
        ' loaded.
        Dim CDID As String = ""
        Try
            CDID = Lvw_CDs.SelectedItems(0).Name
        Catch ex As Exception
        End Try
        If CDID = "" Then Exit Sub
        Dim ListTitel As New ArrayList
        ' Album and info pictures come from getCacheImg at medium size, and the big cover at large
        ' size.
        img_Allg_Album.Image = getCacheImg(CDID, CacheImageSize.Medium)
        ' The jukebox button only gets the rich tooltip with the cover picture when a medium cover
        ' file for this CDID exists in the database folder.
        If File.Exists(GlobalSettings.Ordner_Datenbank & "Cover\Medium\" & CDID & ".jpg") = True Then
            CreateSuperTooltipp(btn_PlayInJukebox, LangTxt(847), LangTxt(864), getCacheImg(CDID, CacheImageSize.Medium))
        End If
        img_Info1_MedImage.Image = getCacheImg(CDID, CacheImageSize.Medium)
        img_Cover_BigCover.Image = getCacheImg(CDID, CacheImageSize.Large)

        ' The connection and command are created on both paths but are only opened and used on the
        ' database path.
        Dim cCon As New OleDb.OleDbConnection(oConnConStr)
        Dim cOleDbCommand As New OleDb.OleDbCommand
        cOleDbCommand.Connection = cCon

        Dim cOleDbDataReader As OleDb.OleDbDataReader = Nothing
        ' Every field starts at an empty or zero default. When a cache field or database column
        ' cannot be read, the default is what reaches the UI.
        Dim DLabel As String = ""
        Dim DArtist As String = ""
        Dim DAlbum As String = ""
        Dim DGenre As String = ""
        Dim CDDBID As String = ""
        Dim DNo1 As String = ""
        Dim DNo2 As Double = 0.0F
        Dim DNote As String = ""
        Dim ACA_EAN As String = ""
        Dim ASIN As String = ""
        Dim MaxiCD As Boolean = False
        Dim Vonhand As Boolean = False
        Dim KateID As String = ""
        Dim ACA_KateName As String = ""
        Dim Sampler As Boolean = False
        Dim IsMP3 As Boolean = False
        Dim KaufDatum As String = ""
        Dim Publisher As String = ""
        Dim ReleaseDatum As String = ""
        Dim JahrErschienen As Integer = 0
        Dim TitelScanCount As Double = 0.0F
        Dim VerliehenAn As String = ""
        Dim VerliehenDatum As Double = 0.0F
        Dim VerleihNotiz As String = ""
        Dim ErwRueckgabe As Double = 0.0F
        Dim Verliehen As Boolean = False
        Dim Ausgeliehen As Boolean = False
        Dim AusgeliehenVon As String = ""
        Dim AusgeliehenDatum As Double = 0.0F
        Dim AusLeihNotiz As String = ""
        Dim AusleihRueckgabe As Double = 0.0F
        Dim BezugsQuelle As String = ""
        Dim Kaufpreis As Double = 0.0F
        Dim AufbewOrt As String = ""
        Dim Wertung As Integer = 0.0F
        Dim LargeImgUrl As String = ""
        Dim MediumImgUrl As String = ""
        Dim SmallImgUrl As String = ""
        Dim ArchivedDatum As Double = 0.0F
        Dim Wunschliste As Boolean = False
        Dim imBesitz As Boolean = False
        Dim Selected As Boolean = False
        Dim Studio As String = ""
        Dim Komponist As String = ""
        Dim Dirigent As String = ""
        Dim Orchester As String = ""
        Dim Choere As String = ""
        Dim Solisten As String = ""
        Dim Anzahl_Tracks As Double = 0.0F
        Dim Album_Dauer As Double = 0.0F
        Dim CDPhoto As Boolean = False
        ' CDDataIDs and CDData are parallel lists, so the position of the ID in the first list
        ' selects the record string in the second. IndexOf returns -1 when the ID is missing,
        ' which sends control to the database branch.
        Dim ArrayIndex As Integer = CDDataIDs.IndexOf(CDID)
        If ArrayIndex >= 0 And ArrayIndex < CDDataIDs.Count Then
            'Aus der Variable laden
            Dim teile() As String = Split(CDData(ArrayIndex), "◊")


            ' A short record, for example one with 40 fields, is stretched to 52 entries so that
            ' indexes up to 51 can be read. The added entries are Nothing, not empty strings.
            If teile.Length < 52 Then ReDim Preserve teile(51)


            DLabel = teile(0)
            DArtist = teile(1)
            KateID = teile(2)
            ' ArrKateID and ArrKateName are parallel lists. If the category ID is not found,
            ' KategorienArrayNeuAufbauen is called once and the lookup is retried. If it still
            ' fails, the label is left empty.
            Dim KateInt As Integer = ArrKateID.IndexOf(teile(2))
            If KateInt = -1 Then
                KategorienArrayNeuAufbauen()
                KateInt = ArrKateID.IndexOf(teile(2))
            End If
            If KateInt > -1 Then
                lbl_Info1_Kategorie.Text = ArrKateName(KateInt)
            Else
                lbl_Info1_Kategorie.Text = ""
            End If


            ACA_KateName = teile(3)

            ' Flags are stored as CInt of a Boolean. True is written as "-1", Val gives -1, and
            ' any non-zero value converts back to True; "0" gives False.
            IsMP3 = Val(teile(4))
            ACA_EAN = teile(5)
            ASIN = teile(6)
            Selected = Val(teile(7))
            Vonhand = Val(teile(8))
            CDDBID = teile(9)
            DAlbum = teile(10)
            DGenre = teile(11)
            Album_Dauer = Val(teile(12))
            DNo1 = teile(13)
            DNo2 = Val(teile(14))
            Anzahl_Tracks = Val(teile(15))
            Sampler = Val(teile(16))
            MaxiCD = Val(teile(17))
            KaufDatum = teile(18)
            Publisher = teile(19)
            ReleaseDatum = teile(20)
            JahrErschienen = Val(teile(21))
            TitelScanCount = Val(teile(22))
            Verliehen = Val(teile(23))
            VerliehenAn = teile(24)
            VerliehenDatum = Val(teile(25))
            VerleihNotiz = teile(26)
            ErwRueckgabe = Val(teile(27))
            Ausgeliehen = Val(teile(28))
            AusgeliehenVon = teile(29)
            AusgeliehenDatum = Val(teile(30))
            AusLeihNotiz = teile(31)
            AusleihRueckgabe = Val(teile(32))
            BezugsQuelle = teile(33)
            Kaufpreis = Val(teile(34))
            AufbewOrt = teile(35)
            Wertung = Val(teile(36))
            LargeImgUrl = teile(37)
            MediumImgUrl = teile(38)
            SmallImgUrl = teile(39)
            ArchivedDatum = Val(teile(40))
            Wunschliste = Val(teile(41))
            imBesitz = Val(teile(42))
            Studio = teile(43)
            Komponist = teile(44)
            Dirigent = teile(45)
            Orchester = teile(46)
            Choere = teile(47)
            Solisten = teile(48)
            CDPhoto = Val(teile(49))
            DNote = teile(50)
            ' Field 51 holds the track records, split on "▫" and copied one per entry into
            ' ListTitel. An empty field still gives one empty entry, because VB's Split returns a
            ' one-element array for a zero-length string.
            Dim DLyric_Tracks() As String = Split(teile(51), "▫")
            For i = 0 To UBound(DLyric_Tracks)
                ListTitel.Add(DLyric_Tracks(i))
            Next
        Else


            'Aus der Datenbank Laden
            Try
                ' Only opening the connection and the first query are guarded here. On failure,
                ' the reader and connection are released, the cursor and isCDLaden are reset, and
                ' the exception is rethrown to the caller.
                cCon.Open()
                cOleDbCommand.CommandText = "SELECT * FROM CDS WHERE CDID=?"
                cOleDbCommand.Parameters.AddWithValue("@CDID", CDID)
                cOleDbDataReader = cOleDbCommand.ExecuteReader()
            Catch ex As Exception
                If cOleDbDataReader IsNot Nothing Then cOleDbDataReader.Close()
                cCon.Close()
                cCon.Dispose()
                Me.Cursor = Cursors.Default
                isCDLaden = False
                Throw
            End Try

            ' The result of Read is not checked. If there is no row for the CDID, every field read
            ' below throws, the exception is caught, and each field keeps its default.
            cOleDbDataReader.Read()
            'Reihenfolge:
            'istMP3Disk, EAN, ASIN, istAusgewaehlt, istVonHand, KateID, CDDBID, DLabel, DArtist,  DAlbum, DGenre, DLabel, DNo1, DNo2, DNote, TrackCount, DSampler,  istMaxi,KaufDatum,  ReleaseDatum, Jahr, Publisher,  Titelscancount, Wunschliste, und lizensiert 
            Try
                ' Each column is read in its own Try. A missing column, a DBNull value (GetString
                ' throws on it) or a failed conversion therefore only loses that one field.
                ' Numeric flags count as True only when the stored value equals 1.
                IsMP3 = (cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("istMP3Disk")) = 1) ' Wichtig: Zuerst Istmp3, da sich die Kategorien darauf beziehen koennen
            Catch ex As Exception
            End Try
            Try
                ' Text columns go through Restore_Sonderzeichen before use, and again the same way
                ' for every other text column and for the track columns below.
                ACA_EAN = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("EAN")))
            Catch ex As Exception
            End Try
            Try
                ASIN = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("ASIN")))
            Catch ex As Exception
            End Try
            Try
                Selected = (cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("istAusgewaehlt")) = 1)
            Catch ex As Exception
            End Try
            Try
                Vonhand = (cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("istVonHand")) = 1)
            Catch ex As Exception
            End Try

            Try
                KateID = cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("KateID"))
            Catch ex As Exception
            End Try
            Try
                CDDBID = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("CDDBID")))
            Catch ex As Exception
            End Try
            Try
                DLabel = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("DLabel")))
            Catch ex As Exception
            End Try
            Try
                DArtist = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("DArtist")))
            Catch ex As Exception
            End Try

            Try
                DAlbum = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("DAlbum")))
            Catch ex As Exception
            End Try
            Try
                DGenre = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("DGenre")))
            Catch ex As Exception
            End Try
            Try
                Album_Dauer = cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("DLength"))
            Catch ex As Exception
            End Try
            Try
                DNo1 = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("DNo1")))
            Catch ex As Exception
            End Try
            Try
                DNo2 = cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("DNo2"))
            Catch ex As Exception
            End Try
            If DNo2 < 0 Then DNo2 = 0
            Try
                DNote = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("DNote")))
            Catch ex As Exception
            End Try
            Try
                Anzahl_Tracks = cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("TrackCount"))
            Catch ex As Exception
            End Try
            ' Negative track counts are clamped to 0. The count is used as the row count of
            ' Grid_FullTitleList, and a negative value there would not be a valid row count.
            If Anzahl_Tracks < 0 Then Anzahl_Tracks = 0
            Try
                Sampler = (cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("DSampler")) = 1)
            Catch ex As Exception
            End Try
            Try
                MaxiCD = (cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("istMaxi")) = 1)
            Catch ex As Exception
            End Try
            Try
                KaufDatum = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("Kaufdatum")))
            Catch ex As Exception
            End Try
            Try
                Publisher = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("Publisher")))
            Catch ex As Exception
            End Try
            Try
                ReleaseDatum = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("ReleaseDatum")))
            Catch ex As Exception
            End Try
            Try
                JahrErschienen = cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("Jahr"))
            Catch ex As Exception
            End Try
            Try
                TitelScanCount = cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("Titelscancount"))
            Catch ex As Exception
            End Try
            Try
                Verliehen = (cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("istVerliehen")) = 1)
            Catch ex As Exception
            End Try
            Try
                VerliehenAn = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("VerliehenAn")))
            Catch ex As Exception
            End Try
            Try
                VerliehenDatum = cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("VerliehenDatum"))
            Catch ex As Exception
            End Try
            Try
                VerleihNotiz = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("VerleihNotiz")))
            Catch ex As Exception
            End Try

            Try
                ErwRueckgabe = cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("ErwRueckgabe"))
            Catch ex As Exception
            End Try
            Try
                Ausgeliehen = (cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("istAusgeliehen")) = 1)
            Catch ex As Exception
            End Try
            Try
                AusgeliehenVon = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("AusgeliehenVon")))
            Catch ex As Exception
            End Try
            Try
                AusgeliehenDatum = cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("AusgeliehenDatum"))
            Catch ex As Exception
            End Try
            Try
                AusLeihNotiz = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("AusleihNotiz")))
            Catch ex As Exception
            End Try
            Try
                AusleihRueckgabe = cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("AusLeihRueckgabe"))
            Catch ex As Exception
            End Try
            Try
                BezugsQuelle = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("BezugsQuelle")))
            Catch ex As Exception
            End Try
            Try
                Kaufpreis = cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("Kaufpreis"))
            Catch ex As Exception
            End Try


            Try
                AufbewOrt = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("AufbewOrt")))
            Catch ex As Exception
            End Try
            Try
                Wertung = cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("Wertung"))
            Catch ex As Exception
            End Try
            Try
                LargeImgUrl = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("LargeImgUrl")))
            Catch ex As Exception
            End Try
            Try
                MediumImgUrl = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("MediumImgUrl")))
            Catch ex As Exception
            End Try
            Try
                SmallImgUrl = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("SmallImgUrl")))
            Catch ex As Exception
            End Try
            Try
                ArchivedDatum = cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("ArchivedDatum"))
            Catch ex As Exception
            End Try
            Try
                Wunschliste = (cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("Wunschliste")) = 1)
            Catch ex As Exception
            End Try
            Try
                imBesitz = (cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("imBesitz")) = 1)
            Catch ex As Exception
            End Try
            Try
                Studio = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("Studio")))

            Catch ex As Exception
            End Try
            Try
                Komponist = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("Komponist")))
            Catch ex As Exception
            End Try
            Try
                Dirigent = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("Dirigent")))
            Catch ex As Exception
            End Try

            Try
                Orchester = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("Orchester")))
            Catch ex As Exception
            End Try
            Try
                Choere = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("Choere")))
            Catch ex As Exception
            End Try
            Try
                Solisten = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("Solisten")))
            Catch ex As Exception
            End Try


            ' The first reader must be closed before the same connection can run the track query.
            cOleDbDataReader.Close()

            Dim TitelLyricDaten As String = ""
            ' The command object is reused, so the CDID parameter added for the first query is
            ' still attached and binds to this "?". Ordering by TrackNo fixes the order of both
            ' ListTitel and the cached track string.
            cOleDbCommand.CommandText = "SELECT * FROM Tracks WHERE CDID=? ORDER BY TrackNo ASC"
            cOleDbDataReader = cOleDbCommand.ExecuteReader()
            While cOleDbDataReader.Read()
                'TrackNo, TArtist, TTitle, TNote, TLength,TMMFile, TMMFileLength, TLFormated, Lyric, Rating, istVorhanden, LyricPos1, LyricsPos2
                Dim Track_TrackNo As Integer = 0
                Dim Track_TArtist As String = ""
                Dim Track_TTitle As String = ""
                Dim Track_TNote As String = ""
                Dim Track_TLength As Double = 0
                Dim Track_TLFormated As String = ""
                Dim Track_TMMFile As String = ""
                Dim Track_TMMFileLength As Double = 0.0F
                Dim Track_TLyric2 As String = ""
                Dim Track_TRating As Integer = 0.0F
                Dim LyricPos1 As Double = 0
                Dim LyricPos2 As Double = 0
                Dim MarkPosID As String = ""
                ' Each track column is also read in its own Try, so a bad column keeps its default
                ' of "" or 0 for that track only.
                Try
                    Track_TrackNo = cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("TrackNo"))
                Catch ex As Exception

                End Try
                Try
                    Track_TArtist = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("TArtist")))
                Catch ex As Exception

                End Try
                Try
                    Track_TTitle = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("TTitle")))
                Catch ex As Exception

                End Try
                Try
                    Track_TNote = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("TNote")))
                Catch ex As Exception

                End Try
                Try
                    Track_TLength = cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("TLength"))
                Catch ex As Exception

                End Try
                Try
                    Track_TLFormated = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("TLFormated")))
                Catch ex As Exception

                End Try
                Try
                    Track_TMMFile = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("TMMFile")))
                Catch ex As Exception

                End Try
                Try
                    Track_TMMFileLength = cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("TMMFileLength"))
                Catch ex As Exception

                End Try
                Try
                    Track_TLyric2 = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("Lyric")))
                Catch ex As Exception

                End Try
                Try
                    Track_TRating = cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("Rating"))
                Catch ex As Exception

                End Try
                Try
                    LyricPos1 = cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("LyTmr1"))
                Catch ex As Exception

                End Try
                Try
                    LyricPos2 = cOleDbDataReader.GetValue(cOleDbDataReader.GetOrdinal("LyTmr2"))
                Catch ex As Exception

                End Try
                Try
                    MarkPosID = Restore_Sonderzeichen(cOleDbDataReader.GetString(cOleDbDataReader.GetOrdinal("FileID")))
                Catch ex As Exception

                End Try
                ' A first lyric position of 0 is replaced by 7000 before it is stored in either
                ' the list or the cache.
                If LyricPos1 = 0 Then LyricPos1 = 7000

                ' Track record layout, split later on "¦": 0 TrackNo, 1 TArtist, 2 TTitle, 3
                ' TNote, 4 TLength, 5 TLFormated, 6 TMMFile, 7 TMMFileLength, 8 Lyric, 9 Rating,
                ' 10 LyTmr1, 11 LyTmr2, 12 FileID. A "0"-terminated format gives at least one
                ' digit, so track 0 is written as "0" and not as an empty string.
                ListTitel.Add(Format(Track_TrackNo, "###########0") & "¦" & Track_TArtist & "¦" & Track_TTitle & "¦" & Track_TNote & "¦" & Format(Track_TLength, "####################0") & "¦" & Track_TLFormated & "¦" & Track_TMMFile & "¦" & Format(Track_TMMFileLength, "####################0") & "¦" & Track_TLyric2 & "¦" & Format(Track_TRating, "##0") & "¦" & Format(LyricPos1, "###########0") & "¦" & Format(LyricPos2, "0") & "¦" & MarkPosID)
                    ' Builds the same track records joined by "▫" for field 51 of the cache
                    ' string. Only the first record is written without a leading separator, so
                    ' splitting on "▫" returns exactly one entry per track.
                    If TitelLyricDaten = "" Then
                        TitelLyricDaten = Format(Track_TrackNo, "###########0") & "¦" & Track_TArtist & "¦" & Track_TTitle & "¦" & Track_TNote & "¦" & Format(Track_TLength, "####################0") & "¦" & Track_TLFormated & "¦" & Track_TMMFile & "¦" & Format(Track_TMMFileLength, "####################0") & "¦" & Track_TLyric2 & "¦" & Format(Track_TRating, "##0") & "¦" & Format(LyricPos1, "###########0") & "¦" & Format(LyricPos2, "0") & "¦" & MarkPosID
                    Else
                        Try
                            TitelLyricDaten = TitelLyricDaten & "▫" & Format(Track_TrackNo, "###########0") & "¦" & Track_TArtist & "¦" & Track_TTitle & "¦" & Track_TNote & "¦" & Format(Track_TLength, "####################0") & "¦" & Track_TLFormated & "¦" & Track_TMMFile & "¦" & Format(Track_TMMFileLength, "####################0") & "¦" & Track_TLyric2 & "¦" & Format(Track_TRating, "##0") & "¦" & Format(LyricPos1, "###########0") & "¦" & Format(LyricPos2, "0") & "¦" & MarkPosID
                        Catch ex As Exception
                        End Try
                    End If
            End While
            ' After the loop the reader is closed. The category name is then resolved from
            ' ArrKateID and ArrKateName, with the same single rebuild-and-retry as on the cache
            ' path.
            cOleDbDataReader.Close()

            Dim KateNamejetzt As Integer = ArrKateID.IndexOf(KateID)
            If KateNamejetzt = -1 Or KateNamejetzt >= ArrKateID.Count Then
                KategorienArrayNeuAufbauen()
                KateNamejetzt = ArrKateID.IndexOf(KateID)
            End If
            If KateNamejetzt > -1 Then
                ACA_KateName = ArrKateName(KateNamejetzt)
            Else
                ACA_KateName = ""
            End If
            ' The connection is closed here, before the cache string is built, because everything
            ' still needed is already held in local variables.
            cCon.Close()
            cCon.Dispose()

            ' Whether a disc counts as having a photo depends only on a large cover file named
            ' after the CDID existing in the Cover\Large folder.
            CDPhoto = File.Exists(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & CDID & ".jpg") ' Hat die Disk Fronscans?

            If ListInfoIDs.IsSynchronized = False Then ListInfoIDs = ArrayList.Synchronized(ListInfoIDs)
            If ListInfo.IsSynchronized = False Then ListInfo = ArrayList.Synchronized(ListInfo)
            If ListInfoImages.IsSynchronized = False Then ListInfoImages = ArrayList.Synchronized(ListInfoImages)
            If CDDataIDs.IsSynchronized = False Then CDDataIDs = ArrayList.Synchronized(CDDataIDs)
            If CDData.IsSynchronized = False Then CDData = ArrayList.Synchronized(CDData)
            If CacheImgIDs.IsSynchronized = False Then CacheImgIDs = ArrayList.Synchronized(CacheImgIDs)
            If CacheImg150.IsSynchronized = False Then CacheImg150 = ArrayList.Synchronized(CacheImg150)
            If CacheImg300.IsSynchronized = False Then CacheImg300 = ArrayList.Synchronized(CacheImg300)
            ' The ID and its record are appended together, one after the other, so the two lists
            ' keep matching indexes. The next open of this disc finds the ID and takes the cache
            ' path.
            CDDataIDs.Add(CDID)

            ' Writes the fields in exactly the order the cache branch reads them (indexes 0 to
            ' 51). Booleans are written as CInt, giving "-1" or "0". The price is written as
            ' "0.00" with any comma replaced by a dot, so 12,5 in a German locale is stored as
            ' "12.50".
            CDData.Add(DLabel & "◊" & DArtist & "◊" & KateID & "◊" & ACA_KateName & "◊" & Format(CInt(IsMP3), "") & "◊" & ACA_EAN & "◊" & ASIN & "◊" & Format(CInt(Selected), "") & "◊" & Format(CInt(Vonhand), "") & "◊" & CDDBID & "◊" & DAlbum & "◊" & DGenre & "◊" & Format(Album_Dauer, "") & "◊" & DNo1 & "◊" & Format(DNo2, "") & "◊" & Format(Anzahl_Tracks, "") & "◊" & Format(CInt(Sampler), "") & "◊" & Format(CInt(MaxiCD), "") & "◊" & KaufDatum & "◊" & Publisher & "◊" & ReleaseDatum & "◊" & Format(JahrErschienen, "") & "◊" & Format(TitelScanCount, "") & "◊" & Format(CInt(Verliehen), "") & "◊" & VerliehenAn & "◊" & Format(VerliehenDatum, "") & "◊" & VerleihNotiz & "◊" & Format(ErwRueckgabe, "") & "◊" & Format(CInt(Ausgeliehen), "") & "◊" & AusgeliehenVon & "◊" & Format(AusgeliehenDatum, "") & "◊" & AusLeihNotiz & "◊" & Format(AusleihRueckgabe, "") & "◊" & BezugsQuelle & "◊" & Replace(Format(Kaufpreis, "###########0.00"), ",", ".") & "◊" & AufbewOrt & "◊" & Format(Wertung, "") & "◊" & LargeImgUrl & "◊" & MediumImgUrl & "◊" & SmallImgUrl & "◊" & Format(ArchivedDatum, "") & "◊" & Format(CInt(Wunschliste), "") & "◊" & Format(CInt(imBesitz), "") & "◊" & Studio & "◊" & Komponist & "◊" & Dirigent & "◊" & Orchester & "◊" & Choere & "◊" & Solisten & "◊" & Format(CInt(CDPhoto), "") & "◊" & DNote & "◊" & TitelLyricDaten)

            If CUsettings.PerformanceIndex.DisablePerformanceCounter = False Then
                CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Duration = WP.TimeDouble - CUsettings.PerformanceIndex.Begin_EinzelCDoeffnen
                ' A minimum of 0 is treated as never set and is raised to 999999, so the first
                ' positive time always becomes the new minimum.
                If CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Duration_Min = 0 Then CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Duration_Min = 999999
                ' Only positive durations update the maximum, the minimum and the history list.
                If CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Duration > 0 Then
                    If CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Duration > CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Duration_Max Then CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Duration_Max = CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Duration
                    If CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Duration < CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Duration_Min Then CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Duration_Min = CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Duration
                    ' The history is trimmed from the front while it holds more than 999999
                    ' entries, so it never grows past 1,000,000 once the new value is added.
                    While CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Data.Count > 999999
                        Try
                            CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Data.RemoveAt(0)
                        Catch ex As Exception
                        End Try
                    End While
                    CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Data.Add(Format(CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Duration, "#################0"))
                End If
            End If
        End If
        ' Shared lists are wrapped again so that both branches continue with synchronized
        ' wrappers.
        If ListInfoIDs.IsSynchronized = False Then ListInfoIDs = ArrayList.Synchronized(ListInfoIDs)
        If ListInfo.IsSynchronized = False Then ListInfo = ArrayList.Synchronized(ListInfo)
        If ListInfoImages.IsSynchronized = False Then ListInfoImages = ArrayList.Synchronized(ListInfoImages)
        If CDDataIDs.IsSynchronized = False Then CDDataIDs = ArrayList.Synchronized(CDDataIDs)
        If CDData.IsSynchronized = False Then CDData = ArrayList.Synchronized(CDData)
        If CacheImgIDs.IsSynchronized = False Then CacheImgIDs = ArrayList.Synchronized(CacheImgIDs)
        If CacheImg150.IsSynchronized = False Then CacheImg150 = ArrayList.Synchronized(CacheImg150)
        If CacheImg300.IsSynchronized = False Then CacheImg300 = ArrayList.Synchronized(CacheImg300)
        ' MarkierteCD holds the identity and key flags of the disc now open, with Count set to 1
        ' for a single disc.
        MarkierteCD.ACA_CDID = CDID
        MarkierteCD.Count = 1
        MarkierteCD.istAusgewaehlteCD = Selected
        MarkierteCD.istMP3CD = IsMP3
        MarkierteCD.istVonHand = Vonhand
        MarkierteCD.ASIN = ASIN
        MarkierteCD.EAN = ACA_EAN
        MarkierteCD.LargeImageURL = LargeImgUrl
        MarkierteCD.TitelScanCount = TitelScanCount

        ' The whole UI fill runs only once the disc list has finished loading. Everything inside
        ' is wrapped in one Try, so an exception stops the fill part-way without raising an error.
        If CDID <> Zuvor_geoeffnete_CDID And Loaded_CDs = True Then
            If CUsettings.PerformanceIndex.DisablePerformanceCounter = False Then
                CUsettings.PerformanceIndex.Begin_EinzelCDoeffnen = WP.TimeDouble
            End If
            Dim lvwItemText As String = ""
            Dim FullTitleList_Lyrics As String = ""
            Try
                ' The album label shows the disc label field, not the album field.
                lbl_Allg_Albumname.Text = DLabel

                ' Compact title grid with three columns (number, track artist, title) and no fixed
                ' rows. AddItem appends rows to it, so the row count starts at 0.
                With Grid_Allg_Titel
                    .BeginUpdate()
                    With .Cols
                        .Count = 3
                        .Fixed = 0
                    End With
                    With .Rows
                        .Fixed = 0
                        .Count = 0
                        ' Rows are held at exactly 18 pixels by setting the same minimum and
                        ' maximum height.
                        .MinSize = 18
                        .MaxSize = 18
                    End With
                    .Clear()

                    .DoubleBuffer = True
                    Dim Lyric As String = ""
                    Try
                        ' Each track is split on "¦" and padded to 13 fields. Both the inner and
                        ' the outer Try swallow errors, so one malformed track is skipped rather
                        ' than stopping the grid.
                        For i = 0 To ListTitel.Count - 1
                            Try
                                Dim ListTitel_teile() As String = Split(ListTitel(i), "¦")
                                If ListTitel_teile.Length < 13 Then ReDim Preserve ListTitel_teile(12)


                                Lyric = ListTitel_teile(1)
                                ' A track artist equal to the disc artist is blanked. Only
                                ' distinct artists, which a sampler would have, show up in column
                                ' 1.
                                If Lyric = DArtist Then Lyric = ""
                                FullTitleList_Lyrics = FullTitleList_Lyrics & Lyric

                                ' AddItem splits the text on tab characters into the three
                                ' columns. Track 3 by the disc artist becomes "3." plus an empty
                                ' artist column and its title.
                                lvwItemText = ListTitel_teile(0) & "." & Chr(9) & Lyric & Chr(9) & ListTitel_teile(2)
                                .AddItem(lvwItemText)


                                ' Because AddItem appends, the index of the last row is the row
                                ' just created. The cell images and user data below are attached
                                ' to that row.
                                Dim lastrow As Integer = .Rows.Count - 1
                                ' The file path (field 6) decides the icon. No path gives no icon,
                                ' an existing file gives a play icon, and a missing file gives the
                                ' broken-link icon, with the path still kept as user data.
                                If ListTitel_teile(6) = "" Then
                                ElseIf File.Exists(ListTitel_teile(6)) Then
                                    .SetUserData(lastrow, 0, ListTitel_teile(6))
                                    ' Shows the partial icon when the stored track length exceeds
                                    ' the file length by more than 10. For example, 240000 against
                                    ' 239995 is a difference of 5, so the full play icon is shown.
                                    If Val(ListTitel_teile(4)) - Val(ListTitel_teile(7)) > 10 Then
                                        .SetCellImage(lastrow, 0, My.Resources.Play7_Teilscan_16)
                                    Else
                                        .SetCellImage(lastrow, 0, My.Resources.Play7_16)
                                    End If
                                Else
                                    Console.WriteLine("Datei nicht gefunden: " & ListTitel_teile(6))
                                    .SetUserData(lastrow, 0, ListTitel_teile(6))
                                    .SetCellImage(lastrow, 0, My.Resources.BrokenLink_16)
                                End If
                                ' Column 2 carries the lyric text and column 1 carries "pos1|pos2"
                                ' as user data, for use by the lyric display.
                                .SetUserData(lastrow, 2, ListTitel_teile(8))
                                .SetUserData(lastrow, 1, ListTitel_teile(10) & "|" & ListTitel_teile(11))
                            Catch ex As Exception
                            End Try
                        Next
                    Catch ex As Exception
                    End Try
                    ' The track-artist column is shown only for samplers.
                    .Cols(1).Visible = Sampler


                    .AutoSizeCols()
                    .EndUpdate()
                End With
                Dim Lyriccorerage As String = ""

                ' Detail grid with one fixed header row and one fixed number column. It has eight
                ' columns: number, file icon, rating, artist, title, duration, lyric and note.
                With Grid_FullTitleList
                    .BeginUpdate()
                    With .Cols
                        .Fixed = 1
                        .Count = 8
                        .MinSize = 24
                        .MaxSize = 250
                    End With
                    With .Rows
                        .Fixed = 1
                        ' The row count comes from the disc's TrackCount plus the header row, not
                        ' from the number of track records, and it is set before Clear.
                        .Count = Anzahl_Tracks + 1
                        .MinSize = 20
                        .MaxSize = 20
                    End With
                    .Clear()



                    ' Header captions come from LangTxt. Column 1 gets an icon instead of a
                    ' caption.
                    .SetData(0, 0, LangTxt(1499))
                    .SetCellImage(0, 1, My.Resources.WMP_Titel_16)
                    .SetData(0, 2, LangTxt(1500)) 'Stern-Wertung
                    .SetData(0, 3, LangTxt(1417))
                    .SetData(0, 4, LangTxt(1501))
                    .SetData(0, 5, LangTxt(1502))
                    .SetData(0, 6, LangTxt(1503))
                    .SetData(0, 7, LangTxt(1459))

                    .Cols(1).ImageAlign = ImageAlignEnum.CenterCenter
                    .Cols(1).ImageAlignFixed = ImageAlignEnum.CenterCenter
                    .Cols(2).ImageAlign = ImageAlignEnum.CenterCenter
                    .Cols(2).ImageAlignFixed = ImageAlignEnum.CenterCenter
                    .Cols(3).TextAlign = TextAlignEnum.LeftCenter
                    .Cols(4).TextAlign = TextAlignEnum.LeftCenter
                    .Cols(5).TextAlign = TextAlignEnum.RightCenter
                    .Cols(6).TextAlign = TextAlignEnum.LeftCenter
                    .Cols(7).TextAlign = TextAlignEnum.LeftCenter
                    ' Row i+1 shows track i. A record that cannot be split becomes 13 empty fields
                    ' instead of stopping the loop.
                    For i = 0 To ListTitel.Count - 1
                        Dim ListTitel_teile() As String = Nothing
                        Try
                            ListTitel_teile = Split(ListTitel(i), "¦")
                        Catch ex As Exception
                        End Try

                        Dim RowIndex As Integer = i + 1
                        If ListTitel_teile Is Nothing Then
                            ReDim ListTitel_teile(12)
                        End If
                        If ListTitel_teile.Length < 13 Then ReDim Preserve ListTitel_teile(12)
                        ' Tracks beyond the row count are skipped. With TrackCount 10 and 12
                        ' records, tracks 11 and 12 are not shown; with fewer records than
                        ' TrackCount, the remaining rows stay empty.
                        If RowIndex < .Rows.Count Then

                            ' User data stores the raw values behind the displayed text: FileID on
                            ' the note column, milliseconds on the duration column, "pos1|pos2" on
                            ' the lyric column and the file path on the icon column.
                            .SetUserData(RowIndex, 7, ListTitel_teile(12))
                            .SetData(RowIndex, 0, ListTitel_teile(0) & ".", True)                           'No
                            .SetData(RowIndex, 3, ListTitel_teile(1), True)                                 'Artist
                            .SetData(RowIndex, 4, ListTitel_teile(2), True)                                 'Title
                            .SetData(RowIndex, 5, ListTitel_teile(5), True)                                 'Dauer
                            .SetUserData(RowIndex, 5, ListTitel_teile(4))                                   'Dauer-Msec
                            .SetData(RowIndex, 6, ListTitel_teile(8), True)                                 'Lyric
                            ' The lyric of the first track becomes the text shown in both lyric
                            ' boxes after the grids are filled.
                            If RowIndex = 1 Then
                                Lyriccorerage = ListTitel_teile(8)
                            End If
                            .SetUserData(RowIndex, 6, ListTitel_teile(10) & "|" & ListTitel_teile(11))      ' Lyric-Pos1-2
                            .SetData(RowIndex, 7, ListTitel_teile(3), True)                                 'Note

                            ' Same file rule as the compact grid, except that a track with no path
                            ' gets an explicit blank image.
                            .SetUserData(RowIndex, 1, ListTitel_teile(6))
                            If ListTitel_teile(6) = "" Then
                                .SetCellImage(RowIndex, 1, My.Resources.Blank_16)
                            Else
                                If File.Exists(ListTitel_teile(6)) Then
                                    If Val(ListTitel_teile(4)) - Val(ListTitel_teile(7)) > 10 Then
                                        .SetCellImage(RowIndex, 1, My.Resources.Play7_Teilscan_16)
                                    Else
                                        .SetCellImage(RowIndex, 1, My.Resources.Play7_16)
                                    End If
                                Else
                                    .SetCellImage(RowIndex, 1, My.Resources.BrokenLink_16)

                                End If
                            End If
                            Dim Bild8 As Image
                            Bild8 = Nothing
                            ' Ratings 1 to 11 map in steps to Wertung00 through Wertung50; for
                            ' example 6 selects Wertung25. Values of 0, values above 11 and
                            ' unreadable text show WertungKeine. The numeric value is also kept as
                            ' user data.
                            Select Case Val(ListTitel_teile(9))
                                Case 1
                                    Bild8 = My.Resources.Wertung00
                                Case 2
                                    Bild8 = My.Resources.Wertung05
                                Case 3
                                    Bild8 = My.Resources.Wertung10
                                Case 4
                                    Bild8 = My.Resources.Wertung15
                                Case 5
                                    Bild8 = My.Resources.Wertung20
                                Case 6
                                    Bild8 = My.Resources.Wertung25
                                Case 7
                                    Bild8 = My.Resources.Wertung30
                                Case 8
                                    Bild8 = My.Resources.Wertung35
                                Case 9
                                    Bild8 = My.Resources.Wertung40
                                Case 10
                                    Bild8 = My.Resources.Wertung45
                                Case 11
                                    Bild8 = My.Resources.Wertung50
                                Case Else
                                    Bild8 = My.Resources.WertungKeine
                            End Select
                            .SetCellImage(RowIndex, 2, Bild8) 'Wertung
                            .SetUserData(RowIndex, 2, Format(Val(ListTitel_teile(9)), "#0"))               'Wertung
                            ' Integer division and real division agree only for even rows. Row 4
                            ' gives 2 = 2 and uses the "2" styles, while row 3 gives 1.5 against 1
                            ' and uses the "1" styles, which alternates the lyric and note
                            ' backgrounds.
                            If RowIndex / 2 = RowIndex \ 2 Then 'Jede 2.Reihe ein anderer Hintergrund
                                Dim grFullLVwRange6 As CellRange = .GetCellRange(RowIndex, 6, RowIndex, 6)
                                grFullLVwRange6.Style = CSLyric2
                                Dim grFullLVwRange7 As CellRange = .GetCellRange(RowIndex, 7, RowIndex, 7)
                                grFullLVwRange7.Style = CSNote2
                            Else
                                Dim grFullLVwRange6 As CellRange = .GetCellRange(RowIndex, 6, RowIndex, 6)
                                grFullLVwRange6.Style = CSLyric1
                                Dim grFullLVwRange7 As CellRange = .GetCellRange(RowIndex, 7, RowIndex, 7)
                                grFullLVwRange7.Style = CSNote1

                            End If
                            ' Every row's duration cell gets the CSDauer style.
                            Dim grFullLVwRange5 As CellRange = .GetCellRange(RowIndex, 5, RowIndex, 5)
                            grFullLVwRange5.Style = CSDauer

                        End If
                    Next
                    ' Columns are named TITEL_0 to TITEL_7 while they are still in their original
                    ' order, so that the saved column order can refer to them by name.
                    For i = 0 To .Cols.Count - 1
                        .Cols(i).Name = "TITEL_" & Format(i, "#0")
                    Next
                    ' The track-artist column is shown only for samplers, as in the compact grid.
                    .Cols(3).Visible = Sampler 'TitelArtist


                    Dim SplitSpaltREihenfolge() As String
                    ' The saved order lists data columns 1 to 7 separated by "|". An empty setting
                    ' becomes the default order, and the default needs no moves.
                    If CUsettings.CDs.SpaltenReihenfolge = "" Then CUsettings.CDs.SpaltenReihenfolge = "1|2|3|4|5|6|7"
                    If CUsettings.CDs.SpaltenReihenfolge <> "1|2|3|4|5|6|7" Then
                        SplitSpaltREihenfolge = Split(CUsettings.CDs.SpaltenReihenfolge, "|")
                        For i = 0 To UBound(SplitSpaltREihenfolge)
                            ' Each listed column is moved to position i+1, so column 0 stays in
                            ' front. For "2|1|3|4|5|6|7", TITEL_2 moves to position 1 and then
                            ' TITEL_1 moves to position 2.
                            .Cols("TITEL_" & SplitSpaltREihenfolge(i)).Move(i + 1)
                        Next
                    End If


                    ' Columns are auto-sized after reordering, within the 24 to 250 pixel limits
                    ' set above.
                    .AutoSizeCols()

                    Dim crTrackFullList As CellRange
                    Try
                        ' Selects the whole first data row and makes it current. If there are no
                        ' data rows, both calls fail quietly.
                        crTrackFullList = .GetCellRange(1, 0, 1, .Cols.Count - 1)
                        .Select(crTrackFullList)
                    Catch ex As Exception
                    End Try

                    Try
                        .Row = 1
                    Catch ex As Exception
                    End Try
                    .EndUpdate()

                End With
                txt_Allg_Lyric.Text = Lyriccorerage
                txt_Info1_Lyric.Text = Lyriccorerage


                ' Numeric editors are cleared to no value first, so a zero disc number or year
                ' shows as empty instead of 0.
                num_Info1_Nummer2.ValueObject = Nothing
                num_Info2_Jahr.ValueObject = Nothing

                cbo_Info1_Bewertung.SelectedIndex = 0 'Wertung
                cbo_Info1_Genre.SelectedIndex = -1
                ' Only a CDDBID exactly 8 characters long enables the re-query button, with the ID
                ' kept in its Tag. Any other length disables it and changes its caption.
                If Len(CDDBID) = 8 Then
                    btn_ErneutFreedb.Enabled = True
                    btn_ErneutFreedb.Text = LangTxt(1324)
                    btn_ErneutFreedb.Tag = CDDBID

                Else
                    btn_ErneutFreedb.Enabled = False
                    btn_ErneutFreedb.Text = LangTxt(1504)

                End If
                txt_Info1_Bezeichnung.Text = DLabel
                txt_Info1_Artist.Text = DArtist
                txt_Info1_Album.Text = DAlbum

                cbo_Info1_Genre.Text = DGenre
                ' Summary text such as "12 <tracks text>, <time>", with the total length converted
                ' from milliseconds by MilliSekunden_zu_MinutenSekundenString.
                lbl_Info1_SongsDauer.Text = Format(Anzahl_Tracks, "#################0") & " " & LangTxt(1496) & ", " & MilliSekunden_zu_MinutenSekundenString(Album_Dauer)

                ' Replaces the label text set on the cache path with the category name chosen by
                ' whichever branch ran.
                lbl_Info1_Kategorie.Text = ACA_KateName
                txt_Info1_Nummer1.Text = DNo1
                ' The numeric editor is set only for positive disc numbers. A value it rejects is
                ' swallowed, leaving it empty.
                If DNo2 > 0 Then
                    Try
                        num_Info1_Nummer2.Value = DNo2
                    Catch ex As Exception
                    End Try
                End If
                chk_Info1_Sampler.Checked = Sampler
                chk_Info1_MaxiCD.Checked = MaxiCD


                txt_Info1_Veroeffentlicht.Text = ReleaseDatum
                Try
                    ' The stored rating is used directly as the combo index.
                    cbo_Info1_Bewertung.SelectedIndex = Wertung
                Catch ex As Exception

                End Try
                chk_Info1_Wunschliste.Checked = Wunschliste
                chk_Info1_inBesitz.Checked = imBesitz

                txt_Info1_Lyric.Border.Class = ""

                Try
                    num_Info2_Jahr.ValueObject = Nothing
                Catch ex As Exception
                End Try
                If JahrErschienen > 0 Then
                    Try
                        num_Info2_Jahr.Value = JahrErschienen
                    Catch ex As Exception
                    End Try
                End If

                ' Loads the disc note into the TX Text Control editor, but only when the editor
                ' exists. A pending unsaved note for the previous disc is saved first through
                ' WP.TextControl_SaveCurrentNotiz, before the editor's Tag switches to the new
                ' CDID.
                If TXNotiz IsNot Nothing Then
                    If NeedDNoteSave Then
                        WP.TextControl_SaveCurrentNotiz()
                    End If
                    ' Loop for loading the note. Each path ends with Exit While except the
                    ' recovery path. That path copies the damaged .docx to a .bak file and deletes
                    ' it, then starts another pass, which finds no file and continues from the
                    ' blank document.
                    While True
                        ' When SessionTemp lacks Blank.docx, WP.Entpacke_AusTools is called with
                        ' that name and folder before the editor loads anything.
                        If File.Exists(SessionTemp & "Blank.docx") = False Then
                            WP.Entpacke_AusTools("Blank.docx", SessionTemp, True, False)
                        End If
                        TXNotiz.Tag = CDID
                        ' An existing note document for this CDID is loaded as WordprocessingML. A
                        ' successful load ends the loop.
                        If File.Exists(GlobalSettings.Ordner_Datenbank & "Disknote\" & CDID & ".docx") = True Then

                            Try
                                TXNotiz.Load(GlobalSettings.Ordner_Datenbank & "Disknote\" & CDID & ".docx", StreamType.WordprocessingML)
                                Exit While
                            Catch ex As Exception
                                ' Only exceptions whose message contains that code trigger the
                                ' back-up-and-delete recovery. Any other load error leaves the
                                ' editor as it is and ends the loop.
                                If ex.Message.Contains("(01-1D01)") Then
                                    Try
                                        File.Copy(GlobalSettings.Ordner_Datenbank & "Disknote\" & CDID & ".docx", GlobalSettings.Ordner_Datenbank & "Disknote\" & CDID & ".bak", True)
                                    Catch ex2 As Exception

                                    End Try
                                    Try
                                        ' If the damaged file cannot be deleted, the loop stops.
                                        ' Otherwise the next pass would find the same file and
                                        ' fail again.
                                        File.Delete(GlobalSettings.Ordner_Datenbank & "Disknote\" & CDID & ".docx")
                                    Catch ex3 As Exception
                                        Exit While
                                    End Try

                                Else
                                    Exit While
                                End If
                            End Try

                        Else
                            ' With no note file, the editor starts from the blank document. A disc
                            ' without DNote text stops here and no file is created.
                            Try
                                TXNotiz.Load(SessionTemp & "Blank.docx", StreamType.WordprocessingML)
                            Catch ex As Exception
                            End Try
                            If DNote = "" Then
                                Exit While
                            Else
                                Try
                                    TXNotiz.Text = DNote
                                    ' Plain DNote text from the record is written into the blank
                                    ' document and saved as this disc's .docx, so later opens load
                                    ' the file instead. Save errors are handled the same way as
                                    ' load errors above.
                                    WP.TXTextcontrol_StandardSpeichern(GlobalSettings.Ordner_Datenbank & "Disknote\" & CDID & ".docx", TXNotiz, True, StreamType.WordprocessingML)
                                    Exit While
                                Catch ex As Exception
                                    If ex.Message.Contains("(01-1D01)") Then
                                        Try
                                            File.Copy(GlobalSettings.Ordner_Datenbank & "Disknote\" & CDID & ".docx", GlobalSettings.Ordner_Datenbank & "Disknote\" & CDID & ".bak", True)
                                        Catch ex2 As Exception

                                        End Try
                                        Try
                                            File.Delete(GlobalSettings.Ordner_Datenbank & "Disknote\" & CDID & ".docx")
                                        Catch ex3 As Exception
                                            Exit While
                                        End Try

                                    Else
                                        Exit While
                                    End If
                                End Try

                            End If
                        End If
                    End While
                End If
                ' The price editor is cleared first and is set only for a positive price, so a
                ' price of 0 shows as empty.
                Try
                    num_Info2_Kaufpreis.ValueObject = Nothing
                Catch ex As Exception
                End Try
                If Kaufpreis > 0 Then
                    Try
                        num_Info2_Kaufpreis.Value = Kaufpreis
                    Catch ex As Exception
                    End Try
                End If

                txt_Info2_EAN.Text = ACA_EAN
                txt_Info2_Herausgeber.Text = Publisher
                txt_Info2_Studio.Text = Studio
                txt_Info2_Kaufdatum.Text = KaufDatum
                txt_Info2_Bezugsquelle.Text = BezugsQuelle
                txt_Info2_AufbewOrt.Text = AufbewOrt
                txt_Info2_Komponist.Text = Komponist
                txt_Info2_Dirigent.Text = Dirigent
                txt_Info2_Orchester.Text = Orchester
                txt_Info2_Choere.Text = Choere
                txt_Info2_Solisten.Text = Solisten

                ' A disc on loan gets the highlighted title colours and enabled loan fields.
                ' Otherwise the panel is collapsed, given the bar colours, and its fields are
                ' disabled.
                If Verliehen = True Then
                    With Panel_Verliehen
                        ' The panel is expanded only when the disc is not also flagged as
                        ' borrowed. When both flags are set, neither panel's Expanded state is
                        ' changed here.
                        If Ausgeliehen = False Then .Expanded = True
                        With .TitleStyle
                            .BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
                            .BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
                        End With
                    End With
                    txt_Verleih_An.Enabled = True
                    txt_Verleih_Notiz.Enabled = True
                    dtp_Verleih_Datum.Enabled = True
                    dtp_Verleih_Rueckgabe.Enabled = True

                Else
                    With Panel_Verliehen
                        .Expanded = False
                        With .TitleStyle
                            .BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
                            .BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
                        End With
                    End With

                    txt_Verleih_An.Enabled = False
                    txt_Verleih_Notiz.Enabled = False
                    dtp_Verleih_Datum.Enabled = False
                    dtp_Verleih_Rueckgabe.Enabled = False
                End If
                ' The checkbox and text are always written, even for a disc that is not on loan,
                ' so values from the previous disc do not remain.
                chk_Verleih_Verliehen.Checked = Verliehen
                txt_Verleih_An.Text = VerliehenAn
                Try
                    dtp_Verleih_Datum.ValueObject = Nothing
                Catch ex As Exception
                End Try
                Try
                    dtp_Verleih_Rueckgabe.ValueObject = Nothing
                Catch ex As Exception
                End Try
                ' Date pickers are cleared first and filled only for serial values above 25000,
                ' converted with GBFunc.SerialToDate. A value of 0, or any value at or below
                ' 25000, leaves the picker empty.
                If VerliehenDatum > 25000 Then
                    Try
                        dtp_Verleih_Datum.Value = GBFunc.SerialToDate(VerliehenDatum)
                    Catch ex As Exception
                    End Try

                End If
                If ErwRueckgabe > 25000 Then
                    Try
                        dtp_Verleih_Rueckgabe.Value = GBFunc.SerialToDate(ErwRueckgabe)
                    Catch ex As Exception
                    End Try

                End If
                txt_Verleih_Notiz.Text = VerleihNotiz
                ' The borrowed panel mirrors the loan panel. It expands only when the disc is not
                ' also on loan, and its fields are enabled only when the flag is set.
                If Ausgeliehen = True Then
                    With Panel_Ausgeliehen
                        If Verliehen = False Then .Expanded = True
                        With .TitleStyle
                            .BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
                            .BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
                        End With
                    End With

                    txt_Ausleih_Notiz.Enabled = True
                    txt_Ausleih_Von.Enabled = True
                    dtp_Ausleih_Datum.Enabled = True
                    dtp_Ausleih_Rueckgabe.Enabled = True
                Else
                    With Panel_Ausgeliehen
                        .Expanded = False
                        With .TitleStyle
                            .BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
                            .BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
                        End With
                    End With
                    txt_Ausleih_Notiz.Enabled = False
                    txt_Ausleih_Von.Enabled = False
                    dtp_Ausleih_Datum.Enabled = False
                    dtp_Ausleih_Rueckgabe.Enabled = False
                End If
                chk_Ausleih_Ausgeliehen.Checked = Ausgeliehen
                txt_Ausleih_Von.Text = AusgeliehenVon
                Try
                    dtp_Ausleih_Datum.ValueObject = Nothing
                Catch ex As Exception
                End Try
                Try
                    dtp_Ausleih_Rueckgabe.ValueObject = Nothing
                Catch ex As Exception
                End Try
                ' Same 25000 threshold and clearing rule as the loan dates.
                If AusgeliehenDatum > 25000 Then
                    Try
                        dtp_Ausleih_Datum.Value = GBFunc.SerialToDate(AusgeliehenDatum)
                    Catch ex As Exception
                    End Try
                End If
                If AusleihRueckgabe > 25000 Then
                    Try
                        dtp_Ausleih_Rueckgabe.Value = GBFunc.SerialToDate(AusleihRueckgabe)
                    Catch ex As Exception
                    End Try
                End If
                txt_Ausleih_Notiz.Text = AusLeihNotiz
                ' With a large cover present, print, delete and save are enabled and import,
                ' search and scan are disabled. The panel and spectrum backgrounds take a colour
                ' computed by GetDurchschnittsfarbe from the medium image.
                If CDPhoto = True Then
                    btn_Coverbild_AusDatei.Enabled = False
                    btn_Coverbild_Drucken.Enabled = True
                    btn_Coverbild_InetSuche.Enabled = False
                    btn_Coverbild_Loeschen.Enabled = True
                    btn_Coverbild_Scannen.Enabled = False
                    btn_Coverbild_Speichern.Enabled = True
                    Dim DurchschnittsFarbe As Color
                    DurchschnittsFarbe = GetDurchschnittsfarbe(img_Info1_MedImage.Image, 50, False)
                    Panel3.BackColor = DurchschnittsFarbe
                    Try
                        ' The spectrum colour is set inside a Try, so a failure there does not
                        ' stop the remaining cover settings.
                        AudioDjStudio1.DisplaySpectrum.ColorBackground(1) = DurchschnittsFarbe
                    Catch ex As Exception

                    End Try
                    pic_Info1_Spectrum.BackColor = DurchschnittsFarbe
                Else
                    ' Without a cover, the internet search follows isConnected_To_Internet,
                    ' scanning follows TwainAvailable, and the backgrounds fall back to AliceBlue.
                    btn_Coverbild_AusDatei.Enabled = True
                    btn_Coverbild_Drucken.Enabled = False
                    btn_Coverbild_InetSuche.Enabled = isConnected_To_Internet
                    btn_Coverbild_Loeschen.Enabled = False
                    btn_Coverbild_Scannen.Enabled = TwainAvailable
                    btn_Coverbild_Speichern.Enabled = False
                    Panel3.BackColor = Color.AliceBlue
                    Try
                        AudioDjStudio1.DisplaySpectrum.ColorBackground(1) = Color.AliceBlue
                    Catch ex As Exception

                    End Try
                    pic_Info1_Spectrum.BackColor = Color.AliceBlue
                End If
                ' The track-list button is enabled only for discs flagged as entered by hand.
                If Vonhand = True Then
                    btn_Tracklist.Enabled = True
                Else
                    btn_Tracklist.Enabled = False
                End If
                txt_Allg_Lyric.Text = Lyriccorerage
                txt_Info1_Lyric.Text = Lyriccorerage
                ' setzeLyricScoll runs only when the first track has lyric text. It is called with
                ' False, then Allg_PlayingRow is set to 1, then it is called with True, so the
                ' second call sees row 1 as the playing row.
                If Lyriccorerage <> "" Then
                    setzeLyricScoll(0, False)
                    Allg_PlayingRow = 1
                    setzeLyricScoll(0, True)
                End If

                NeedDNoteSave = False

                Zuvor_geoeffnete_CDID = MarkierteCD.ACA_CDID
            Catch ex As Exception
            End Try
            If CUsettings.PerformanceIndex.DisablePerformanceCounter = False Then
                CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Duration = WP.TimeDouble - CUsettings.PerformanceIndex.Begin_EinzelCDoeffnen
                If CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Duration_Min = 0 Then CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Duration_Min = 999999
                If CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Duration > 0 Then
                    If CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Duration > CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Duration_Max Then CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Duration_Max = CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Duration
                    If CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Duration < CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Duration_Min Then CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Duration_Min = CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Duration
                    While CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Data.Count > 999999
                        Try
                            CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Data.RemoveAt(0)
                        Catch ex As Exception
                        End Try
                    End While
                    CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Data.Add(Format(CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Duration, "#################0"))
                End If
            End If
        End If
        ' Normal exit: the wait cursor and the loading flag are reset whether or not the UI fill
        ' ran.
        Me.Cursor = Cursors.Default
        isCDLaden = False
    End Sub


#End Region

End Class
