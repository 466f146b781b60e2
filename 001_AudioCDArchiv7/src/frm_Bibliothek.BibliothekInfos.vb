' Builds a two-column statistics grid for the Musik_Dateien table from a series of aggregate
' queries and shows it in the info panel in place of Grid1. One OleDb command and one reader
' variable are reused for every query, strictly one after another, and each reader is closed
' before the next query runs. The FullBibliothekInfo flag chooses between a short summary that
' ends in an underlined cell tagged "FULLINFO" and an extended report. The extended report sets
' the flag back to False, so the next build shows the short form again. A Finally block closes a
' reader left open, ends a pending grid update and restores the cursor if any step throws.
Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows are added in a fixed order, each as "label&lt;Tab&gt;value", where the tab splits the
    ''' text into column 0 and column 1.
    ''' </summary>
    Private Sub BuildBibliothekInfos()

        Dim i As Integer
        Dim iSec As Integer
        Dim iMin As Integer
        Dim iH As Integer

        Grid1.Visible = False
        Me.Panel_BibliothekInfo.Dock = DockStyle.Fill

        Dim oconnection As New OleDb.OleDbConnection(oConnConStr)
        Dim ocom As New OleDb.OleDbCommand
        ocom.Connection = oconnection
        Dim oDR As OleDb.OleDbDataReader = Nothing
        ' Records whether a BeginUpdate is still open, so the Finally block only ends an update
        ' that has not already been ended.
        Dim bUpdating As Boolean = False
        Try
        oconnection.Open()

        With Me.InfoGrid
            .BeginUpdate()
            bUpdating = True
            With .Rows
                ' The grid is emptied and repainted first, and DoEvents lets the empty grid and
                ' the wait cursor appear before the slower queries start.
                .Fixed = 0
                .Count = 0
            End With
            With .Cols
                .Fixed = 0
                .Count = 2
            End With
            .EndUpdate()
            bUpdating = False
            Me.Cursor = Cursors.WaitCursor
            My.Application.DoEvents()

            .BeginUpdate()
            bUpdating = True

            ' A Double holds every figure in turn and is reset to 0 before each query, so a failed
            ' read shows 0 rather than the previous row's value.
            Dim CountTitles As Double = 0

            CountTitles = 0
            ocom.CommandText = "SELECT COUNT(ID) FROM Musik_Dateien"
            oDR = ocom.ExecuteReader
            oDR.Read()
            Try
                ' If the single result cannot be read or converted, the exception is swallowed and
                ' the row reports 0.
                CountTitles = Val(oDR(0))
            Catch ex As Exception
            End Try
            oDR.Close()
            .AddItem(LangTxt(1922) & vbTab & Format$(CountTitles, "##############0"))


            CountTitles = 0
            ocom.CommandText = "SELECT SUM(FileSize) FROM Musik_Dateien"
            oDR = ocom.ExecuteReader
            oDR.Read()
            Try
                CountTitles = Val(oDR(0))
            Catch ex As Exception
            End Try
            oDR.Close()
            ' The byte total is handed to FormatiertGroesse for display instead of being printed
            ' as a raw number.
            .AddItem(LangTxt(1923) & vbTab & FormatiertGroesse(CountTitles, "#"))


            CountTitles = 0
            ocom.CommandText = "SELECT SUM(Duration) FROM Musik_Dateien"
            oDR = ocom.ExecuteReader
            oDR.Read()
            Try
                CountTitles = Val(oDR(0))
            Catch ex As Exception
            End Try
            oDR.Close()
            ' Duration is summed in milliseconds and split into hours, minutes and seconds. For
            ' example, 3,725,400 ms becomes 3725 s, then iMin = 62 and iSec = 5, then iH = 1 and
            ' iMin = 2, giving 1 h, 2 min, 5 s. Math.Round uses banker's rounding, so an exact .5
            ' second goes to the even number.
            iSec = Math.Round(CountTitles / 1000)
            iMin = Int(iSec / 60)
            iSec = iSec - iMin * 60
            iH = Int(iMin / 60)
            iMin = iMin - iH * 60
            .AddItem(LangTxt(1924) & vbTab & Format$(iH, "#################0") & " " & LangTxt(2737) & ", " & Format$(iMin, "#0") & " " & LangTxt(2738) & " " & Format$(iSec, "#0") & " " & LangTxt(2739))

            If FullBibliothekInfo = True Then

                CountTitles = 0
                ocom.CommandText = "SELECT COUNT(ID) FROM Musik_Dateien WHERE istFehlerhaft=1"
                oDR = ocom.ExecuteReader
                oDR.Read()
                Try
                    CountTitles = Val(oDR(0))
                Catch ex As Exception
                End Try
                oDR.Close()
                .AddItem(LangTxt(1925) & vbTab & Format$(CountTitles, "##############0"))

                CountTitles = 0
                ocom.CommandText = "SELECT COUNT(ID) FROM Musik_Dateien WHERE Artist='' OR Title=''"
                oDR = ocom.ExecuteReader
                oDR.Read()
                Try
                    CountTitles = Val(oDR(0))
                Catch ex As Exception
                End Try
                oDR.Close()
                .AddItem(LangTxt(1926) & vbTab & Format$(CountTitles, "##############0"))

                CountTitles = 0
                ocom.CommandText = "SELECT MIN(Duration) FROM Musik_Dateien"
                oDR = ocom.ExecuteReader
                oDR.Read()
                Try
                    ' GetValue is assigned directly here, without Val, so a NULL result (for
                    ' example MIN over an empty table) fails the conversion, is caught, and leaves
                    ' 0.
                    CountTitles = oDR.GetValue(0)
                Catch ex As Exception
                End Try
                oDR.Close()
                .AddItem(LangTxt(1927) & vbTab & MilliSekunden_zu_MinutenSekundenString(CountTitles))

                CountTitles = 0
                ocom.CommandText = "SELECT MAX(Duration) FROM Musik_Dateien"
                oDR = ocom.ExecuteReader
                oDR.Read()
                Try
                    CountTitles = oDR.GetValue(0)
                Catch ex As Exception
                End Try
                oDR.Close()
                .AddItem(LangTxt(1928) & vbTab & MilliSekunden_zu_MinutenSekundenString(CountTitles))

                CountTitles = 0
                ocom.CommandText = "SELECT MIN(BitRate) FROM Musik_Dateien"
                oDR = ocom.ExecuteReader
                oDR.Read()
                Try
                    CountTitles = oDR.GetValue(0)
                Catch ex As Exception
                End Try
                oDR.Close()
                .AddItem(LangTxt(1929) & vbTab & Format$(CountTitles, "##############0") & " kbps")

                CountTitles = 0
                ocom.CommandText = "SELECT Max(BitRate) FROM Musik_Dateien"
                oDR = ocom.ExecuteReader
                oDR.Read()
                Try
                    CountTitles = oDR.GetValue(0)
                Catch ex As Exception
                End Try
                oDR.Close()
                .AddItem(LangTxt(1930) & vbTab & Format$(CountTitles, "##############0") & " kbps")

                CountTitles = 0
                ocom.CommandText = "SELECT COUNT(ID) FROM Musik_Dateien WHERE CBV=1"
                oDR = ocom.ExecuteReader
                oDR.Read()
                Try
                    CountTitles = Val(oDR(0))
                Catch ex As Exception
                End Try
                oDR.Close()
                .AddItem(LangTxt(1931) & vbTab & Format$(CountTitles, "##############0"))

                CountTitles = 0
                ocom.CommandText = "SELECT COUNT(ID) FROM Musik_Dateien WHERE Lyric<>''"
                oDR = ocom.ExecuteReader
                oDR.Read()
                Try
                    CountTitles = Val(oDR(0))
                Catch ex As Exception
                End Try
                oDR.Close()
                .AddItem(LangTxt(1932) & vbTab & Format$(CountTitles, "##############0"))

                CountTitles = 0
                ' The BPM>0 filter keeps zero entries from becoming the minimum, so this reports
                ' the lowest stored positive tempo.
                ocom.CommandText = "SELECT MIN(BPM) FROM Musik_Dateien WHERE BPM>0"
                oDR = ocom.ExecuteReader
                oDR.Read()
                Try
                    CountTitles = oDR.GetValue(0)
                Catch ex As Exception
                End Try
                oDR.Close()
                .AddItem(LangTxt(1933) & vbTab & Format$(CountTitles, "##############0.##") & " BPM")

                CountTitles = 0
                ocom.CommandText = "SELECT MAX(BPM) FROM Musik_Dateien WHERE BPM>0"
                oDR = ocom.ExecuteReader
                oDR.Read()
                Try
                    CountTitles = oDR.GetValue(0)
                Catch ex As Exception
                End Try
                oDR.Close()
                .AddItem(LangTxt(1934) & vbTab & Format$(CountTitles, "##############0.##") & " BPM")


                ' The distinct file types are collected before anything else because the reader
                ' must be closed before the same command can run the per-type counts.
                Dim aFileTypes As New ArrayList

                ocom.CommandText = "SELECT DISTINCT FileType FROM Musik_Dateien WHERE FileType<>''"
                oDR = ocom.ExecuteReader
                Do While oDR.Read
                    aFileTypes.Add(oDR.GetString(0))
                Loop
                oDR.Close()

                For i = 0 To aFileTypes.Count - 1

                    CountTitles = 0
                    ocom.CommandText = "SELECT COUNT(ID) FROM Musik_Dateien WHERE FileType=?"
                    ' The command object is reused on every pass, so old parameters are cleared
                    ' first. OleDb binds "?" placeholders by position, so the "@FileType" name is
                    ' only a label.
                    ocom.Parameters.Clear()
                    ocom.Parameters.AddWithValue("@FileType", aFileTypes.Item(i))
                    oDR = ocom.ExecuteReader
                    oDR.Read()
                    Try
                        CountTitles = Val(oDR(0))
                    Catch ex As Exception
                    End Try
                    oDR.Close()
                    .AddItem(LangTxt(2740) + " " + aFileTypes.Item(i) + ":" + vbTab + Format$(CountTitles, "##############0"))

                Next


                ' Resetting the flag makes the extended report a one-time result; the next call
                ' falls back to the short summary.
                FullBibliothekInfo = False

            Else

                ' This underlined blue style is applied only to the single tagged cell below,
                ' making it look like a link.
                Dim style1 As C1.Win.C1FlexGrid.CellStyle = Me.InfoGrid.Styles.Add("MI")
                With style1
                    .Font = New Font(Me.Font, FontStyle.Underline)
                    .ForeColor = Color.Blue
                End With

                .AddItem(vbTab & LangTxt(1935))
                ' The tag is stored in column 1 of the row just added (Rows.Count - 1), which lets
                ' other code recognise the cell by its user data rather than by its text.
                .SetUserData(.Rows.Count - 1, 1, "FULLINFO")
                Dim CR As C1.Win.C1FlexGrid.CellRange = .GetCellRange(.Rows.Count - 1, 1)
                CR.Style = style1

            End If

            .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

            ' Column widths are fitted while updates are still suspended, so the grid repaints
            ' once with its final layout.
            .AutoSizeCols()
            .EndUpdate()
            bUpdating = False

        End With

        oconnection.Close()
        oconnection.Dispose()

        Me.Cursor = Cursors.Default

        ' The panel is made visible only after the grid is fully filled, so no half-built list is
        ' shown.
        Panel_BibliothekInfo.Visible = True
        Me.Cursor = Cursors.Default

        Finally
            ' This runs whether or not a query threw. It closes a reader that a failing query left
            ' open, balances an open BeginUpdate, and always disposes the connection and restores
            ' the default cursor.
            If oDR IsNot Nothing AndAlso Not oDR.IsClosed Then oDR.Close()
            If bUpdating Then Me.InfoGrid.EndUpdate()
            oconnection.Dispose()
            Me.Cursor = Cursors.Default
        End Try

    End Sub


End Class
