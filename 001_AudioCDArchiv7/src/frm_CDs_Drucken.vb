' Builds a C1 print preview document with one block per CD whose ID is in Arr_DruckenCDListe,
' reading each CD's row and its tracks from the database over one OLE DB connection. The flow for
' each CD is fixed: read the CDS record, read its tracks into pipe-like "¦" strings, lay out a
' nested table, then size that table. The nested table has a header with a rating image, a number
' and the label, an info column with the cover and the filled fields, and a track table. Twelve
' rating images from SessionTemp are loaded once and shared by all CDs. The loop yields to the UI
' so that SProgressCancel can stop it, and the document is generated only if the run was not
' cancelled.
Imports System.Data.OleDb
Imports System.IO
Imports C1.C1Preview
Partial Public Class frm_CDs
    Inherits Form
#Region "oben"
    ''' <summary>
    ''' Druckt die CDliste über das C1PrintDocument aus.
    ''' </summary>
    Function Drucken_CDListe(ByVal PDoc As C1.C1Preview.C1PrintDocument) As Boolean
#Region "Drucken_CDListe initialisieren"
        ' The wait cursor is set first and DoEvents lets the form repaint it before the long build
        ' starts.
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        ' The cancel flag is cleared here and checked after each CD, so a cancel left over from an
        ' earlier run cannot stop this one.
        SProgressCancel = False
        ' The twelve rating pictures, Wertung00 to Wertung11, are unpacked into SessionTemp
        ' because the loop below reads them back from there by index 0–11.
        WP.Entpacke_AusTools("Wertung00.jpg", SessionTemp, True, False)
        WP.Entpacke_AusTools("Wertung01.jpg", SessionTemp, True, False)
        WP.Entpacke_AusTools("Wertung02.jpg", SessionTemp, True, False)
        WP.Entpacke_AusTools("Wertung03.jpg", SessionTemp, True, False)
        WP.Entpacke_AusTools("Wertung04.jpg", SessionTemp, True, False)
        WP.Entpacke_AusTools("Wertung05.jpg", SessionTemp, True, False)
        WP.Entpacke_AusTools("Wertung06.jpg", SessionTemp, True, False)
        WP.Entpacke_AusTools("Wertung07.jpg", SessionTemp, True, False)
        WP.Entpacke_AusTools("Wertung08.jpg", SessionTemp, True, False)
        WP.Entpacke_AusTools("Wertung09.jpg", SessionTemp, True, False)
        WP.Entpacke_AusTools("Wertung10.jpg", SessionTemp, True, False)
        WP.Entpacke_AusTools("Wertung11.jpg", SessionTemp, True, False)
        ' A margin of zero counts as unset and gets a default, while any nonzero margin from the
        ' settings is kept.
        If Drucken.LeftMargin.Value = 0 Then Drucken.LeftMargin = "15mm"
        If Drucken.RightMargin.Value = 0 Then Drucken.RightMargin = "10mm"
        If Drucken.TopMargin.Value = 0 Then Drucken.TopMargin = "10mm"
        If Drucken.BottomMargin.Value = 0 Then Drucken.BottomMargin = "10mm"
        If Drucken.Paperkind = Printing.PaperKind.Custom Then Drucken.Paperkind = System.Drawing.Printing.PaperKind.A4
        ' The paper size ends up A4 whatever the settings held, because this line runs after the
        ' Custom check above.
        Drucken.Paperkind = System.Drawing.Printing.PaperKind.A4
        If Drucken.Font Is Nothing Then Drucken.Font = New Font(SysScreenFontName, 8)

        ' tImage holds each rating picture as loaded, for the track rows. tImage2 holds the same
        ' picture padded on white, for the CD header.
        Dim tImage(11) As Image
        Dim tImage2(11) As Image
        For X As Integer = 0 To 11
            tImage(X) = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(SessionTemp & "Wertung" & Format(X, "00") & ".jpg"))).Clone ' read through a stream: the picture library of some platforms takes no "\" paths
            'Create new bitmap.
            Dim BmpTemp As New Bitmap(400, 160, Imaging.PixelFormat.Format32bppArgb)

            'Create graphics object from bitmap.
            Dim GFX As Graphics = Graphics.FromImage(BmpTemp)

            ' The 400x160 canvas is filled white and the picture is scaled to 400x80 at y=25,
            ' leaving white bands of 25 above and 55 below. Its 2.5:1 shape matches the 20mm x 8mm
            ' header cell it is later drawn into.
            GFX.FillRectangle(Brushes.White, 0, 0, 400, 160)
            GFX.DrawImage(tImage(X), 0, 25, 400, 80)
            ' The bitmap is cloned before the graphics object and the bitmap are disposed, so the
            ' stored copy survives the disposal.
            tImage2(X) = BmpTemp.Clone
            GFX.Dispose()
            BmpTemp.Dispose()
        Next

        ' The document is cleared and started before any content is added. EndDoc and Generate at
        ' the end close it only when the run was not cancelled.
        PDoc.Clear()
        PDoc.AllowNonReflowableDocs = True
        PDoc.Body.Document.AllowNonReflowableDocs = True
        PDoc.StartDoc()
        With PDoc.PageLayout.PageSettings
            .BottomMargin = Drucken.BottomMargin
            .TopMargin = Drucken.TopMargin
            .LeftMargin = Drucken.LeftMargin
            .RightMargin = Drucken.RightMargin
            .Landscape = Drucken.Landscape
            ' The page layout copies the margins and orientation from the settings, but the paper
            ' kind is set to A4 again here.
            .PaperKind = System.Drawing.Printing.PaperKind.A4
        End With
        ' With millimetres as the default unit, UnitTypeEnum.Document means mm, which the height
        ' conversion after the layout relies on.
        PDoc.DefaultUnit = UnitTypeEnum.Mm

        ' One connection and one command serve every query in the loop. Each reader is closed
        ' before the command runs again, because an OLE DB connection allows only one open reader
        ' at a time.
        Dim oConn As OleDbConnection
        oConn = New OleDbConnection(oConnConStr)
        Dim oCmd As OleDbCommand = New OleDbCommand
        oCmd.Connection = oConn
        Dim Reader As OleDbDataReader = Nothing
        oConn.Open()

#End Region
        Dim VonCD, BisCD As Integer
        VonCD = 0
        BisCD = Arr_DruckenCDListe.Count - 1
        ' The cap limits output to indexes 0–1010, so at most 1011 CDs are printed. An empty list
        ' gives BisCD = -1, the loop is skipped, and an empty document is still generated.
        If BisCD > 1010 Then BisCD = 1010

        ' Every field is reset at the top of each pass, so nothing read for one CD can leak into
        ' the next.
        For CD As Integer = 0 To BisCD
            Dim tLabel, tArtist, tAlbum, tGenre As String
            tLabel = ""
            tArtist = ""
            tAlbum = ""
            tGenre = ""
            Dim tLength As Double = 0
            Dim tNo1 As String = ""
            Dim tNo2, tTrackCount, tSampler, tPlacement As Double
            tNo2 = 0
            tTrackCount = 0
            tSampler = 0
            tPlacement = 0
            Dim tKaufdatum As String = ""
            Dim tPublisher As String = ""
            Dim tReleasedatum As String = ""
            Dim tJahr, tKaufpreis As Double
            tJahr = 0
            tKaufpreis = 0
            Dim tAufnahmeOrt As String = ""
            Dim tStudio As String = ""
            Dim tKomponist As String = ""
            Dim tDirigent As String = ""
            Dim tOrchester As String = ""
            Dim tChoere As String = ""
            Dim tSolisten As String = ""

            Dim Arr_DruckenCDTracks As New ArrayList

#Region "Open CDS"
            ' The CD ID is passed as a positional "?" parameter. Parameters are cleared first
            ' because the same command object is reused for each query.
            oCmd.CommandText = "SELECT * FROM CDS WHERE CDID=?"
            oCmd.Parameters.Clear()
            oCmd.Parameters.AddWithValue("?", CStr(Arr_DruckenCDListe.Item(CD)))
            Reader = oCmd.ExecuteReader
            ' The result of Read is not checked. If no row matches, every field read below throws,
            ' the throw is swallowed, and the fields keep their empty or zero defaults.
            Reader.Read()
            ' Each field sits in its own Try, so a NULL value (GetString throws on DBNull) or a
            ' missing column blanks only that one field.
            Try
                tLabel = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("DLabel")))
            Catch ex As Exception
            End Try
            Try
                tArtist = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("DArtist")))
            Catch ex As Exception
            End Try
            Try
                tAlbum = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("DAlbum")))
            Catch ex As Exception
            End Try
            Try
                tGenre = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("DGenre")))
            Catch ex As Exception
            End Try
            Try
                ' Numeric columns are read with GetValue and converted to Double. A NULL value
                ' fails the conversion and leaves the value at 0.
                tLength = Reader.GetValue(Reader.GetOrdinal("DLength"))
            Catch ex As Exception
            End Try
            Try
                tNo1 = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("DNo1")))
            Catch ex As Exception
            End Try
            Try
                tNo2 = Reader.GetValue(Reader.GetOrdinal("DNo2"))
            Catch ex As Exception
            End Try
            Try
                tTrackCount = Reader.GetValue(Reader.GetOrdinal("TrackCount"))
            Catch ex As Exception
            End Try
            Try
                tSampler = Reader.GetValue(Reader.GetOrdinal("DSampler"))
            Catch ex As Exception
            End Try
            Try
                ' The rating (Wertung) later indexes tImage2, so it must lie in 0–11 for the
                ' twelve loaded images.
                tPlacement = Reader.GetValue(Reader.GetOrdinal("Wertung"))
            Catch ex As Exception
            End Try
            Try
                tJahr = Reader.GetValue(Reader.GetOrdinal("Jahr"))
            Catch ex As Exception
            End Try
            Try
                tKaufdatum = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("Kaufdatum")))
            Catch ex As Exception
            End Try
            Try
                tPublisher = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("Publisher")))
            Catch ex As Exception
            End Try
            Try
                tReleasedatum = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("ReleaseDatum")))
            Catch ex As Exception
            End Try
            Try
                ' The price is first formatted as text with grouping and two decimals, then stored
                ' back into a Double, and it is printed at 402 only if it is nonzero.
                tKaufpreis = Format(Reader.GetValue(Reader.GetOrdinal("Kaufpreis")), "###,###,###,##0.00")
            Catch ex As Exception
            End Try
            Try
                tAufnahmeOrt = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("AufbewOrt")))
            Catch ex As Exception
            End Try
            Try
                tStudio = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("Studio")))
            Catch ex As Exception
            End Try
            Try
                tKomponist = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("Komponist")))
            Catch ex As Exception
            End Try
            Try
                tDirigent = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("Dirigent")))
            Catch ex As Exception
            End Try
            Try
                tOrchester = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("Orchester")))
            Catch ex As Exception
            End Try
            Try
                tChoere = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("Choere")))
            Catch ex As Exception
            End Try
            Try
                tSolisten = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("Solisten")))
            Catch ex As Exception
            End Try
            Reader.Close()
#End Region
#Region "Open Tracks"
            ' Sorting by TrackNo makes the table rows follow the track order on the disc.
            oCmd.CommandText = "SELECT * FROM Tracks WHERE CDID=? ORDER BY TrackNo ASC"
            oCmd.Parameters.Clear()
            oCmd.Parameters.AddWithValue("?", CStr(Arr_DruckenCDListe.Item(CD)))

            Reader = oCmd.ExecuteReader
            Do While Reader.Read()
                Dim tTrackNo, tLengthT, tRating As Double
                tTrackNo = 0
                Dim tTitle As String = ""
                Dim tArtistT As String = ""
                tLengthT = 0
                Dim tLFormatedT As String = ""

                tRating = 0
                Try
                    tTrackNo = Reader.GetValue(Reader.GetOrdinal("TrackNo"))
                Catch ex As Exception
                End Try
                Try
                    tArtistT = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("TArtist")))
                Catch ex As Exception
                End Try
                Try
                    tTitle = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("TTitle")))
                Catch ex As Exception
                End Try
                Try
                    tLengthT = Reader.GetValue(Reader.GetOrdinal("TLength"))
                Catch ex As Exception
                End Try
                Try
                    tLFormatedT = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("TLFormated")))
                Catch ex As Exception
                End Try
                Try
                    tRating = Reader.GetValue(Reader.GetOrdinal("Rating"))
                Catch ex As Exception
                End Try
                ' Each track becomes one "¦"-separated string of number, rating, artist, title and
                ' formatted length. For example, track 3 with rating 7 gives
                ' "3.¦7¦Artist¦Title¦4:05", which is split apart again at 475.
                Arr_DruckenCDTracks.Add(Format(tTrackNo, "########0") & ".¦" & Format(tRating, "#0") & "¦" & tArtistT & "¦" & tTitle & "¦" & tLFormatedT)
            Loop
            Reader.Close()
#End Region
#Region "Cels festlegen"
            ' The track table has one row per track and five columns, in the order the record
            ' string uses.
            Dim tb As New RenderTable(Arr_DruckenCDTracks.Count, 5)
            ' The info table starts with one row for the cover and grows by one row for each field
            ' that is filled.
            Dim TableInfoCD As New RenderTable(1, 2)
            ' The outer 2x2 table puts the header across row 0. In row 1 it puts the info table in
            ' column 0 and the track table in column 1.
            Dim tTable As New RenderTable(2, 2)
            Dim ImageFound As Boolean = False

            With tTable
                ' A thin gray top border separates one CD block from the next. Never splitting
                ' keeps a block from being divided across pages.
                .Style.Borders.Top = New LineDef("0.15mm", Color.Gray, Drawing2D.DashStyle.Solid)
                .SplitVertBehavior = SplitBehaviorEnum.Never
                .Rows(0).Height = "8mm"
                Dim tCellInfoWerung As TableCell = .Cells(0, 0)
                ' The header cell spans both columns, so the rating, number and label run across
                ' the full width of the block.
                tCellInfoWerung.SpanCols = 2
                Dim TableInfoWertungKapitel As New RenderTable(1, 3)
                With TableInfoWertungKapitel
                    .Rows(0).Height = "8mm"
                    .Cols(0).Width = "20mm"
                    ' The padded rating picture is chosen by the CD's rating value. A value
                    ' outside 0–11 has no image.
                    Dim tWertung As New RenderImage(tImage2(tPlacement))
                    With tWertung
                        .Width = "20mm"
                        .Height = "8mm"
                        With .Style.ImageAlign
                            .AlignHorz = ImageAlignHorzEnum.Center
                            .AlignVert = ImageAlignVertEnum.Center
                        End With
                    End With
                    With .Cells(0, 0)
                        .Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                        .Style.ImageAlign.AlignVert = ImageAlignVertEnum.Top
                        .RenderObject = New RenderImage
                        .RenderObject.Children.Add(tWertung)
                    End With
                    With .Cells(0, 1)
                        .Style.Font = New Font(SysScreenFontName, 12, FontStyle.Regular)
                        ' CDNummer chooses the number shown: 1 shows the text number left-aligned,
                        ' 2 shows the numeric number centred, and any other value leaves the cell
                        ' empty.
                        Select Case CUsettings.CDs.Ansicht.CDNummer
                            Case 1
                                .Style.TextAlignHorz = AlignHorzEnum.Left
                                .Style.TextAlignVert = AlignVertEnum.Top
                                .Style.Padding.Left = "2mm"
                                .Style.Padding.Right = "2mm"
                                .Text = tNo1
                            Case 2
                                .Style.TextAlignHorz = AlignHorzEnum.Center
                                .Style.TextAlignVert = AlignVertEnum.Top
                                .Style.Padding.Left = "2mm"
                                .Style.Padding.Right = "2mm"
                                .Text = Format(tNo2, "")
                        End Select


                    End With
                    With .Cells(0, 2)
                        .Style.Font = New Font(SysScreenFontName, 12, FontStyle.Bold)
                        .Style.TextAlignHorz = AlignHorzEnum.Left
                        .Style.TextAlignVert = AlignVertEnum.Top
                        .Style.Padding.Left = "2mm"
                        .Style.WordWrap = False
                        .Style.TextColor = Color.Black
                        .Text = tLabel
                    End With
                    .Cols(1).Width = "20mm"
                    .Cols(2).Width = "auto"
                    ' The header columns are rating, number and label. With KeineWertung, column 0
                    ' is removed and number and label remain. With CDNummer 0, one more column
                    ' goes: index 0, now the number, when there is no rating, or else index 1, the
                    ' number, leaving rating and label.
                    If CUsettings.CDs.Ansicht.KeineWertung = True Then .Cols.Delete(0, 1)
                    If CUsettings.CDs.Ansicht.CDNummer = 0 Then
                        If CUsettings.CDs.Ansicht.KeineWertung = True Then
                            .Cols.Delete(0, 1)
                        Else
                            .Cols.Delete(1, 1)
                        End If
                    End If
                    .SplitHorzBehavior = SplitBehaviorEnum.Never
                    .SplitVertBehavior = SplitBehaviorEnum.Never
                End With
                tCellInfoWerung.RenderObject = New RenderEmpty
                tCellInfoWerung.RenderObject.Children.Add(TableInfoWertungKapitel)

                With TableInfoCD
                    .Width = "48mm"
                    .Cells(0, 0).SpanCols = 2
                    .Style.Font = New Font(SysScreenFontName, 8, FontStyle.Regular)
                    .SplitHorzBehavior = SplitBehaviorEnum.Never
                    .SplitVertBehavior = SplitBehaviorEnum.Never
                    .Rows(0).Height = "auto"
                    ' The cover is looked up as Cover\Large\<CDID>.jpg under the database folder.
                    ' When the file is found, the first row becomes 40mm and holds the image. When
                    ' it is not, that row stays at auto height and empty.
                    If File.Exists(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & Arr_DruckenCDListe.Item(CD) & ".jpg") Then
                        .Rows(0).Height = "40mm"
                        Dim tImg As New RenderImage(Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & Arr_DruckenCDListe.Item(CD) & ".jpg"))))
                        With tImg
                            .Width = "40mm"
                            .Height = "40mm"
                            With .Style.ImageAlign
                                .AlignHorz = ImageAlignHorzEnum.Center
                                .AlignVert = ImageAlignVertEnum.Top
                                .BestFit = True
                                .KeepAspectRatio = True
                                .StretchHorz = True
                                .StretchVert = True
                            End With
                        End With
                        .Cells(0, 0).RenderObject = New RenderImage
                        .Cells(0, 0).RenderObject.Children.Add(tImg)
                        ImageFound = True
                    End If

                    ' The album row is always added as row 1. Only the last font set on the value
                    ' cell takes effect, so the album prints bold and its label keeps the table's
                    ' 8-point regular style.
                    .Rows.Count += 1
                    .Cells(1, 1).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Regular)
                    .Cells(1, 1).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Bold)
                    .Cells(1, 0).Text = LangTxt(1404) '"Album:"
                    .Cells(1, 1).Text = tAlbum
                    .Cells(1, 1).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Regular)
                    .Cells(1, 1).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Bold)
                    ' Each further row is added only for a non-empty field, and Rows.Count - 1
                    ' targets the row just added. Year and price use a nonzero test instead of a
                    ' non-empty one.
                    If tArtist <> "" Then
                        .Rows.Count += 1
                        .Cells(.Rows.Count - 1, 0).Text = LangTxt(1403) '"Artist/Band"
                        .Cells(.Rows.Count - 1, 1).Text = tArtist
                        .Cells(.Rows.Count - 1, 0).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Regular)
                        .Cells(.Rows.Count - 1, 1).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Bold)
                    End If
                    If tGenre <> "" Then
                        .Rows.Count += 1
                        .Cells(.Rows.Count - 1, 0).Text = LangTxt(1409) '"Genre"
                        .Cells(.Rows.Count - 1, 1).Text = tGenre
                        .Cells(.Rows.Count - 1, 0).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Regular)
                        .Cells(.Rows.Count - 1, 1).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Bold)
                    End If
                    If tKaufdatum <> "" Then
                        .Rows.Count += 1
                        .Cells(.Rows.Count - 1, 0).Text = LangTxt(1432) '"Kaufdatum"
                        .Cells(.Rows.Count - 1, 1).Text = tKaufdatum
                        .Cells(.Rows.Count - 1, 0).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Regular)
                        .Cells(.Rows.Count - 1, 1).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Bold)
                    End If
                    If tPublisher <> "" Then
                        .Rows.Count += 1
                        .Cells(.Rows.Count - 1, 0).Text = LangTxt(1430)
                        .Cells(.Rows.Count - 1, 1).Text = tPublisher
                        .Cells(.Rows.Count - 1, 0).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Regular)
                        .Cells(.Rows.Count - 1, 1).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Bold)
                    End If
                    If tReleasedatum <> "" Then
                        .Rows.Count += 1
                        .Cells(.Rows.Count - 1, 0).Text = LangTxt(1553)
                        .Cells(.Rows.Count - 1, 1).Text = tReleasedatum
                        .Cells(.Rows.Count - 1, 0).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Regular)
                        .Cells(.Rows.Count - 1, 1).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Bold)
                    End If
                    If tJahr <> 0 Then
                        .Rows.Count += 1
                        .Cells(.Rows.Count - 1, 0).Text = LangTxt(1428)
                        .Cells(.Rows.Count - 1, 1).Text = Format(tJahr, "")
                        .Cells(.Rows.Count - 1, 0).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Regular)
                        .Cells(.Rows.Count - 1, 1).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Bold)
                    End If
                    If tKaufpreis <> 0 Then
                        .Rows.Count += 1
                        .Cells(.Rows.Count - 1, 0).Text = LangTxt(1433) '"Kaufpreis"
                        ' The price prints with two decimals and thousands grouping, for example
                        ' 1234.5 as "1,234.50" in a culture that uses a comma separator.
                        .Cells(.Rows.Count - 1, 1).Text = Format(tKaufpreis, "###,###,##0.00")
                        .Cells(.Rows.Count - 1, 0).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Regular)
                        .Cells(.Rows.Count - 1, 1).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Bold)
                    End If
                    If tAufnahmeOrt <> "" Then
                        .Rows.Count += 1
                        .Cells(.Rows.Count - 1, 0).Text = LangTxt(1554)
                        .Cells(.Rows.Count - 1, 1).Text = tAufnahmeOrt
                        .Cells(.Rows.Count - 1, 0).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Regular)
                        .Cells(.Rows.Count - 1, 1).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Bold)
                    End If
                    If tStudio <> "" Then
                        .Rows.Count += 1
                        .Cells(.Rows.Count - 1, 0).Text = LangTxt(1431) '"Aufnahmestudio:"
                        .Cells(.Rows.Count - 1, 1).Text = tStudio
                        .Cells(.Rows.Count - 1, 0).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Regular)
                        .Cells(.Rows.Count - 1, 1).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Bold)
                    End If
                    If tKomponist <> "" Then
                        .Rows.Count += 1
                        .Cells(.Rows.Count - 1, 0).Text = LangTxt(1436) '"Komponist"
                        .Cells(.Rows.Count - 1, 1).Text = tKomponist
                        .Cells(.Rows.Count - 1, 0).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Regular)
                        .Cells(.Rows.Count - 1, 1).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Bold)
                    End If
                    If tDirigent <> "" Then
                        .Rows.Count += 1
                        .Cells(.Rows.Count - 1, 0).Text = LangTxt(1437) '"Dirigent"
                        .Cells(.Rows.Count - 1, 1).Text = tDirigent
                        .Cells(.Rows.Count - 1, 0).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Regular)
                        .Cells(.Rows.Count - 1, 1).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Bold)
                    End If
                    If tOrchester <> "" Then
                        .Rows.Count += 1
                        .Cells(.Rows.Count - 1, 0).Text = LangTxt(1438) '"Orchester"
                        .Cells(.Rows.Count - 1, 1).Text = tOrchester
                        .Cells(.Rows.Count - 1, 0).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Regular)
                        .Cells(.Rows.Count - 1, 1).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Bold)
                    End If
                    If tChoere <> "" Then
                        .Rows.Count += 1
                        .Cells(.Rows.Count - 1, 0).Text = LangTxt(1439) '"Chöre"
                        .Cells(.Rows.Count - 1, 1).Text = tChoere
                        .Cells(.Rows.Count - 1, 0).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Regular)
                        .Cells(.Rows.Count - 1, 1).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Bold)
                    End If
                    If tSolisten <> "" Then
                        .Rows.Count += 1
                        .Cells(.Rows.Count - 1, 0).Text = LangTxt(1440) '"Solisten"
                        .Cells(.Rows.Count - 1, 1).Text = tSolisten
                        .Cells(.Rows.Count - 1, 0).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Regular)
                        .Cells(.Rows.Count - 1, 1).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Bold)
                    End If
                    ' The column widths of 15mm and 33mm add up to the 48mm table width set above,
                    ' which fits inside the 50mm outer column.
                    .Cols(0).Width = "15mm"
                    .Cols(1).Width = "33mm"
                End With
                .Cells(1, 0).RenderObject = New RenderEmpty
                .Cells(1, 0).RenderObject.Children.Add(TableInfoCD)
                ' The header row height is set again after the nested tables are built, so the
                ' header stays at 8mm.
                .Rows(0).Height = "8mm"
#Region "Spalte1"
                'Columns: TrackNo, Rating, Artist, Title, Length
                With tb
                    .SplitHorzBehavior = SplitBehaviorEnum.Never
                    .SplitVertBehavior = SplitBehaviorEnum.Never
                    .Cols(0).Width = "7mm"
                    .Cols(1).Width = "20mm"
                    .Cols(2).Width = "auto"
                    .Cols(3).Width = "auto"
                    .Cols(4).Width = "12mm"
                    .Style.Font = New Font(SysScreenFontName, 8, FontStyle.Regular)
                    ' Each track row is parsed inside its own Try, so a bad record leaves that row
                    ' partly blank and the loop goes on with the next track.
                    For X As Integer = 0 To Arr_DruckenCDTracks.Count - 1
                        Try
                            Dim tList() As String
                            tList = Split(Arr_DruckenCDTracks.Item(X), "¦")
                            .Rows(X).Height = "auto"
                            For Y As Integer = 0 To UBound(tList)
                                If Y = 1 Then
                                    ' The rating text picks an unpadded picture, for example "7"
                                    ' gives tImage(7). A value outside 0–11 throws at this point
                                    ' and the outer catch skips the rest of that row, including
                                    ' the title and the length.
                                    Dim tRating As New RenderImage(tImage(Val(tList(Y))))
                                    With tRating
                                        .Width = "20mm"
                                        .Height = "4mm"
                                        With .Style.ImageAlign
                                            .AlignHorz = ImageAlignHorzEnum.Center
                                            .AlignVert = ImageAlignVertEnum.Center
                                        End With
                                    End With
                                    With .Cells(X, Y)
                                        .Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                                        .Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                                        .RenderObject = New RenderImage
                                        .RenderObject.Children.Add(tRating)
                                    End With
                                Else
                                    .Cells(X, Y).Text = tList(Y)
                                    Try
                                        .Cells(X, Y).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Regular)
                                    Catch ex As Exception
                                    End Try
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    Next
                    ' The alignment is applied per column after the cells are filled: the number
                    ' and the length are right-aligned and the text columns are left-aligned.
                    .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Right
                    .Cols(0).Style.TextAlignVert = AlignVertEnum.Top
                    .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Left
                    .Cols(1).Style.TextAlignVert = AlignVertEnum.Top
                    .Cols(2).Style.TextAlignHorz = AlignHorzEnum.Left
                    .Cols(2).Style.TextAlignVert = AlignVertEnum.Top
                    .Cols(3).Style.TextAlignHorz = AlignHorzEnum.Left
                    .Cols(3).Style.TextAlignVert = AlignVertEnum.Top
                    .Cols(4).Style.TextAlignHorz = AlignHorzEnum.Right
                    .Cols(4).Style.TextAlignVert = AlignVertEnum.Top
                    .Cols(0).Width = "7mm"
                    .Cols(1).Width = "20mm"
                    .Cols(4).Width = "12mm"
                    ' When the CD is not a sampler, the per-track artist column (index 2) is
                    ' removed, and the title moves into its place.
                    If tSampler = 0 Then
                        .Cols.Delete(2, 1)
                    End If
                End With
#End Region 'Spalte1
                ' The track table goes into row 1, column 1 of the outer table, beside the 50mm
                ' info column.
                tTable.Cells(1, 1).RenderObject = New RenderEmpty
                tTable.Cells(1, 1).RenderObject.Children.Add(tb)
                tTable.Cols(0).Width = "50mm"
                tTable.Height = "auto"
            End With
            ' The finished block is added to the document body, and its height is fixed after it
            ' is added.
            PDoc.Body.Children.Add(tTable)


#End Region
            ' 257 is the height used if measuring the track table fails.
            Dim tCDHight As Integer = 257
            Try
                ' The measured height is converted to mm, then wrapped in document units, which
                ' are mm here, and rounded with CInt plus 1. For example, 62.4mm becomes 62 + 1 =
                ' 63, and adding the 8mm header and 10mm gives 81mm.
                tCDHight = CInt(PDoc.ConvertUnit(New Unit(Val(PDoc.ConvertUnit(tb.CalcSize("auto", "auto").Height, UnitTypeEnum.Mm)), UnitTypeEnum.Document), UnitTypeEnum.Mm)) + 1
            Catch ex As Exception
            End Try
            tCDHight = tCDHight + 8 + 10
            ' The info table is measured the same way, so the block can be sized to whichever
            ' column is taller.
            Dim tInfoHight As Integer = CInt(PDoc.ConvertUnit(New Unit(Val(PDoc.ConvertUnit(TableInfoCD.CalcSize("auto", "auto").Height, UnitTypeEnum.Mm)), UnitTypeEnum.Document), UnitTypeEnum.Mm)) + 1
            tInfoHight = tInfoHight + 8 + 10

            If CInt(ImageFound) = tTrackCount Then
                tInfoHight = tInfoHight + 40
            End If
            ' The block takes the larger of the two heights, so neither the track list nor the
            ' info column is cut off.
            If tInfoHight > tCDHight Then tCDHight = tInfoHight

            ' The height is never less than Spalte_Kate_Anzahl_Breite, and the result is applied
            ' as a fixed mm height on the outer table.
            If tCDHight < Spalte_Kate_Anzahl_Breite Then tCDHight = Spalte_Kate_Anzahl_Breite
            tTable.Height = tCDHight.ToString & "mm"
            ' The test is true when CD is a multiple of 3 (0, 3, 6, and so on). On those passes
            ' DoEvents lets the UI process input, which can set SProgressCancel.
            If CD / 3 = CD \ 3 Then Application.DoEvents()
            ' A cancel stops the loop after the current CD is already added. The connection is
            ' still closed below.
            If SProgressCancel Then Exit For
            Me.Cursor = Cursors.AppStarting
        Next
        ' The connection is closed after the loop, whether the loop finished or was cancelled.
        oConn.Close()
        oConn.Dispose()

        ' When the run was cancelled, EndDoc and Generate are skipped, so no output is produced.
        If SProgressCancel Then
        Else
            PDoc.EndDoc()
            PDoc.Generate()
        End If

        ' The flag is cleared and the cursor restored in both cases. The function never sets a
        ' return value, so callers receive False.
        ReportIsCreating = False
        Me.Cursor = Cursors.Default
    End Function
#End Region
End Class
