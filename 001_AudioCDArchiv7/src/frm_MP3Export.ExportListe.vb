' Builds the list of music files for a custom export wizard and fills the wizard's encoder option
' pickers. A one-shot timer tick reads every row of the Musik_Dateien table. It keeps only rows
' whose FileID is in Arr_Benutzerdef_Export_IDs and whose Source file exists on disk, and stores
' each one as a "¦"-delimited string in Arr_Export while showing the path and a running size.
' After the reader and connection are released, it fills empty naming templates with defaults. It
' then calls BuildCombos, which sets every picker from the stored encoder settings, initialises
' the recorder and moves the wizard to its next page.
Imports System.IO
Imports System.Math
Imports System.Drawing.Color

Imports System.Data.OleDb

Partial Public Class frm_MP3Export
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Does the whole load in one tick. Disabling the timer first means the work runs once each
    ''' time the timer is started; otherwise every interval would rebuild the list, rebuild the
    ''' pickers and advance the wizard again.
    ''' </summary>
    Private Sub tmr_Load_Tick(sender As System.Object, e As System.EventArgs) Handles tmr_Load.Tick
        tmr_Load.Enabled = False

        ' A new list on each run, so running the load a second time does not append the same files
        ' twice.
        Arr_Export = New ArrayList

        ' The connection and reader are declared outside the Try so the Finally block can release
        ' them whether or not opening or reading succeeded.
        Dim conn As OleDbConnection = New OleDbConnection(oConnConStr)
        Dim oCmd As OleDbCommand = New OleDbCommand()
        oCmd.Connection = conn
        Dim reader As OleDbDataReader = Nothing
        ' Running total of GBFF.FileSize over the accepted files only. FormatiertGroesse turns it
        ' into the label text shown during the scan.
        Dim grosse As Double
        Try
        conn.Open()

        'SELECT with no condition  
        oCmd.CommandText = "SELECT * FROM Musik_Dateien"

        reader = oCmd.ExecuteReader()

        grosse = 0.0#
        ' Every row of the table is visited; filtering happens in code, not in SQL. Each column is
        ' read in its own Try, so a missing column or a DBNull value (GetString throws on DBNull)
        ' leaves just that field empty instead of ending the loop.
        Do While (reader.Read())
            Dim FileID As String = ""
            Try
                FileID = reader.GetString(reader.GetOrdinal("FileID"))
            Catch ex As Exception
            End Try

            Dim Index As Integer = -1
            Try
                ' IndexOf returns -1 when the ID is not listed. If the list itself is Nothing, the
                ' call throws, the Catch swallows it and Index stays -1, so no row is exported.
                Index = Arr_Benutzerdef_Export_IDs.IndexOf(FileID)
            Catch ex As Exception

            End Try
            ' A row is kept only when its ID was selected and is not empty; the empty check
            ' excludes rows whose FileID could not be read even if an empty string is in the
            ' selection list.
            If Index > -1 And FileID <> "" Then
                Dim Source As String = ""
                Try
                    Source = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Source")))
                Catch ex As Exception
                End Try
                ' Rows with no readable path, or whose file is missing at load time, are dropped,
                ' so every entry in Arr_Export points to a file that existed when the list was
                ' built.
                If Source <> "" Then
                    If System.IO.File.Exists(Source) Then
                        Dim Album As String = ""
                        Dim Artist As String = ""
                        Dim Titel As String = ""
                        Dim Track As String = ""
                        Dim Genre As String = ""
                        Dim Jahr As String = ""
                        Dim Comment As String = ""
                        Dim Lyric As String = ""
                        Dim Komponist As String = ""
                        Dim Dirigent As String = ""
                        Dim Orchester As String = ""
                        Try
                            Album = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Album")))
                        Catch ex As Exception
                        End Try
                        Try
                            Artist = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Artist")))
                        Catch ex As Exception
                        End Try
                        Try
                            Titel = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Title")))
                        Catch ex As Exception
                        End Try
                        Try
                            ' The raw Track value is formatted with no leading zeros and at least
                            ' one digit. If the read fails, Track stays an empty string.
                            Track = Format(reader.GetValue(reader.GetOrdinal("Track")), "########0")
                        Catch ex As Exception

                        End Try
                        ' Val normalises whatever the previous step produced: an empty string or
                        ' non-numeric text becomes 0, so Track is "0"; "12abc" becomes 12, so
                        ' Track is "12". Track therefore always holds digits only.
                        Track = Format(Val(Track), "########0")
                        Try
                            Genre = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Genre")))
                        Catch ex As Exception
                        End Try
                        Try
                            Jahr = Format(reader.GetValue(reader.GetOrdinal("Jahr")), "########0")
                        Catch ex As Exception

                        End Try
                        ' Same normalisation as for Track: an unreadable or missing year ends up
                        ' as "0", never as an empty field.
                        Jahr = Format(Val(Jahr), "########0")
                        Try
                            Comment = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Comment")))
                        Catch ex As Exception
                        End Try
                        Try
                            Lyric = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Lyric")))
                        Catch ex As Exception
                        End Try
                        Try
                            Komponist = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Komponist")))
                        Catch ex As Exception
                        End Try
                        Try
                            Dirigent = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Dirigent")))
                        Catch ex As Exception
                        End Try
                        Try
                            Orchester = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Orchester")))
                        Catch ex As Exception
                        End Try
                        ' Refresh forces an immediate repaint. The loop does not pump messages, so
                        ' without it the labels would only update after the scan finished.
                        Me.LabelX2.Text = Source
                        grosse += GBFF.FileSize(Source)
                        Me.LabelX3.Text = FormatiertGroesse(grosse, "#")
                        Me.LabelX2.Refresh()
                        Me.LabelX3.Refresh()
                        ' Fixed layout of fifteen "¦"-separated fields: 0 FileID, 1 Source, 2
                        ' Album, 3 "*", 4 Artist, 5 Title, 6 Track, 7 "*", 8 Genre, 9 Jahr, 10
                        ' Comment, 11 Lyric, 12 Komponist, 13 Dirigent, 14 Orchester. Readers
                        ' split by position, so the order and the two "*" placeholders must stay.
                        ' The positions hold only while no value itself contains "¦".
                        Arr_Export.Add(FileID + "¦" + Source + "¦" + Album + "¦*¦" + Artist + "¦" + Titel + "¦" + Track + "¦*¦" + Genre + "¦" + Jahr + "¦" + Comment + "¦" + Lyric + "¦" + Komponist + "¦" + Dirigent + "¦" + Orchester)
                    End If
                End If
            End If
        Loop

        ' Reader closes before the connection. These lines also run if Open or
        ' ExecuteReader throws.
        Finally
        If reader IsNot Nothing Then reader.Close()
        conn.Close()
        conn.Dispose()
        End Try

        ' Lets queued paint and input messages run before the pickers are built, since the scan
        ' above blocked the message loop.
        Application.DoEvents()
        ' An empty folder template is replaced by a default built from angle-bracket placeholders,
        ' so the wizard never starts with a blank folder name.
        If CUsettings.BenutzerDefiniertExport.MusikOrdnername = "" Then
            CUsettings.BenutzerDefiniertExport.MusikOrdnername = "<Artist> - <Album>"
        End If
        ' Same for the file name template. Both defaults are written into the settings object, not
        ' only into the combo boxes.
        If CUsettings.BenutzerDefiniertExport.MusikDateiname = "" Then
            CUsettings.BenutzerDefiniertExport.MusikDateiname = "<Track> - <Artist> - <Title>"
        End If
        ' Runs after the defaults above, because BuildCombos copies both templates into the name
        ' combo boxes.
        BuildCombos()
        ' The check box shows the inverse of the stored DontCreateFolder flag.
        Me.chk_CreateFolder.Checked = Not CUsettings.BenutzerDefiniertExport.DontCreateFolder
        ' InitRecorder's result is only written to the console; the wizard advances whatever it
        ' returns.
        Console.WriteLine("Initrecorder: " & AudioSoundRecorder1.InitRecorder(0, -1).ToString)
        Application.DoEvents()
        ' Leaves the loading page only after the list, the settings defaults and the pickers are
        ' all ready.
        Me.Wizard1.NavigateNext()
    End Sub
    ''' <summary>
    ''' Fills each format's quality picker with consecutive LangTxt entries and selects the stored
    ''' setting by position. Each stored value is therefore an index into its list, not a bitrate or
    ''' bit depth itself. Each list is cleared first, so calling this again does not duplicate
    ''' entries.
    ''' </summary>
    Private Sub BuildCombos()
        With Me.cbo_MP3
            .Nodes.Clear()
            Dim BTN_Item As DevComponents.AdvTree.Node
            ' 634 to 639 inclusive gives six nodes, so MP3_Bitrate indexes 0 to 5 map to them in
            ' order.
            For i As Integer = 634 To 639
                BTN_Item = New DevComponents.AdvTree.Node
                With BTN_Item
                    .Text = LangTxt(i)
                    .Image = My.Resources.Musik_Qualitaet_16
                End With
                .Nodes.Add(BTN_Item)
            Next
            .SelectedIndex = CUsettings.BenutzerDefiniertExport.Encoder.MP3_Bitrate
        End With
        With Me.cbo_WMA
            .Nodes.Clear()
            Dim BTN_Item As DevComponents.AdvTree.Node
            For i As Integer = 640 To 645
                BTN_Item = New DevComponents.AdvTree.Node
                With BTN_Item
                    .Text = LangTxt(i)
                    .Image = My.Resources.Musik_Qualitaet_16
                End With
                .Nodes.Add(BTN_Item)
            Next
            .SelectedIndex = CUsettings.BenutzerDefiniertExport.Encoder.WMA_Qualitaet
        End With
        With Me.cbo_WAV
            .Nodes.Clear()
            Dim BTN_Item As DevComponents.AdvTree.Node
            For i As Integer = 646 To 648
                BTN_Item = New DevComponents.AdvTree.Node
                With BTN_Item
                    .Text = LangTxt(i)
                    .Image = My.Resources.Musik_Qualitaet_16
                End With
                .Nodes.Add(BTN_Item)
            Next
            .SelectedIndex = CUsettings.BenutzerDefiniertExport.Encoder.WAV_Bits
        End With
        With Me.cbo_FLAC
            .Nodes.Clear()
            Dim BTN_Item As DevComponents.AdvTree.Node
            For i As Integer = 649 To 651
                BTN_Item = New DevComponents.AdvTree.Node
                With BTN_Item
                    .Text = LangTxt(i)
                    .Image = My.Resources.Musik_Qualitaet_16
                End With
                .Nodes.Add(BTN_Item)
            Next
            .SelectedIndex = CUsettings.BenutzerDefiniertExport.Encoder.FLAC_Bits
        End With
        With Me.cbo_OGG
            .Nodes.Clear()
            Dim BTN_Item As DevComponents.AdvTree.Node
            For i As Integer = 652 To 657
                BTN_Item = New DevComponents.AdvTree.Node
                With BTN_Item
                    .Text = LangTxt(i)
                    .Image = My.Resources.Musik_Qualitaet_16
                End With
                .Nodes.Add(BTN_Item)
            Next
            .SelectedIndex = CUsettings.BenutzerDefiniertExport.Encoder.OGG_Qualitaet
        End With
        With Me.cbo_AAC
            .Nodes.Clear()
            Dim BTN_Item As DevComponents.AdvTree.Node
            For i As Integer = 658 To 663
                BTN_Item = New DevComponents.AdvTree.Node
                With BTN_Item
                    .Text = LangTxt(i)
                    .Image = My.Resources.Musik_Qualitaet_16
                End With
                .Nodes.Add(BTN_Item)
            Next
            .SelectedIndex = CUsettings.BenutzerDefiniertExport.Encoder.AAC_Qualitaet
        End With
        With Me.cbo_MP4
            .Nodes.Clear()
            Dim BTN_Item As DevComponents.AdvTree.Node
            ' The MP4 list reuses the same text IDs as the AAC list (658 to 663), so both show the
            ' same six labels and their settings share the index range 0 to 5.
            For i As Integer = 658 To 663
                BTN_Item = New DevComponents.AdvTree.Node
                With BTN_Item
                    .Text = LangTxt(i)
                    .Image = My.Resources.Musik_Qualitaet_16
                End With
                .Nodes.Add(BTN_Item)
            Next
            .SelectedIndex = CUsettings.BenutzerDefiniertExport.Encoder.MP4_Qualitaet
        End With
        With Me.cbo_VOC
            .Nodes.Clear()
            Dim BTN_Item As DevComponents.AdvTree.Node
            ' Only two entries here, so VOC_Bits selects either index 0 or 1.
            For i As Integer = 664 To 665
                BTN_Item = New DevComponents.AdvTree.Node
                With BTN_Item
                    .Text = LangTxt(i)
                    .Image = My.Resources.Musik_Qualitaet_16
                End With
                .Nodes.Add(BTN_Item)
            Next
            .SelectedIndex = CUsettings.BenutzerDefiniertExport.Encoder.VOC_Bits
        End With
        With Me.cbo_W64
            .Nodes.Clear()
            Dim BTN_Item As DevComponents.AdvTree.Node
            For i As Integer = 666 To 668
                BTN_Item = New DevComponents.AdvTree.Node
                With BTN_Item
                    .Text = LangTxt(i)
                    .Image = My.Resources.Musik_Qualitaet_16
                End With
                .Nodes.Add(BTN_Item)
            Next
            .SelectedIndex = CUsettings.BenutzerDefiniertExport.Encoder.W64_Bits
        End With
        With Me.cbo_AIFF
            .Nodes.Clear()
            Dim BTN_Item As DevComponents.AdvTree.Node
            For i As Integer = 669 To 672
                BTN_Item = New DevComponents.AdvTree.Node
                With BTN_Item
                    .Text = LangTxt(i)
                    .Image = My.Resources.Musik_Qualitaet_16
                End With
                .Nodes.Add(BTN_Item)
            Next
            .SelectedIndex = CUsettings.BenutzerDefiniertExport.Encoder.AIFF_Bits
        End With
        With Me.cbo_AU
            .Nodes.Clear()
            Dim BTN_Item As DevComponents.AdvTree.Node
            For i As Integer = 673 To 676
                BTN_Item = New DevComponents.AdvTree.Node
                With BTN_Item
                    .Text = LangTxt(i)
                    .Image = My.Resources.Musik_Qualitaet_16
                End With
                .Nodes.Add(BTN_Item)
            Next
            .SelectedIndex = CUsettings.BenutzerDefiniertExport.Encoder.AU_Bits
        End With
        With Me.cbo_CAF
            .Nodes.Clear()
            Dim BTN_Item As DevComponents.AdvTree.Node
            For i As Integer = 677 To 680
                BTN_Item = New DevComponents.AdvTree.Node
                With BTN_Item
                    .Text = LangTxt(i)
                    .Image = My.Resources.Musik_Qualitaet_16
                End With
                .Nodes.Add(BTN_Item)
            Next
            .SelectedIndex = CUsettings.BenutzerDefiniertExport.Encoder.CAF_Bits
        End With
        With Me.cbo_PAF
            .Nodes.Clear()
            Dim BTN_Item As DevComponents.AdvTree.Node
            For i As Integer = 681 To 683
                BTN_Item = New DevComponents.AdvTree.Node
                With BTN_Item
                    .Text = LangTxt(i)
                    .Image = My.Resources.Musik_Qualitaet_16
                End With
                .Nodes.Add(BTN_Item)
            Next
            .SelectedIndex = CUsettings.BenutzerDefiniertExport.Encoder.PAF_Bits
        End With
        With Me.cbo_PVF
            .Nodes.Clear()
            Dim BTN_Item As DevComponents.AdvTree.Node
            For i As Integer = 684 To 686
                BTN_Item = New DevComponents.AdvTree.Node
                With BTN_Item
                    .Text = LangTxt(i)
                    .Image = My.Resources.Musik_Qualitaet_16
                End With
                .Nodes.Add(BTN_Item)
            Next
            .SelectedIndex = CUsettings.BenutzerDefiniertExport.Encoder.PVF_Bits
        End With

        ' The order of these fourteen nodes defines what LastFormatIndex means: 0 is .mp3, 1 .wma,
        ' 2 .wav and so on up to 13 for .pvf. Inserting or reordering entries changes which format
        ' a stored index selects.
        With Me.cbo_EncodeFormat
            .Nodes.Clear()
            Dim BTN_Item As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node
            With BTN_Item
                .Text = "<b>.mp3</b> - " & LangTxt(620)
                .Image = My.Resources.Musik_Rippen_16
            End With
            .Nodes.Add(BTN_Item)
            Dim BTN_Item2 As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node
            With BTN_Item2
                .Text = "<b>.wma</b> - " & LangTxt(621)
                .Image = My.Resources.Musik_Rippen_16
            End With
            .Nodes.Add(BTN_Item2)
            Dim BTN_Item3 As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node
            With BTN_Item3
                .Text = "<b>.wav</b> - " & LangTxt(622)
                .Image = My.Resources.Musik_Rippen_16
            End With
            .Nodes.Add(BTN_Item3)
            Dim BTN_Item4 As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node
            With BTN_Item4
                .Text = "<b>.flac</b> - " & LangTxt(623)
                .Image = My.Resources.Musik_Rippen_16
            End With
            .Nodes.Add(BTN_Item4)
            Dim BTN_Item5 As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node
            With BTN_Item5
                .Text = "<b>.ogg</b> - " & LangTxt(624)
                .Image = My.Resources.Musik_Rippen_16
            End With
            .Nodes.Add(BTN_Item5)
            Dim BTN_Item6 As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node
            With BTN_Item6
                .Text = "<b>.aac</b> - " & LangTxt(625)
                .Image = My.Resources.Musik_Rippen_16
            End With
            .Nodes.Add(BTN_Item6)
            Dim BTN_Item7 As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node
            With BTN_Item7
                .Text = "<b>.m4a</b> - " & LangTxt(626)
                .Image = My.Resources.Musik_Rippen_16
            End With
            .Nodes.Add(BTN_Item7)
            Dim BTN_Item8 As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node
            With BTN_Item8
                .Text = "<b>.voc</b> - " & LangTxt(627)
                .Image = My.Resources.Musik_Rippen_16
            End With
            .Nodes.Add(BTN_Item8)
            Dim BTN_Item9 As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node
            With BTN_Item9
                .Text = "<b>.w64</b> - " & LangTxt(628)
                .Image = My.Resources.Musik_Rippen_16
            End With
            .Nodes.Add(BTN_Item9)
            Dim BTN_Item10 As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node
            With BTN_Item10
                .Text = "<b>.aiff</b> - " & LangTxt(629)
                .Image = My.Resources.Musik_Rippen_16
            End With
            .Nodes.Add(BTN_Item10)
            Dim BTN_Item11 As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node
            With BTN_Item11
                .Text = "<b>.au</b> - " & LangTxt(630)
                .Image = My.Resources.Musik_Rippen_16
            End With
            .Nodes.Add(BTN_Item11)
            Dim BTN_Item12 As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node
            With BTN_Item12
                .Text = "<b>.caf</b> - " & LangTxt(631)
                .Image = My.Resources.Musik_Rippen_16
            End With
            .Nodes.Add(BTN_Item12)
            Dim BTN_Item13 As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node
            With BTN_Item13
                .Text = "<b>.paf</b> - " & LangTxt(632)
                .Image = My.Resources.Musik_Rippen_16
            End With
            .Nodes.Add(BTN_Item13)
            Dim BTN_Item14 As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node
            With BTN_Item14
                .Text = "<b>.pvf</b> - " & LangTxt(633)
                .Image = My.Resources.Musik_Rippen_16
            End With
            .Nodes.Add(BTN_Item14)
            ' A stored index outside 0 to 13 can make the assignment throw. The Try keeps loading
            ' going, and the check below then falls back to the first format.
            Try
                .SelectedIndex = CUsettings.BenutzerDefiniertExport.Encoder.LastFormatIndex
            Catch ex As Exception

            End Try

            ' Also catches a stored -1 that was accepted without an error, so one format is always
            ' selected.
            If .SelectedIndex < 0 Then
                .SelectedIndex = 0
            End If
            ' Recalculates the layout of the picker after its nodes were replaced and a selection
            ' was set.
            .RecalcLayout()
        End With
        ' BeginUpdate and EndUpdate suppress redrawing while the items are replaced.
        With Me.cbo_Musik_Ordnername
            .BeginUpdate()
            With .Items
                .Clear()
                ' Suggestions come from text IDs 687 to 693. Empty texts are skipped, so a missing
                ' translation leaves no blank row.
                For i As Integer = 687 To 693
                    If LangTxt(i) <> "" Then
                        .Add(LangTxt(i))
                    End If
                Next
            End With
            ' The stored template is set as free text and need not match any of the suggestions
            ' above.
            .Text = CUsettings.BenutzerDefiniertExport.MusikOrdnername
            .EndUpdate()
        End With
        With Me.cbo_Musik_Dateiname
            .BeginUpdate()
            With .Items
                .Clear()
                ' Up to twenty file name suggestions, IDs 700 to 719, filtered the same way.
                For i As Integer = 700 To 719
                    If LangTxt(i) <> "" Then
                        .Add(LangTxt(i))
                    End If
                Next
            End With
            .Text = CUsettings.BenutzerDefiniertExport.MusikDateiname
            .EndUpdate()
        End With
        ' The tab strip is hidden and the control is made one pixel taller than the MP3 picker, so
        ' only a single picker row is visible at a time.
        Me.TabControl2.TabsVisible = False
        Me.TabControl2.Height = Me.cbo_MP3.Height + 1
        ' Walks every tab and removes its panel border, so no frame is drawn around the
        ' reduced-height panel.
        Dim conv As System.Collections.IEnumerator
        conv = Me.TabControl2.Tabs.GetEnumerator
        While conv.MoveNext = True
            With CType(conv.Current, DevComponents.DotNetBar.TabItem)
                With CType(.AttachedControl, DevComponents.DotNetBar.TabControlPanel)
                    .Style.Border = DevComponents.DotNetBar.eBorderType.None
                End With
            End With
        End While
    End Sub
End Class
