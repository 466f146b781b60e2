' Keeps the tag editor panel in step with edits made in Grid1, and enables the tag text boxes from
' their checkboxes. After a cell edit, the handler reads the new cell value. If the ID3 tag panel
' is expanded, it copies that value into the matching tag control. It then calls
' Aenderungen_Uebernehmen with the field kind and 0. The edit is handled only when loading is
' complete and the form is not closing, changing rows or filling the grid, and isAfterEdit is held
' True for the whole dispatch.
#Region "Imports"
Imports System.IO.Directory
Imports System.IO.Path
Imports System.IO.DirectoryInfo
Imports System.IO.FileInfo
Imports System.ComponentModel.BackgroundWorker

Imports System.Xml.XPath
Imports System.Xml.Serialization

Imports WMPLib
Imports WMPLib.WMPPlaylistCollection
Imports WMPLib.IWMPPlaylist
Imports WMPLib.IWMPMedia
Imports WMPLib.IWMPMedia2
Imports TagLib

Imports DevComponents.DotNetBar
Imports C1.Win.C1FlexGrid
Imports Microsoft.Win32

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms.AxHost
Imports System.Net.Mail

Imports iTunesLib
Imports SharePodLib

Imports OpenNETCF.Desktop.Communication
Imports System.Environment
Imports System.Security.AccessControl


Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel.ComponentResourceManager

#End Region


Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form

#Region "Klassenvariablen"

#End Region

#Region "Properties"

#End Region

#Region "Form - Eigene Ereignisse"

  ''' <summary>
  ''' Each of the four checkbox handlers enables its paired text box only while the box is checked.
  ''' </summary>
  Private Sub chk_Tag_Komponist_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tag_Komponist.CheckedChanged
    txt_Tag_Komponist.Enabled = chk_Tag_Komponist.Checked
  End Sub

  Private Sub chk_Tag_Dirigent_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tag_Dirigent.CheckedChanged
    txt_Tag_Dirigent.Enabled = chk_Tag_Dirigent.Checked
  End Sub

  Private Sub chk_Tag_Orchester_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tag_Orchester.CheckedChanged
    txt_Tag_Orchester.Enabled = chk_Tag_Orchester.Checked
  End Sub

  Private Sub chk_Tag_Comment_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tag_Comment.CheckedChanged
    txt_Tag_Comment.Enabled = chk_Tag_Comment.Checked
  End Sub

#End Region

#Region "Form Grid1 - Eigene Ereignisse"

  ''' <summary>
  ''' GridIsEditieren is cleared here and again at the end, so it ends False whether or not the edit
  ''' passes the state checks.
  ''' </summary>
  Private Sub Grid1_AfterEdit(sender As Object, e As RowColEventArgs) Handles Grid1.AfterEdit
    GridIsEditieren = False

    ' After Edit

    If LoadComplete And Not isOnClosing And Not isChangingRow And Not isFillGrid Then
      Dim newVal As String
      Dim trackNeu As Double
      Dim exTrackNeu As Exception
      Dim jahrNeu As Double
      Dim exjahrNeu As Exception

      ' Convert.ToString turns an empty cell (Nothing) into an empty string, so curWert is never
      ' Nothing in the cases below.
      Dim curWert As String = Convert.ToString(Grid1.GetData(e.Row, e.Col))

      ' Flag, dass textChanged nicht reagiert
      isAfterEdit = True

      ' Dispatch is by column name; a column not listed here does nothing. LYRIC has no panel
      ' control and only hands the change on.
      Select Case Grid1.Cols(e.Col).Name
        Case "ALBUM"
          If ExpandablePanel_ID3Tag.Expanded = True Then
            txt_Tag_Album.Text = curWert
          End If
          Aenderungen_Uebernehmen(ZuAendern.Album, 0)

        Case "INTERPRET"
          If ExpandablePanel_ID3Tag.Expanded = True Then
            txt_Tag_Artist.Text = curWert
          End If

          ' INTERPRET is the only column that also stores the new text as the cell's user data.
          Grid1.SetUserData(e.Row, e.Col, curWert)

          Aenderungen_Uebernehmen(ZuAendern.Artist, 0)

        Case "TITEL"
          If ExpandablePanel_ID3Tag.Expanded = True Then
            txt_Tag_Title.Text = curWert
          End If
          Aenderungen_Uebernehmen(ZuAendern.Title, 0)

        Case "TRACK"
          If ExpandablePanel_ID3Tag.Expanded = True Then
            ' Prüfen auf Value, wenn leer, dann Mscaster als vbnull weitergeben
            trackNeu = Val(curWert)

            ' Val reads the leading number, so "7a" gives 7 and "" gives 0. Only 1 to 99 is shown:
            ' "12" sets 12, while "0" or "100" clears the control.
            If trackNeu > 0 And trackNeu < 100 Then
              ' Any exception from assigning Value is swallowed, and the control keeps its
              ' previous value.
              Try
                num_Tag_Track.Value = trackNeu
              Catch exTrackNeu
              End Try
            Else
              num_Tag_Track.ValueObject = Nothing
            End If
          End If


          ' The change is passed on even when the panel is collapsed or the number was out of
          ' range.
          Aenderungen_Uebernehmen(ZuAendern.Track, 0)

        Case "GENRE"
          If ExpandablePanel_ID3Tag.Expanded = True Then
            cbo_Tag_Genre.Text = curWert
          End If

          Aenderungen_Uebernehmen(ZuAendern.Genre, 0)

        Case "JAHR"
          If ExpandablePanel_ID3Tag.Expanded = True Then
            jahrNeu = Val(curWert)

            ' Accepted years are 1 to 2998: "1999" is set, while "3000" or an empty cell clears
            ' the control.
            If jahrNeu > 0 And jahrNeu < 2999 Then
              Try
                num_Tag_Jahr.Value = jahrNeu
              Catch exjahrNeu

              End Try
            Else
              num_Tag_Jahr.ValueObject = Nothing
            End If
          End If

          Aenderungen_Uebernehmen(ZuAendern.Year, 0)

        Case "LYRIC"
          Aenderungen_Uebernehmen(ZuAendern.Lyric, 0)

        Case "KOMMENTAR"
          If ExpandablePanel_ID3Tag.Expanded = True Then
            txt_Tag_Comment.Text = curWert
          End If
          Aenderungen_Uebernehmen(ZuAendern.Comment, 0)

        Case "KOMPONIST"
          If ExpandablePanel_ID3Tag.Expanded = True Then
            txt_Tag_Komponist.Text = curWert
          End If
          Aenderungen_Uebernehmen(ZuAendern.Komponist, 0)

        Case "DIRIGENT"
          If ExpandablePanel_ID3Tag.Expanded = True Then
            txt_Tag_Dirigent.Text = curWert
          End If
          Aenderungen_Uebernehmen(ZuAendern.Dirigent, 0)

        Case "ORCHESTER"
          If ExpandablePanel_ID3Tag.Expanded = True Then
            txt_Tag_Orchester.Text = curWert
          End If
          Aenderungen_Uebernehmen(ZuAendern.Orchester, 0)
      End Select

      ' Flag, dass textChanged nicht reagiert
      isAfterEdit = False

    End If  'Loadcomplete

    GridIsEditieren = False
  End Sub

#End Region

End Class
