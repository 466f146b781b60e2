' Handles the player form's load and close events and keeps usage statistics for it. Load runs its
' setup only once: it adjusts fonts, makes the form a minimized MDI child, fills the genre list,
' creates the player object if none exists yet, starts tmr_Load, and records the open count and
' start time. FormClosing stops and closes audio channels 0 and 1 and turns the time the form was
' open into minute statistics. FormClosed then clears the active-form name and the loaded flag.
Imports System.Data.SqlClient
Imports WMPLib

Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form

    '#############################################
    ' Form_FormClosed
    '#############################################
    Private Sub frm_WMP_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Resetting these two values after the form has closed leaves no stale state for the next
        ' time it is opened.
        ActiveFormName = ""
        Loaded_WMP = False
    End Sub
    '#############################################
    ' Form_FormClosing
    '#############################################
    Private Sub frm_WMP_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Each stop and close call has its own Try, so a failure on one channel does not skip the
        ' calls for the other channel.
        Dim ex1 As Exception
        Dim ex2 As Exception
        Dim ex3 As Exception
        Dim ex4 As Exception

        With AudioDjStudio1

            ' Only channel 0 is checked. When it is not stopped, both channel 0 and channel 1 are
            ' stopped and closed.
            If Not .GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.PLAYERSTATUS_STOPPED Then

                Try
                    .StopSound(0)
                Catch ex As Exception
                    ex1 = ex
                End Try

                Try
                    .StopSound(1)
                Catch ex As Exception
                    ex2 = ex
                End Try

                ' This blocks the closing thread for FadeOutTimeLength milliseconds before the
                ' sounds are closed.
                System.Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)

                Try
                    .CloseSound(0)
                Catch ex As Exception
                    ex3 = ex
                End Try

                Try
                    .CloseSound(1)
                Catch ex As Exception
                    ex4 = ex
                End Try

            End If

        End With

        ' --- Bereich WMP.......
        CUsettings.Nutz.Bereich_WMP.Closed = Now.ToOADate
        ' OADate values count days, so the difference times 24 times 60 gives minutes. For
        ' example, 0.0125 days is 18 minutes.
        Dim AnzMinOffen As Double = Math.Round((CUsettings.Nutz.Bereich_WMP.Closed - CUsettings.Nutz.Bereich_WMP.StartOpen) * 24 * 60, 0) ' Zeit in Minuten; 
        ' A visit of under half a minute rounds to 0, and the count added in Load is taken back.
        If AnzMinOffen = 0 Then
            CUsettings.Nutz.Bereich_WMP.Anzahl = CUsettings.Nutz.Bereich_WMP.Anzahl - 1
        Else
            CUsettings.Nutz.Bereich_WMP.GesamtOffen += AnzMinOffen
            ' A MinOffnen of 0 means no minimum is set yet, so the first nonzero session sets it.
            If CUsettings.Nutz.Bereich_WMP.MinOffnen = 0 Then CUsettings.Nutz.Bereich_WMP.MinOffnen = AnzMinOffen
            If AnzMinOffen < CUsettings.Nutz.Bereich_WMP.MinOffnen Then CUsettings.Nutz.Bereich_WMP.MinOffnen = AnzMinOffen
            If AnzMinOffen > CUsettings.Nutz.Bereich_WMP.MaxOffen Then CUsettings.Nutz.Bereich_WMP.MaxOffen = AnzMinOffen
        End If

    End Sub
    '#############################################
    ' Form_Load
    '#############################################
    Public Sub frm_WMP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Because this handler is Public, it can be called again, and LoadWasRun makes sure the
        ' setup runs only once per form instance.
        If LoadWasRun Then Exit Sub

        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = True 'Must be called to enable checking for invalid threading; use of Timers

        If WinAelterAlsVista Then
            GB_Helper.GBFunc.ScreenFontAendern(Me, True)
        End If

        ' Fonts are scaled only when the font height is outside the range 14 to 16.
        If Me.FontHeight < 14 Or Me.FontHeight > 16 Then
            GB_Helper.GBFunc.SchriftGroesseAnpassen(Me)
        End If

        setWMPLangtexte()

        Me.Text = ""

        Me.MdiParent = frmMain
        Me.WindowState = FormWindowState.Minimized

        ' The placeholder cover image is cached once as a Base64 PNG string.
        imgKeinCoverString = ImageToBase64String(My.Resources.Kein_Cover_110.Clone, Imaging.ImageFormat.Png)

        ' A limit of -1 keeps every piece of the pipe-separated genre list.
        Dim cs() As String = Split("A Capela|Acid|Acid Jazz|Acid Punk|Acoustic|Alternative|AlternRock|Ambient|Avantgarde|Ballad|Bass|Bebob|Big Band|Bluegrass|Blues|Booty Brass|Cabaret|Celtic|Chamber Music|Chanson|Chorus|Christian Rap|Classic Rock|Classical|Club|Comedy|Country|Cult|Dance|Dance Hall|Darkwave|Death Metal|Disco|Dream|Drum Solo|Duet|Easy Listening|Electronic|Ethnic|Eurodance|Euro-House|Euro-Techno|Fast Fusion|Folk|Folklore|Folk-Rock|Freestyle|Funk|Fusion|Game|Gangsta|Gospel|Gothic|Gothic Rock|Grunge|Hard Rock|Hip-Hop|House|Humour|Industrial|Instrumental|Instrumental Pop|Instrumental Rock|Jazz|Jazz+Funk|Jungle|Latin|Lo-Fi|Meditative|Metal|Musical|National Folk|Native American|New Age|New Wave|Noise|Oldies|Opera|Other|Polka|Pop|Pop/Funk|Pop-Folk|Porn Groove|Poweer Ballad|Pranks|Primus|Progressive Rock|Psychadelic|Psychedelic Rock|Punk|Punk Rock|R&B|Rap|Rave|Reggae|Retro|Revival|Rhytmic Soul|Rock|Rock & Roll|Samba|Satire|Showtunes|Ska|Slow Jam|Slow Rock|Sonata|Soul|Sound Clip|Soundtrack|Southern Rock|Space|Speech|Swing|Symphonic Rock|Symphony|Tango|Techno|Techno-Industrial|Top 40|Trailer|Trance|Tribal|Trip-Hop|Vocal", "|", -1, CompareMethod.Binary)

        With Me.cbo_Tag_Genre
            .BeginUpdate()
            .Items.Clear()
            ' The row height of 19 fits the 16-pixel genre icon.
            .ItemHeight = 19
            For Each S As String In cs
                Dim itm As New DevComponents.Editors.ComboItem
                With itm
                    .Text = S
                    .Image = My.Resources.WMP_Genre_16
                End With
                .Items.Add(itm)
            Next
            Me.cbo_Tag_Genre.EndUpdate()
        End With

        ' Setting these to Nothing leaves the year and track fields empty instead of showing 0.
        Me.num_Tag_Jahr.ValueObject = Nothing
        Me.num_Tag_Track.ValueObject = Nothing
        Me.RibbonBar_Ansicht.Enabled = False
        Me.LoadWasRun = True  ' --- nur einmal ausfuehren.....

        Me.btn_LyricEditieren.Checked = False

        ' --- WMP initialisieren
        If WMPlayer Is Nothing Then
            ' An existing player object is reused, so a new one is created only on the first load.
            WMPlayer = New WMPLib.WindowsMediaPlayerClass
        End If

        ' tmr_Load takes over the rest of the startup after Load returns.
        Me.tmr_Load.Enabled = True

        ' --- Bereich WMP......
        CUsettings.Nutz.Bereich_WMP.Anzahl += 1
        ' FormClosing compares this start time with Closed to get the session length.
        CUsettings.Nutz.Bereich_WMP.StartOpen = Now.ToOADate

    End Sub

End Class
