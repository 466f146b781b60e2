Imports AudioCDArchiv7

' The language texts and the archive, through the program's own database code on the archive that its
' first start made from the schema (ProgramStart).
Public Class DataTests

    <Fact>
    Public Sub LangTxtGivesTheGermanAndTheEnglishText()
        ' Starts the program once so the archive and language data exist; Im runs the calls on the
        ' window's thread.
        ProgramStart.Hauptfenster()
        ' Language, LangString and the cached texts are all reset, so LangTxt loads text 611 anew
        ' in the chosen language instead of the cached one.
        Dim Text = Function(Sprache As String) ProgramStart.Im(Function()
                                                                   WP_Module1.CUsettings.Language = Sprache
                                                                   WP_Module1.LangString = ""
                                                                   GB_Helper.ClearLangTexte()
                                                                   Return GB_Helper.LangTxt(611)
                                                               End Function)
        Assert.Equal("Nothing present", Text("en"))
        Assert.Equal("Nichts vorhanden", Text("de"))
    End Sub

    <Fact>
    Public Sub ARowRoundTripsThroughExecuteAndRead()
        ProgramStart.Hauptfenster()
        ProgramStart.Im(Sub()
                            Dim db = GB_Helper.GBDB
                            ' The key is written lower-case and queried upper-case, and the column
                            ' read as "katename": the hit shows key and column names match without
                            ' regard to case; the name with apostrophes goes through
                            ' Remove_Sonderzeichen and must read back unchanged.
                            Assert.True(db.Execute("INSERT INTO Kategorien (KateID, ParentID, KateName, Notiz) VALUES ('k-test-1', 'KATEROOT', '" & db.Remove_Sonderzeichen("Rock 'n' Roll") & "', '')"))
                            Try
                                Assert.True(db.QueryDB("SELECT * FROM Kategorien WHERE KateID='K-TEST-1'"))
                                Assert.True(GB_Helper.oDBr.Read())
                                Assert.Equal("Rock 'n' Roll", db.getDBText("katename"))
                                ' Exactly one row may come back.
                                Assert.False(GB_Helper.oDBr.Read())
                            Finally
                                ' Finally closes the shared reader and deletes the row even when
                                ' an assertion fails, so a later run can insert the same key.
                                GB_Helper.oDBr.Close()
                                db.Execute("DELETE FROM Kategorien WHERE KateID='k-test-1'")
                            End Try
                        End Sub)
    End Sub

    <Fact>
    Public Sub TheProgramsSearchQueryJoinsColumnsAndIgnoresCase()
        ProgramStart.Hauptfenster()
        ProgramStart.Im(Sub()
                            Dim db = GB_Helper.GBDB
                            Assert.True(db.Execute("INSERT INTO Musik_Dateien (FileID, Artist, Title) VALUES ('mf-test-1', 'Über Band', 'Song')"))
                            Try
                                ' Artist & ' ' & Title, matched without regard to case (umlauts too).
                                Assert.True(db.QueryDB(db.ParseToSQLstring("über band song", "Musik_Dateien", "Artist,Title")))
                                Assert.True(GB_Helper.oDBr.Read())
                                Assert.Equal("mf-test-1", db.getDBText("FILEID"))
                            Finally
                                GB_Helper.oDBr.Close()
                                db.Execute("DELETE FROM Musik_Dateien WHERE FileID='mf-test-1'")
                            End Try
                        End Sub)
    End Sub
End Class
