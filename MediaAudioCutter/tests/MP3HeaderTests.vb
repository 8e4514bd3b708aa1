Imports System.IO
Imports System.Linq

Public Class MP3HeaderTests
    ' MPEG-1 layer III, 128 kbps, 44100 Hz, stereo; MPEG-2 layer III, 64 kbps, 22050 Hz, mono.
    Private Shared ReadOnly m_bytMpeg1() As Byte = {&HFF, &HFB, &H90, &H0}
    Private Shared ReadOnly m_bytMpeg2Mono() As Byte = {&HFF, &HF3, &H80, &HC0}

    Private Shared Function Length(ParamArray ByVal bytParts()() As Byte) As Integer
        Dim strFile As String = Path.GetTempFileName()
        File.WriteAllBytes(strFile, bytParts.SelectMany(Function(b) b).ToArray())
        Dim objHeader As New MP3Header
        objHeader.ReadMP3Information(strFile)
        File.Delete(strFile)
        Return objHeader.intLength
    End Function

    ''' <summary>A Xing or Info frame: the frame count flag and the count, after the side information.</summary>
    Private Shared Function Xing(ByVal intSideInfo As Integer, ByVal strTag As String, ByVal intFrames As Integer) As Byte()
        Return New Byte(intSideInfo - 1) {}.Concat(Text.Encoding.ASCII.GetBytes(strTag)).Concat({0, 0, 0, 1}).Concat(BitConverter.GetBytes(intFrames).Reverse()).Concat(New Byte(99) {}).ToArray()
    End Function

    <Fact>
    Public Sub FrameCountOfXingFrameGivesLength()
        ' 1000 frames of 1152 samples at 44100 Hz: 26.1 s.
        Assert.Equal(26, Length(m_bytMpeg1, Xing(32, "Xing", 1000)))
        ' MPEG-2 mono: the side information is 9 bytes, a frame 576 samples at 22050 Hz: 2.6 s.
        Assert.Equal(2, Length(m_bytMpeg2Mono, Xing(9, "Info", 100)))
    End Sub

    <Fact>
    Public Sub ConstantBitrateCountsAudioBytesBetweenTags()
        ' An ID3v2 tag of 10 + 200 bytes (size in 7-bit bytes), 2 s less a byte at 16000 bytes/s,
        ' and an ID3v1 tag of 128 bytes that adds nothing to the length.
        Dim bytId3v2() As Byte = New Byte() {AscW("I"), AscW("D"), AscW("3"), 3, 0, 0, 0, 0, 1, &H48}.Concat(New Byte(199) {}).ToArray()
        Dim bytId3v1() As Byte = Text.Encoding.ASCII.GetBytes("TAG").Concat(New Byte(124) {}).ToArray()
        Assert.Equal(1, Length(bytId3v2, m_bytMpeg1, New Byte(31999 - 4 - 1) {}, bytId3v1))
        Assert.Equal(2, Length(bytId3v2, m_bytMpeg1, New Byte(32000 - 4 - 1) {}, bytId3v1))
    End Sub

    <Fact>
    Public Sub FileWithoutValidHeaderGivesZeroEvenAfterAnMP3()
        Dim objHeader As New MP3Header
        Dim strFile As String = Path.GetTempFileName()
        File.WriteAllBytes(strFile, m_bytMpeg1.Concat(Xing(32, "Xing", 1000)).ToArray())
        objHeader.ReadMP3Information(strFile)
        ' Frame sync but a reserved MPEG version, then no frame sync at all.
        For Each bytData() As Byte In {New Byte() {&HFF, &HEB, &H90, 0, 0, 0, 0, 0}, Text.Encoding.ASCII.GetBytes("RIFF....WAVEfmt ")}
            File.WriteAllBytes(strFile, bytData)
            objHeader.ReadMP3Information(strFile)
            Assert.Equal(0, objHeader.intLength)
        Next
        File.Delete(strFile)
    End Sub
End Class
