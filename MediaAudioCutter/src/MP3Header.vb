Imports System.IO

''' <summary>
''' Reads the play length of an MP3 file from its first MPEG audio frame header.
''' </summary>
Public Class MP3Header

    ''' <summary>
    ''' The play length in whole seconds; 0 when the file has no MPEG audio header at its start.
    ''' </summary>
    Public intLength As Integer

    ' Bitrates in kbps by bitrate index: MPEG-1 layers I, II, III, then MPEG-2 and 2.5 layer I,
    ' layers II and III.
    Private Shared ReadOnly m_intBitrates()() As Integer = { _
        New Integer() {0, 32, 64, 96, 128, 160, 192, 224, 256, 288, 320, 352, 384, 416, 448}, _
        New Integer() {0, 32, 48, 56, 64, 80, 96, 112, 128, 160, 192, 224, 256, 320, 384}, _
        New Integer() {0, 32, 40, 48, 56, 64, 80, 96, 112, 128, 160, 192, 224, 256, 320}, _
        New Integer() {0, 32, 48, 56, 64, 80, 96, 112, 128, 144, 160, 176, 192, 224, 256}, _
        New Integer() {0, 8, 16, 24, 32, 40, 48, 56, 64, 80, 96, 112, 128, 144, 160}}

    Private Shared ReadOnly m_intSampleRates() As Integer = {44100, 48000, 32000}

    Public Sub ReadMP3Information(ByVal a_strFileName As String)
        intLength = 0
        Dim bytData() As Byte = File.ReadAllBytes(a_strFileName)

        ' Skip an ID3v2 tag: 10 header bytes, its size in four 7-bit bytes, 10 more with a footer.
        Dim intOffset As Integer = 0
        If bytData.Length >= 10 AndAlso bytData(0) = AscW("I") AndAlso bytData(1) = AscW("D") AndAlso bytData(2) = AscW("3") Then
            intOffset = 10 + ((bytData(6) And &H7F) << 21 Or (bytData(7) And &H7F) << 14 Or (bytData(8) And &H7F) << 7 Or (bytData(9) And &H7F))
            If (bytData(5) And &H10) <> 0 Then
                intOffset += 10
            End If
        End If
        If bytData.Length < intOffset + 4 OrElse bytData(intOffset) <> &HFF OrElse (bytData(intOffset + 1) And &HE0) <> &HE0 Then
            Return
        End If

        ' Version: 3 = MPEG-1, 2 = MPEG-2, 0 = MPEG-2.5. Layer: 3 = I, 2 = II, 1 = III.
        Dim intVersion As Integer = (bytData(intOffset + 1) >> 3) And 3
        Dim intLayer As Integer = (bytData(intOffset + 1) >> 1) And 3
        Dim intBitrateIndex As Integer = bytData(intOffset + 2) >> 4
        Dim intRateIndex As Integer = (bytData(intOffset + 2) >> 2) And 3
        Dim blnMono As Boolean = (bytData(intOffset + 3) >> 6) = 3
        If intVersion = 1 OrElse intLayer = 0 OrElse intBitrateIndex = 0 OrElse intBitrateIndex = 15 OrElse intRateIndex = 3 Then
            Return
        End If
        Dim blnMpeg1 As Boolean = intVersion = 3
        Dim intSampleRate As Integer = m_intSampleRates(intRateIndex) >> If(blnMpeg1, 0, If(intVersion = 2, 1, 2))
        Dim intBitrate As Integer = m_intBitrates(If(blnMpeg1, 3 - intLayer, If(intLayer = 3, 3, 4)))(intBitrateIndex)
        Dim intSamplesPerFrame As Integer = If(intLayer = 3, 384, If(intLayer = 1 AndAlso Not blnMpeg1, 576, 1152))

        ' A Xing or Info frame after the side information holds the frame count when flag 1 is set.
        Dim intXing As Integer = intOffset + 4 + If(blnMpeg1, If(blnMono, 17, 32), If(blnMono, 9, 17))
        If bytData.Length >= intXing + 12 Then
            Dim strTag As String = System.Text.Encoding.ASCII.GetString(bytData, intXing, 4)
            If (strTag = "Xing" OrElse strTag = "Info") AndAlso (bytData(intXing + 7) And 1) <> 0 Then
                Dim lngFrames As Long = CLng(bytData(intXing + 8)) << 24 Or CLng(bytData(intXing + 9)) << 16 Or CLng(bytData(intXing + 10)) << 8 Or bytData(intXing + 11)
                intLength = CInt(lngFrames * intSamplesPerFrame \ intSampleRate)
                Return
            End If
        End If

        ' Constant bitrate: the audio bytes, less a trailing ID3v1 tag, over the bitrate.
        Dim lngAudioBytes As Long = bytData.Length - intOffset
        If bytData.Length >= 128 AndAlso System.Text.Encoding.ASCII.GetString(bytData, bytData.Length - 128, 3) = "TAG" Then
            lngAudioBytes -= 128
        End If
        intLength = CInt(lngAudioBytes * 8 \ (intBitrate * 1000L))
    End Sub
End Class
