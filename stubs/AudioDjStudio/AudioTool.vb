' Shared helper of the audio stand-ins (this file is also compiled into AudioSoundRecorder and
' AudioSoundEditor): the sound file work is done by served programs: ffmpeg (Debian package
' ffmpeg) decodes every common format to 16-bit PCM and encodes WAV, WMA, Ogg, AAC/MP4, FLAC,
' VOC, W64, AIFF, AU and CAF; lame (package lame) encodes MP3 with LAME options; sndfile-convert
' (package sndfile-programs) writes PAF and PVF. On Windows ffmpeg.exe, lame.exe and
' sndfile-convert.exe are looked for beside the program.
Friend Module AudioTool

    Friend Function ToolExe(ByVal Name As String) As String
        If IO.Path.DirectorySeparatorChar = "\"c Then
            Dim local As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Name & ".exe")
            If IO.File.Exists(local) Then Return local
        End If
        Return Name
    End Function

    Private Function Sec(ByVal Ms As Integer) As String
        Return (Ms / 1000.0).ToString("0.###", Globalization.CultureInfo.InvariantCulture)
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

    ''' <summary>Length of a sound file in ms, read with TagLibSharp; formats it does not know are
    ''' decoded and their samples counted. 0 when the file is no sound.</summary>
    Friend Function SoundDurationMs(ByVal FileName As String) As Integer
        Try
            Using f As TagLib.File = TagLib.File.Create(FileName)
                If f.Properties IsNot Nothing AndAlso f.Properties.Duration.TotalMilliseconds > 0 Then
                    Return CInt(f.Properties.Duration.TotalMilliseconds)
                End If
            End Using
        Catch ex As Exception
        End Try
        Dim s() As Short = Decode(FileName, 8000, 1)
        If s Is Nothing Then Return 0
        Return CInt(s.Length / 8)
    End Function

    ''' <summary>Bits per sample of a PCM or lossless file; 16 for lossy formats.</summary>
    Friend Function SoundBitsPerSample(ByVal FileName As String) As Integer
        Try
            Using f As TagLib.File = TagLib.File.Create(FileName)
                If f.Properties IsNot Nothing AndAlso f.Properties.BitsPerSample > 0 Then Return f.Properties.BitsPerSample
            End Using
        Catch ex As Exception
        End Try
        Return 16
    End Function

    Friend Function Quote(ByVal s As String) As String
        Return """" & s.Replace("""", "\""") & """"
    End Function

    Private Function NewProcess(ByVal Args As String, Optional ByVal Tool As String = "") As Process
        Dim psi As New ProcessStartInfo(ToolExe(If(Tool = "", "ffmpeg", Tool)), If(Tool = "", "-nostdin -hide_banner -v error ", "") & Args)
        psi.UseShellExecute = False
        psi.CreateNoWindow = True
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        Dim p As New Process
        p.StartInfo = psi
        AddHandler p.ErrorDataReceived, Sub(s, e) If e.Data IsNot Nothing Then Debug.WriteLine(psi.FileName & ": " & e.Data)
        Return p
    End Function

    ''' <summary>Decodes a sound file to interleaved 16-bit samples (Nothing when it cannot be read).
    ''' Progress gets 0..100 when the expected length is known.</summary>
    Friend Function Decode(ByVal FileName As String, ByVal Rate As Integer, ByVal Channels As Integer,
                           Optional ByVal StartMs As Integer = 0, Optional ByVal LengthMs As Integer = -1,
                           Optional ByVal Progress As Action(Of Integer) = Nothing, Optional ByVal ExpectedMs As Integer = 0) As Short()
        If Not IO.File.Exists(FileName) Then Return Nothing
        Dim args As String = ""
        If StartMs > 0 Then args &= "-ss " & Sec(StartMs) & " "
        args &= "-i " & Quote(NativePath(FileName)) & " "
        If LengthMs > 0 Then args &= "-t " & Sec(LengthMs) & " "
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

    ''' <summary>Runs a program to its end; each line it prints goes to OnLine. True on success.</summary>
    Friend Function Run(ByVal Tool As String, ByVal Args As String, Optional ByVal OnLine As Action(Of String) = Nothing) As Boolean
        Try
            Using p As Process = NewProcess(Args, Tool)
                p.Start()
                p.BeginErrorReadLine()
                Do
                    Dim line As String = p.StandardOutput.ReadLine()
                    If line Is Nothing Then Exit Do
                    If OnLine IsNot Nothing Then OnLine(line)
                Loop
                p.WaitForExit()
                Return p.ExitCode = 0
            End Using
        Catch ex As Exception
            Debug.WriteLine(Tool & " not usable: " & ex.Message)
            Return False
        End Try
    End Function

    Private mHasWma As Integer = -1

    ''' <summary>True when ffmpeg has the Windows Media Audio encoder.</summary>
    Friend Function HasWmaEncoder() As Boolean
        If mHasWma < 0 Then
            Dim found As Boolean = False
            Run("", "-encoders", Sub(l) If l.Contains(" wmav2 ") Then found = True)
            mHasWma = If(found, 1, 0)
        End If
        Return mHasWma = 1
    End Function

    ''' <summary>How a sound is written: the program and its options.</summary>
    Friend Class EncodeSpec
        Public Tool As String = ""          ' "" ffmpeg, "lame" or "sndfile-convert"
        Public Options As String = ""
        Public Extension As String = ""     ' sndfile-convert picks its container by extension
    End Class

    ''' <summary>Encoding of a format: Kind is wav, w64, aiff, au, caf, voc, flac, ogg, wma, aac,
    ''' m4a, mp3, paf or pvf; Bits the sample size of PCM kinds (0: the kind's compressed variant:
    ''' MS ADPCM in WAV, mu-law in AU, ALAC in CAF); Quality 0..10 for Ogg, 1..100 for WMA,
    ''' 1..500 for AAC; LameOptions LAME command-line options, else Kbps for MP3 (0: VBR).</summary>
    Friend Function SpecFor(ByVal Kind As String, ByVal Bits As Integer, Optional ByVal Quality As Integer = 0,
                            Optional ByVal LameOptions As String = "", Optional ByVal Kbps As Integer = 0) As EncodeSpec
        Dim pcmLE As String = If(Bits = 8, "pcm_u8", If(Bits = 24, "pcm_s24le", If(Bits = 32, "pcm_s32le", If(Bits = 64, "pcm_f64le", "pcm_s16le"))))
        Dim pcmBE As String = If(Bits = 8, "pcm_s8", If(Bits = 24, "pcm_s24be", If(Bits >= 32, "pcm_s32be", "pcm_s16be")))
        Dim sp As New EncodeSpec
        Select Case Kind
            Case "wav" : sp.Options = "-f wav -c:a " & If(Bits = 0, "adpcm_ms", pcmLE)
            Case "w64" : sp.Options = "-f w64 -c:a " & If(Bits = 8, "pcm_u8", pcmLE)
            Case "aiff" : sp.Options = "-f aiff -c:a " & pcmBE
            Case "au" : sp.Options = "-f au -c:a " & If(Bits = 0, "pcm_mulaw", pcmBE)
            Case "caf" : sp.Options = "-f caf -c:a " & If(Bits = 0, "alac", pcmBE)
            Case "voc" : sp.Options = "-f voc -c:a " & If(Bits = 8, "pcm_u8", "pcm_s16le")
            Case "flac" : sp.Options = "-f flac -c:a flac -compression_level 8 " & If(Bits > 16, "-sample_fmt s32 -bits_per_raw_sample 24", "-sample_fmt s16")
            Case "ogg" : sp.Options = "-f ogg -c:a libvorbis -q:a " & Math.Max(0, Math.Min(10, Quality))
            Case "wma" : sp.Options = "-f asf -c:a wmav2 -b:a " & (32 + Math.Max(1, Math.Min(100, Quality)) * 8 \ 5) & "k"
            Case "aac", "m4a" : sp.Options = "-f " & If(Kind = "aac", "adts", "mp4") & " -c:a aac -b:a " & Math.Max(32, Math.Min(500, Quality) * 256 \ 500) & "k"
            Case "mp3"
                If LameOptions <> "" Then
                    sp.Tool = "lame" : sp.Options = LameOptions
                Else
                    sp.Options = "-f mp3 -c:a libmp3lame " & If(Kbps > 0, "-b:a " & Kbps & "k", "-q:a 2")
                End If
            Case "paf", "pvf"
                sp.Tool = "sndfile-convert" : sp.Extension = Kind
                ' PVF holds no 24-bit samples: those go into 32 bits.
                sp.Options = If(Bits = 8, "-pcms8", If(Bits = 24 AndAlso Kind = "paf", "-pcm24", If(Bits >= 24, "-pcm32", "-pcm16")))
            Case Else : sp.Options = "-f wav -c:a pcm_s16le"
        End Select
        Return sp
    End Function

    ''' <summary>Writes StartMs..EndMs (EndMs &lt;= 0: to the end) of a sound file as Target in the
    ''' given encoding, at Rate and Channels; Progress gets 0..100.</summary>
    Friend Function EncodeFile(ByVal Source As String, ByVal Target As String, ByVal Spec As EncodeSpec, ByVal Rate As Integer, ByVal Channels As Integer,
                               ByVal StartMs As Integer, ByVal EndMs As Integer, ByVal TotalMs As Integer, Optional ByVal Progress As Action(Of Integer) = Nothing) As Boolean
        Dim head As String = If(StartMs > 0, "-ss " & Sec(StartMs) & " ", "") & "-i " & Quote(NativePath(Source)) & " "
        Dim lenMs As Integer = TotalMs - Math.Max(StartMs, 0)
        If EndMs > 0 AndAlso EndMs > StartMs Then head &= "-t " & Sec(EndMs - Math.Max(StartMs, 0)) & " " : lenMs = EndMs - Math.Max(StartMs, 0)
        head &= "-vn -map_metadata -1 -ar " & If(Rate > 0, Rate, 44100) & " -ac " & If(Channels > 0, Channels, 2) & " "
        Dim dst As String = NativePath(Target)
        If Spec.Tool = "" Then Return Convert(head & Spec.Options & " " & Quote(dst), lenMs, Progress)
        ' lame and sndfile-convert get a plain WAV of the range first.
        Dim tmp As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".wav")
        Dim tmpOut As String = IO.Path.ChangeExtension(tmp, If(Spec.Extension = "", "out", Spec.Extension))
        Try
            Dim half As Action(Of Integer) = Nothing
            If Progress IsNot Nothing Then half = Sub(pc) Progress(pc \ 2)
            If Not Convert(head & "-f wav -c:a pcm_s16le " & Quote(tmp), lenMs, half) Then Return False
            Dim ok As Boolean
            If Spec.Tool = "lame" Then
                ok = Run("lame", "--quiet --nohist " & Spec.Options & " " & Quote(tmp) & " " & Quote(tmpOut))
            Else
                ok = Run(Spec.Tool, Spec.Options & " " & Quote(tmp) & " " & Quote(tmpOut))
            End If
            If Not ok OrElse Not IO.File.Exists(tmpOut) Then Return False
            If IO.File.Exists(dst) Then IO.File.Delete(dst)
            IO.File.Move(tmpOut, dst)
            If Progress IsNot Nothing Then Progress(100)
            Return True
        Catch ex As Exception
            Debug.WriteLine("encoding failed: " & ex.Message)
            Return False
        Finally
            Try : IO.File.Delete(tmp) : Catch : End Try
            Try : If IO.File.Exists(tmpOut) Then IO.File.Delete(tmpOut)
            Catch : End Try
        End Try
    End Function

End Module
