' Builds the extra child groups of the jukebox tree and handles the tree and grid events that use
' them. Each group starts with a single LOAD_* placeholder child. When that group is first
' expanded, Tree1_AfterExpand calls the matching Build_TreeNode_* method. For the builders shown
' here, that method queries Musik_Dateien through its own OleDb connection and adds child nodes
' whose Tag holds a condition on that table's columns. Selecting a leaf node calls FillGrid.
' Expand and collapse changes are saved to CUsettings only while the form's loading, closing,
' row-change, grid-fill and tree-loading flags allow it.
Imports System.Data.OleDb

Imports TagLib

Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar.Controls


Partial Public Class frm_Jukebox
	Inherits System.Windows.Forms.Form

#Region "Declarations"


#End Region

#Region "Besondere Tree-Node Gruppen aufbauen"


	''' <summary>
	''' Baut die weiteren Filter auf, sie sind als Childnodes unter der Treenode "Filter"
	''' </summary>
	''' <remarks></remarks>
	Private Sub Build_TreeNode_WeitereFilter()
		' The connection is opened here and closed and disposed only at the end of the method,
		' after every node has been built.
		Dim db_con As OleDbConnection = New OleDbConnection(oConnConStr)
		Dim db_cmd As New OleDbCommand
		Dim dw_temptyp As System.Collections.ArrayList
		Dim xyz As Integer

		db_cmd.Connection = db_con
		Dim db_reader As OleDbDataReader = Nothing

		db_con.Open()

		' A node named FILTER must already exist in Tree1, because the fixed filter nodes below
		' are added straight to its Nodes collection.
		Dim FPNode As Node = Tree1.FindNodeByName("FILTER")
		Dim FN1_1, FN1_2, FN1_k, FN1_l, FN1_3, FN1_4, FN1_5123, FN1_5 As Node
		Dim FN1_6, FN1_7, FN1_8, FN1_9 As Node

		' These eight fixed filters need no query. Each Tag is a condition on a single column
		' (CBV, Lyric, istFehlerhaft, Artist, Title, Album), and each Name is a constant key.
		With FPNode.Nodes
			FN1_1 = New Node
			With FN1_1
				.Name = "MITCOVER"
				.Text = GB_Helper.LangTxt(1884)
				.Image = My.Resources.Bild_16
				.Tag = "CBV=1"
			End With
			.Add(FN1_1)

			FN1_2 = New Node
			With FN1_2
				.Name = "OHNECOVER"
				.Text = GB_Helper.LangTxt(1885)
				.Image = My.Resources.Bild_16
				.Tag = "CBV=0"
			End With
			.Add(FN1_2)

			FN1_k = New Node
			With FN1_k
				.Name = "MITLYRICS"
				.Text = GB_Helper.LangTxt(1886)
				.Tag = "Lyric<>''"
				.Image = My.Resources.Lyric_16
			End With
			.Add(FN1_k)

			FN1_l = New Node
			With FN1_l
				.Name = "OHNELYRICS"
				.Text = GB_Helper.LangTxt(1887)
				.Tag = "Lyric=''"
				.Image = My.Resources.Lyric_16
			End With
			.Add(FN1_l)

			FN1_3 = New Node
			With FN1_3
				.Name = "FEHLERHAFT"
				.Text = GB_Helper.LangTxt(1888)
				.Tag = "istFehlerhaft=1"
				.Image = My.Resources.Fehler_mit_Achtung_16
			End With
			.Add(FN1_3)

			FN1_4 = New Node
			With FN1_4
				.Name = "KEINARTISTUNDTITEL"
				.Text = GB_Helper.LangTxt(1889)
				.Image = My.Resources.Achtung_16
				.Tag = "Artist='' AND Title=''"
			End With
			.Add(FN1_4)

			FN1_5123 = New Node
			With FN1_5123
				.Name = "KEINARTISTODERTITEL"
				.Text = GB_Helper.LangTxt(1890)
				.Image = My.Resources.Achtung_16
				' Matches rows where exactly one of Artist and Title is empty. With Artist='X' and
				' Title='', the concatenation is 'X' and the row matches. When both are empty, the
				' concatenation is '' and the row is left out, because KEINARTISTUNDTITEL already
				' covers that case.
				.Tag = "(Artist='' OR Title='') AND (Artist & Title<>'')"
			End With
			.Add(FN1_5123)

			FN1_5 = New Node
			With FN1_5
				.Name = "KEINALBUM"
				.Text = GB_Helper.LangTxt(1891)   ' "kein Album"
				.Image = My.Resources.Info_16
				.Tag = "Album=''"
			End With
			.Add(FN1_5)
		End With


		' Collects the distinct non-empty FileType values, which become one sub-filter each under
		' FILTER_DATEITYPEN.
		dw_temptyp = New ArrayList()
		db_cmd.CommandText = "SELECT DISTINCT FileType FROM Musik_Dateien WHERE FileType<>''"
		db_reader = db_cmd.ExecuteReader()

		While db_reader.Read()
			dw_temptyp.Add(db_reader.GetString(0))
		End While

		db_reader.Close()

		FN1_6 = New Node
		With FN1_6
			.Name = "FILTER_DATEITYPEN"
			.Text = GB_Helper.LangTxt(1892) ' "Nach Dateityp filtern"
			.Image = My.Resources.WMP_Dateityp_16
		End With
		FPNode.Nodes.Add(FN1_6)

		' Sorting the list before the loop makes the file-type subnodes appear in alphabetical
		' order.
		dw_temptyp.Sort()

		For xyz = 0 To dw_temptyp.Count - 1 ' Datatyp Unterfilter
			Dim FN1_Untergen As Node = New Node

			With FN1_Untergen
				' The raw FileType value goes unchanged into the Name, the visible Text and the
				' quoted value inside the Tag.
				.Name = "FILTER_" + dw_temptyp(xyz)
				.Text = CStr(dw_temptyp(xyz))
				.Tag = "FileType='" + dw_temptyp(xyz) + "'"
				.Image = My.Resources.WMP_Dateityp_16
			End With

			FN1_6.Nodes.Add(FN1_Untergen)
		Next xyz


		FN1_7 = New Node
		With FN1_7
			.Name = "FILTER_QUALITAET"
			.Text = GB_Helper.LangTxt(1893) ' "Nach Dateiqualität filtern"
			.Image = My.Resources.WMP_Qualitaet_16
		End With
		FPNode.Nodes.Add(FN1_7)

		' Four of these variables hold the quality ranges. FN1_Untergen2005 is used later for the
		' 50 MB size node.
		Dim FN1_Untergen2000, FN1_Untergen2001, FN1_Untergen2002, FN1_Untergen2003, FN1_Untergen2004, FN1_Untergen2005 As Node

		FN1_Untergen2000 = New Node
		With FN1_Untergen2000
			.Name = "FILTER_QUALITAET_1"
			.Text = GB_Helper.LangTxt(1894) ' "Qualität < 128 KBit/s"
			' The bitrate ranges are contiguous and half-open: each lower bound is inclusive and
			' each upper bound exclusive. A bitrate of exactly 192 therefore lands only in
			' FILTER_QUALITAET_3, and 256 only in FILTER_QUALITAET_5.
			.Tag = "BitRate<128"
			.Image = My.Resources.WMP_Qualitaet_16
		End With
		FN1_7.Nodes.Add(FN1_Untergen2000)

		FN1_Untergen2001 = New Node
		With FN1_Untergen2001
			.Name = "FILTER_QUALITAET_2"
			.Text = GB_Helper.LangTxt(1895)   ' "Qualität 128 - 190 KBit/s"
			.Tag = "BitRate>=128 and BitRate<192"
			.Image = My.Resources.WMP_Qualitaet_16
		End With
		FN1_7.Nodes.Add(FN1_Untergen2001)

		FN1_Untergen2002 = New Node
		With FN1_Untergen2002
			.Name = "FILTER_QUALITAET_3"
			.Text = GB_Helper.LangTxt(1896)   ' "Qualität 192 - 208 KBit/s"
			.Tag = "BitRate>=192 and BitRate<210"
			.Image = My.Resources.WMP_Qualitaet_16
		End With
		FN1_7.Nodes.Add(FN1_Untergen2002)

		FN1_Untergen2003 = New Node
		With FN1_Untergen2003
			.Name = "FILTER_QUALITAET_4"
			.Text = GB_Helper.LangTxt(1897)  ' "Qualität 210 - 254 KBit/s"
			.Tag = "BitRate>=210 and BitRate<256"
			.Image = My.Resources.WMP_Qualitaet_16
		End With
		FN1_7.Nodes.Add(FN1_Untergen2003)

		FN1_Untergen2004 = New Node
		With FN1_Untergen2004
			.Name = "FILTER_QUALITAET_5"
			.Text = GB_Helper.LangTxt(1898) ' "Qualität 256 und höher"
			.Tag = "BitRate>=256"
			.Image = My.Resources.WMP_Qualitaet_16
		End With
		FN1_7.Nodes.Add(FN1_Untergen2004)

		FN1_8 = New Node
		With FN1_8
			.Name = "FILTERKURZE"
			.Text = GB_Helper.LangTxt(1899) ' "nach Songlänge filtern"
			.Image = My.Resources.WMP_Dauer_16
		End With
		FPNode.Nodes.Add(FN1_8)

		' kurzen Song als Unternode im Untermenü einfügen
		For iKurz As Integer = 5 To 55 Step 5
			Dim FN1_KurzSong As Node = New Node
			With FN1_KurzSong
				.Name = "FILTER_KURZSONG_" & Format(iKurz, "00")
				.Text = GB_Helper.LangTxt(1900) & " " & MilliSekunden_zu_MinutenSekundenString(iKurz * 1000)
				.Tag = "Duration<=" & Format(iKurz * 1000, "")
				.Image = My.Resources.WMP_Dauer_16
			End With
			FN1_8.Nodes.Add(FN1_KurzSong)
		Next

		' Produces six long-song nodes, for 600, 660, 720, 780, 840 and 900 seconds, that is 10 to
		' 15 minutes. For iLang=660 the Tag is Duration>=660000.
		For iLang As Integer = 600 To 900 Step 60
			Dim FN1_LangSong As Node = New Node
			With FN1_LangSong
				.Name = "FILTER_LANGSONG_" & Format(iLang, "00")
				.Text = GB_Helper.LangTxt(1901) & " " & MilliSekunden_zu_MinutenSekundenString(iLang * 1000)
				.Tag = "Duration>=" & Format(iLang * 1000, "")
				.Image = My.Resources.WMP_Dauer_16
			End With
			FN1_8.Nodes.Add(FN1_LangSong)
		Next

		FN1_9 = New Node
		With FN1_9
			.Name = "FILTER_DATEIGROESSE"
			.Text = GB_Helper.LangTxt(1902)   ' "Nach Dateigröße filtern"
			.Image = My.Resources.WMP_Dateigroesse_16
		End With
		FPNode.Nodes.Add(FN1_9)

		Dim FN1_Groesse10 As Node = New Node
		With FN1_Groesse10
			.Name = "FILTER_DATEIGROESSE1"
			.Text = GB_Helper.LangTxt(1903)
			' 10*1024*1024 = 10485760. The all-# format writes it with no group separators, giving
			' FileSize<=10485760.
			.Tag = "FileSize<=" & Format(10 * 1024 * 1024, "###############")
			.Image = My.Resources.WMP_Dateigroesse_16
		End With
		FN1_9.Nodes.Add(FN1_Groesse10)

		' Adds eight size ranges, from 10–15 MB up to 45–50 MB. Each range excludes its lower
		' bound and includes its upper bound, so ranges fit with the <=10 MB node above and the
		' >50 MB node below. For ix=20 the Tag is FileSize>20971520 AND FileSize<=26214400.
		For ix As Integer = 10 To 45 Step 5
			Dim FN1_GroesseBereich As Node = New Node
			With FN1_GroesseBereich
				.Name = "FILTER_DATEIGROESSE" & Format(ix, "")
				.Text = GB_Helper.LangTxt(1904) & " " & Format(ix, "") & " " & GB_Helper.LangTxt(1905) & " " & Format(ix + 5, "") & " " & GB_Helper.LangTxt(1906) ' "von "  "MB bis " "MB"
				.Tag = "FileSize>" & Format(ix * 1024 * 1024, "###############") & " AND FileSize<=" & Format((ix + 5) * 1024 * 1024, "###############")
				.Image = My.Resources.WMP_Dateigroesse_16
			End With
			FN1_9.Nodes.Add(FN1_GroesseBereich)
		Next ix

		FN1_Untergen2005 = New Node
		With FN1_Untergen2005
			.Name = "FILTER_DATEIGROESSE50"
			.Text = GB_Helper.LangTxt(1907)   ' "50MB und mehr"
			.Tag = "FileSize>" & Format(50 * 1024 * 1024, "###############")
			.Image = My.Resources.WMP_Dateigroesse_16
		End With
		FN1_9.Nodes.Add(FN1_Untergen2005)

		Dim FN_FehlendeBPM As Node
		FN_FehlendeBPM = New Node
		With FN_FehlendeBPM
			.Name = "FILTER_FEHLENDEBPM"
			.Text = GB_Helper.LangTxt(1908) ' , "Titel ohne BPM"
			.Tag = "BPM=0"
			.Image = My.Resources.WMP_Titel_16
		End With
		FPNode.Nodes.Add(FN_FehlendeBPM)

		Dim FN_SourceDoppelt As Node
		FN_SourceDoppelt = New Node
		With FN_SourceDoppelt
			.Name = "FILTER_DOPPELTE"
			.Text = GB_Helper.LangTxt(1909) ' , "Titel mehrfach vorhanden"
			' This duplicates filter selects rows by a non-empty Source column.
			.Tag = "Source<>''"
			.Image = My.Resources.WMP_Titel_16
		End With
		FPNode.Nodes.Add(FN_SourceDoppelt)

		' erledigt
		Call Tree1.FindNodeByName("LOAD_FILTER").Remove()

		' The LOAD_FILTER placeholder was removed just before this, so FILTER no longer has a
		' single placeholder child and later expands will not rebuild it.
		db_con.Close()
		db_con.Dispose()

	End Sub   ' Sub BuildTreeNode_WeitereFilter

	''' <summary>
	''' sucht alle Komponisten aus den Titeln und baut daraus die Treenodes auf
	''' </summary>
	''' <remarks></remarks>
	Private Sub Build_TreeNode_Composer()
		Dim db_con As OleDbConnection = New OleDbConnection(oConnConStr)
		Dim db_cmd As New OleDbCommand
		Dim xyz As Integer

		db_cmd.Connection = db_con
		Dim db_reader As OleDbDataReader = Nothing

		db_con.Open()

		' A node named KOMPONIST must exist. Its children are replaced in full further down.
		Dim FPNode As Node = Tree1.FindNodeByName("KOMPONIST")
		Dim dw_artist As System.Collections.ArrayList = New ArrayList
		Dim dw_tempArtist As System.Collections.ArrayList = New ArrayList
		Dim ts As String

		' DISTINCT only removes identical raw strings. Splitting combined entries and removing
		' duplicates regardless of case happen in the loop below.
		db_cmd.CommandText = "SELECT DISTINCT(Komponist) FROM Musik_Dateien WHERE Komponist<>''"
		db_reader = db_cmd.ExecuteReader()

		While db_reader.Read()   ' vor allem musikalische Notenblattbearbeitungen enthalten oft ; als Trennzeichen, andere nur /
			ts = Restore_Sonderzeichen(db_reader.GetString(0))
			Dim vars() As String = Nothing
			Dim isGetrennteDaten As Boolean = False

			If ts.Contains("/") Then   ' Stichwort schrägstrich (/)
				vars = Split(ts, "/")
				isGetrennteDaten = True
			End If

			' The semicolon check runs second, so when both separators occur the semicolon split
			' wins. For example, "A/B;C" gives the parts "A/B" and "C".
			If ts.Contains(";") Then   ' Stichwort Semikolon
				vars = Split(ts, ";")
				isGetrennteDaten = True
			End If

			' Parts are trimmed before the duplicate check. An empty part, such as the one after a
			' trailing separator, is still added here and is dropped later when the nodes are
			' built.
			If isGetrennteDaten Then   ' wenn in Variable ts eins der beiden enthalten ist, dann die Teile einzeln einfügen
				For i As Integer = 0 To UBound(vars)
					vars(i) = Trim(vars(i))
					ts = vars(i)

					' dw_tempArtist holds lower-cased keys, so "Bach" and "bach" produce one
					' entry, and the spelling seen first is the one shown.
					If Not dw_tempArtist.Contains(LCase(ts)) Then   ' dieser Eintrag ist in der Liste noch nicht vorhanden...
						dw_artist.Add(ts)
						dw_tempArtist.Add(LCase(ts))
					End If
				Next
			Else   ' sonst den Eintrag direkt hinzufügen
				ts = Trim(ts)
				If Not dw_tempArtist.Contains(LCase(ts)) Then
					dw_artist.Add(ts)
					dw_tempArtist.Add(LCase(ts))
				End If
			End If


		End While

		db_reader.Close()

		' Sorts the names with a comparer for the current UI culture, so the order follows that
		' culture's alphabet.
		dw_artist.Sort((New System.Collections.Comparer(System.Globalization.CultureInfo.CurrentUICulture)))

		' Clearing removes the LOAD_COMPOSER placeholder along with any earlier children. This is
		' why a later expand no longer finds a single placeholder and does not rebuild.
		FPNode.Nodes.Clear()
		For xyz = 0 To dw_artist.Count - 1
			dw_artist(xyz) = Trim(CType(dw_artist(xyz), String))

			' Skips empty names, for example the empty part left by "A;".
			If dw_artist(xyz) <> "" Then
				Dim FN1 As Node = New Node
				With FN1
					.Name = "COMPOSER_" + dw_artist(xyz)
					.Text = CType(dw_artist(xyz), String)
					' The Tag uses LIKE '%…%', so it matches the name anywhere in the column. That
					' lets a row stored as "A/B" be found from both the A node and the B node. The
					' name is passed through Remove_Sonderzeichen before it is placed in the
					' pattern.
					.Tag = "Komponist LIKE '%" & Remove_Sonderzeichen(CStr(dw_artist(xyz)), True, 0, False) & "%'"
				End With
				FPNode.Nodes.Add(FN1)
			End If
		Next xyz

		FPNode.Nodes.Sort((New System.Collections.Comparer(System.Globalization.CultureInfo.CurrentUICulture)))

		db_con.Close()
		db_con.Dispose()
	End Sub


	''' <summary>
	''' sucht alle Dirigenten aus den Titeln und baut daraus die Treenodes auf
	''' </summary>
	''' <remarks></remarks>
	Private Sub Build_TreeNode_Conductor()
		Dim db_con As OleDbConnection = New OleDbConnection(oConnConStr)
		Dim db_cmd As New OleDbCommand
		Dim xyz As Integer

		db_cmd.Connection = db_con
		Dim db_reader As OleDbDataReader = Nothing

		db_con.Open()

		Dim FPNode As Node = Tree1.FindNodeByName("DIRIGENT")

		Dim dw_artist As System.Collections.ArrayList = New ArrayList
		Dim dw_tempArtist As System.Collections.ArrayList = New ArrayList
		Dim ts As String

		' Same splitting, duplicate removal and node building as Build_TreeNode_Composer, but on
		' the Dirigent column and under the DIRIGENT node.
		db_cmd.CommandText = "SELECT DISTINCT(Dirigent) FROM Musik_Dateien WHERE Dirigent<>''"
		db_reader = db_cmd.ExecuteReader()

		While db_reader.Read()   ' vor allem musikalische Notenblattbearbeitungen enthalten oft ; als Trennzeichen, andere nur /
			ts = Restore_Sonderzeichen(db_reader.GetString(0))
			Dim vars() As String = Nothing
			Dim isGetrennteDaten As Boolean = False

			If ts.Contains("/") Then   ' Stichwort schrägstrich (/)
				vars = Split(ts, "/")
				isGetrennteDaten = True
			End If

			If ts.Contains(";") Then   ' Stichwort Semikolon
				vars = Split(ts, ";")
				isGetrennteDaten = True
			End If

			If isGetrennteDaten Then   ' wenn in Variable ts eins der beiden enthalten ist, dann die Teile einzeln einfügen
				For i As Integer = 0 To UBound(vars)
					vars(i) = Trim(vars(i))
					ts = vars(i)

					If Not dw_tempArtist.Contains(LCase(ts)) Then   ' dieser Eintrag ist in der Liste noch nicht vorhanden...
						dw_artist.Add(ts)
						dw_tempArtist.Add(LCase(ts))
					End If
				Next
			Else   ' sonst den Eintrag direkt hinzufügen
				ts = Trim(ts)
				If Not dw_tempArtist.Contains(LCase(ts)) Then
					dw_artist.Add(ts)
					dw_tempArtist.Add(LCase(ts))
				End If
			End If


		End While

		db_reader.Close()

		dw_artist.Sort((New System.Collections.Comparer(System.Globalization.CultureInfo.CurrentUICulture)))

		FPNode.Nodes.Clear()
		For xyz = 0 To dw_artist.Count - 1
			dw_artist(xyz) = Trim(CStr(dw_artist(xyz)))

			If dw_artist(xyz) <> "" Then
				Dim FN1 As Node = New Node
				With FN1
					.Name = "CONDUCTOR_" + dw_artist(xyz)
					.Text = CType(dw_artist(xyz), String)
					' As for composers, a substring LIKE match lets a row that names several
					' conductors appear under each of them.
					.Tag = "Dirigent LIKE '%" & Remove_Sonderzeichen(CStr(dw_artist(xyz)), True, 0, False) & "%'"
				End With
				FPNode.Nodes.Add(FN1)
			End If
		Next xyz

		FPNode.Nodes.Sort((New System.Collections.Comparer(System.Globalization.CultureInfo.CurrentUICulture)))

		db_con.Close()
		db_con.Dispose()
	End Sub

	''' <summary>
	''' sucht alle Orchester aus den Titeln und baut daraus die Treenodes auf
	''' </summary>
	''' <remarks></remarks>
	Private Sub Build_TreeNode_Orchestra()
		Dim db_con As OleDbConnection = New OleDbConnection(oConnConStr)
		Dim db_cmd As New OleDbCommand
		Dim xyz As Integer

		db_cmd.Connection = db_con
		Dim db_reader As OleDbDataReader = Nothing

		db_con.Open()

		Dim FPNode As Node = Tree1.FindNodeByName("ORCHESTER")
		Dim dw_artist As System.Collections.ArrayList = New ArrayList
		Dim dw_tempArtist As System.Collections.ArrayList = New ArrayList
		Dim ts As String

		' Same procedure as Build_TreeNode_Composer, applied to the Orchester column under the
		' ORCHESTER node.
		db_cmd.CommandText = "SELECT DISTINCT(Orchester) FROM Musik_Dateien WHERE Orchester<>''"
		db_reader = db_cmd.ExecuteReader()

		While db_reader.Read()   ' vor allem musikalische Notenblattbearbeitungen enthalten oft ; als Trennzeichen, andere nur /
			ts = Restore_Sonderzeichen(db_reader.GetString(0))
			Dim vars() As String = Nothing
			Dim isGetrennteDaten As Boolean = False

			If ts.Contains("/") Then   ' Stichwort schrägstrich (/)
				vars = Split(ts, "/")
				isGetrennteDaten = True
			End If

			If ts.Contains(";") Then   ' Stichwort Semikolon
				vars = Split(ts, ";")
				isGetrennteDaten = True
			End If

			If isGetrennteDaten Then   ' wenn in Variable ts eins der beiden enthalten ist, dann die Teile einzeln einfügen
				For i As Integer = 0 To UBound(vars)
					vars(i) = Trim(vars(i))
					ts = vars(i)

					If Not dw_tempArtist.Contains(LCase(ts)) Then   ' dieser Eintrag ist in der Liste noch nicht vorhanden...
						dw_artist.Add(ts)
						dw_tempArtist.Add(LCase(ts))
					End If
				Next
			Else   ' sonst den Eintrag direkt hinzufügen
				ts = Trim(ts)

				If Not dw_tempArtist.Contains(LCase(ts)) Then
					dw_artist.Add(ts)
					dw_tempArtist.Add(LCase(ts))
				End If
			End If

		End While

		db_reader.Close()

		dw_artist.Sort((New System.Collections.Comparer(System.Globalization.CultureInfo.CurrentUICulture)))

		FPNode.Nodes.Clear()
		For xyz = 0 To dw_artist.Count - 1
			dw_artist(xyz) = Trim(CStr(dw_artist(xyz)))

			If dw_artist(xyz) <> "" Then
				Dim FN1 As Node = New Node
				With FN1
					.Name = "ORCHESTRA_" + dw_artist(xyz)
					.Text = CType(dw_artist(xyz), String)
					' A substring LIKE match on Orchester, so combined entries match every
					' orchestra node they contain.
					.Tag = "Orchester LIKE '%" & Remove_Sonderzeichen(CStr(dw_artist(xyz)), True, 0, False) & "%'"
				End With
				FPNode.Nodes.Add(FN1)
			End If
		Next xyz

		FPNode.Nodes.Sort((New System.Collections.Comparer(System.Globalization.CultureInfo.CurrentUICulture)))

		db_con.Close()
		db_con.Dispose()
	End Sub


#End Region

#Region "Tree Events"


	Private Sub Tree1_AfterCollapse(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles Tree1.AfterCollapse
		' The flag checks keep collapses that happen during loading, closing, row changes, grid
		' filling or tree loading from being written to the saved expanded-node list.
		If Me.LoadComplete And Not isOnClosing And Not Me.isChangingRow And Not Me.isFillGrid And Not Me.isTreeLaden Then
			Try
				' Any exception from updating the list is ignored, and the settings are saved
				' anyway.
				CUsettings.Jukebox.TreeExpandedNodes.Remove(e.Node.Name)
			Catch ex As Exception
			End Try

			WP.Save_CU_Settings("", False)
		End If
	End Sub

	''' <summary>
	''' Expand von TREE
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub Tree1_AfterExpand(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles Tree1.AfterExpand
		' Because of this guard, lazy group building below also runs only when none of the
		' blocking flags is set.
		If Me.LoadComplete And Not isOnClosing And Not Me.isChangingRow And Not Me.isFillGrid And Not Me.isTreeLaden Then
			Try
				CUsettings.Jukebox.TreeExpandedNodes.Add(e.Node.Name)
			Catch ex As Exception
			End Try

			WP.Save_CU_Settings("", False)

			' Lazy loading: a group is built only while its single child is a LOAD_* placeholder.
			' Composer, conductor and orchestra clear their children, and the filter builder
			' removes its placeholder, so those groups are built once.
			If e.Node.Nodes.Count = 1 Then
				Select Case e.Node.Nodes(0).Name
					Case "LOAD_HINZU" : Build_TreeNode_Hinzugefuegtam()
					Case "LOAD_ARTIST" : Build_TreeNode_Artist()
					Case "LOAD_ALBUM" : Build_TreeNode_Album()
					Case "LOAD_GENRE" : Build_TreeNode_Genre()
					Case "LOAD_JAHR" : Build_TreeNode_Jahr()
					Case "LOAD_COMPOSER" : Build_TreeNode_Composer()
					Case "LOAD_CONDUCTOR" : Build_TreeNode_Conductor()
					Case "LOAD_ORCHESTRA" : Build_TreeNode_Orchestra()
					Case "LOAD_FILTER" : Build_TreeNode_WeitereFilter()
				End Select
			End If
		End If
	End Sub

	Private Sub Tree1_AfterNodeDeselect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles Tree1.AfterNodeDeselect
		' When a deselection leaves exactly one node selected, the grid is refilled from its first
		' row.
		If Not isFillGrid Then
			If Tree1.SelectedNodes.Count = 1 Then
				Bib_SelectedRow = 0
				FillGrid()
			End If
		End If
	End Sub

	Private Sub Tree1_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles Tree1.AfterNodeSelect
		' was immer, wenn es nicht wegen des Ladevorganges für die GridFüllung gesperrt ist...

		If Not isFillGrid Then

			' Only a single selection is acted on. Multi-selection is left alone, and so is any
			' selection made while the grid is being filled.
			If Tree1.SelectedNodes.Count = 1 Then
				Bib_SelectedRow = 0

				' wenn neuer Datensatz aufgerufen wird, Suchfilter löschen
				Me.txt_BenutzerSuche.Text = ""

				Select Case Tree1.SelectedNode.Name
					' Group headers toggle open or closed instead of filtering. When a group
					' opens, the selection moves to its first child if it has one.
					Case "HINZUGEFUEGT", "KOMPONIST", "DIRIGENT", "ORCHESTER", "FILTER"
						Tree1.SelectedNode.Expanded = Not Tree1.SelectedNode.Expanded

						If Tree1.SelectedNode.Expanded Then
							If Tree1.SelectedNode.Nodes.Count > 0 Then
								Tree1.SelectedNode = Tree1.SelectedNode.Nodes(0)
							End If
						End If
					' For these sort levels, the selection moves to the second child when there
					' are at least two, otherwise to the only child. For example, with three
					' children, Nodes(1) is selected.
					Case "ARTIST", "ALBUM", "TITLE" ' die Sortierebenen

						Tree1.SelectedNode.Expanded = Not Tree1.SelectedNode.Expanded

						If Tree1.SelectedNode.Expanded Then
							If Tree1.SelectedNode.Nodes.Count > 1 Then
								Tree1.SelectedNode = Tree1.SelectedNode.Nodes(1)
							ElseIf Tree1.SelectedNode.Nodes.Count > 0 Then
								Tree1.SelectedNode = Tree1.SelectedNode.Nodes(0)
							End If
						End If
					' Any other node is a concrete filter. The grid is refilled, and the node's
					' name is stored as the last chosen category.
					Case Else

						FillGrid()

						CUsettings.Bibliothek.LastKate = e.Node.Name   ' zuletzt markierte Sortierebene speichern...

				End Select
			End If

		End If
	End Sub

#End Region

#Region "Grid Events"


	''' <summary>
	''' After a column is dragged to a new position, SetSpaltenSet is called so the new column
	''' layout is recorded.
	''' </summary>
	Private Sub Grid2_AfterDragColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles Grid2.AfterDragColumn
		Call SetSpaltenSet()
	End Sub


#End Region


End Class
