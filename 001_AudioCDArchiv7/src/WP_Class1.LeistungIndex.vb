' Builds a German plain-text performance report from the timings stored in
' CUsettings.PerformanceIndex. It starts with the main-window load time and, when it is positive,
' the archived-CD load time. It then runs the same statistics block once for each of seven timing
' lists, each adding a heading, average, best and worst value in milliseconds. Lists with fewer
' than 30 entries are left out. If an exception occurs, the text built up to that point is
' returned as it is.
Imports System
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.Collections
Imports System.Security.AccessControl
Imports System.Resources
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Shell.PropertySystem
Imports System.Windows.Threading
Imports System.Management
Imports DevComponents.DotNetBar

Partial Public Class WP_Class1

    ''' <summary>
    ''' Returns the finished report as one string, with every line ended by vbNewLine and each
    ''' statistics section followed by a blank line.
    ''' </summary>
    Function getLeistungIndex() As String
        Dim t2 As String = ""
        Try

            ' The pattern "####################0.###" always shows at least one integer digit and
            ' up to three decimals, with no thousands separator.
            t2 &= "Ladezeit Hauptfensters: " & Format(CUsettings.PerformanceIndex.StartMainDuration, "####################0.###") & " ms" & vbNewLine
            ' A zero or negative duration leaves this line out, while the main-window duration
            ' above is printed unconditionally.
            If CUsettings.PerformanceIndex.StartCDsDuration > 0 Then
                t2 &= "Ladezeit Archivierte CDs: " & Format(CUsettings.PerformanceIndex.StartCDsDuration, "####################0.###") & " ms" & vbNewLine
            End If

            Dim temparray As New ArrayList
            Dim sMittelwert As Double = 0
            Dim sEndIndex As Integer = 0
            Dim sStartIndex As Integer = 0
            ' Requiring 30 entries guarantees a non-empty window (at least 11 entries), so the
            ' division and the temparray(0) access below cannot fail on an empty list.
            If CUsettings.PerformanceIndex.CacheCDData.Count >= 30 Then
                Dim wertaddieren As Double = 0
                ' The window ends ten entries before the last and starts at index 9 at the
                ' earliest, so the first nine and last ten measurements are never counted. It
                ' spans at most 1001 entries. Example: Count = 30 gives end 19 and start max(9,
                ' -981) = 9, which is 11 entries. Count = 2000 gives end 1989 and start 989, which
                ' is 1001 entries.
                sEndIndex = CUsettings.PerformanceIndex.CacheCDData.Count - 11
                sStartIndex = sEndIndex - 1000
                If sStartIndex < 9 Then sStartIndex = 9

                For l = sStartIndex To sEndIndex
                    ' Each value is rounded to a whole number and zero-padded to 18 digits, so for
                    ' non-negative values the ArrayList's text sort orders them numerically. Val
                    ' yields 0 for an entry without a leading number.
                    temparray.Add(Format(Val(CUsettings.PerformanceIndex.CacheCDData(l)), "000000000000000000"))
                    ' The sum uses the unrounded value, so the average keeps its fractional part
                    ' while best and worst are whole numbers.
                    wertaddieren += Val(CUsettings.PerformanceIndex.CacheCDData(l))
                Next
                ' After sorting, index 0 holds the smallest time and the last index the largest.
                temparray.Sort()
                ' Dividing by the window size rather than the list size gives the mean of only the
                ' examined entries.
                sMittelwert = wertaddieren / temparray.Count
                t2 &= vbNewLine & "Lesen CD-Informationen von Festplatte:" & vbNewLine & "Durchschnitt: " & Format(sMittelwert, "###,###,###,###,###,###,###,##0.###") & " ms" & vbNewLine
                ' Val turns the padded string back into a number, which drops the leading zeros
                ' for display.
                t2 &= "Bester Wert: " & Format(Val(temparray(0)), "") & " ms" & vbNewLine
                t2 &= "Schlechtester Wert: " & Format(Val(temparray(temparray.Count - 1)), "") & " ms" & vbNewLine & vbNewLine

            End If

            ' A fresh list is required here, because otherwise the previous section's values would
            ' be mixed into this section's sort and min/max. The index variables are reset only to
            ' keep each block self-contained.
            temparray = New ArrayList
            sMittelwert = 0
            sEndIndex = 0
            sStartIndex = 0
            ' Same window and statistics as the block above, applied to the DrawCDitemData
            ' timings.
            If CUsettings.PerformanceIndex.DrawCDitemData.Count >= 30 Then
                Dim wertaddieren As Double = 0
                sEndIndex = CUsettings.PerformanceIndex.DrawCDitemData.Count - 11
                sStartIndex = sEndIndex - 1000
                If sStartIndex < 9 Then sStartIndex = 9

                For l = sStartIndex To sEndIndex
                    temparray.Add(Format(Val(CUsettings.PerformanceIndex.DrawCDitemData(l)), "000000000000000000"))
                    wertaddieren += Val(CUsettings.PerformanceIndex.DrawCDitemData(l))
                Next
                temparray.Sort()
                sMittelwert = wertaddieren / temparray.Count
                t2 &= "Listenanzeige der CD-Informationen: " & vbNewLine & "Durchschnitt: " & Format(sMittelwert, "###,###,###,###,###,###,###,##0.###") & " ms" & vbNewLine
                t2 &= "Bester Wert: " & Format(Val(temparray(0)), "") & " ms" & vbNewLine
                t2 &= "Schlechtester Wert: " & Format(Val(temparray(temparray.Count - 1)), "") & " ms" & vbNewLine & vbNewLine

            End If

            temparray = New ArrayList
            sMittelwert = 0
            sEndIndex = 0
            sStartIndex = 0
            ' Same procedure for EinzelCDoeffnenDB_Data, reported under the database-loading
            ' heading.
            If CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Data.Count >= 30 Then
                Dim wertaddieren As Double = 0
                sEndIndex = CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Data.Count - 11
                sStartIndex = sEndIndex - 1000
                If sStartIndex < 9 Then sStartIndex = 9

                For l = sStartIndex To sEndIndex
                    temparray.Add(Format(Val(CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Data(l)), "000000000000000000"))
                    wertaddieren += Val(CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Data(l))
                Next
                temparray.Sort()
                sMittelwert = wertaddieren / temparray.Count
                t2 &= "CD-Informationen aus Datenbank laden:" & vbNewLine & "Durchschnitt: " & Format(sMittelwert, "###,###,###,###,###,###,###,##0.###") & " ms" & vbNewLine
                t2 &= "Bester Wert: " & Format(Val(temparray(0)), "") & " ms" & vbNewLine
                t2 &= "Schlechtester Wert: " & Format(Val(temparray(temparray.Count - 1)), "") & " ms" & vbNewLine & vbNewLine

            End If

            temparray = New ArrayList
            sMittelwert = 0
            sEndIndex = 0
            sStartIndex = 0
            ' Same procedure for EinzelCDoeffnenCache_Data. Note that its heading text speaks of
            ' displaying in the interface.
            If CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Data.Count >= 30 Then
                Dim wertaddieren As Double = 0
                sEndIndex = CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Data.Count - 11
                sStartIndex = sEndIndex - 1000
                If sStartIndex < 9 Then sStartIndex = 9

                For l = sStartIndex To sEndIndex
                    temparray.Add(Format(Val(CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Data(l)), "000000000000000000"))
                    wertaddieren += Val(CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Data(l))
                Next
                temparray.Sort()
                sMittelwert = wertaddieren / temparray.Count
                t2 &= "CD-Informationen in Oberfläche anzeigen:" & vbNewLine & "Durchschnitt: " & Format(sMittelwert, "###,###,###,###,###,###,###,##0.###") & " ms" & vbNewLine
                t2 &= "Bester Wert: " & Format(Val(temparray(0)), "") & " ms" & vbNewLine
                t2 &= "Schlechtester Wert: " & Format(Val(temparray(temparray.Count - 1)), "") & " ms" & vbNewLine & vbNewLine

            End If

            temparray = New ArrayList
            sMittelwert = 0
            sEndIndex = 0
            sStartIndex = 0
            ' Same procedure for Biblio_EineZeileData, reported as the per-title list build time
            ' in the library.
            If CUsettings.PerformanceIndex.Biblio_EineZeileData.Count >= 30 Then
                Dim wertaddieren As Double = 0
                sEndIndex = CUsettings.PerformanceIndex.Biblio_EineZeileData.Count - 11
                sStartIndex = sEndIndex - 1000
                If sStartIndex < 9 Then sStartIndex = 9

                For l = sStartIndex To sEndIndex
                    temparray.Add(Format(Val(CUsettings.PerformanceIndex.Biblio_EineZeileData(l)), "000000000000000000"))
                    wertaddieren += Val(CUsettings.PerformanceIndex.Biblio_EineZeileData(l))
                Next
                temparray.Sort()
                sMittelwert = wertaddieren / temparray.Count
                t2 &= "Listenaufbau eines Titels in Bilbliothek:" & vbNewLine & "Durchschnitt: " & Format(sMittelwert, "###,###,###,###,###,###,###,##0.###") & " ms" & vbNewLine
                t2 &= "Bester Wert: " & Format(Val(temparray(0)), "") & " ms" & vbNewLine
                t2 &= "Schlechtester Wert: " & Format(Val(temparray(temparray.Count - 1)), "") & " ms" & vbNewLine & vbNewLine

            End If

            temparray = New ArrayList
            sMittelwert = 0
            sEndIndex = 0
            sStartIndex = 0
            ' Same procedure for Bildresize_Data, the image-resize timings.
            If CUsettings.PerformanceIndex.Bildresize_Data.Count >= 30 Then
                Dim wertaddieren As Double = 0
                sEndIndex = CUsettings.PerformanceIndex.Bildresize_Data.Count - 11
                sStartIndex = sEndIndex - 1000
                If sStartIndex < 9 Then sStartIndex = 9

                For l = sStartIndex To sEndIndex
                    temparray.Add(Format(Val(CUsettings.PerformanceIndex.Bildresize_Data(l)), "000000000000000000"))
                    wertaddieren += Val(CUsettings.PerformanceIndex.Bildresize_Data(l))
                Next
                temparray.Sort()
                sMittelwert = wertaddieren / temparray.Count
                t2 &= "Bildgrößenänderung:" & vbNewLine & "Durchschnitt: " & Format(sMittelwert, "###,###,###,###,###,###,###,##0.###") & " ms" & vbNewLine
                t2 &= "Bester Wert: " & Format(Val(temparray(0)), "") & " ms" & vbNewLine
                t2 &= "Schlechtester Wert: " & Format(Val(temparray(temparray.Count - 1)), "") & " ms" & vbNewLine & vbNewLine

            End If

            temparray = New ArrayList
            sMittelwert = 0
            sEndIndex = 0
            sStartIndex = 0
            ' Same procedure for CBExtrakt_Data, the last section, reported as cover-image
            ' extraction from a music file.
            If CUsettings.PerformanceIndex.CBExtrakt_Data.Count >= 30 Then
                Dim wertaddieren As Double = 0
                sEndIndex = CUsettings.PerformanceIndex.CBExtrakt_Data.Count - 11
                sStartIndex = sEndIndex - 1000
                If sStartIndex < 9 Then sStartIndex = 9

                For l = sStartIndex To sEndIndex
                    temparray.Add(Format(Val(CUsettings.PerformanceIndex.CBExtrakt_Data(l)), "000000000000000000"))
                    wertaddieren += Val(CUsettings.PerformanceIndex.CBExtrakt_Data(l))
                Next
                temparray.Sort()
                sMittelwert = wertaddieren / temparray.Count
                t2 &= "Coverbild aus Musikdatei extrahieren:" & vbNewLine & "Durchschnitt: " & Format(sMittelwert, "###,###,###,###,###,###,###,##0.###") & " ms" & vbNewLine
                t2 &= "Bester Wert: " & Format(Val(temparray(0)), "") & " ms" & vbNewLine
                t2 &= "Schlechtester Wert: " & Format(Val(temparray(temparray.Count - 1)), "") & " ms" & vbNewLine & vbNewLine

            End If


        Catch ex As Exception

        End Try
        ' Reached both after success and after a swallowed exception, so callers always get a
        ' string, possibly partial, and never an error.
        getLeistungIndex = t2
    End Function

End Class
