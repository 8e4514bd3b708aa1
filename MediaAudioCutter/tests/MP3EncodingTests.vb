Imports System.Collections.Generic
Imports System.IO

Public Class MP3EncodingTests
    ''' <summary>
    ''' Each call writes to a new temp name, and the ?. call skips adding when no list is given.
    ''' </summary>
    Private Shared Function Encode(ByVal strWavFile As String, ByVal intBitrate As Integer, Optional ByVal objPercents As List(Of Integer) = Nothing) As String
        Dim strMp3File As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mp3")
        Dim objEncoding As New MP3Encoding
        AddHandler objEncoding.EncodePercentageChanged, Sub(intPercent) objPercents?.Add(intPercent)
        objEncoding.EncodeWAVEtoMP3(strWavFile, intBitrate, strMp3File)
        Return strMp3File
    End Function

    <Fact>
    Public Sub CutsWaveIsEncodedAtChosenBitrateAndKeepsLength()
        ' The program's own cut: mono, 11025 Hz, 8 bits.
        Dim strWav As String = Media.Make("cut7.wav", Media.Tone(7) & " -ac 1 -ar 11025 -acodec pcm_u8")
        ' The list is shared by both runs, so it collects the reports of two encodings in order.
        Dim objPercents As New List(Of Integer)
        ' 192 kbps needs the 44100 Hz output rate that MP3Encoding forces on 11025 Hz input.
        For Each intBitrate As Integer In {64, 192}
            Dim strMp3 As String = Encode(strWav, intBitrate, objPercents)
            Assert.Equal(intBitrate * 1000, Media.Probe(strMp3, "bit_rate"), 0.01 * intBitrate * 1000)
            Assert.Equal(7, Media.Probe(strMp3, "duration"), 0.1)
            File.Delete(strMp3)
        Next
        ' 7 s at 11025 Hz is 77175 frames, or ten chunks per run, so the list ends with the second
        ' run's final 100.
        Assert.Equal(100, objPercents(objPercents.Count - 1))
        Assert.True(objPercents.Count > 2)
    End Sub

    <Fact>
    Public Sub StereoSixteenBitWaveKeepsLength()
        Dim strWav As String = Media.Make("stereo3.wav", Media.Tone(3) & " -ac 2 -ar 44100 -acodec pcm_s16le")
        ' Stereo 16-bit takes the 16-bit branch of Sample and the 2-byte offset of the second
        ' channel.
        Dim strMp3 As String = Encode(strWav, 128)
        Assert.Equal(3, Media.Probe(strMp3, "duration"), 0.1)
        File.Delete(strMp3)
    End Sub

    <Fact>
    Public Sub UnreadableWaveThrows()
        Dim strFile As String = Path.GetTempFileName()
        File.WriteAllText(strFile, "not a wave")
        ' The text has no RIFF header, so ReadWave throws before LAME is touched.
        Assert.Throws(Of InvalidDataException)(Sub() Encode(strFile, 128))
        File.Delete(strFile)
    End Sub
End Class
