' Handles the device side of the devices form: reading a track and its file off a connected iPod,
' labelling the player nodes in the tree, and ejecting iPods or USB drives. Import_von_iPod works
' on the form-level iPod object, which the eject handler reassigns when its tag matches a
' connected device. Import_von_iPod builds the track record in the shared ImportedData field and
' returns the path of the copied file. Update_PlayerInfos_Text reads each player's name, track
' count and last sync from the Player table and writes them into the node text.
#Region "Imports"

Imports AudioCDArchiv7.GB_Functions
Imports AudioCDArchiv7.GB_Forms
Imports AudioCDArchiv7.GB_Helper

Imports System.Collections.Generic
Imports System.Data.OleDb
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices


#End Region

Partial Public Class frm_Geraete
  Inherits System.Windows.Forms.Form

#Region "Variablen Deklarationen"

#End Region

#Region "iPod Import"

  ''' <summary>
  ''' Returns the full path of the copied file, or "" when nothing matched or the copy ended without
  ''' a file. A track matches on its Id formatted as a whole number, or, when DauerSek &gt; 0, on
  ''' exact artist and title plus a length within one second: 180 against 181 matches, 180 against
  ''' 182 does not. Extension must be lower case without a dot. An empty Extension accepts any file
  ''' type.
  ''' </summary>
  Private Function Import_von_iPod(ByVal TrackDBID As String, ByVal Extension As String, Optional ByVal Interpret As String = "", _
                           Optional ByVal Titel As String = "", Optional ByVal DauerSek As Integer = 0) As String

    Import_von_iPod = ""
    Try
      ' A failure to create the folder is swallowed; the copy below still targets this folder.
      Directory.CreateDirectory(SessionTemp & "iPodImport\")
    Catch ex As Exception
    End Try
    iPFE = New SharePodLib.Export.IPodFileExporter(iPod)
    Dim OneTrackInList As New List(Of SharePodLib.Parsers.iTunesDB.Track)

    ' The wait loop below exits once the file exists or this flag turns True again outside this
    ' method, so it must start False.
    iPod_ACA_CopyFinished = False

    For Each Track As SharePodLib.Parsers.iTunesDB.Track In iPod.Tracks

      If (Format(Track.Id, "#################0") = TrackDBID) Or _
         (DauerSek > 0 And Track.Artist = Interpret And Track.Title = Titel And Math.Abs(Track.Length.Seconds - DauerSek) < 2) Then


        ' The suffix is the text after the last dot, trimmed and lower-cased: "F01:ABCD.M4A" gives
        ' "m4a". A path with no dot yields the whole path.
        Dim TrackFileTypSplit() As String = Split(Track.FilePath, ".")
        Dim Suffix As String = Trim(LCase(TrackFileTypSplit(UBound(TrackFileTypSplit))))

        If Suffix = Extension Or Extension = "" Then

          ' The field order of this ¦-separated record is fixed, and every field is closed by ¦.
          ' It runs suffix, byte size, length in ms, bitrate, album, artist, sort artist, title,
          ' track number, year, comment, genre, one empty field, three zeros, then play count.
          ImportedData = "¦" & Suffix & "¦" & Format(Track.FileSize.ByteCount, "#################0") & "¦" & _
            Format(Track.Length.MilliSeconds, "#################0") & "¦"
          ImportedData = ImportedData & Format(Track.Bitrate, "########0") & "¦" & _
                         Remove_Sonderzeichen(Track.Album, True, 250, False) & "¦" & _
                         Remove_Sonderzeichen(Track.Artist, True, 250, False) & "¦"
          ImportedData = ImportedData & Remove_Sonderzeichen(Track.SortArtist, True, 250, False) & "¦" & _
                         Remove_Sonderzeichen(Track.Title, True, 250, False) & "¦" & _
                         Format(Track.TrackNumber, "########0") & "¦"
          ImportedData = ImportedData & Format(Track.Year, "###0") & "¦" & _
                         Remove_Sonderzeichen(Track.Comment, True, 10000, False) & "¦" & _
                         Remove_Sonderzeichen(Track.Genre, True, 250, False) & "¦¦0¦0¦0¦" & _
                         Format(Track.PlayCount, "#################0") & "¦"
          ' OLE Automation dates are written with "." as the decimal separator whatever the
          ' culture, so "45123,5" becomes "45123.5".
          ImportedData = ImportedData & Replace(Format(Track.DateLastPlayed.DateTime.ToOADate(), "#################0.##################"), _
                                                ",", ".") & "¦"
          ' An unrated track stores 0. Any other star rating n is stored as 2n+1, so 3 stars give
          ' 7 and 5 stars give 11.
          If Track.Rating.StarRating = 0 Then
            ImportedData &= "0¦"
          Else
            ImportedData &= Format(Track.Rating.StarRating * 2 + 1, "") & "¦"
          End If
          ImportedData = ImportedData & Replace(Format(Track.DateAdded.DateTime.ToOADate, "#################0.##################"), _
                                                ",", ".") & "¦"
          ImportedData = ImportedData & Replace(Format(Track.DateLastModified.DateTime.ToOADate, "#################0.##################"), _
                                                ",", ".") & "¦"
          ' Fixed values follow, then an identifier made from "mf-" and a fresh GUID, so every
          ' call produces a different id even for the same track.
          ImportedData = ImportedData & _
           "7000¦0¦3¦0¦mf-" & Guid.NewGuid.ToString & "¦" & Remove_Sonderzeichen(Track.Composer, True, 250, False) & "¦¦¦0¦0¦"
          ' Appends the name of each playlist containing the track, each followed by ǂ. The inner
          ' Exit For stops after the first hit, so a playlist is named at most once.
          For Each pl As SharePodLib.Parsers.iTunesDB.Playlist In iPod.Playlists
            For Each pTrack As SharePodLib.Parsers.iTunesDB.Track In pl.Tracks
              If pTrack.Id = Track.Id Then
                ImportedData &= Remove_Sonderzeichen(pl.Name, True, 250, False) & "ǂ"
                Exit For
              End If
            Next
          Next
          ' Drops the trailing ǂ. With no playlist hit, the record keeps its closing ¦.
          If Strings.Right(ImportedData, 1) = "ǂ" Then ImportedData = Strings.Left(ImportedData, Len(ImportedData) - 1)
          OneTrackInList.Add(Track)

          ' The exporter copies just this one track, named "[Artist] - [Title]", and overwrites an
          ' existing file of that name.
          iPFE.SetTracksToCopy(OneTrackInList)
          Dim IPFE_result As SharePodLib.Export.IPodFileExporterResult
          IPFE_result = iPFE.PerformCopy(SessionTemp & "iPodImport\", "[Artist] - [Title]", Nothing, _
                                         SharePodLib.Export.IPodFileExporter.FilenameCollisionBehavior.Overwrite)

          Dim Track_From_iPod As Dictionary(Of SharePodLib.Parsers.iTunesDB.Track, String)
          Track_From_iPod = IPFE_result.TracksCopied
          ' The result is the last value in TracksCopied; an empty dictionary leaves it "".
          For Each Track_From As String In Track_From_iPod.Values
            Import_von_iPod = Track_From
          Next


          ' DoEvents keeps the form responsive while waiting. If the finished flag is set and the
          ' file is still missing, the result is cleared to "".
          While (Not IO.File.Exists(Import_von_iPod)) And (Not iPod_ACA_CopyFinished)
            My.Application.DoEvents()
            If iPod_ACA_CopyFinished And Not IO.File.Exists(Import_von_iPod) Then Import_von_iPod = ""
          End While

          Exit For
        End If
        ' The first track that passes the match ends the search even when its extension differed,
        ' and the result then stays "".
        Exit For
      End If
    Next

  End Function

#End Region

  ''' <summary>
  ''' When exactly one node is selected, disables the copy target whose tag id (before ◌) equals
  ''' that node's member id (after ◊) and enables all the others. With any other selection count,
  ''' the button states are left as they were.
  ''' </summary>
  Private Sub btn_Kopieren_Geraet_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) _
    Handles btn_Kopieren_Geraet.PopupOpen

    If Tree1.SelectedNodes.Count = 1 Then
      Dim Wechselmodus() As String = Split(Tree1.SelectedNode.Name, "◊")

      Dim MemberID As String = Wechselmodus(1)

      For Each ButtonKopieren As DevComponents.DotNetBar.ButtonItem In btn_Kopieren_Geraet.SubItems

        Dim Tag() As String = Split(ButtonKopieren.Tag, "◌")
        If Tag(0) = MemberID Then ButtonKopieren.Enabled = False Else ButtonKopieren.Enabled = True

      Next

    End If

  End Sub

  ''' <summary>
  ''' Node names carry the PlayerID after ◊. One connection and one command serve both loops, with
  ''' the parameters cleared before each query.
  ''' </summary>
  Private Sub Update_PlayerInfos_Text()
    Dim TNErkannte As DevComponents.AdvTree.Node = Tree1.FindNodeByName("ANGESCHLOSSEN")
    Dim Tn_Bekannte As DevComponents.AdvTree.Node = Tree1.FindNodeByName("BEKANNT")
    Dim Tn_AllcCDs As DevComponents.AdvTree.Node = Tree1.FindNodeByName("TN_Erkannte")

    'Anzahl und letzte Verbindung


    Dim p_oConn As New OleDbConnection(oConnConStr)
    Dim p_oCmd As New OleDbCommand
    p_oCmd.Connection = p_oConn
    Dim reader As OleDbDataReader = Nothing

    p_oConn.Open()


    For Each node As DevComponents.AdvTree.Node In TNErkannte.Nodes
      Dim ArraySplit() As String = Split(node.Name, "◊")

      p_oCmd.CommandText = "SELECT * FROM Player WHERE PlayerID=?"
      p_oCmd.Parameters.Clear()
      p_oCmd.Parameters.AddWithValue("@PlayerID", ArraySplit(1))
      reader = p_oCmd.ExecuteReader()
      ' If no row matches, the reads below fail inside their Try blocks and the defaults stay: an
      ' empty name and zeros.
      reader.Read()


      ' Daten aus DB auslesen
      Dim PlayerName As String = ""
      Dim TrackCount As Double = 0
      Dim LastSync As Double = 0

      ' Each column is read in its own Try, so a missing or null value resets only that field to
      ' its default.
      Try
        PlayerName = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("PlayerName")))
      Catch ex As Exception
      End Try

      Try
        LastSync = reader.GetValue(reader.GetOrdinal("LastSync"))
      Catch ex As Exception
      End Try

      Try
        TrackCount = reader.GetValue(reader.GetOrdinal("TrackCount"))
      Catch ex As Exception
      End Try


      reader.Close()
      With node
        .Text = "<b>" & PlayerName & "</b>, " & Format(TrackCount, "##############0") & " " & LangTxt(1496) & "<br/>"
        Dim TmpLastSync As Date = Date.FromOADate(LastSync)

        ' Only a LastSync above 20000 is shown as a short date in the current culture. Anything
        ' lower, including the default 0, shows localized text 2428 in italics.
        If LastSync > 20000 Then
          .Text &= "Sync.: " & Format(TmpLastSync, "d")
        Else
          .Text &= "<i>" & LangTxt(2428) & "</i>"
        End If
      End With

    Next

    ' Repeats the same lookup and labelling for the children of the BEKANNT node.
    For Each node As DevComponents.AdvTree.Node In Tn_Bekannte.Nodes
      Dim ArraySplit() As String = Split(node.Name, "◊")

      p_oCmd.CommandText = "SELECT * FROM Player WHERE PlayerID=?"
      p_oCmd.Parameters.Clear()
      p_oCmd.Parameters.AddWithValue("@PlayerID", ArraySplit(1))
      reader = p_oCmd.ExecuteReader()
      reader.Read()


      ' Daten aus DB auslesen
      Dim PlayerName As String = ""
      Dim TrackCount As Double = 0
      Dim LastSync As Double = 0

      Try
        PlayerName = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("PlayerName")))
      Catch ex As Exception
      End Try

      Try
        LastSync = reader.GetValue(reader.GetOrdinal("LastSync"))
      Catch ex As Exception
      End Try

      Try
        TrackCount = reader.GetValue(reader.GetOrdinal("TrackCount"))
      Catch ex As Exception
      End Try

      reader.Close()
      With node
        .Text = "<b>" & PlayerName & "</b>, " & Format(TrackCount, "##############0") & " " & LangTxt(1496) & "<br/>"
        Dim TmpLastSync As Date = Date.FromOADate(LastSync)

        If LastSync > 20000 Then
          .Text &= "Sync.: " & Format(TmpLastSync, "d")
        Else
          .Text &= "<i>" & LangTxt(2428) & "</i>"
        End If
      End With

    Next
    p_oConn.Close()
    p_oConn.Dispose()

  End Sub


  ''' <summary>
  ''' The tag is "iPod" followed by a device id, or "USB_" followed by a drive letter. For iPods,
  ''' the prefix is stripped and the rest is written back into the tag before it is compared.
  ''' </summary>
  Private Sub btn_EjectiPod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_EjectiPod.Click
    Console.WriteLine(btn_EjectiPod.Tag)

    If Strings.Left(btn_EjectiPod.Tag, 4) = "iPod" Then

      btn_EjectiPod.Tag = Strings.Right(btn_EjectiPod.Tag, Len(btn_EjectiPod.Tag) - 4)
      Dim IPodname As String = ""
      Dim serbekannt As Boolean = False
      Try
        For Each tempiPod As SharePodLib.IPod In SharePodLib.IPod.GetAllConnectedIPods()
          For Each pl As SharePodLib.Parsers.iTunesDB.Playlist In tempiPod.Playlists
            If pl.IsMaster Then
              IPodname = pl.Name
              Exit For
            End If
          Next
          If IPodname = "" Then IPodname = tempiPod.FileSystem.Name.ToString
          Dim iPodinfo As String = IPodname & "¦" & FormatiertGroesse(tempiPod.FileSystem.TotalSize, "#") & "¦" & _
                                   FormatiertGroesse(tempiPod.FileSystem.AvailableFreeSpace, "#") & "¦" & _
                                   Format(tempiPod.Tracks.Count, "###########0") & "¦"
          ' Records the serial-number mapping for every connected iPod it enumerates, until a
          ' match stops the loop.
          GB_Helper.DB.Update_iPod_Serialnumber("70¦" & tempiPod.DeviceInfo.SerialNumberForHashing.ToString, _
                                                "70¦" & tempiPod.DeviceInfo.SerialNumber.ToString)

          Dim iPodID = "70¦" & tempiPod.DeviceInfo.SerialNumber.ToString
          ' Ids are "70¦" plus the serial number. On a match, the form-level iPod is replaced,
          ' which also changes the device Import_von_iPod reads from.
          If iPodID = btn_EjectiPod.Tag Then
            serbekannt = True
            iPod = tempiPod
            Exit For
          End If
        Next
      Catch ex As Exception
        Console.WriteLine(ex.Message)
        ' Only an error message containing "iTunesDB file not found" (any case) gets a message
        ' box. Other enumeration errors go to the console only.
        If LCase(ex.Message).Contains(LCase("iTunesDB file not found")) = True Then
          GBFunc.GBmsg(LangTxt(2429), LangTxt(2430), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, _
                       1, False, False, "", False, "", 0, False)
        End If
      End Try

      ' Nothing is ejected when no connected device matched the tag.
      If Not serbekannt Then Exit Sub
      ' If the eject throws, the error is shown and the completion sound is skipped.
      Try
        iPod.Eject()
      Catch ex2 As Exception
        Console.WriteLine(ex2.Message)
        MsgBox(ex2.Message, MsgBoxStyle.Exclamation)
        Exit Sub
      End Try

      ' Plays only after a successful eject, and blocks until the sound ends.
      If CUsettings.NoCompleteSound = False Then My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)

    ElseIf Strings.Left(btn_EjectiPod.Tag, 4) = "USB_" Then

      ' The fifth character of the tag is the drive letter: "USB_E" gives "E".
      Dim letter As String = Mid(btn_EjectiPod.Tag, 5, 1)
      WP.EjectUSB(letter)
    End If
  End Sub

End Class
