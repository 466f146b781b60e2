' Saves the open disc note twice, as a .docx file and as plain text in the CDS row's DNote column,
' both keyed by the CD id in the note control's Tag.
Option Explicit On

Imports AudioDjStudio
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports VB = Microsoft.VisualBasic

Imports WMPLib
Imports Microsoft.VisualBasic.ControlChars


Partial Public Class WP_Class1

    Public Sub TextControl_SaveCurrentNotiz()
        If NeedDNoteSave = False Then Exit Sub
        If TXNotiz Is Nothing = True Then Exit Sub

        With TXNotiz

            ' The Tag picks both targets; for example, id 42 writes Disknote\42.docx and updates
            ' the row where CDID is 42.
            If .Tag <> "" Then
                Console.WriteLine("Speichern: " + .Tag.ToString)
                Erstelle_Notwendige_Ordner()
                Try
                    TXTextcontrol_StandardSpeichern(GlobalSettings.Ordner_Datenbank & "Disknote\" + .Tag.ToString & ".docx", mod_iTunes.TXNotiz, False, TXTextControl.StreamType.WordprocessingML)
                Catch ex As Exception
                    ' A failed file write is only reported, and the database update below still
                    ' runs.
                    Console.WriteLine("Speichern fehlgeschlagen: " + ex.Message)
                    MsgBox("Die Notiz konnte nicht als Datei gespeichert werden:" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
                End Try
                ' The database gets the trimmed plain text after Remove_Sonderzeichen, not the
                ' formatted document.
                Dim sDNot As String = Remove_Sonderzeichen(Trim(TXNotiz.Text), True, 65500, False)

                Dim oConn As New System.Data.OleDb.OleDbConnection(oConnConStr)
                Dim oComm As New OleDb.OleDbCommand
                oComm.Connection = oConn
                ' OleDb binds ? placeholders by position, so DNote must be added before CDID.
                oComm.CommandText = "UPDATE CDS SET DNote=? WHERE CDID=?"
                oComm.Parameters.Add("@DNote", OleDbType.LongVarWChar).Value = sDNot
                oComm.Parameters.Add("@CDID", OleDbType.VarWChar).Value = .Tag.ToString
                oConn.Open()
                Try
                    oComm.ExecuteNonQuery()
                Catch ex As Exception
                    Console.WriteLine("Speichern fehlgeschlagen: " + ex.Message)
                    MsgBox("Die Notiz konnte nicht in der Datenbank gespeichert werden:" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
                End Try
                oConn.Close()
                oConn.Dispose()
                ' This is set even when the update failed.
                Jetzt_CDs_Zaehlen = True
            End If

        End With
    End Sub

End Class
