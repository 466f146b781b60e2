' Shared helper of the audio stand-ins (this file is also compiled into AudioSoundRecorder and
' AudioSoundEditor): the sound file work is done by the ffmpeg program (Debian's package ffmpeg;
' on Windows an ffmpeg.exe beside the program), which decodes every common format to 16-bit PCM
' and encodes PCM to the format asked for.
Friend Module AudioTool

    Friend Function FfmpegExe() As String
        If IO.Path.DirectorySeparatorChar = "\"c Then
            Dim local As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ffmpeg.exe")
            If IO.File.Exists(local) Then Return local
        End If
        Return "ffmpeg"
    End Function

    ''' <summary>The program builds Windows paths ("\", drive letters); Mono maps them for its own
    ''' file calls (MONO_IOMAP), ffmpeg needs the real path: "\" becomes "/", a drive letter goes,
    ''' and each existing folder or file is matched without regard to case.</summary>
    Friend Function NativePath(ByVal Path As String) As String
        If IO.Path.DirectorySeparatorChar = "\"c OrElse String.IsNullOrEmpty(Path) Then Return Path
        Dim p As String = Path.Replace("\"c, "/"c)
        If p.Length >= 2 AndAlso p(1) = ":"c Then p = p.Substring(2)
        If IO.File.Exists(p) OrElse IO.Directory.Exists(p) Then Return p
        Dim parts() As String = p.Split("/"c)
        Dim cur As String = If(p.StartsWith("/"), "/", "")
        For i As Integer = 0 To parts.Length - 1
            If parts(i) = "" Then Continue For
            Dim nxt As String = IO.Path.Combine(If(cur = "", ".", cur), parts(i))
            If Not IO.File.Exists(nxt) AndAlso Not IO.Directory.Exists(nxt) AndAlso IO.Directory.Exists(If(cur = "", ".", cur)) Then
                For Each e As String In IO.Directory.GetFileSystemEntries(If(cur = "", ".", cur))
                    If String.Equals(IO.Path.GetFileName(e), parts(i), StringComparison.OrdinalIgnoreCase) Then nxt = e : Exit For
                Next
            End If
            cur = nxt
        Next
        Return cur
    End Function

    Friend Function Quote(ByVal s As String) As String
        Return """" & s.Replace("""", "\""") & """"
    End Function

    Private Function NewProcess(ByVal Args As String) As Process
        Dim psi As New ProcessStartInfo(FfmpegExe(), "-nostdin -hide_banner -v error " & Args)
        psi.UseShellExecute = False
        psi.CreateNoWindow = True
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        Dim p As New Process
        p.StartInfo = psi
        AddHandler p.ErrorDataReceived, Sub(s, e) If e.Data IsNot Nothing Then Debug.WriteLine("ffmpeg: " & e.Data)
        Return p
    End Function

    ''' <summary>Decodes a sound file to interleaved 16-bit samples (Nothing when it cannot be read).
    ''' Progress gets 0..100 when the expected length is known.</summary>
    Friend Function Decode(ByVal FileName As String, ByVal Rate As Integer, ByVal Channels As Integer,
                           Optional ByVal StartMs As Integer = 0, Optional ByVal LengthMs As Integer = -1,
                           Optional ByVal Progress As Action(Of Integer) = Nothing, Optional ByVal ExpectedMs As Integer = 0) As Short()
        If Not IO.File.Exists(FileName) Then Return Nothing
        Dim args As String = ""
        If StartMs > 0 Then args &= "-ss " & (StartMs / 1000.0).ToString(Globalization.CultureInfo.InvariantCulture) & " "
        args &= "-i " & Quote(NativePath(FileName)) & " "
        If LengthMs > 0 Then args &= "-t " & (LengthMs / 1000.0).ToString(Globalization.CultureInfo.InvariantCulture) & " "
        args &= "-vn -ac " & Channels & " -ar " & Rate & " -f s16le pipe:1"
        Try
            Using p As Process = NewProcess(args)
                p.Start()
                p.BeginErrorReadLine()
                Dim ms As New IO.MemoryStream
                Dim buf(65535) As Byte
                Dim expected As Double = If(LengthMs > 0, LengthMs, ExpectedMs) / 1000.0 * Rate * Channels * 2
                Dim lastPerc As Integer = -1
                Do
                    Dim n As Integer = p.StandardOutput.BaseStream.Read(buf, 0, buf.Length)
                    If n <= 0 Then Exit Do
                    ms.Write(buf, 0, n)
                    If Progress IsNot Nothing AndAlso expected > 0 Then
                        Dim perc As Integer = CInt(Math.Min(99, ms.Length * 100.0 / expected))
                        If perc <> lastPerc Then lastPerc = perc : Progress(perc)
                    End If
                Loop
                p.WaitForExit()
                If ms.Length = 0 AndAlso p.ExitCode <> 0 Then Return Nothing
                Dim samples(CInt(ms.Length \ 2) - 1) As Short
                Buffer.BlockCopy(ms.GetBuffer(), 0, samples, 0, samples.Length * 2)
                If Progress IsNot Nothing Then Progress(100)
                Return samples
            End Using
        Catch ex As Exception
            Debug.WriteLine("ffmpeg not usable: " & ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>Writes interleaved 16-bit samples as a plain WAV file.</summary>
    Friend Sub WriteWav(ByVal FileName As String, ByVal Samples() As Short, ByVal Rate As Integer, ByVal Channels As Integer)
        Using w As New IO.BinaryWriter(IO.File.Create(FileName))
            Dim bytes As Integer = Samples.Length * 2
            w.Write(System.Text.Encoding.ASCII.GetBytes("RIFF")) : w.Write(36 + bytes)
            w.Write(System.Text.Encoding.ASCII.GetBytes("WAVEfmt ")) : w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(Channels))
            w.Write(Rate) : w.Write(Rate * Channels * 2) : w.Write(CShort(Channels * 2)) : w.Write(CShort(16))
            w.Write(System.Text.Encoding.ASCII.GetBytes("data")) : w.Write(bytes)
            Dim b(bytes - 1) As Byte
            Buffer.BlockCopy(Samples, 0, b, 0, bytes)
            w.Write(b)
        End Using
    End Sub

    ''' <summary>Runs ffmpeg with Args (inputs, codec options and the output file, already quoted)
    ''' and reports 0..100 from its progress output. True when ffmpeg succeeded.</summary>
    Friend Function Convert(ByVal Args As String, ByVal TotalMs As Integer, Optional ByVal Progress As Action(Of Integer) = Nothing) As Boolean
        Try
            Using p As Process = NewProcess("-y -progress pipe:1 " & Args)
                p.Start()
                p.BeginErrorReadLine()
                Dim lastPerc As Integer = -1
                Do
                    Dim line As String = p.StandardOutput.ReadLine()
                    If line Is Nothing Then Exit Do
                    If line.StartsWith("out_time_ms=") AndAlso TotalMs > 0 AndAlso Progress IsNot Nothing Then
                        Dim us As Long
                        If Long.TryParse(line.Substring(12), us) Then
                            Dim perc As Integer = CInt(Math.Max(0, Math.Min(99, us / 10.0 / TotalMs)))
                            If perc <> lastPerc Then lastPerc = perc : Progress(perc)
                        End If
                    End If
                Loop
                p.WaitForExit()
                If p.ExitCode = 0 AndAlso Progress IsNot Nothing Then Progress(100)
                Return p.ExitCode = 0
            End Using
        Catch ex As Exception
            Debug.WriteLine("ffmpeg not usable: " & ex.Message)
            Return False
        End Try
    End Function

End Module
