Imports System.IO
Imports OpenNETCF.Desktop.Communication

''' <summary>
''' Registers a newly found Windows Mobile device (a "NEUPLAYER◊id" node of frm_Geraete of type 4;
''' its name is in WinMobiNeuFriendlyname): the player description ACAMP3P.xml goes to the root of the
''' device through RAPI, and the device gets a row in the
''' table Player. PlayerID may be set before showing; otherwise it comes from the owner's tree node.
''' </summary>
Public Class frm_WinMobiDeviceNeu
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Empty means not yet known. Load fills it from the owner's selected node or, failing that,
    ''' from a new lower-case GUID.
    ''' </summary>
    Public PlayerID As String = ""

    Private Sub frm_WinMobiDeviceNeu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = LangTxt(9590)
        lbl_Info.Text = LangTxt(9591)
        lbl_Name.Text = LangTxt(9582)
        lbl_Musikordner.Text = LangTxt(9583)
        chk_NoFileDelete.Text = LangTxt(9585)
        btn_OK.Text = LangTxt(1751)
        btn_Abbrechen.Text = LangTxt(2)
        If PlayerID = "" AndAlso TypeOf Owner Is frm_Geraete Then
            Dim n As DevComponents.AdvTree.Node = CType(Owner, frm_Geraete).Tree1.SelectedNode
            If n IsNot Nothing Then
                ' The second field after "◊" is taken as the ID. A node name without the separator
                ' leaves PlayerID empty, so the GUID below is used.
                Dim NamensTeile() As String = Split(n.Name, "◊")
                If NamensTeile.Length > 1 Then PlayerID = NamensTeile(1)
            End If
        End If
        If PlayerID = "" Then PlayerID = LCase(Guid.NewGuid.ToString)
        txt_Name.Text = WinMobiNeuFriendlyname
        txt_Musikordner.Text = "\My Documents\" & LangTxt(720) & "\"
        CenterToParent()
    End Sub

    Friend Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        If Trim(txt_Name.Text) = "" Then txt_Name.Text = LangTxt(2431)
        Dim Ordner As String = Trim(txt_Musikordner.Text)
        ' Missing backslashes are added at both ends. Example: "Music" becomes "\Music\", and an
        ' empty entry becomes "\".
        If Not Ordner.StartsWith("\") Then Ordner = "\" & Ordner
        If Not Ordner.EndsWith("\") Then Ordner &= "\"

        Dim Geraet As New RAPI
        Try
            ' A connection is tried only when a device is present. Any exception is swallowed, and
            ' the Connected check below decides whether to go on.
            If Geraet.DevicePresent And Not Geraet.Connected Then Geraet.Connect(True, 10)
        Catch ex As Exception
        End Try
        If Not Geraet.Connected Then
            lbl_Status.Text = LangTxt(9592)
            Exit Sub
        End If

        Dim Player As New MPP
        Player.Name = Trim(txt_Name.Text)
        Player.PlayerID = PlayerID
        Player.PlayerTyp = 4
        Player.MusicFolder = Ordner
        Player.NoFolder = False
        Player.NoFileDelete = chk_NoFileDelete.Checked
        Player.Tracks = New MPP.MPPTrack() {}
        ' This path must match the file SpeicherePlayerXML writes into SessionTemp, because it is
        ' copied to the device and then deleted.
        Dim Lokal As String = SessionTemp & "ACAMP3P.xml"
        Dim OK As Boolean = frm_MP3PlayerAufnehmen.SpeicherePlayerXML(SessionTemp, Player)
        If OK Then
            Try
                ' If either call fails, OK becomes False. The local file is deleted whether or not
                ' the copy succeeded.
                File.SetAttributes(Lokal, FileAttributes.Normal)
                Geraet.CopyFileToDevice(Lokal, "\ACAMP3P.xml", True)
            Catch ex As Exception
                OK = False
            End Try
            Try
                File.Delete(Lokal)
            Catch ex As Exception
            End Try
        End If
        ' Disconnect runs whatever the save and copy returned. When the connection failed, the
        ' method has already exited above.
        Geraet.Disconnect()
        If Not OK Then
            lbl_Status.Text = LangTxt(9586)
            Exit Sub
        End If
        ' The player is entered only after its file reached the device. DialogResult OK lets the
        ' caller see that it succeeded.
        WinMobiNeuFriendlyname = Player.Name
        frm_MP3PlayerAufnehmen.PlayerEintragen(Player)
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
