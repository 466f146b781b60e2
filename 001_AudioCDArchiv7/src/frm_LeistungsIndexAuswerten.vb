''' <summary>
''' Shows a three-column performance report built from timing samples held in
''' CUsettings.PerformanceIndex, and lets the user clear those samples. Load only centres the window
''' and starts tmr_Load. The timer's first tick fills Grid1 with the two startup durations. It then
''' adds an average, best and worst value for each of seven sample lists that holds at least 30
''' entries, using a trimmed window of that list. btn_Reset empties the seven lists and their
''' min/max fields, calls WP.Save_CU_Settings and closes the form, while ButtonX1 closes it without
''' changing anything.
''' </summary>
Public Class frm_LeistungsIndexAuswerten

#Region "FORM: Aktionen"
    ''' <summary>
    ''' Grid filling is not done here. It is left to tmr_Load, whose tick is handled from the
    ''' message loop after Load has returned.
    ''' </summary>
    Private Sub frm_LeistungsIndexAuswerten_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.CenterToParent()
        Me.tmr_Load.Enabled = True
    End Sub
#End Region

    ''' <summary>
    ''' Disabling the timer first makes the report build once per opening. If it stayed enabled,
    ''' every interval would clear and rebuild the whole grid again.
    ''' </summary>
    Private Sub tmr_Load_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Load.Tick
        Me.tmr_Load.Enabled = False

        Dim j As Integer
        Dim i_start As Integer
        Dim i_ende As Integer
        Dim dblSum As Double
        Dim SortiertListe As ArrayList

        ' The grid is reset to no fixed rows or columns and exactly three columns, so each
        ' tab-separated AddItem string fills label, caption and value in that order. BeginUpdate
        ' holds back repainting until the matching EndUpdate at the end of this method.
        With Grid1
            .BeginUpdate()
            .Rows.Fixed = 0
            .Rows.Count = 0
            .Cols.Fixed = 0
            .Cols.Count = 3
            .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Clear(CType(65535, C1.Win.C1FlexGrid.ClearFlags))
        End With

        'Hauptfenster
        Grid1.AddItem("Ladezeit Hauptfensters:" & vbTab & vbTab & Format(CUsettings.PerformanceIndex.StartMainDuration, "####################0.###") & " ms")
        ' Empty strings add blank spacer rows between the sections.
        Grid1.AddItem("")

        'Archivierte CDs
        If CUsettings.PerformanceIndex.StartCDsDuration > 0 Then
            ' The main-window time above is listed unconditionally, but this line appears only
            ' when a positive value was recorded. The double tab leaves the caption column empty
            ' and puts the number in the right-aligned third column.
            Grid1.AddItem("Ladezeit Archivierte CDs:" & vbTab & vbTab & Format(CUsettings.PerformanceIndex.StartCDsDuration, "####################0.###") & " ms")
            Grid1.AddItem("")
        End If

        'Cache-Loading
        SortiertListe = New ArrayList()
        i_start = 0
        i_ende = 0

        ' Statistics need at least 30 samples. The window ends 11 below Count and starts 1000
        ' below that end, but never before index 9. So the first nine and last ten entries are
        ' left out and at most 1001 samples are used. Example: Count 30 gives i_ende 19 and
        ' i_start 9, which is 11 samples; Count 2000 gives 1989 and 989, which is 1001 samples.
        ' Because the window always holds at least 11 entries, the average never divides by zero.
        If CUsettings.PerformanceIndex.CacheCDData.Count >= 30 Then
            dblSum = 0
            i_ende = CUsettings.PerformanceIndex.CacheCDData.Count - 11
            i_start = i_ende - 1000
            If i_start < 9 Then i_start = 9
            ' For is inclusive at both ends, so indices 9 to 19 are 11 entries, not 10.
            For j = i_start To i_ende
                ' Padding to 18 digits lets the ArrayList string sort put the values in numeric
                ' order. The format has no decimal places, so the sorted copies are rounded to
                ' whole numbers, while dblSum below keeps the unrounded Val result. Val yields 0
                ' for an entry that does not start with a number.
                SortiertListe.Add(Format(Val(CUsettings.PerformanceIndex.CacheCDData(j)), "000000000000000000"))
                dblSum += Val(CUsettings.PerformanceIndex.CacheCDData(j))
            Next
            ' Sort compares strings, which is why the padding matters: unpadded, "9" would sort
            ' after "10". After sorting, index 0 holds the smallest value and the last index the
            ' largest.
            SortiertListe.Sort()

            ' The average comes from the unrounded sum over the window. The pattern adds group
            ' separators and shows at most three decimals.
            Grid1.AddItem("Lesen CD-Informationen von Festplatte:" & vbTab & "Durchschnitt:" & vbTab & Format(dblSum / SortiertListe.Count, "###,###,###,###,###,###,###,##0.###") & " ms")
            ' Best and worst are the first and last sorted strings. Val turns the zero-padded text
            ' back into a plain number, so "000000000000000042" prints as 42.
            Grid1.AddItem(vbTab & "Bester Wert:" & vbTab & Format(Val(SortiertListe(0)), "") & " ms")
            Grid1.AddItem(vbTab & "Schlechtester Wert:" & vbTab & Format(Val(SortiertListe(SortiertListe.Count - 1)), "") & " ms")
            Grid1.AddItem("")
        End If

        ' The same window, sort and three-row output repeat below for another sample list. The
        ' list and indices are recreated here, and dblSum inside the count check, so no values
        ' carry over from the previous section.
        SortiertListe = New ArrayList()
        i_start = 0
        i_ende = 0

        ' A list with fewer than 30 entries produces no rows at all, not even a placeholder. The
        ' report therefore grows section by section as each list collects enough samples.
        If CUsettings.PerformanceIndex.DrawCDitemData.Count >= 30 Then
            dblSum = 0
            i_ende = CUsettings.PerformanceIndex.DrawCDitemData.Count - 11
            i_start = i_ende - 1000
            If i_start < 9 Then i_start = 9
            For j = i_start To i_ende
                SortiertListe.Add(Format(Val(CUsettings.PerformanceIndex.DrawCDitemData(j)), "000000000000000000"))
                dblSum += Val(CUsettings.PerformanceIndex.DrawCDitemData(j))
            Next
            SortiertListe.Sort()

            Grid1.AddItem("Listenanzeige der CD-Informationen:" & vbTab & "Durchschnitt:" & vbTab & Format(dblSum / SortiertListe.Count, "###,###,###,###,###,###,###,##0.###") & " ms")
            Grid1.AddItem(vbTab & "Bester Wert:" & vbTab & Format(Val(SortiertListe(0)), "") & " ms")
            Grid1.AddItem(vbTab & "Schlechtester Wert:" & vbTab & Format(Val(SortiertListe(SortiertListe.Count - 1)), "") & " ms")
            Grid1.AddItem("")
        End If

        'Einzelne CD-Daten laden
        SortiertListe = New ArrayList()
        i_start = 0
        i_ende = 0

        If CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Data.Count >= 30 Then
            dblSum = 0
            i_ende = CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Data.Count - 11
            i_start = i_ende - 1000
            If i_start < 9 Then i_start = 9
            ' Entries before index 9 and the newest ten are excluded here exactly as in the
            ' sections above.
            For j = i_start To i_ende
                SortiertListe.Add(Format(Val(CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Data(j)), "000000000000000000"))
                dblSum += Val(CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Data(j))
            Next
            SortiertListe.Sort()

            Grid1.AddItem("CD-Informationen aus Datenbank laden:" & vbTab & "Durchschnitt:" & vbTab & Format(dblSum / SortiertListe.Count, "###,###,###,###,###,###,###,##0.###") & " ms")
            Grid1.AddItem(vbTab & "Bester Wert:" & vbTab & Format(Val(SortiertListe(0)), "") & " ms")
            Grid1.AddItem(vbTab & "Schlechtester Wert:" & vbTab & Format(Val(SortiertListe(SortiertListe.Count - 1)), "") & " ms")
            Grid1.AddItem("")
        End If

        'Einzelne CD-Daten in Oberfläche anzeigen
        SortiertListe = New ArrayList()
        i_start = 0
        i_ende = 0

        If CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Data.Count >= 30 Then
            dblSum = 0
            i_ende = CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Data.Count - 11
            i_start = i_ende - 1000
            If i_start < 9 Then i_start = 9
            For j = i_start To i_ende
                SortiertListe.Add(Format(Val(CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Data(j)), "000000000000000000"))
                dblSum += Val(CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Data(j))
            Next
            ' Best and worst in this section are rounded to whole numbers like the others, while
            ' its average may show decimals.
            SortiertListe.Sort()

            Grid1.AddItem("CD-Informationen in Oberfläche anzeigen:" & vbTab & "Durchschnitt:" & vbTab & Format(dblSum / SortiertListe.Count, "###,###,###,###,###,###,###,##0.###") & " ms")
            Grid1.AddItem(vbTab & "Bester Wert:" & vbTab & Format(Val(SortiertListe(0)), "") & " ms")
            Grid1.AddItem(vbTab & "Schlechtester Wert:" & vbTab & Format(Val(SortiertListe(SortiertListe.Count - 1)), "") & " ms")
            Grid1.AddItem("")
        End If

        'Listenaufbau eines Titels in der Bibliothek
        SortiertListe = New ArrayList()
        i_start = 0
        i_ende = 0

        If CUsettings.PerformanceIndex.Biblio_EineZeileData.Count >= 30 Then
            dblSum = 0
            i_ende = CUsettings.PerformanceIndex.Biblio_EineZeileData.Count - 11
            i_start = i_ende - 1000
            If i_start < 9 Then i_start = 9
            ' The loop reads the list by index, so it expects at least i_ende + 1 entries, which
            ' the count check guarantees.
            For j = i_start To i_ende
                SortiertListe.Add(Format(Val(CUsettings.PerformanceIndex.Biblio_EineZeileData(j)), "000000000000000000"))
                dblSum += Val(CUsettings.PerformanceIndex.Biblio_EineZeileData(j))
            Next
            SortiertListe.Sort()

            Grid1.AddItem("Listenaufbau eines Titels in Bilbliothek:" & vbTab & "Durchschnitt:" & vbTab & Format(dblSum / SortiertListe.Count, "###,###,###,###,###,###,###,##0.###") & " ms")
            Grid1.AddItem(vbTab & "Bester Wert:" & vbTab & Format(Val(SortiertListe(0)), "") & " ms")
            Grid1.AddItem(vbTab & "Schlechtester Wert:" & vbTab & Format(Val(SortiertListe(SortiertListe.Count - 1)), "") & " ms")
            Grid1.AddItem("")
        End If

        'Bildgrößenänderung
        SortiertListe = New ArrayList()
        i_start = 0
        i_ende = 0

        If CUsettings.PerformanceIndex.Bildresize_Data.Count >= 30 Then
            dblSum = 0
            i_ende = CUsettings.PerformanceIndex.Bildresize_Data.Count - 11
            i_start = i_ende - 1000
            If i_start < 9 Then i_start = 9
            For j = i_start To i_ende
                SortiertListe.Add(Format(Val(CUsettings.PerformanceIndex.Bildresize_Data(j)), "000000000000000000"))
                dblSum += Val(CUsettings.PerformanceIndex.Bildresize_Data(j))
            Next
            SortiertListe.Sort()

            Grid1.AddItem("Bildgrößenänderung:" & vbTab & "Durchschnitt:" & vbTab & Format(dblSum / SortiertListe.Count, "###,###,###,###,###,###,###,##0.###") & " ms")
            Grid1.AddItem(vbTab & "Bester Wert:" & vbTab & Format(Val(SortiertListe(0)), "") & " ms")
            Grid1.AddItem(vbTab & "Schlechtester Wert:" & vbTab & Format(Val(SortiertListe(SortiertListe.Count - 1)), "") & " ms")
            Grid1.AddItem("")
        End If

        'Coverbild extrahieren
        SortiertListe = New ArrayList()
        i_start = 0
        i_ende = 0

        ' This is the last section. Any list added to PerformanceIndex needs its own copy of this
        ' block to appear in the report.
        If CUsettings.PerformanceIndex.CBExtrakt_Data.Count >= 30 Then
            dblSum = 0
            i_ende = CUsettings.PerformanceIndex.CBExtrakt_Data.Count - 11
            i_start = i_ende - 1000
            If i_start < 9 Then i_start = 9
            For j = i_start To i_ende
                SortiertListe.Add(Format(Val(CUsettings.PerformanceIndex.CBExtrakt_Data(j)), "000000000000000000"))
                dblSum += Val(CUsettings.PerformanceIndex.CBExtrakt_Data(j))
            Next
            SortiertListe.Sort()

            Grid1.AddItem("Coverbild aus Musikdatei extrahieren:" & vbTab & "Durchschnitt:" & vbTab & Format(dblSum / SortiertListe.Count, "###,###,###,###,###,###,###,##0.###") & " ms")
            Grid1.AddItem(vbTab & "Bester Wert:" & vbTab & Format(Val(SortiertListe(0)), "") & " ms")
            Grid1.AddItem(vbTab & "Schlechtester Wert:" & vbTab & Format(Val(SortiertListe(SortiertListe.Count - 1)), "") & " ms")
            Grid1.AddItem("")
        End If

        ' The third column's alignment is set again after the rows are added. Column widths are
        ' then fitted to the content before EndUpdate repaints once.
        With Grid1
            .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .AutoSizeCols()
            .EndUpdate()
        End With
    End Sub

    Private Sub btn_Reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Reset.Click
        ' Only a Yes answer changes anything. Any other result leaves the data in place and the
        ' form open.
        If GB_Helper.GBFunc.GBmsg("Sollen alle Daten des Leistungsindex zurückgesetzt werden?", "Zurücksetzen bestätigen", GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 1, False, False, "", False, "", 0, False) = MsgBoxResult.Yes Then
            ' Each of the seven sample lists is replaced by a new empty ArrayList, and its maximum
            ' and minimum fields go back to 0 and 999999. The two startup durations at the top of
            ' the report are not reset here.
            CUsettings.PerformanceIndex.Biblio_EineZeileData = New ArrayList()
            CUsettings.PerformanceIndex.Biblio_EineZeileDuration_Max = 0
            CUsettings.PerformanceIndex.Biblio_EineZeileDuration_Min = 999999

            CUsettings.PerformanceIndex.CacheCDData = New ArrayList()
            CUsettings.PerformanceIndex.CacheCDDuration_Max = 0
            CUsettings.PerformanceIndex.CacheCDDuration_Min = 999999

            CUsettings.PerformanceIndex.DrawCDitemData = New ArrayList()
            CUsettings.PerformanceIndex.DrawCDitemDuration_Max = 0
            CUsettings.PerformanceIndex.DrawCDitemDuration_Min = 999999

            CUsettings.PerformanceIndex.Bildresize_Data = New ArrayList()
            CUsettings.PerformanceIndex.Bildresize_Duration_Max = 0
            CUsettings.PerformanceIndex.Bildresize_Duration_Min = 999999

            CUsettings.PerformanceIndex.CBExtrakt_Data = New ArrayList()
            CUsettings.PerformanceIndex.CBExtrakt_Duration_Max = 0
            CUsettings.PerformanceIndex.CBExtrakt_Duration_Min = 999999

            CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Data = New ArrayList()
            CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Duration_Max = 0
            CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Duration_Min = 999999

            CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Data = New ArrayList()
            CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Duration_Max = 0
            CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Duration_Min = 999999

            ' Settings are saved before closing. On the next opening, each emptied list stays
            ' hidden until it again holds 30 entries.
            WP.Save_CU_Settings("", False)
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Closes the report without changing any recorded data.
    ''' </summary>
    Private Sub ButtonX1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonX1.Click
        Me.Close()
    End Sub
End Class
