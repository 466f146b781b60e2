Imports System.IO
Imports System.Data.OleDb
Imports System.Xml.Serialization

''' <summary>
''' Registers a newly found MP3 player (a "NEUPLAYER◊id" node of frm_Geraete: its TagString holds
''' type¦0¦0¦¦drive letter¦name): it writes the player's description ACAMP3P.xml to the root of the
''' player and a row in the table Player, so the devices area lists it as a known player.
''' PlayerID, PlayerOrdner and PlayerName may be set before showing; otherwise they come from the
''' node selected in the owner's device tree.
''' </summary>
Public Class frm_MP3PlayerAufnehmen
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Stays empty until Load, unless set by the caller. If still empty after the tree is read, it
    ''' becomes a new lowercase GUID, and a non-empty PlayerID in an existing ACAMP3P.xml replaces
    ''' either value.
    ''' </summary>
    Public PlayerID As String = ""
    ''' <summary>
    ''' Root of the player, such as "E:\". An empty value leaves btn_OK disabled.
    ''' </summary>
    Public PlayerOrdner As String = ""
    Public PlayerName As String = ""
    Public PlayerTyp As Integer = 0

    Private Sub frm_MP3PlayerAufnehmen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = LangTxt(9580)
        lbl_Info.Text = LangTxt(9581)
        lbl_Name.Text = LangTxt(9582)
        lbl_Musikordner.Text = LangTxt(9583)
        chk_NoFolder.Text = LangTxt(9584)
        chk_NoFileDelete.Text = LangTxt(9585)
        btn_OK.Text = LangTxt(1751)
        btn_Abbrechen.Text = LangTxt(2)

        ' The tree is read only when no PlayerID was preset. So a caller that sets PlayerID must
        ' also set PlayerOrdner and PlayerName, which are otherwise left empty.
        If PlayerID = "" AndAlso TypeOf Owner Is frm_Geraete Then
            Dim n As DevComponents.AdvTree.Node = CType(Owner, frm_Geraete).Tree1.SelectedNode
            If n IsNot Nothing Then
                Dim NamensTeile() As String = Split(n.Name, "◊")
                If NamensTeile.Length > 1 Then PlayerID = NamensTeile(1)
                Dim Tag() As String = Split(n.TagString, "¦")
                ' Needs all six fields. Example: name "NEUPLAYER◊abc" and tag "1¦0¦0¦¦e¦Stick"
                ' give PlayerID "abc", PlayerTyp 1, PlayerOrdner "E:\" and PlayerName "Stick".
                If Tag.Length > 5 Then
                    PlayerTyp = CInt(Val(Tag(0)))
                    ' Only the first character of the drive field is used, turned into a root
                    ' path.
                    If Tag(4) <> "" Then PlayerOrdner = UCase(Strings.Left(Tag(4), 1)) & ":\"
                    PlayerName = Tag(5)
                End If
            End If
        End If
        If PlayerID = "" Then PlayerID = LCase(Guid.NewGuid.ToString)
        ' Later code builds the file path by plain concatenation, so the trailing backslash is
        ' required here.
        If PlayerOrdner <> "" AndAlso Strings.Right(PlayerOrdner, 1) <> "\" Then PlayerOrdner &= "\"
        txt_Name.Text = PlayerName
        txt_Musikordner.Text = "\" & LangTxt(720) & "\"
        ' An existing description on the player is taken over.
        If PlayerOrdner <> "" AndAlso File.Exists(PlayerOrdner & "ACAMP3P.xml") Then
            ' A file that cannot be read yields an empty description. Text values replace the
            ' defaults only when non-empty, but both check boxes are always taken over.
            Dim vorhanden As MPP = LadePlayerXML(PlayerOrdner)
            If vorhanden.PlayerID <> "" Then PlayerID = vorhanden.PlayerID
            If vorhanden.Name <> "" Then txt_Name.Text = vorhanden.Name
            If vorhanden.MusicFolder <> "" Then txt_Musikordner.Text = vorhanden.MusicFolder
            chk_NoFolder.Checked = vorhanden.NoFolder
            chk_NoFileDelete.Checked = vorhanden.NoFileDelete
        End If
        ' Saving is possible only when the player's root exists.
        btn_OK.Enabled = PlayerOrdner <> "" AndAlso Directory.Exists(PlayerOrdner)
        CenterToParent()
    End Sub

    Friend Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        If Trim(txt_Name.Text) = "" Then txt_Name.Text = LangTxt(2431)
        ' Normalised to start and end with a backslash, so "Musik" becomes "\Musik\".
        Dim Ordner As String = Trim(txt_Musikordner.Text)
        If Not Ordner.StartsWith("\") Then Ordner = "\" & Ordner
        If Not Ordner.EndsWith("\") Then Ordner &= "\"

        Dim Player As New MPP
        Player.Name = Trim(txt_Name.Text)
        Player.PlayerID = PlayerID
        Player.PlayerTyp = PlayerTyp
        Player.MusicFolder = Ordner
        Player.NoFolder = chk_NoFolder.Checked
        Player.NoFileDelete = chk_NoFileDelete.Checked
        Player.Tracks = New MPP.MPPTrack() {}
        ' The XML is written first. If that fails, neither the folder nor the table row is created
        ' and the dialog stays open.
        If Not SpeicherePlayerXML(PlayerOrdner, Player) Then
            lbl_Status.Text = LangTxt(9586)
            Exit Sub
        End If
        ' The root's backslash is trimmed so the parts join once: "E:\" and "\Musik\" give
        ' "E:\Musik\".
        GBFF.MakeDir(PlayerOrdner.TrimEnd("\"c) & Ordner)
        PlayerEintragen(Player)
        DialogResult = DialogResult.OK
        Close()
    End Sub

    ''' <summary>The row of the player in the table Player (added once; a known player keeps its row).</summary>
    Friend Shared Sub PlayerEintragen(ByVal Player As MPP)
        Dim conn As New OleDbConnection(oConnConStr)
        ' OleDb binds "?" parameters by position, so the order added must match the order in the
        ' SQL.
        Dim cmd As New OleDbCommand("SELECT COUNT(PlayerID) FROM Player WHERE PlayerID=?", conn)
        cmd.Parameters.AddWithValue("?", Player.PlayerID)
        conn.Open()
        Dim Anzahl As Integer = 0
        Try
            ' A failing or empty count leaves 0, so an insert is then tried.
            Anzahl = CInt(Val(cmd.ExecuteScalar()))
        Catch ex As Exception
        End Try
        If Anzahl = 0 Then
            cmd.CommandText = "INSERT INTO Player (PlayerID, PlayerName, LastSync, PlayerTyp, TrackCount, NoFolder, NoFileDelete, MusicFolder) VALUES (?, ?, ?, ?, ?, ?, ?, ?)"
            cmd.Parameters.Clear()
            ' LastSync starts at 0, TrackCount is the length of Tracks, and the flags are stored
            ' as 1 or 0. Name and folder pass through Remove_Sonderzeichen with limit 255.
            For Each Wert As Object In New Object() {Player.PlayerID, Remove_Sonderzeichen(Player.Name, True, 255, False), 0, Player.PlayerTyp,
                                                     If(Player.Tracks Is Nothing, 0, Player.Tracks.Length), If(Player.NoFolder, 1, 0),
                                                     If(Player.NoFileDelete, 1, 0), Remove_Sonderzeichen(Player.MusicFolder, True, 255, False)}
                cmd.Parameters.AddWithValue("?", Wert)
            Next
            Try
                ' A failed insert is ignored, so the XML on the player may exist without a table
                ' row.
                cmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If
        conn.Close()
        conn.Dispose()
    End Sub

    ''' <summary>Reads ACAMP3P.xml of the player in this folder (an empty description when missing).</summary>
    Friend Shared Function LadePlayerXML(ByVal Ordner As String) As MPP
        Dim Player As New MPP
        Dim Datei As String = Path.Combine(Ordner, "ACAMP3P.xml")
        Try
            Using fs As New FileStream(Datei, FileMode.Open, FileAccess.Read, FileShare.Read)
                ' On a missing file or invalid XML, the fresh MPP created above is returned
                ' unchanged.
                Player = CType(New XmlSerializer(GetType(MPP)).Deserialize(fs), MPP)
            End Using
        Catch ex As Exception
        End Try
        ' Callers can rely on Tracks never being Nothing.
        If Player.Tracks Is Nothing Then Player.Tracks = New MPP.MPPTrack() {}
        Return Player
    End Function

    ''' <summary>Writes ACAMP3P.xml to the player's folder (read-only, hidden, system, as the devices area keeps it).</summary>
    Friend Shared Function SpeicherePlayerXML(ByVal Ordner As String, ByVal Player As MPP) As Boolean
        Dim Datei As String = Path.Combine(Ordner, "ACAMP3P.xml")
        Try
            If File.Exists(Datei) Then
                ' The file is kept read-only, and File.Delete throws on read-only files, so the
                ' attributes are reset first.
                File.SetAttributes(Datei, FileAttributes.Normal)
                File.Delete(Datei)
            End If
            Using fs As New FileStream(Datei, FileMode.Create)
                Dim xs As New XmlSerializer(GetType(MPP))
                xs.Serialize(fs, Player)
            End Using
        Catch ex As Exception
            ' Any failure while deleting or writing returns False.
            Return False
        End Try
        ' The file is already written at this point, so a failure to set attributes still returns
        ' True.
        Try
            File.SetAttributes(Datei, FileAttributes.ReadOnly Or FileAttributes.Hidden Or FileAttributes.System)
        Catch ex As Exception
        End Try
        Return True
    End Function

End Class
