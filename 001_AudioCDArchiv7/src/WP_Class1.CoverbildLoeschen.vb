' Removes embedded cover pictures from an audio file, then records in the database that the file
' has no cover. The file extension picks the tag tool: MP3 and WMA go through mod_iTunes.AGenie,
' which must analyze the file before deleting or saving, and MP4/M4A go through TagLib. The shared
' noTagOps flag blocks overlapping tag operations; it is set before tag editing and cleared in the
' Finally block only after the database update and cache cleanup. Errors at each step are
' swallowed so that later steps still run.
Imports AudioCDArchiv7.mod_Enumerations
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Data.OleDb
Imports TagLib.Mpeg4
Imports System.Management
Imports GB_Helper
Imports GB_Helper.Classes
Partial Public Class WP_Class1

    Sub LoescheCoverbildAusDatei(ByVal Dateiname As String)
        If System.IO.File.Exists(Dateiname) = False Then
            Exit Sub
        End If

        Try
            ' Resets attributes such as read-only so the tag writes below can succeed; a failure
            ' here is ignored.
            VB.FileSystem.SetAttr(Dateiname, FileAttribute.Normal)
        Catch ex As Exception

        End Try

        ' The extension is the text after the last dot, so "Song.Live.MP3" gives "mp3"; any other
        ' extension skips tag editing but still updates the database and cache.
        Dim arr() As String = Split(Dateiname, ".")
        Dim Endung As String = LCase(Trim(arr(UBound(arr))))

        If noTagOps = True Then
            Console.WriteLine("NoTagOps!")
            Exit Sub
        End If
        noTagOps = True

        Select Case Endung
            Case "mp3"
                Try
                    With mod_iTunes.AGenie
                        .AUDIOAnalyzeFile(Dateiname)
                        Try
                            .ID3V2DeletePictures()
                        Catch ex As Exception

                        End Try
                        Try
                            .ID3V2SaveChanges()
                        Catch ex As Exception

                        End Try
                    End With
                Catch ex As Exception

                End Try
            Case "wma"
                Try
                    With mod_iTunes.AGenie
                        .AUDIOAnalyzeFile(Dateiname)
                        Try
                            .WMADeletePictures()
                        Catch ex As Exception

                        End Try
                        ' Deletion repeats until no WMA pictures remain.
                        While .WMAGetPictures() > 0
                            Try
                                .WMADeletePictures()
                            Catch ex As Exception

                            End Try
                        End While

                        Try
                            .WMASaveChanges()
                        Catch ex As Exception

                        End Try
                    End With
                Catch ex As Exception

                End Try
            'mp4    
            Case "mp4", "m4a"
                Try
                    Dim FILE As New TagLib.Mpeg4.File(Dateiname)

                    With FILE
                        FILE.Mode = TagLib.File.AccessMode.Write
                        With .Tag
                            Try
                                ' Clearing the picture list removes all covers once Save writes
                                ' the file.
                                .Pictures = Nothing
                            Catch ex As Exception

                            End Try
                        End With
                        Try
                            .Save()
                        Catch ex As Exception

                        End Try
                    End With
                Catch ex As Exception

                End Try

        End Select

        Try
        Dim oConn As New OleDbConnection(oConnConStr)
        Dim oCommand As New OleDbCommand
        oCommand.Connection = oConn
        oConn.Open()

        ' The ? placeholder is filled by position, so the parameter name only labels it.
        oCommand.CommandText = "UPDATE Musik_Dateien SET CBV=0 WHERE FileID=?"
        oCommand.Parameters.AddWithValue("@FileID", DB.GetFileIDFromFilename(Dateiname, False))
        Try
            oCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        oConn.Close()
        oConn.Dispose()

        ' An empty file ID means no database record, so there is no cached cover file to delete.
        If DB.GetFileIDFromFilename(Dateiname, False) <> "" Then
            Try
                System.IO.File.Delete(CacheOrdner & "Coverfiles\" & DB.GetFileIDFromFilename(Dateiname, False) & ".jpg")
            Catch ex As Exception

            End Try
        End If

        Finally
            noTagOps = False
        End Try
    End Sub


End Class
