Imports System.IO
Imports System.Runtime.InteropServices

''' <summary>
''' Encodes a PCM WAV file (mono or stereo, 8 or 16 bits) to MP3 with the LAME encoder.
''' </summary>
Public Class MP3Encoding

    ''' <summary>
    ''' Raised after each chunk with the share of frames done, then once more with 100 after the
    ''' file is closed; handlers run inside EncodeWAVEtoMP3.
    ''' </summary>
    Public Event EncodePercentageChanged(ByVal a_intPercent As Integer)

    Private Const LAME As String = "libmp3lame.so.0"
    ''' <summary>
    ''' Frames per LAME call; it sizes both channel buffers and, scaled by the rate ratio, the MP3
    ''' buffer.
    ''' </summary>
    Private Const FRAMES_PER_CHUNK As Integer = 8192
    Private Const OUTPUT_SAMPLE_RATE As Integer = 44100

    ''' <summary>
    ''' Every other call takes the handle returned here, and the setters must come before
    ''' lame_init_params.
    ''' </summary>
    <DllImport(LAME)> Private Shared Function lame_init() As IntPtr
    End Function
    <DllImport(LAME)> Private Shared Function lame_set_num_channels(ByVal gfp As IntPtr, ByVal value As Integer) As Integer
    End Function
    <DllImport(LAME)> Private Shared Function lame_set_in_samplerate(ByVal gfp As IntPtr, ByVal value As Integer) As Integer
    End Function
    <DllImport(LAME)> Private Shared Function lame_set_out_samplerate(ByVal gfp As IntPtr, ByVal value As Integer) As Integer
    End Function
    <DllImport(LAME)> Private Shared Function lame_set_brate(ByVal gfp As IntPtr, ByVal value As Integer) As Integer
    End Function
    <DllImport(LAME)> Private Shared Function lame_set_bWriteVbrTag(ByVal gfp As IntPtr, ByVal value As Integer) As Integer
    End Function
    <DllImport(LAME)> Private Shared Function lame_init_params(ByVal gfp As IntPtr) As Integer
    End Function
    <DllImport(LAME)> Private Shared Function lame_encode_buffer(ByVal gfp As IntPtr, ByVal buffer_l() As Short, ByVal buffer_r() As Short, ByVal nsamples As Integer, ByVal mp3buf() As Byte, ByVal mp3buf_size As Integer) As Integer
    End Function
    <DllImport(LAME)> Private Shared Function lame_encode_flush(ByVal gfp As IntPtr, ByVal mp3buf() As Byte, ByVal size As Integer) As Integer
    End Function
    <DllImport(LAME)> Private Shared Function lame_close(ByVal gfp As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Reads the whole WAV, sets LAME up, and feeds the frames in chunks as separate left and right
    ''' arrays. It appends each call's output to the file and flushes at the end.
    ''' </summary>
    Public Sub EncodeWAVEtoMP3(ByVal a_strWavFile As String, ByVal a_intBitrate As Integer, ByVal a_strMp3File As String)
        Dim intChannels, intSampleRate, intBits As Integer
        Dim bytSamples() As Byte = ReadWave(a_strWavFile, intChannels, intSampleRate, intBits)
        ' Stereo 16-bit gives 2 * 16 \ 8 = 4 bytes and mono 8-bit gives 1; ReadWave's checks keep
        ' it from being 0.
        Dim intFrameSize As Integer = intChannels * intBits \ 8
        Dim intFrames As Integer = bytSamples.Length \ intFrameSize

        Dim gfp As IntPtr = lame_init()
        Try
            lame_set_num_channels(gfp, intChannels)
            lame_set_in_samplerate(gfp, intSampleRate)
            ' Left to itself, LAME keeps a low input rate such as 11025 Hz, whose MPEG version caps the
            ' bitrate at 64 kbps; at 44100 Hz every bitrate of the Settings menu is honoured.
            lame_set_out_samplerate(gfp, OUTPUT_SAMPLE_RATE)
            lame_set_brate(gfp, a_intBitrate)
            ' With 0, LAME writes no Xing or Info frame ahead of the audio.
            lame_set_bWriteVbrTag(gfp, 0)
            ' A negative result means LAME refused the settings, such as a bitrate that the output
            ' rate does not allow.
            If lame_init_params(gfp) < 0 Then
                Throw New Exception(String.Format("The LAME encoder cannot encode this WAV at {0} kbps.", a_intBitrate))
            End If

            ' Both arrays are reused for every chunk; only the first intCount entries reach LAME.
            Dim intLeft(FRAMES_PER_CHUNK - 1), intRight(FRAMES_PER_CHUNK - 1) As Short
            ' LAME's bound for one call: 1.25 bytes for each output sample, plus 7200.
            Dim bytMp3(CInt(FRAMES_PER_CHUNK * 1.25 * OUTPUT_SAMPLE_RATE / intSampleRate) + 7200 - 1) As Byte
            Using objMp3File As New FileStream(a_strMp3File, FileMode.Create)
                ' For 7 s at 11025 Hz (77175 frames), the last chunk starts at 73728 and holds
                ' 3447 frames; with no frames, only the flush runs.
                For intFirst As Integer = 0 To intFrames - 1 Step FRAMES_PER_CHUNK
                    Dim intCount As Integer = Math.Min(FRAMES_PER_CHUNK, intFrames - intFirst)
                    For intFrame As Integer = 0 To intCount - 1
                        Dim intPos As Integer = (intFirst + intFrame) * intFrameSize
                        intLeft(intFrame) = Sample(bytSamples, intPos, intBits)
                        ' For stereo, the second channel starts intBits \ 8 bytes into the frame;
                        ' for mono the offset is 0, so right repeats left.
                        intRight(intFrame) = Sample(bytSamples, intPos + (intChannels - 1) * intBits \ 8, intBits)
                    Next
                    ' The return is the count of bytes written, which can be 0 while LAME holds
                    ' samples back; at 11025 Hz input the buffer is 8192 * 1.25 * 4 + 7200 = 48160
                    ' bytes.
                    objMp3File.Write(bytMp3, 0, lame_encode_buffer(gfp, intLeft, intRight, intCount, bytMp3, bytMp3.Length))
                    ' The 100L keeps the product in Long; the first chunk above gives 8192 * 100 \
                    ' 77175 = 10 and the last chunk gives 100.
                    RaiseEvent EncodePercentageChanged(CInt((intFirst + intCount) * 100L \ intFrames))
                Next
                ' Writes what LAME still buffers; without it the end of the audio is lost.
                objMp3File.Write(bytMp3, 0, lame_encode_flush(gfp, bytMp3, bytMp3.Length))
            End Using
            RaiseEvent EncodePercentageChanged(100)
        Finally
            ' Releases the handle even when lame_init_params throws or a write fails.
            lame_close(gfp)
        End Try
    End Sub

    ''' <summary>
    ''' One sample as a signed 16-bit value; 8-bit samples are unsigned around 128.
    ''' </summary>
    Private Function Sample(ByVal a_bytData() As Byte, ByVal a_intPos As Integer, ByVal a_intBits As Integer) As Short
        If a_intBits = 8 Then
            ' Shifting by 128 and scaling by 256 maps 0 to -32768, 128 to 0 and 255 to 32512,
            ' which is the range of 16-bit samples.
            Return CShort((a_bytData(a_intPos) - 128) * 256)
        End If
        Return BitConverter.ToInt16(a_bytData, a_intPos)
    End Function

    ''' <summary>
    ''' Reads a PCM WAV file's format and returns its sample bytes.
    ''' </summary>
    Private Function ReadWave(ByVal a_strWavFile As String, ByRef a_intChannels As Integer, ByRef a_intSampleRate As Integer, ByRef a_intBits As Integer) As Byte()
        Dim bytFile() As Byte = File.ReadAllBytes(a_strWavFile)
        Dim bytSamples() As Byte = Nothing
        If bytFile.Length >= 12 AndAlso System.Text.Encoding.ASCII.GetString(bytFile, 0, 4) = "RIFF" AndAlso System.Text.Encoding.ASCII.GetString(bytFile, 8, 4) = "WAVE" Then
            Dim intPos As Integer = 12
            Do While intPos + 8 <= bytFile.Length
                Dim strChunk As String = System.Text.Encoding.ASCII.GetString(bytFile, intPos, 4)
                ' The size is clipped to the bytes that remain, so a truncated data chunk yields
                ' what is present.
                Dim intSize As Integer = Math.Min(BitConverter.ToInt32(bytFile, intPos + 4), bytFile.Length - intPos - 8)
                ' Only format tag 1 is accepted; channels, rate and bits sit 2, 4 and 14 bytes
                ' into the chunk body.
                If strChunk = "fmt " AndAlso intSize >= 16 AndAlso BitConverter.ToInt16(bytFile, intPos + 8) = 1 Then
                    a_intChannels = BitConverter.ToInt16(bytFile, intPos + 10)
                    a_intSampleRate = BitConverter.ToInt32(bytFile, intPos + 12)
                    a_intBits = BitConverter.ToInt16(bytFile, intPos + 22)
                ElseIf strChunk = "data" Then
                    bytSamples = New Byte(intSize - 1) {}
                    Array.Copy(bytFile, intPos + 8, bytSamples, 0, intSize)
                End If
                ' Chunks are padded to an even length, so a 15-byte chunk at 12 moves the scan to
                ' 12 + 8 + 15 + 1 = 36.
                intPos += 8 + intSize + (intSize And 1)
            Loop
        End If
        ' Without a PCM fmt chunk, the ByRef values keep the caller's 0 and fail here too.
        If bytSamples Is Nothing OrElse (a_intChannels <> 1 AndAlso a_intChannels <> 2) OrElse (a_intBits <> 8 AndAlso a_intBits <> 16) Then
            Throw New InvalidDataException(String.Format("""{0}"" is not a PCM WAV file of 8 or 16 bits.", a_strWavFile))
        End If
        Return bytSamples
    End Function
End Class
