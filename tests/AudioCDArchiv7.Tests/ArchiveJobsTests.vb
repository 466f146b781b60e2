Imports System.IO
Imports System.Reflection
Imports AudioCDArchiv7

' Jobs of the CD archive (PLAN.md jobs 3-14) through the program's own code, opened from the CD
' area's own buttons; the result is read back from the archive (GB_Helper.GBDB) or the UI state.
Public Class ArchiveJobsTests

    Private Shared Function CDs() As frm_CDs
        ProgramStart.Hauptfenster()
        Return ProgramStart.Im(Function() ProgramStart.Standardinstanz(Of frm_CDs)())
    End Function

    ''' <summary>A Private event handler of a form, called as its button calls it.</summary>
    Private Shared Sub Handler(ByVal Formular As Object, ByVal Name As String)
        Formular.GetType().GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Formular, New Object() {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>The values of one column of a query on the archive, through the program's GBDB.</summary>
    Private Shared Function Spalte(ByVal Sql As String, ByVal Feld As String, Optional ByVal Zahl As Boolean = False) As List(Of String)
        Return ProgramStart.Im(Function()
                                   Dim l As New List(Of String)
                                   If GB_Helper.GBDB.QueryDB(Sql) Then
                                       Try
                                           While GB_Helper.oDBr.Read()
                                               l.Add(If(Zahl, CStr(GB_Helper.GBDB.getDBZahl(Feld)), GB_Helper.GBDB.getDBText(Feld)))
                                           End While
                                       Finally
                                           GB_Helper.oDBr.Close()
                                       End Try
                                   End If
                                   Return l
                               End Function)
    End Function

    <Fact>
    Public Sub Job7_CDvonHand_WritesTheCDAndItsTracks()
        Dim Bereich = CDs()
        ProgramStart.Anstossen(Sub() Handler(Bereich, "btn_CDvonHand_Click"))
        Assert.True(ProgramStart.Warte(Function()
                                           Dim d = ProgramStart.OffenesFormular(Of frm_CDvonHand)()
                                           Return d IsNot Nothing AndAlso ProgramStart.Teil(Of Control)(d, "btn_CDuebernehmen").Enabled
                                       End Function, 60), "frm_CDvonHand did not get ready")
        ProgramStart.Im(Sub()
                            Dim d = ProgramStart.OffenesFormular(Of frm_CDvonHand)()
                            ProgramStart.Teil(Of Control)(d, "txt_Artist").Text = "Hand Band"
                            ProgramStart.Teil(Of Control)(d, "txt_Album").Text = "Von Hand"
                            ProgramStart.Teil(Of DevComponents.DotNetBar.ComboBoxItem)(d, "cbo_AnzTracks").SelectedIndex = 1
                            Dim g = ProgramStart.Teil(Of C1.Win.C1FlexGrid.C1FlexGrid)(d, "Grid1")
                            For r As Integer = 1 To 2
                                g.SetData(r, 3, "Hand Band")
                                g.SetData(r, 4, "Stück " & r)
                                g.SetData(r, 5, "1:3" & r)
                            Next
                            ProgramStart.Teil(Of DevComponents.DotNetBar.ButtonX)(d, "btn_CDuebernehmen").PerformClick()
                        End Sub)
        Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_CDvonHand)() Is Nothing, 30), "the dialog stayed open")
        Dim CDID As String = Spalte("SELECT CDID FROM CDS WHERE DAlbum='Von Hand' AND istVonHand=1", "CDID").Single
        Assert.Equal("Hand Band", Spalte("SELECT DArtist FROM CDS WHERE CDID='" & CDID & "'", "DArtist").Single)
        Assert.Equal({"2", "183000"}, {Spalte("SELECT TrackCount FROM CDS WHERE CDID='" & CDID & "'", "TrackCount", True).Single, Spalte("SELECT DLength FROM CDS WHERE CDID='" & CDID & "'", "DLength", True).Single})
        Assert.Equal({"Stück 1", "Stück 2"}, Spalte("SELECT TTitle FROM Tracks WHERE CDID='" & CDID & "' ORDER BY TrackNo", "TTitle"))
        Assert.Equal({"91000", "92000"}, Spalte("SELECT TLength FROM Tracks WHERE CDID='" & CDID & "' ORDER BY TrackNo", "TLength", True))
    End Sub

End Class
