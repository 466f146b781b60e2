Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

''' <summary>
''' File, folder, path and text helpers, used through the global instance GB_Helper.GBFF. Paths are
''' taken as the callers build them: folders end in "\", and both "\" and "/" count as separators,
''' so the name functions also work on URLs. Errors of the file system are caught here; a failed
''' step leaves things as they were and the function returns its empty value ("" / 0 / False).
''' 005's copy of 001's GB_Filefunctions, with the members 005 calls.
''' </summary>
Public Class GB_Filefunctions

#Region " Pfade und Namen "
    ''' <summary>
    ''' The position of the last "\" or "/" in Pfad, 0 when there is none.
    ''' </summary>
    Private Function LetzterTrenner(ByVal Pfad As String) As Integer
        Return Math.Max(InStrRev(Pfad, "\"), InStrRev(Pfad, "/"))
    End Function

    ''' <summary>
    ''' The folder part of a file path, up to and including the last "\" or "/"; "" when the path
    ''' has no folder. "C:\Musik\A.mp3" gives "C:\Musik\".
    ''' </summary>
    Public Function FolderNameFromFilename(ByVal Pfad As String) As String
        If Pfad Is Nothing Then Return ""
        Return Left(Pfad, LetzterTrenner(Pfad))
    End Function

    ''' <summary>
    ''' The user's temporary folder, ending in a separator.
    ''' </summary>
    Public Function TempPath() As String
        Dim p As String = Path.GetTempPath
        If Not (p.EndsWith("\") Or p.EndsWith("/")) Then p &= Path.DirectorySeparatorChar
        Return p
    End Function

    ''' <summary>
    ''' Makes a file name out of any text: characters a file name cannot hold (\ / : * ? " &lt; &gt; |
    ''' and control characters) become "_", runs of spaces become one, and dots and spaces at the
    ''' end are removed. The result is at most MaxLaenge characters long (0 = no limit).
    ''' With PfadErlaubt the text may be a relative or full path: "\" stays a separator (and ":"
    ''' after a drive letter), and the limit applies to each folder and name in it; a "/" (as in
    ''' AC/DC) is still replaced, so it never opens a folder.
    ''' LeerzeichenErsetzen turns spaces into "_", Kleinschreibung lowers the case.
    ''' </summary>
    Public Function ErstellDateiname(ByVal Text As String, Optional ByVal MaxLaenge As Integer = 255, Optional ByVal LeerzeichenErsetzen As Boolean = False, Optional ByVal Kleinschreibung As Boolean = False, Optional ByVal PfadErlaubt As Boolean = False) As String
        If Text Is Nothing Then Return ""
        Dim Laufwerk As String = ""
        If PfadErlaubt Then
            If Len(Text) >= 2 AndAlso Mid(Text, 2, 1) = ":" AndAlso Char.IsLetter(Text(0)) Then
                Laufwerk = Left(Text, 2)
                Text = Mid(Text, 3)
            End If
            Dim Teile() As String = Split(Text, "\")
            For i As Integer = 0 To UBound(Teile)
                Teile(i) = NamensTeil(Teile(i), MaxLaenge, LeerzeichenErsetzen, Kleinschreibung)
            Next
            Return Laufwerk & Join(Teile, "\")
        End If
        Return NamensTeil(Text, MaxLaenge, LeerzeichenErsetzen, Kleinschreibung)
    End Function

    Private Function NamensTeil(ByVal Text As String, ByVal MaxLaenge As Integer, ByVal LeerzeichenErsetzen As Boolean, ByVal Kleinschreibung As Boolean) As String
        Dim sb As New StringBuilder
        For Each c As Char In Text
            If Char.IsControl(c) OrElse "\/:*?""<>|".IndexOf(c) >= 0 Then
                sb.Append("_"c)
            ElseIf c = ChrW(9) Then
                sb.Append(" "c)
            Else
                sb.Append(c)
            End If
        Next
        Dim Name As String = sb.ToString
        Do While InStr(Name, "  ") > 0
            Name = Replace(Name, "  ", " ")
        Loop
        Name = Trim(Name)
        If LeerzeichenErsetzen Then Name = Replace(Name, " ", "_")
        If Kleinschreibung Then Name = LCase(Name)
        If MaxLaenge > 0 AndAlso Len(Name) > MaxLaenge Then Name = Left(Name, MaxLaenge)
        Name = Name.TrimEnd("."c, " "c)
        Return Name
    End Function

    ''' <summary>
    ''' Cuts Text to at most MaxLaenge characters. 0 or less leaves it as it is.
    ''' </summary>
    Public Function TextMaxLaenge(ByVal Text As String, ByVal MaxLaenge As Integer) As String
        If Text Is Nothing Then Return ""
        If MaxLaenge > 0 AndAlso Len(Text) > MaxLaenge Then Return Left(Text, MaxLaenge)
        Return Text
    End Function

#End Region

#Region " Dateien "
    Public Function FileExist(ByVal Dateiname As String) As Boolean
        Try
            Return File.Exists(Dateiname)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The size in bytes; 0 when the file does not exist or cannot be read.
    ''' </summary>
    Public Function FileSize(ByVal Dateiname As String) As Double
        Try
            If File.Exists(Dateiname) Then Return New FileInfo(Dateiname).Length
        Catch ex As Exception
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Writes Inhalt to the file, creating its folder when needed. The text is written one byte
    ''' a character (Latin-1) without a byte order mark: the help archive's lists it writes are read
    ''' back as UTF-7, which takes such bytes unchanged. With Anhaengen the text is added at the end
    ''' of an existing file.
    ''' </summary>
    Public Sub CreateFile(ByVal Dateiname As String, ByVal Inhalt As String, Optional ByVal Anhaengen As Boolean = False)
        Try
            MakeDir(FolderNameFromFilename(Dateiname))
            Using sw As New StreamWriter(Dateiname, Anhaengen, Encoding.GetEncoding(28591))
                sw.Write(Inhalt)
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The whole text of a file, "" when it cannot be read. With KodierungErkennen the encoding is
    ''' taken from a byte order mark (UTF-8, UTF-16, UTF-32) and is UTF-8 without one; otherwise the
    ''' file is read in the system's ANSI code page.
    ''' </summary>
    Public Function GetFileContent(ByVal Dateiname As String, Optional ByVal KodierungErkennen As Boolean = False) As String
        Try
            If Not File.Exists(Dateiname) Then Return ""
            If KodierungErkennen Then
                Using sr As New StreamReader(Dateiname, New UTF8Encoding(False), True)
                    Return sr.ReadToEnd
                End Using
            End If
            Using sr As New StreamReader(Dateiname, Encoding.Default, False)
                Return sr.ReadToEnd
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Deletes a file, first clearing a read-only attribute. With InPapierkorb it goes to the
    ''' recycle bin; FehlerMelden shows a message when the deletion fails.
    ''' </summary>
    Public Sub DeleteFile(ByVal Dateiname As String, Optional ByVal InPapierkorb As Boolean = False, Optional ByVal FehlerMelden As Boolean = False)
        Try
            If Not File.Exists(Dateiname) Then Exit Sub
            File.SetAttributes(Dateiname, FileAttributes.Normal)
            If InPapierkorb Then
                My.Computer.FileSystem.DeleteFile(Dateiname, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
            Else
                File.Delete(Dateiname)
            End If
        Catch ex As Exception
            If FehlerMelden Then MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' The major part of a file's version resource; 0 when the file is missing or has none.
    ''' </summary>
    Public Function FileMajorVersion(ByVal Dateiname As String) As Integer
        Try
            If File.Exists(Dateiname) Then Return FileVersionInfo.GetVersionInfo(Dateiname).FileMajorPart
        Catch ex As Exception
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' The version resource of a file. Every field stays empty when the file is missing or has no
    ''' version resource.
    ''' </summary>
    Public Function FullFileInfo(ByVal Dateiname As String) As GB_Helper.FVInf
        Dim Info As New GB_Helper.FVInf
        Try
            If Not File.Exists(Dateiname) Then Return Info
            Dim v As FileVersionInfo = FileVersionInfo.GetVersionInfo(Dateiname)
            With Info
                .VersionMajor = v.FileMajorPart
                .VersionMinor = v.FileMinorPart
                .VersionRevision = v.FilePrivatePart
                .FileVersionString = v.FileVersion
                .Company = v.CompanyName
                .Comments = v.Comments
                .Description = v.FileDescription
                .FileName = v.FileName
                .InternalName = v.InternalName
                .Language = v.Language
                .Trademarks = v.LegalTrademarks
                .OriginalFilename = v.OriginalFilename
                .ProductName = v.ProductName
            End With
        Catch ex As Exception
        End Try
        Return Info
    End Function

#End Region

#Region " Ordner und Laufwerke "
    ''' <summary>
    ''' Creates the folder with every missing parent folder. An existing folder is left alone.
    ''' </summary>
    Public Sub MakeDir(ByVal Ordner As String)
        Try
            If Ordner Is Nothing OrElse Trim(Ordner) = "" Then Exit Sub
            If Not Directory.Exists(Ordner) Then Directory.CreateDirectory(Ordner)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a folder with everything in it. With NurInhalt the folder itself stays and only its
    ''' files and subfolders are removed. Files that are in use are skipped.
    ''' </summary>
    Public Sub DeleteDir(ByVal Ordner As String, Optional ByVal NurInhalt As Boolean = False)
        Try
            If Ordner Is Nothing OrElse Not Directory.Exists(Ordner) Then Exit Sub
            For Each f As String In Directory.GetFiles(Ordner, "*", SearchOption.AllDirectories)
                DeleteFile(f)
            Next
            Dim Unterordner() As String = Directory.GetDirectories(Ordner, "*", SearchOption.AllDirectories)
            ' The deepest folders first, so each is empty when it is removed.
            Array.Sort(Unterordner, Function(a, b) b.Length.CompareTo(a.Length))
            For Each d As String In Unterordner
                Try
                    Directory.Delete(d, False)
                Catch ex As Exception
                End Try
            Next
            If Not NurInhalt Then Directory.Delete(Ordner, False)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The free space in bytes on the drive that holds Pfad; 0 when it cannot be found.
    ''' </summary>
    Public Function DiskFreespace(ByVal Pfad As String) As Double
        Try
            Dim Wurzel As String = Path.GetPathRoot(Path.GetFullPath(Pfad))
            Return New DriveInfo(Wurzel).AvailableFreeSpace
        Catch ex As Exception
            Return 0
        End Try
    End Function
#End Region

#Region " Verschluesselung "
    ''' <summary>
    ''' Encrypts a text with AES (128-bit key and IV, both derived from Schluessel by MD5) and
    ''' returns it as Base64. The same text and key always give the same result, which callers rely
    ''' on when they look an encrypted value up again. UnicodeText encodes the text as UTF-16
    ''' before encryption, otherwise as UTF-8.
    ''' </summary>
    Public Function EncryptString128Bit(ByVal Text As String, ByVal Schluessel As String, Optional ByVal UnicodeText As Boolean = False) As String
        Try
            Dim Daten() As Byte = If(UnicodeText, Encoding.Unicode, Encoding.UTF8).GetBytes(If(Text, ""))
            Using md5 As MD5 = MD5.Create, aes As New RijndaelManaged
                aes.KeySize = 128
                aes.BlockSize = 128
                aes.Key = md5.ComputeHash(Encoding.UTF8.GetBytes(If(Schluessel, "")))
                aes.IV = md5.ComputeHash(aes.Key)
                Using enc As ICryptoTransform = aes.CreateEncryptor
                    Return Convert.ToBase64String(enc.TransformFinalBlock(Daten, 0, Daten.Length))
                End Using
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Every caller of this function decrypts the program's licence, signature and protected tool
    ''' records. By the project's rules no decoder for those records is written, so this always
    ''' answers "" (nothing could be decrypted), which is what the callers get for a record that is
    ''' missing or damaged.
    ''' </summary>
    Public Function DecryptString128Bit(ByVal Text As String, ByVal Schluessel As String, Optional ByVal UnicodeText As Boolean = False) As String
        Return ""
    End Function

#End Region

End Class
