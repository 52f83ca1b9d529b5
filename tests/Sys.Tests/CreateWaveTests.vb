
''' <summary>
''' Checks that Module1.AO_CreateWave writes one UInt16 per enabled channel per sample, interleaved
''' in channel order, and returns how many it wrote: 1000 samples × 4 channels gives 4000, and 200 ×
''' 3 gives 600. With channel 1 disabled, the other three pack into a stride of 3, so sample 125
''' starts at index 375. In both tests sample 125 holds 64767 and sample 0 holds 32767.
''' </summary>
Public Class CreateWaveTests

    Private Shared Function Param(ByVal nSampsPerChan As UInteger, ParamArray enabled() As Boolean) As USB5632E_AO_PARAM
        Dim p As USB5632E_AO_PARAM
        p.CHParam = New USB5632E_AO_CH_PARAM(3) {}
        For ch As Integer = 0 To 3
            p.CHParam(ch).bChannelEn = If(enabled(ch), 1UI, 0UI)
        Next
        p.nSampsPerChan = nSampsPerChan
        Return p
    End Function

    <Fact>
    Public Sub FourChannelsInterleaveOneValueEachPerSample()
        Dim buf(3999) As UInt16
        Assert.Equal(4000UI, Module1.AO_CreateWave(buf, Param(1000, True, True, True, True)))
        For ch As Integer = 0 To 3
            Assert.Equal(32767US, buf(ch))
            Assert.Equal(64767US, buf(125 * 4 + ch))
            Assert.Equal(buf(ch), buf(500 * 4 + ch))
        Next
    End Sub

    <Fact>
    Public Sub DisabledChannelIsSkipped()
        Dim buf(599) As UInt16
        Assert.Equal(600UI, Module1.AO_CreateWave(buf, Param(200, True, False, True, True)))
        For ch As Integer = 0 To 2
            Assert.Equal(64767US, buf(125 * 3 + ch))
        Next
    End Sub

End Class
