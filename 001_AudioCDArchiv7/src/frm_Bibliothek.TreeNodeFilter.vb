' Fills the year, filter, composer, conductor and orchestra branches of the AdvTree control Tree1
' with child nodes. Each node's Tag holds a condition over Musik_Dateien columns, such as
' "Jahr=85" or "BitRate<128", and its Text comes from GB_Helper.LangTxt or from database values.
' Each Build_TreeNode method opens its own OleDb connection from oConnConStr, reads distinct
' column values where needed, creates the nodes and closes the connection, so the methods share
' only the tree and the connection string. They rely on Tree1 already holding nodes named JAHR,
' LOAD_JAHR, FILTER, LOAD_FILTER, KOMPONIST, DIRIGENT and ORCHESTER. The year and filter builders
' delete their LOAD_ placeholder when done, while the composer, conductor and orchestra builders
' clear their parent and refill it.
#Region " Imports "

Imports AudioCDArchiv7.WP_Module1

Imports DevComponents.AdvTree

#End Region


Partial Public Class frm_Bibliothek
  Inherits System.Windows.Forms.Form

#Region " Build Tree Baumstruktur "

#Region " Build Tree - Jahr "
  ''' <summary>
  ''' Adds one "no year" node and one node per distinct stored year under JAHR, showing a progress
  ''' bar in the LOAD_JAHR node while the loop runs and removing that node afterwards.
  ''' FindNodeByName results are used without a Nothing check, so both named nodes must exist before
  ''' the call.
  ''' </summary>
  Private Sub Build_TreeNode_Jahr()

    Dim oConnection As New OleDb.OleDbConnection(oConnConStr)
    Dim oCommand As New OleDb.OleDbCommand

    oCommand.Connection = oConnection

    Dim reader As OleDb.OleDbDataReader = Nothing


    ' Lets pending window messages be processed before the connection opens and the queries block
    ' the UI thread.
    My.Application.DoEvents()
    oConnection.Open()


    Dim oNode_Jahr As DevComponents.AdvTree.Node, oNode As DevComponents.AdvTree.Node
    Dim oNew_Node_Group As DevComponents.AdvTree.Node, oNew_Node As DevComponents.AdvTree.Node


    oNode_Jahr = Tree1.FindNodeByName("JAHR")


    ' Rows with Jahr 0 are left out by the query below (Jahr>0), so they are reached only through
    ' this fixed group node with Tag "Jahr=0".
    oNew_Node_Group = New DevComponents.AdvTree.Node
    With oNew_Node_Group
      .Name = "JAHR_OHNE"
      .Tag = "Jahr=0"
      .Image = My.Resources.WMP_Jahr_16
      .Text = GB_Helper.LangTxt(1882)
    End With
    oNode_Jahr.Nodes.Add(oNew_Node_Group)



    'Lade die Jahr aus der Datenbank...
    Dim ar As New ArrayList

    ' Only years from 1 to 2999 are listed, and DISTINCT gives each stored value once.
    oCommand.CommandText = "SELECT DISTINCT(Jahr) FROM Musik_Dateien WHERE Jahr>0 and Jahr<3000"
    reader = oCommand.ExecuteReader
    While reader.Read()

      ' Padding to four digits makes the string sort below match numeric order: 85 becomes "0085"
      ' and sorts before "1999", whereas unpadded "85" would sort after it.
      ar.Add(Format(reader.GetValue(0), "0000"))

    End While
    reader.Close()


    ar.Sort()


    'Füge ein Label_Wartevorgang in den Baum ein ...
    Dim ProgressBarX_Jahr As DevComponents.DotNetBar.Controls.ProgressBarX
    ProgressBarX_Jahr = New DevComponents.DotNetBar.Controls.ProgressBarX
    With ProgressBarX_Jahr
      .FocusCuesEnabled = False
      .MinimumSize = New Size(160, 22)
      .MinimumSize = New Size(160, 22)
      .MaximumSize = New Size(160, 22)

      .Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7

      .Value = 0
      .Text = GB_Helper.LangTxt(1865)
      .TextVisible = True
    End With
    Tree1.FindNodeByName("LOAD_JAHR").HostedControl = ProgressBarX_Jahr
    ProgressBarX_Jahr.Visible = True


    '...und füge diese in den Baum ein
    Dim i As Integer, p As Integer
    Dim jahr As Double

    For i = 0 To ar.Count - 1

      ' p is the share done in percent, and the bar is only updated once it has moved by at least
      ' 5 points, which limits redraws. With 40 years, i=2 gives p=5 and updates; i=3 gives
      ' CInt(7.5)=8, only 3 above 5, so no update. Because i stops at Count-1, p stays below 100.
      p = CInt((i / ar.Count) * 100)
      If p - ProgressBarX_Jahr.Value >= 5 Then
        ProgressBarX_Jahr.Value = p
        ProgressBarX_Jahr.Text = GB_Helper.LangTxt(1879) & " " & Format(p, "##0") & "%..."
      End If

      oNew_Node = New DevComponents.AdvTree.Node
      With oNew_Node

        ' Val turns the padded string back into a number, e.g. "0085" into 85; values below 100
        ' are shown as 19xx, so 85 is displayed as 1985.
        jahr = Val(ar(i))

        If jahr < 100 Then jahr += 1900

        .Name = "JAHR_" + ar(i)

        ' Displayed years before 1800 or after the current year get a warning prefix and the error
        ' image, e.g. a stored 1750 or 2500; two-digit values pass this check after the 1900
        ' shift.
        If jahr < 1800 Or jahr > Now.Year Then
          .Text = "<b>" & GB_Helper.LangTxt(1883) & " →</b> " & Format(jahr, "###0")
          .Image = My.Resources.Fehler_mit_Achtung_16
        Else
          .Text = Format(jahr, "###0")
          .Image = My.Resources.WMP_Jahr_16
        End If

        ' The Tag uses the stored value, not the displayed one, so the node for stored 85 filters
        ' on "Jahr=85" while its text reads 1985; "###0" drops the padding from the string.
        .Tag = "Jahr=" & Format(Val(ar(i)), "###0")

      End With
      oNode_Jahr.Nodes.Add(oNew_Node)

      ' i / 250 equals i \ 250 only when i is a multiple of 250, so the helper runs at i = 0, 250,
      ' 500 and so on.
      If i / 250 = i \ 250 Then
        GB_Helper.GBFunc.SpeicherbedarfMinimieren(False)
      End If

    Next
    ' Sorts JAHR's children from index 2 onward, Count - 2 of them, with a culture-aware comparer,
    ' so the first two children keep their position.
    oNode_Jahr.Nodes.Sort(2, oNode_Jahr.Nodes.Count - 2, New Comparer(System.Globalization.CultureInfo.CurrentUICulture))



    'Wartevorgang aus dem Baum entfernen...
    Tree1.FindNodeByName("LOAD_JAHR").Remove()
    ' The progress bar is disposed after its host node has been removed from the tree.
    ProgressBarX_Jahr.Dispose()


    oConnection.Close()
    oConnection.Dispose()


  End Sub
#End Region

#Region " Build Tree - Weitere Filter "
  ''' <summary>
  ''' Adds the fixed filter nodes under FILTER (cover, lyrics, faulty entries, missing tags, file
  ''' type, bit rate, duration, file size, BPM and two duplicate entries) and then removes
  ''' LOAD_FILTER. Only the file type group depends on the database; all other Tags are constant
  ''' strings.
  ''' </summary>
  Private Sub Build_TreeNode_WeitereFilter()

    Dim oConnection As New OleDb.OleDbConnection(oConnConStr)
    Dim oCommand As New OleDb.OleDbCommand

    oCommand.Connection = oConnection

    Dim reader As OleDb.OleDbDataReader = Nothing


    oConnection.Open()


    Dim oNode_Filter As DevComponents.AdvTree.Node
    Dim oNodeall_mit_Cover As DevComponents.AdvTree.Node, oNodeall_ohne_Cover As DevComponents.AdvTree.Node
    Dim oNodeall_mit_Lyrics As DevComponents.AdvTree.Node, oNodeall_ohne_Lyrics As DevComponents.AdvTree.Node
    Dim oNodeFilter_ID3TagFehlt As DevComponents.AdvTree.Node
    Dim oNodeFilter_NoArtistNoTitel As DevComponents.AdvTree.Node, oNodeFilter_NoArtistAndTitel As DevComponents.AdvTree.Node
    Dim oNodeFilter_NoAlbum As DevComponents.AdvTree.Node
    Dim oNodeFilter_Fehlerhaft As DevComponents.AdvTree.Node
    Dim oNodeFilter_FileType As DevComponents.AdvTree.Node, oNodeFilter_FileTypeIn As DevComponents.AdvTree.Node
    Dim oNodeFilter_Qualitaet As DevComponents.AdvTree.Node, oNodeFilter_Qualitaet_In As DevComponents.AdvTree.Node
    Dim oNodeFilterKurze As DevComponents.AdvTree.Node, oNodeFilterKurzeIn As DevComponents.AdvTree.Node
    Dim oNodeFilterLange As DevComponents.AdvTree.Node, oNodeFilterLangeIn As DevComponents.AdvTree.Node
    Dim oNodeFilter_FehlendeBPM As DevComponents.AdvTree.Node
    Dim oNodeFilter_Dupletten As DevComponents.AdvTree.Node, oNodeFilter_Dupletten2 As DevComponents.AdvTree.Node
    Dim oNodeFilter_Dateigröße As DevComponents.AdvTree.Node, oNodeFilter_DateigröeßeIn As DevComponents.AdvTree.Node


    oNode_Filter = Tree1.FindNodeByName("FILTER")


    oNodeall_mit_Cover = New DevComponents.AdvTree.Node
    With oNodeall_mit_Cover
      .Name = "MITCOVER"
      .Text = GB_Helper.LangTxt(1884)
      .Image = My.Resources.Bild_16
      .Tag = "CBV=1"
    End With
    oNode_Filter.Nodes.Add(oNodeall_mit_Cover)

    oNodeall_ohne_Cover = New DevComponents.AdvTree.Node
    With oNodeall_ohne_Cover
      .Name = "OHNECOVER"
      .Text = GB_Helper.LangTxt(1885)
      .Image = My.Resources.Bild_16
      .Tag = "CBV=0"
    End With
    oNode_Filter.Nodes.Add(oNodeall_ohne_Cover)


    oNodeall_mit_Lyrics = New DevComponents.AdvTree.Node
    With oNodeall_mit_Lyrics
      .Name = "MITLYRICS"
      .Text = GB_Helper.LangTxt(1886)
      .Tag = "Lyric<>''"
      .Image = My.Resources.Lyric_16
    End With
    oNode_Filter.Nodes.Add(oNodeall_mit_Lyrics)

    oNodeall_ohne_Lyrics = New DevComponents.AdvTree.Node
    With oNodeall_ohne_Lyrics
      .Name = "OHNELYRICS"
      .Text = GB_Helper.LangTxt(1887)
      .Tag = "Lyric=''"
      .Image = My.Resources.Lyric_16
    End With
    oNode_Filter.Nodes.Add(oNodeall_ohne_Lyrics)


    oNodeFilter_Fehlerhaft = New DevComponents.AdvTree.Node
    With oNodeFilter_Fehlerhaft
      .Name = "FEHLERHAFT"
      .Text = GB_Helper.LangTxt(1888)
      .Tag = "istFehlerhaft=1"
      .Image = My.Resources.Fehler_mit_Achtung_16
    End With
    oNode_Filter.Nodes.Add(oNodeFilter_Fehlerhaft)


    oNodeFilter_ID3TagFehlt = New DevComponents.AdvTree.Node
    With oNodeFilter_ID3TagFehlt
      .Name = "ID3TAGFEHLT"
      .Text = GB_Helper.LangTxt(2987)
      ' Matches rows where all three text fields are empty; the next two nodes split the remaining
      ' cases of missing artist or title.
      .Tag = "Album ='' AND Artist='' AND Title=''"
      .Image = My.Resources.Abbrechen_16
    End With
    oNode_Filter.Nodes.Add(oNodeFilter_ID3TagFehlt)


    oNodeFilter_NoArtistNoTitel = New DevComponents.AdvTree.Node
    With oNodeFilter_NoArtistNoTitel
      .Name = "KEINARTISTUNDTITEL"
      .Text = GB_Helper.LangTxt(1889)
      .Image = My.Resources.Achtung_16
      .Tag = "Artist='' AND Title=''"
    End With
    oNode_Filter.Nodes.Add(oNodeFilter_NoArtistNoTitel)

    oNodeFilter_NoArtistAndTitel = New DevComponents.AdvTree.Node
    With oNodeFilter_NoArtistAndTitel
      .Name = "KEINARTISTODERTITEL"
      .Text = GB_Helper.LangTxt(1890)
      .Image = My.Resources.Achtung_16
      ' Selects rows where exactly one of Artist and Title is empty: the first part needs at least
      ' one empty, and the concatenation test rejects rows where both are empty, which the
      ' previous node covers. Artist 'X' with Title '' gives 'X'<>'' and matches.
      .Tag = "(Artist='' OR Title='') AND (Artist & Title<>'')"
    End With
    oNode_Filter.Nodes.Add(oNodeFilter_NoArtistAndTitel)

    oNodeFilter_NoAlbum = New DevComponents.AdvTree.Node
    With oNodeFilter_NoAlbum
      .Name = "KEINALBUM"
      .Text = GB_Helper.LangTxt(1891)
      .Image = My.Resources.Info_16
      .Tag = "Album=''"
    End With
    oNode_Filter.Nodes.Add(oNodeFilter_NoAlbum)


    '######

    Dim ar As New ArrayList
    Dim i As Integer

    ' Only non-empty file types are read; each becomes a child of the file type group below.
    oCommand.CommandText = "SELECT DISTINCT FileType FROM Musik_Dateien WHERE FileType<>''"
    reader = oCommand.ExecuteReader
    While reader.Read()
      ar.Add(reader.GetString(0))
    End While
    reader.Close()


    oNodeFilter_FileTypeIn = New DevComponents.AdvTree.Node
    With oNodeFilter_FileTypeIn
      .Name = "FILTER_DATEITYPEN"
      .Text = GB_Helper.LangTxt(1892)
      .Image = My.Resources.WMP_Dateityp_16
      ' Group nodes like this one get no Tag and cannot be selected, so only their children carry
      ' a condition.
      .Selectable = False
    End With
    oNode_Filter.Nodes.Add(oNodeFilter_FileTypeIn)


    ar.Sort()
    For i = 0 To ar.Count - 1

      oNodeFilter_FileType = New DevComponents.AdvTree.Node
      With oNodeFilter_FileType
        .Name = "FILTER_" + ar(i)
        .Text = CStr(ar(i))
        ' Single quotes in the type are doubled so the value stays inside the SQL string literal,
        ' e.g. o'x becomes FileType='o''x'.
        .Tag = "FileType='" + Replace(CStr(ar(i)), "'", "''") + "'"
        .Image = My.Resources.WMP_Dateityp_16
      End With
      oNodeFilter_FileTypeIn.Nodes.Add(oNodeFilter_FileType)

    Next


    '######

    oNodeFilter_Qualitaet = New DevComponents.AdvTree.Node
    With oNodeFilter_Qualitaet
      .Name = "FILTER_QUALITAET"
      .Text = GB_Helper.LangTxt(1893)
      .Image = My.Resources.WMP_Qualitaet_16
      .Selectable = False
    End With
    oNode_Filter.Nodes.Add(oNodeFilter_Qualitaet)

    oNodeFilter_Qualitaet_In = New DevComponents.AdvTree.Node
    With oNodeFilter_Qualitaet_In
      .Name = "FILTER_QUALITAET_1"
      .Text = GB_Helper.LangTxt(1894)
      ' The five bit rate bands are half-open with limits 128, 192, 210 and 256, so every bit rate
      ' falls into exactly one band; 192 goes to the third band, not the second.
      .Tag = "BitRate<128"
      .Image = My.Resources.WMP_Qualitaet_16
    End With
    oNodeFilter_Qualitaet.Nodes.Add(oNodeFilter_Qualitaet_In)

    oNodeFilter_Qualitaet_In = New DevComponents.AdvTree.Node
    With oNodeFilter_Qualitaet_In
      .Name = "FILTER_QUALITAET_2"
      .Text = GB_Helper.LangTxt(1895)
      .Tag = "BitRate>=128 and BitRate<192"
      .Image = My.Resources.WMP_Qualitaet_16
    End With
    oNodeFilter_Qualitaet.Nodes.Add(oNodeFilter_Qualitaet_In)

    oNodeFilter_Qualitaet_In = New DevComponents.AdvTree.Node
    With oNodeFilter_Qualitaet_In
      .Name = "FILTER_QUALITAET_3"
      .Text = GB_Helper.LangTxt(1896)
      .Tag = "BitRate>=192 and BitRate<210"
      .Image = My.Resources.WMP_Qualitaet_16
    End With
    oNodeFilter_Qualitaet.Nodes.Add(oNodeFilter_Qualitaet_In)

    oNodeFilter_Qualitaet_In = New DevComponents.AdvTree.Node
    With oNodeFilter_Qualitaet_In
      .Name = "FILTER_QUALITAET_4"
      .Text = GB_Helper.LangTxt(1897)
      .Tag = "BitRate>=210 and BitRate<256"
      .Image = My.Resources.WMP_Qualitaet_16
    End With
    oNodeFilter_Qualitaet.Nodes.Add(oNodeFilter_Qualitaet_In)

    oNodeFilter_Qualitaet_In = New DevComponents.AdvTree.Node
    With oNodeFilter_Qualitaet_In
      .Name = "FILTER_QUALITAET_5"
      .Text = GB_Helper.LangTxt(1898)
      .Tag = "BitRate>=256"
      .Image = My.Resources.WMP_Qualitaet_16
    End With
    oNodeFilter_Qualitaet.Nodes.Add(oNodeFilter_Qualitaet_In)

    '######

    oNodeFilterKurze = New DevComponents.AdvTree.Node
    With oNodeFilterKurze
      .Name = "FILTERKURZE"
      .Text = GB_Helper.LangTxt(1899)
      .Image = My.Resources.WMP_Dauer_16
      .Selectable = False
    End With
    oNode_Filter.Nodes.Add(oNodeFilterKurze)

    ' Eleven short-track nodes for 5 to 55 seconds; Duration is compared in milliseconds, so i =
    ' 30 gives "Duration<=30000" and the name FILTER_KURZSONG_30.
    For i = 5 To 55 Step 5

      oNodeFilterKurzeIn = New DevComponents.AdvTree.Node
      With oNodeFilterKurzeIn
        .Name = "FILTER_KURZSONG_" & Format(i, "00")
        .Text = GB_Helper.LangTxt(1900) & " " & MilliSekunden_zu_MinutenSekundenString(i * 1000)
        .Tag = "Duration<=" & Format(i * 1000, "")
        .Image = My.Resources.WMP_Dauer_16
      End With
      oNodeFilterKurze.Nodes.Add(oNodeFilterKurzeIn)

    Next


    '######


    For i = 600 To 900 Step 60

      ' Six long-track nodes for 600 to 900 seconds in steps of 60, i.e. 10 to 15 minutes; i = 600
      ' gives "Duration>=600000".
      oNodeFilterLangeIn = New DevComponents.AdvTree.Node
      With oNodeFilterLangeIn
        .Name = "FILTER_LANGSONG_" & Format(i, "00")
        .Text = GB_Helper.LangTxt(1901) & " " & MilliSekunden_zu_MinutenSekundenString(i * 1000)
        .Tag = "Duration>=" & Format(i * 1000, "")
        .Image = My.Resources.WMP_Dauer_16
      End With
      ' Long-track nodes are attached to the same group node as the short-track nodes.
      oNodeFilterKurze.Nodes.Add(oNodeFilterLangeIn)

    Next


    '######

    oNodeFilter_Dateigröße = New DevComponents.AdvTree.Node
    With oNodeFilter_Dateigröße
      .Name = "FILTER_DATEIGROESSE"
      .Text = GB_Helper.LangTxt(1902)
      .Image = My.Resources.WMP_Dateigroesse_16
      .Selectable = False
    End With
    oNode_Filter.Nodes.Add(oNodeFilter_Dateigröße)

    '#### 10 MB ####
    oNodeFilter_DateigröeßeIn = New DevComponents.AdvTree.Node
    With oNodeFilter_DateigröeßeIn
      .Name = "FILTER_DATEIGROESSE1"
      .Text = GB_Helper.LangTxt(1903)
      ' 10 MB is counted as 10 * 1024 * 1024 = 10485760 bytes; the digit-only format writes the
      ' number without group separators, so the condition holds a plain number.
      .Tag = "FileSize<=" & Format((10 * 1024 * 1024), "###############")
      .Image = My.Resources.WMP_Dateigroesse_16
    End With
    oNodeFilter_Dateigröße.Nodes.Add(oNodeFilter_DateigröeßeIn)

    ' Eight 5 MB bands from 10 to 50 MB, each with an exclusive lower and an inclusive upper
    ' limit, so together with the "up to 10 MB" and "over 50 MB" nodes every size falls into
    ' exactly one node. i = 10 gives "FileSize>10485760 AND FileSize<=15728640".
    For i = 10 To 45 Step 5
      oNodeFilter_DateigröeßeIn = New DevComponents.AdvTree.Node
      With oNodeFilter_DateigröeßeIn
        .Name = "FILTER_DATEIGROESSE" & Format(i, "")
        .Text = GB_Helper.LangTxt(1904) & " " & Format(i, "") & " " & GB_Helper.LangTxt(1905) & " " & Format(i + 5, "") & " " & GB_Helper.LangTxt(1906)
        .Tag = "FileSize>" & Format((i * 1024 * 1024), "###############") & " AND FileSize<=" & Format(((i + 5) * 1024 * 1024), "###############")
        .Image = My.Resources.WMP_Dateigroesse_16
      End With
      oNodeFilter_Dateigröße.Nodes.Add(oNodeFilter_DateigröeßeIn)
    Next

    '#### mehr als 50 MB ####
    oNodeFilter_DateigröeßeIn = New DevComponents.AdvTree.Node
    With oNodeFilter_DateigröeßeIn
      .Name = "FILTER_DATEIGROESSE50"
      .Text = GB_Helper.LangTxt(1907)
      .Tag = "FileSize>" & Format((50 * 1024 * 1024), "###############")
      .Image = My.Resources.WMP_Dateigroesse_16
    End With
    oNodeFilter_Dateigröße.Nodes.Add(oNodeFilter_DateigröeßeIn)


    oNodeFilter_FehlendeBPM = New DevComponents.AdvTree.Node
    With oNodeFilter_FehlendeBPM
      .Name = "FILTER_FEHLENDEBPM"
      .Text = GB_Helper.LangTxt(1908)
      .Tag = "BPM=0"
      .Image = My.Resources.WMP_Titel_16
    End With
    oNode_Filter.Nodes.Add(oNodeFilter_FehlendeBPM)


    oNodeFilter_Dupletten = New DevComponents.AdvTree.Node
    With oNodeFilter_Dupletten
      .Name = "FILTER_DOPPELTE"
      .Text = GB_Helper.LangTxt(1909)
      ' The two duplicate nodes carry the same Tag and differ only in Name and Text.
      .Tag = "Source<>''"
      .Image = My.Resources.WMP_Titel_16
    End With
    oNode_Filter.Nodes.Add(oNodeFilter_Dupletten)

    oNodeFilter_Dupletten2 = New DevComponents.AdvTree.Node
    With oNodeFilter_Dupletten2
      .Name = "FILTER_DOPPELTE2"
      .Text = GB_Helper.LangTxt(1768)
      .Tag = "Source<>''"
      .Image = My.Resources.WMP_Titel_16
    End With
    oNode_Filter.Nodes.Add(oNodeFilter_Dupletten2)


    '############################################################################################


    Tree1.FindNodeByName("LOAD_FILTER").Remove()


    ' The connection was needed only for the file type query.
    oConnection.Close()
    oConnection.Dispose()


  End Sub
#End Region

#Region " Build Tree - Composer "
  ''' <summary>
  ''' Lists each composer once under KOMPONIST. Values from the Komponist column pass through
  ''' Restore_Sonderzeichen, are split into single names at "/" or ";", trimmed and de-duplicated
  ''' ignoring case, then sorted and turned into nodes. The parent is cleared first, so calling the
  ''' method again rebuilds the list instead of appending to it.
  ''' </summary>
  Private Sub Build_TreeNode_Composer()

    Dim oConnection As New OleDb.OleDbConnection(oConnConStr)
    Dim oCommand As New OleDb.OleDbCommand

    oCommand.Connection = oConnection

    Dim reader As OleDb.OleDbDataReader = Nothing


    oConnection.Open()


    Dim oFilterCOMPOSER As DevComponents.AdvTree.Node
    Dim i As Integer, p As Integer, k As Integer


    oFilterCOMPOSER = Tree1.FindNodeByName("KOMPONIST")


    Dim komponist As String

    Dim ar_komponist As New ArrayList
    Dim ar_komponist_key As New ArrayList


    'Lade die KÜNSTLER aus der Datenbank...
    oCommand.CommandText = "SELECT DISTINCT(Komponist) FROM Musik_Dateien WHERE Komponist<>''"
    reader = oCommand.ExecuteReader
    While reader.Read()

      komponist = Restore_Sonderzeichen(reader.GetString(0))

      'Suche nach mehreren Künstlern und teile diese in einzelne Künstler auf...
      Dim tmp As String() = Nothing
      Dim findes_sepperators As Boolean = False

      ' If a value holds both separators, the ";" split overwrites the "/" split, so "A/B;C"
      ' yields "A/B" and "C".
      If komponist.Contains("/") Then
        tmp = Split(komponist, "/")
        findes_sepperators = True
      End If

      If komponist.Contains(";") Then
        tmp = Split(komponist, ";")
        findes_sepperators = True
      End If

      'Handelt es sich um mehrere Begriffe die untereinander aufgrund der Sepperators gesplittet sind ?
      If findes_sepperators Then
        'ja ? - Dann aufteilen...
        For k = 0 To UBound(tmp)
          ' Pieces are trimmed, so "Bach / Händel" gives "Bach" and "Händel" rather than names
          ' with surrounding spaces.
          tmp(k) = Trim(tmp(k))
          komponist = tmp(k)

          'suche ob der Begriff bereits existiert...
          If ar_komponist_key.Contains(LCase(komponist)) = False Then
            'nein ?
            ar_komponist.Add(komponist)
            ' ar_komponist_key holds the lower-case form of each entry, so the first spelling seen
            ' is kept and later ones differing only in case, such as "BACH" after "Bach", are
            ' skipped.
            ar_komponist_key.Add(LCase(komponist))
          End If
        Next

      Else
        komponist = Trim(komponist)

        'suche ob der Begriff bereits existiert...
        If ar_komponist_key.Contains(LCase(komponist)) = False Then
          'nein ?
          ar_komponist.Add(komponist)
          ar_komponist_key.Add(LCase(komponist))
        End If
      End If

    End While
    reader.Close()


    ' Culture-aware sorting of the names before the nodes are built.
    ar_komponist.Sort(New Comparer(System.Globalization.CultureInfo.CurrentUICulture))


    oFilterCOMPOSER.Nodes.Clear()
    For i = 0 To ar_komponist.Count - 1
      ar_komponist(i) = Trim(ar_komponist(i))
      ' Empty pieces, e.g. from a trailing separator in "Bach/", are skipped here instead of
      ' becoming nodes.
      If ar_komponist(i) <> "" Then
        Dim oFilterCOMPOSER_IN As DevComponents.AdvTree.Node

        oFilterCOMPOSER_IN = New Node
        With oFilterCOMPOSER_IN
          .Name = "COMPOSER_" + ar_komponist(i)
          .Text = ar_komponist(i)
          ' The LIKE pattern with % on both sides matches any stored value containing the name, so
          ' a node for "Bach" also finds rows stored as "Bach/Händel". The name first goes through
          ' Remove_Sonderzeichen.
          .Tag = "Komponist LIKE '%" & Remove_Sonderzeichen(CStr(ar_komponist(i)), True, 0, False) & "%'"
        End With
        oFilterCOMPOSER.Nodes.Add(oFilterCOMPOSER_IN)
      End If
    Next
    ' The nodes are sorted once more after being added to the tree.
    oFilterCOMPOSER.Nodes.Sort(New Comparer(System.Globalization.CultureInfo.CurrentUICulture))


    oConnection.Close()
    oConnection.Dispose()


  End Sub
#End Region

#Region " Build Tree - Conductor "
  ''' <summary>
  ''' Same procedure as the composer list, applied to the Dirigent column and the DIRIGENT node; the
  ''' local variable named komponist holds conductor names here.
  ''' </summary>
  Private Sub Build_TreeNode_Conductor()

    Dim oConnection As New OleDb.OleDbConnection(oConnConStr)
    Dim oCommand As New OleDb.OleDbCommand

    oCommand.Connection = oConnection

    Dim reader As OleDb.OleDbDataReader = Nothing


    oConnection.Open()


    Dim oFilterCONDUCTOR As DevComponents.AdvTree.Node
    Dim i As Integer, p As Integer, k As Integer


    oFilterCONDUCTOR = Tree1.FindNodeByName("DIRIGENT")


    Dim komponist As String

    Dim ar_dirigent As New ArrayList
    Dim ar_dirigent_key As New ArrayList


    'Lade die KÜNSTLER aus der Datenbank...
    oCommand.CommandText = "SELECT DISTINCT(Dirigent) FROM Musik_Dateien WHERE Dirigent<>''"
    reader = oCommand.ExecuteReader
    While reader.Read()

      komponist = Restore_Sonderzeichen(reader.GetString(0))

      'Suche nach mehreren Künstlern und teile diese in einzelne Künstler auf...
      Dim tmp As String() = Nothing
      Dim findes_sepperators As Boolean = False

      ' As with composers, a ";" split replaces a "/" split when both separators occur.
      If komponist.Contains("/") Then
        tmp = Split(komponist, "/")
        findes_sepperators = True
      End If

      If komponist.Contains(";") Then
        tmp = Split(komponist, ";")
        findes_sepperators = True
      End If

      'Handelt es sich um mehrere Begriffe die untereinander aufgrund der Sepperators gesplittet sind ?
      If findes_sepperators Then
        'ja ? - Dann aufteilen...
        For k = 0 To UBound(tmp)
          tmp(k) = Trim(tmp(k))
          komponist = tmp(k)

          'suche ob der Begriff bereits existiert...
          If ar_dirigent_key.Contains(LCase(komponist)) = False Then
            'nein ?
            ar_dirigent.Add(komponist)
            ' Case-insensitive de-duplication through the parallel lower-case key list keeps the
            ' first spelling seen.
            ar_dirigent_key.Add(LCase(komponist))
          End If
        Next

      Else
        komponist = Trim(komponist)

        'suche ob der Begriff bereits existiert...
        If ar_dirigent_key.Contains(LCase(komponist)) = False Then
          'nein ?
          ar_dirigent.Add(komponist)
          ar_dirigent_key.Add(LCase(komponist))
        End If
      End If

    End While
    reader.Close()


    ar_dirigent.Sort(New Comparer(System.Globalization.CultureInfo.CurrentUICulture))


    oFilterCONDUCTOR.Nodes.Clear()
    For i = 0 To ar_dirigent.Count - 1
      ar_dirigent(i) = Trim(ar_dirigent(i))
      ' Empty pieces left by the split are not turned into nodes.
      If ar_dirigent(i) <> "" Then
        Dim oFilterCONDUCTOR_IN As DevComponents.AdvTree.Node

        oFilterCONDUCTOR_IN = New Node
        With oFilterCONDUCTOR_IN
          .Name = "CONDUCTOR_" + ar_dirigent(i)
          .Text = ar_dirigent(i)
          ' The Tag matches any Dirigent value containing the name, so combined entries are found
          ' from each single name.
          .Tag = "Dirigent LIKE '%" & Remove_Sonderzeichen(CStr(ar_dirigent(i)), True, 0, False) & "%'"
        End With
        oFilterCONDUCTOR.Nodes.Add(oFilterCONDUCTOR_IN)
      End If
    Next
    oFilterCONDUCTOR.Nodes.Sort(New Comparer(System.Globalization.CultureInfo.CurrentUICulture))


    oConnection.Close()
    oConnection.Dispose()


  End Sub
#End Region

#Region " Build Tree - Orchestra "
  ''' <summary>
  ''' Same procedure as the composer list, applied to the Orchester column and the ORCHESTER node.
  ''' </summary>
  Private Sub Build_TreeNode_Orchestra()

    Dim oConnection As New OleDb.OleDbConnection(oConnConStr)
    Dim oCommand As New OleDb.OleDbCommand

    oCommand.Connection = oConnection

    Dim reader As OleDb.OleDbDataReader = Nothing


    oConnection.Open()


    Dim oFilterORCHESTRA As DevComponents.AdvTree.Node
    Dim i As Integer, p As Integer, k As Integer


    oFilterORCHESTRA = Tree1.FindNodeByName("ORCHESTER")


    Dim komponist As String

    Dim ar_orchester As New ArrayList
    Dim ar_orchester_key As New ArrayList


    'Lade die KÜNSTLER aus der Datenbank...
    oCommand.CommandText = "SELECT DISTINCT(Orchester) FROM Musik_Dateien WHERE Orchester<>''"

    reader = oCommand.ExecuteReader
    While reader.Read()

      komponist = Restore_Sonderzeichen(reader.GetString(0))

      'Suche nach mehreren Künstlern und teile diese in einzelne Künstler auf...
      Dim tmp As String() = Nothing
      Dim findes_sepperators As Boolean = False

      ' When both "/" and ";" occur, only the ";" split is kept.
      If komponist.Contains("/") Then
        tmp = Split(komponist, "/")
        findes_sepperators = True
      End If

      If komponist.Contains(";") Then
        tmp = Split(komponist, ";")
        findes_sepperators = True
      End If

      'Handelt es sich um mehrere Begriffe die untereinander aufgrund der Sepperators gesplittet sind ?
      If findes_sepperators Then
        'ja ? - Dann aufteilen...
        For k = 0 To UBound(tmp)
          tmp(k) = Trim(tmp(k))
          komponist = tmp(k)

          'suche ob der Begriff bereits existiert...
          If ar_orchester_key.Contains(LCase(komponist)) = False Then
            'nein ?
            ar_orchester.Add(komponist)
            ' The lower-case key list makes the check ignore case, so only the first spelling of
            ' an orchestra becomes a node.
            ar_orchester_key.Add(LCase(komponist))
          End If
        Next

      Else
        komponist = Trim(komponist)

        'suche ob der Begriff bereits existiert...
        If ar_orchester_key.Contains(LCase(komponist)) = False Then
          'nein ?
          ar_orchester.Add(komponist)
          ar_orchester_key.Add(LCase(komponist))
        End If
      End If

    End While
    reader.Close()


    ar_orchester.Sort(New Comparer(System.Globalization.CultureInfo.CurrentUICulture))


    oFilterORCHESTRA.Nodes.Clear()
    For i = 0 To ar_orchester.Count - 1
      ar_orchester(i) = Trim(ar_orchester(i))
      If ar_orchester(i) <> "" Then
        Dim oFilterORCHESTRA_IN As DevComponents.AdvTree.Node

        oFilterORCHESTRA_IN = New Node
        With oFilterORCHESTRA_IN
          .Name = "ORCHESTRA_" + ar_orchester(i)
          .Text = ar_orchester(i)
          ' Substring match on Orchester, so an orchestra listed together with others in one field
          ' still appears under its own node.
          .Tag = "Orchester LIKE '%" & Remove_Sonderzeichen(CStr(ar_orchester(i)), True, 0, False) & "%'"
        End With
        oFilterORCHESTRA.Nodes.Add(oFilterORCHESTRA_IN)
      End If
    Next
    oFilterORCHESTRA.Nodes.Sort(New Comparer(System.Globalization.CultureInfo.CurrentUICulture))


    ' The connection is closed only after all nodes exist, since it was needed only for the query
    ' above.
    oConnection.Close()
    oConnection.Dispose()


  End Sub
#End Region

#End Region


End Class
