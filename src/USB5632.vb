' Declares the managed bindings for the native USB5632.dll library. These are fixed-layout
' structures that mirror its parameter, status and capability blocks, integer codes for their
' fields, and P/Invoke entry points for the device, DIO port, analog input, analog output, counter
' and line calls. Every call except USB5632_DEV_Create, USB5632_DEV_GetCount and the four scaling
' functions takes the IntPtr hDevice that USB5632_DEV_Create returns, so that handle is the state
' shared across all groups until USB5632_DEV_Release. Structures are passed ByRef and copied back
' after each call, so values the native side writes reach the caller's variable. The AI and AO
' task groups are declared in the order Init, Start, trigger, status, wait, transfer, Stop,
' Release; the counter group has no trigger, status or wait call.
Imports System.Runtime.InteropServices

''' <summary>
''' Code elsewhere in the project reaches members of a Module without qualifying them, so the
''' constants and functions here are used by their plain names.
''' </summary>
Module USB5632
#Region "Type definition for USB5632"

    ''' <summary>
    ''' VB lays out a Structure sequentially by default, so the declaration order here is the binary
    ''' layout the DLL sees. Inserting, removing or retyping any field, reserved ones included,
    ''' shifts every later offset. This block is fourteen 4-byte unsigned fields, 56 bytes in all.
    ''' </summary>
    Structure USB5632_AI_MAIN_INFO
        Dim nChannelCount As UInteger
        Dim nSampRangeCount As UInteger
        Dim nSampGainCount As UInteger
        Dim nCouplingCount As UInteger
        Dim nImpedanceCount As UInteger
        Dim nDepthOfMemory As UInteger
        Dim nSampResolution As UInteger
        Dim nSampCodeCount As UInteger
        Dim nTrigLvlResolution As UInteger
        Dim nTrigLvlCodeCount As UInteger
        Dim nReserved0 As UInteger
        Dim nReserved1 As UInteger
        Dim nReserved2 As UInteger
        Dim nReserved3 As UInteger
    End Structure

    ''' <summary>
    ''' One channel's entry in USB5632_AI_PARAM.CHParam, made of six UIntegers, 24 bytes. The
    ''' USB5632_AI_SAMPGAIN_* and USB5632_AI_REFGND_* constants are the codes whose names match
    ''' nSampleGain and nRefGround.
    ''' </summary>
    Structure USB5632_AI_CH_PARAM
        Dim nChannel As UInteger
        Dim nSampleGain As UInteger
        Dim nRefGround As UInteger
        Dim nReserved0 As UInteger
        Dim nReserved1 As UInteger
        Dim nReserved2 As UInteger
    End Structure

    ''' <summary>
    ''' The complete analog input setup, passed ByRef to USB5632_AI_InitTask, VerifyParam,
    ''' LoadParam, SaveParam and ResetParam. CHParam must be created with 64 entries before any of
    ''' these calls, because the marshaler copies the whole structure into native memory on the way
    ''' in, even for calls that only fill it. nSampChanCount is a separate field; the marshaled
    ''' array is always 64 entries long, whatever that count says.
    ''' </summary>
    Structure USB5632_AI_PARAM
        Dim nSampChanCount As UInteger
        ''' <summary>
        ''' ByValArray with SizeConst 64 embeds the entries inline: 64 × 24 = 1536 bytes between
        ''' nSampChanCount and nChanScanMode. An array of any other length fails to marshal.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=64)> Public CHParam As USB5632_AI_CH_PARAM()
        Dim nChanScanMode As UInteger
        Dim nGroupLoops As UInteger
        Dim nGroupInterval As UInteger
        Dim nSampleSignal As UInteger
        Dim nSampleRange As UInteger
        Dim nSampleMode As UInteger
        Dim nSampsPerChan As UInteger
        ''' <summary>
        ''' fSampleRate starts at offset 4 + 1536 + 7 × 4 = 1568, a multiple of 8, so the Double
        ''' needs no padding. Adding or removing one UInteger above it would leave it 4 bytes off
        ''' alignment, insert padding and move every later field.
        ''' </summary>
        Dim fSampleRate As Double
        Dim nClockSource As UInteger
        Dim nClockOutput As UInteger
        Dim nReserved0 As UInteger
        Dim nReserved1 As UInteger
        Dim bDTriggerEn As UInteger
        Dim nDTriggerDir As UInteger
        Dim nDTrigChannel As UInteger
        Dim bATriggerEn As UInteger
        Dim nATriggerDir As UInteger
        Dim fTriggerLevel As Single
        Dim nTriggerSens As UInteger
        Dim nDelaySamps As UInteger
        Dim nReserved2 As UInteger
        Dim nReserved3 As UInteger
        Dim nReserved4 As UInteger
        Dim nReserved5 As UInteger
        Dim nReserved6 As UInteger
        Dim nReserved7 As UInteger
    End Structure

    ''' <summary>
    ''' Rate limits returned by USB5632_AI_GetRateInfo: three Doubles then four UIntegers, 40 bytes.
    ''' USB5632_AO_GetRateInfo is declared with this same type.
    ''' </summary>
    Structure USB5632_AI_SAMP_RATE_INFO
        Dim fMaxRate As Double
        Dim fMinRate As Double
        Dim fTimerBase As Double
        Dim nDivideMode As UInteger
        Dim nRateType As UInteger
        Dim nReserved0 As UInteger
        Dim nReserved1 As UInteger
    End Structure

    ''' <summary>
    ''' Range description filled by USB5632_AI_GetVoltRangeInfo for one channel and range code, then
    ''' handed back ByRef to the AI scaling functions. nReserved0 keeps the first Double at offset
    ''' 8, so the two UIntegers and seven Doubles take 8 + 56 = 64 bytes before strDesc.
    ''' </summary>
    Structure USB5632_AI_VOLT_RANGE_INFO
        Dim nSampleRange As UInteger
        Dim nReserved0 As UInteger
        Dim fMaxVolt As Double
        Dim fMinVolt As Double
        Dim fAmplitude As Double
        Dim fHalfOfAmp As Double
        Dim fCodeWidth As Double
        Dim fOffsetVolt As Double
        Dim fOffsetCode As Double
        ''' <summary>
        ''' A raw 16-byte field, not a String: the marshaler copies the bytes unchanged, so choosing
        ''' an encoding to turn them into text is the caller's job. The array must hold exactly 16
        ''' bytes before the structure is passed.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16)> Public strDesc As Byte()
        Dim nPolarity As UInteger
        Dim nCodeCount As UInteger
        Dim nMaxCode As Integer
        Dim nMinCode As Integer
        Dim nReserved1 As UInteger
        Dim nReserved2 As UInteger
        Dim nReserved3 As UInteger
        Dim nReserved4 As UInteger
    End Structure

    ''' <summary>
    ''' Gain description from USB5632_AI_GetVoltGainInfo for one channel and gain code. It is the
    ''' second structure the AI scaling calls take, next to the range info.
    ''' </summary>
    Structure USB5632_AI_VOLT_GAIN_INFO
        Dim nSampleGain As UInteger
        Dim nReserved0 As UInteger
        Dim fAmpFactor As Double
        ''' <summary>
        ''' Declared as Char rather than Byte as in the range structures, so the marshaler converts
        ''' the characters using the structure's character set instead of passing bytes through. It
        ''' still needs exactly 16 elements before the call.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16)> Public strDesc As Char()
        Dim nReserved1 As UInteger
        Dim nReserved2 As UInteger
        Dim nReserved3 As UInteger
        Dim nReserved4 As UInteger
    End Structure

    ''' <summary>
    ''' Snapshot filled by USB5632_AI_GetStatus. nSampsPerChanAcquired is a signed 64-bit Long after
    ''' six UIntegers, at offset 24, so it is 8-aligned with no padding; the AO status holds an
    ''' unsigned ULong at the same place.
    ''' </summary>
    Structure USB5632_AI_STATUS
        Dim bTaskDone As UInteger
        Dim bTriggered As UInteger
        Dim nTaskState As UInteger
        Dim nAvailSampsPerChan As UInteger
        Dim nMaxAvailSampsPerChan As UInteger
        Dim nBufSampsPerChan As UInteger
        Dim nSampsPerChanAcquired As Long
        Dim nHardOverflowCnt As UInteger
        Dim nSoftOverflowCnt As UInteger
        Dim nInitTaskCnt As UInteger
        Dim nReleaseTaskCnt As UInteger
        Dim nStartTaskCnt As UInteger
        Dim nStopTaskCnt As UInteger
        Dim nTransRate As UInteger
        Dim nReserved0 As UInteger
        Dim nReserved1 As UInteger
        Dim nReserved2 As UInteger
        Dim nReserved3 As UInteger
        Dim nReserved4 As UInteger
    End Structure

    ''' <summary>
    ''' The same fourteen-field, 56-byte layout as USB5632_AI_MAIN_INFO. The two are separate types,
    ''' so a value of one can't be passed where the other is declared.
    ''' </summary>
    Structure USB5632_AO_MAIN_INFO
        Dim nChannelCount As UInteger
        Dim nSampRangeCount As UInteger
        Dim nSampGainCount As UInteger
        Dim nCouplingCount As UInteger
        Dim nImpedanceCount As UInteger
        Dim nDepthOfMemory As UInteger
        Dim nSampResolution As UInteger
        Dim nSampCodeCount As UInteger
        Dim nTrigLvlResolution As UInteger
        Dim nTrigLvlCodeCount As UInteger
        Dim nReserved0 As UInteger
        Dim nReserved1 As UInteger
        Dim nReserved2 As UInteger
        Dim nReserved3 As UInteger
    End Structure

    ''' <summary>
    ''' Per-channel output entry of six UIntegers, 24 bytes. nSampleRange takes the
    ''' USB5632_AO_SAMPRANGE_* codes, which are numbered differently from the AI range codes: ±10 V
    ''' is 3 here but 0 for input.
    ''' </summary>
    Structure USB5632_AO_CH_PARAM
        Dim bChannelEn As UInteger
        Dim nSampleRange As UInteger
        Dim nReserved0 As UInteger
        Dim nReserved1 As UInteger
        Dim nReserved2 As UInteger
        Dim nReserved3 As UInteger
    End Structure

    ''' <summary>
    ''' Analog output setup, passed ByRef to USB5632_AO_InitTask and the AO Verify, Load, Save and
    ''' Reset calls. Unlike the AI block it has no channel count; each of the 4 entries carries its
    ''' own bChannelEn. CHParam takes 4 × 24 = 96 bytes, so after nSampleMode and nSampsPerChan,
    ''' fSampleRate lands at offset 104, already 8-aligned.
    ''' </summary>
    Structure USB5632_AO_PARAM
        ''' <summary>
        ''' Must hold exactly 4 elements before any call that passes the structure; another length
        ''' fails marshaling.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=4)> Public CHParam As USB5632_AO_CH_PARAM()
        Dim nSampleMode As UInteger
        Dim nSampsPerChan As UInteger
        Dim fSampleRate As Double
        Dim nClockSource As UInteger
        Dim nClockOutput As UInteger
        Dim bRegenModeEn As UInteger
        Dim nReserved0 As UInteger
        Dim bDTriggerEn As UInteger
        Dim nDTriggerDir As UInteger
        Dim nDTrigChannel As UInteger
        Dim bATriggerEn As UInteger
        Dim nATriggerDir As UInteger
        Dim fTriggerLevel As Single
        Dim nTriggerSens As UInteger
        Dim nDelaySamps As UInteger
        Dim nReserved1 As UInteger
        Dim nReserved2 As UInteger
        Dim nReserved3 As UInteger
        Dim nReserved4 As UInteger
        Dim nReserved5 As UInteger
    End Structure

    ''' <summary>
    ''' Same field types and order as USB5632_AI_SAMP_RATE_INFO; only the reserved names differ.
    ''' </summary>
    Structure USB5632_AO_SAMP_RATE_INFO
        Dim fMaxRate As Double
        Dim fMinRate As Double
        Dim fTimerBase As Double
        Dim nDivideMode As UInteger
        Dim nRateType As UInteger
        Dim nReserved1 As UInteger
        Dim nReserved2 As UInteger
    End Structure

    ''' <summary>
    ''' Output range description filled by USB5632_AO_GetVoltRangeInfo. It has the same 64 bytes of
    ''' numbers ahead of a raw 16-byte strDesc as the AI range type, field for field.
    ''' </summary>
    Structure USB5632_AO_VOLT_RANGE_INFO
        Dim nSampleRange As UInteger
        Dim nReserved0 As UInteger
        Dim fMaxVolt As Double
        Dim fMinVolt As Double
        Dim fAmplitude As Double
        Dim fHalfOfAmp As Double
        Dim fCodeWidth As Double
        Dim fOffsetVolt As Double
        Dim fOffsetCode As Double
        ''' <summary>
        ''' As in the AI range type, these bytes cross untouched, and the array must exist with 16
        ''' elements before the call.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16)> Public strDesc As Byte()
        Dim nPolarity As UInteger
        Dim nCodeCount As UInteger
        Dim nMaxCode As Integer
        Dim nMinCode As Integer
        Dim nReserved1 As UInteger
        Dim nReserved2 As UInteger
        Dim nReserved3 As UInteger
        Dim nReserved4 As UInteger
    End Structure

    ''' <summary>
    ''' Output status from USB5632_AO_GetStatus. The layout matches the AI status, but it has
    ''' underflow counters in place of overflow counters and an unsigned 64-bit sample count.
    ''' </summary>
    Structure USB5632_AO_STATUS
        Dim bTaskDone As UInteger
        Dim bTriggered As UInteger
        Dim nTaskState As UInteger
        Dim nAvailSampsPerChan As UInteger
        Dim nMaxAvailSampsPerChan As UInteger
        Dim nBufSampsPerChan As UInteger
        Dim nSampsPerChanAcquired As ULong
        Dim nHardUnderflowCnt As UInteger
        Dim nSoftUnderflowCnt As UInteger
        Dim nInitTaskCnt As UInteger
        Dim nReleaseTaskCnt As UInteger
        Dim nStartTaskCnt As UInteger
        Dim nStopTaskCnt As UInteger
        Dim nTransRate As UInteger
        Dim nReserved0 As UInteger
        Dim nReserved1 As UInteger
        Dim nReserved2 As UInteger
        Dim nReserved3 As UInteger
        Dim nReserved4 As UInteger
    End Structure

    ''' <summary>
    ''' Counter setup passed to USB5632_CTR_InitTask together with a channel number; nGateMode takes
    ''' the USB5632_CTR_GATEMODE_* codes 0 to 5. Six UIntegers, 24 bytes.
    ''' </summary>
    Structure USB5632_CTR_PARAM
        Dim nGateMode As UInteger
        Dim nInitValue As UInteger
        Dim nReserved0 As UInteger
        Dim nReserved1 As UInteger
        Dim nReserved2 As UInteger
        Dim nReserved3 As UInteger
    End Structure

    ''' <summary>
    ''' One port's entry: three inline arrays of eight UIntegers, one value per line, 3 × 8 × 4 = 96
    ''' bytes. All three arrays must be created with exactly 8 elements. nFunction uses the
    ''' USB5632_PORT_FUN_* codes and nDIODir the USB5632_PORT_DIR_* codes.
    ''' </summary>
    Structure USB5632_PORT_CH_PARAM
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=8)> Public nFunction As UInteger()
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=8)> Public nDIODir As UInteger()
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=8)> Public nDIOVal As UInteger()
    End Structure

    ''' <summary>
    ''' Whole-port setup for USB5632_Port_Config, LoadParam, SaveParam and ResetParam, 3 × 96 = 288
    ''' bytes. Building one means allocating the outer array of 3 and then all 9 inner arrays, since
    ''' one wrongly sized array stops the entire structure from marshaling.
    ''' </summary>
    Structure USB5632_PORT_PARAM
        ''' <summary>
        ''' The bound 3 equals USB5632_DIO_MAX_PORTS, and the inner bound 8 equals the per-port line
        ''' constants.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=3)> Public CHParam As USB5632_PORT_CH_PARAM()
    End Structure

    ''' <summary>
    ''' These counts equal the SizeConst values above: 64 AI entries, 4 AO entries, and 3 ports of 8
    ''' lines. The attributes use literal numbers rather than these constants, so changing a count
    ''' here does not resize any structure.
    ''' </summary>
    Public Const USB5632_AI_MAX_CHANNELS As Integer = 64
    Public Const USB5632_AO_MAX_CHANNELS As Integer = 4
    Public Const USB5632_DIO_MAX_PORTS As Integer = 3
    Public Const USB5632_DIO_PORT0_MAX_LINES As Integer = 8
    Public Const USB5632_DIO_PORT1_MAX_LINES As Integer = 8
    Public Const USB5632_DIO_PORT2_MAX_LINES As Integer = 8
    ''' <summary>
    ''' Function codes for USB5632_PORT_CH_PARAM.nFunction; each of a port's 8 entries picks one
    ''' code for its own line.
    ''' </summary>
    Public Const USB5632_PORT_FUN_DIO As Integer = 0
    Public Const USB5632_PORT_FUN_CTR As Integer = 1
    Public Const USB5632_PORT_FUN_PFIIN As Integer = 2
    Public Const USB5632_PORT_FUN_PFIOUT As Integer = 3
    Public Const USB5632_PORT_DIR_DI As Integer = 0
    Public Const USB5632_PORT_DIR_DO As Integer = 1
    ''' <summary>
    ''' Gain codes are indices 0 to 3, not multipliers, so 8MULT is written as 3, not 8. The same
    ''' index goes into nSampleGain of USB5632_AI_GetVoltGainInfo.
    ''' </summary>
    Public Const USB5632_AI_SAMPGAIN_1MULT As Integer = 0
    Public Const USB5632_AI_SAMPGAIN_2MULT As Integer = 1
    Public Const USB5632_AI_SAMPGAIN_4MULT As Integer = 2
    Public Const USB5632_AI_SAMPGAIN_8MULT As Integer = 3
    Public Const USB5632_AI_REFGND_RSE As Integer = 0
    Public Const USB5632_AI_REFGND_NRSE As Integer = 1
    Public Const USB5632_AI_REFGND_DIFF As Integer = 2
    Public Const USB5632_AI_CHAN_SCANMODE_CONTINUOUS As Integer = 0
    Public Const USB5632_AI_CHAN_SCANMODE_GROUP As Integer = 1
    ''' <summary>
    ''' Codes for nSampleSignal. The four AO entries run in order from 4, so AO channel n is 4 + n;
    ''' for example, AO2 is 6.
    ''' </summary>
    Public Const USB5632_AI_SAMPSIGNAL_AI As Integer = 0
    Public Const USB5632_AI_SAMPSIGNAL_0V As Integer = 1
    Public Const USB5632_AI_SAMPSIGNAL_2D5V As Integer = 2
    Public Const USB5632_AI_SAMPSIGNAL_5V As Integer = 3
    Public Const USB5632_AI_SAMPSIGNAL_AO0 As Integer = 4
    Public Const USB5632_AI_SAMPSIGNAL_AO1 As Integer = 5
    Public Const USB5632_AI_SAMPSIGNAL_AO2 As Integer = 6
    Public Const USB5632_AI_SAMPSIGNAL_AO3 As Integer = 7
    ''' <summary>
    ''' Analog input range codes 0 to 4; USB5632_AI_GetVoltRangeInfo takes the same code in
    ''' nSampleRange. Input and output numbering differ: 0 to 5 V is 4 here but 0 in the AO list.
    ''' </summary>
    Public Const USB5632_AI_SAMPRANGE_N10_P10V As Integer = 0
    Public Const USB5632_AI_SAMPRANGE_N5_P5V As Integer = 1
    Public Const USB5632_AI_SAMPRANGE_N2D5_P2D5V As Integer = 2
    Public Const USB5632_AI_SAMPRANGE_0_P10V As Integer = 3
    Public Const USB5632_AI_SAMPRANGE_0_P5V As Integer = 4
    ''' <summary>
    ''' Code 1 has no AI constant; the AO list uses 1 for ONE_HWTIMED. FINITE and CONTINUOUS are 2
    ''' and 3 in both lists.
    ''' </summary>
    Public Const USB5632_AI_SAMPMODE_ONE_DEMAND As Integer = 0
    Public Const USB5632_AI_SAMPMODE_FINITE As Integer = 2
    Public Const USB5632_AI_SAMPMODE_CONTINUOUS As Integer = 3
    ''' <summary>
    ''' The clock source and clock output lists share a numbering where 0 is not a PFI line (local
    ''' clock, or disabled) and line PFIn is n + 1, so PFI05 is 6. The digital trigger list starts
    ''' PFI00 at 0, so the same line is 5 there; taking a value from the wrong list selects the
    ''' neighbouring line.
    ''' </summary>
    Public Const USB5632_AIO_CLKSRC_LOCAL As Integer = 0
    Public Const USB5632_AIO_CLKSRC_PFI00 As Integer = 1
    Public Const USB5632_AIO_CLKSRC_PFI01 As Integer = 2
    Public Const USB5632_AIO_CLKSRC_PFI02 As Integer = 3
    Public Const USB5632_AIO_CLKSRC_PFI03 As Integer = 4
    Public Const USB5632_AIO_CLKSRC_PFI04 As Integer = 5
    Public Const USB5632_AIO_CLKSRC_PFI05 As Integer = 6
    Public Const USB5632_AIO_CLKSRC_PFI06 As Integer = 7
    Public Const USB5632_AIO_CLKSRC_PFI07 As Integer = 8
    Public Const USB5632_AIO_CLKSRC_PFI08 As Integer = 9
    Public Const USB5632_AIO_CLKSRC_PFI09 As Integer = 10
    Public Const USB5632_AIO_CLKSRC_PFI10 As Integer = 11
    Public Const USB5632_AIO_CLKSRC_PFI11 As Integer = 12
    Public Const USB5632_AIO_CLKSRC_PFI12 As Integer = 13
    Public Const USB5632_AIO_CLKSRC_PFI13 As Integer = 14
    Public Const USB5632_AIO_CLKSRC_PFI14 As Integer = 15
    Public Const USB5632_AIO_CLKSRC_PFI15 As Integer = 16
    ''' <summary>
    ''' 0 turns the clock output off; every other value follows the n + 1 rule of the source list.
    ''' </summary>
    Public Const USB5632_AIO_CLKOUT_DISABLE As Integer = 0
    Public Const USB5632_AIO_CLKOUT_PFI00 As Integer = 1
    Public Const USB5632_AIO_CLKOUT_PFI01 As Integer = 2
    Public Const USB5632_AIO_CLKOUT_PFI02 As Integer = 3
    Public Const USB5632_AIO_CLKOUT_PFI03 As Integer = 4
    Public Const USB5632_AIO_CLKOUT_PFI04 As Integer = 5
    Public Const USB5632_AIO_CLKOUT_PFI05 As Integer = 6
    Public Const USB5632_AIO_CLKOUT_PFI06 As Integer = 7
    Public Const USB5632_AIO_CLKOUT_PFI07 As Integer = 8
    Public Const USB5632_AIO_CLKOUT_PFI08 As Integer = 9
    Public Const USB5632_AIO_CLKOUT_PFI09 As Integer = 10
    Public Const USB5632_AIO_CLKOUT_PFI10 As Integer = 11
    Public Const USB5632_AIO_CLKOUT_PFI11 As Integer = 12
    Public Const USB5632_AIO_CLKOUT_PFI12 As Integer = 13
    Public Const USB5632_AIO_CLKOUT_PFI13 As Integer = 14
    Public Const USB5632_AIO_CLKOUT_PFI14 As Integer = 15
    Public Const USB5632_AIO_CLKOUT_PFI15 As Integer = 16
    ''' <summary>
    ''' Trigger line codes for nDTrigChannel: PFIn is n itself, 0 to 15, one lower than the clock
    ''' code for the same line.
    ''' </summary>
    Public Const USB5632_AIO_DTRIG_PFI00 As Integer = 0
    Public Const USB5632_AIO_DTRIG_PFI01 As Integer = 1
    Public Const USB5632_AIO_DTRIG_PFI02 As Integer = 2
    Public Const USB5632_AIO_DTRIG_PFI03 As Integer = 3
    Public Const USB5632_AIO_DTRIG_PFI04 As Integer = 4
    Public Const USB5632_AIO_DTRIG_PFI05 As Integer = 5
    Public Const USB5632_AIO_DTRIG_PFI06 As Integer = 6
    Public Const USB5632_AIO_DTRIG_PFI07 As Integer = 7
    Public Const USB5632_AIO_DTRIG_PFI08 As Integer = 8
    Public Const USB5632_AIO_DTRIG_PFI09 As Integer = 9
    Public Const USB5632_AIO_DTRIG_PFI10 As Integer = 10
    Public Const USB5632_AIO_DTRIG_PFI11 As Integer = 11
    Public Const USB5632_AIO_DTRIG_PFI12 As Integer = 12
    Public Const USB5632_AIO_DTRIG_PFI13 As Integer = 13
    Public Const USB5632_AIO_DTRIG_PFI14 As Integer = 14
    Public Const USB5632_AIO_DTRIG_PFI15 As Integer = 15
    ''' <summary>
    ''' The AO direction list repeats these values exactly, so either set gives the same number in
    ''' nDTriggerDir or nATriggerDir.
    ''' </summary>
    Public Const USB5632_AI_TRIGDIR_FALLING As Integer = 0
    Public Const USB5632_AI_TRIGDIR_RISING As Integer = 1
    Public Const USB5632_AI_TRIGDIR_CHANGE As Integer = 2
    ''' <summary>
    ''' The codes that match the nPolarity field of the range structures; the AO list uses the same
    ''' two values.
    ''' </summary>
    Public Const USB5632_AI_POLAR_BIPOLAR As Integer = 0
    Public Const USB5632_AI_POLAR_UNIPOLAR As Integer = 1
    Public Const USB5632_AO_SAMPRANGE_FROM_DEVICE As Integer = -1
    Public Const USB5632_AO_SAMPRANGE_0_P5V As Integer = 0
    Public Const USB5632_AO_SAMPRANGE_0_P10V As Integer = 1
    Public Const USB5632_AO_SAMPRANGE_N5_P5V As Integer = 2
    Public Const USB5632_AO_SAMPRANGE_N10_P10V As Integer = 3
    Public Const USB5632_AO_SAMPRANGE_N2D5_P2D5V As Integer = 4
    Public Const USB5632_AO_SAMPRANGE_N2D5_P7D5V As Integer = 5
    ''' <summary>
    ''' Output sample modes 0 to 3; only 1, ONE_HWTIMED, is missing from the AI list.
    ''' </summary>
    Public Const USB5632_AO_SAMPMODE_ONE_DEMAND As Integer = 0
    Public Const USB5632_AO_SAMPMODE_ONE_HWTIMED As Integer = 1
    Public Const USB5632_AO_SAMPMODE_FINITE As Integer = 2
    Public Const USB5632_AO_SAMPMODE_CONTINUOUS As Integer = 3
    Public Const USB5632_AO_TRIGDIR_FALLING As Integer = 0
    Public Const USB5632_AO_TRIGDIR_RISING As Integer = 1
    Public Const USB5632_AO_TRIGDIR_CHANGE As Integer = 2
    Public Const USB5632_AO_POLAR_BIPOLAR As Integer = 0
    Public Const USB5632_AO_POLAR_UNIPOLAR As Integer = 1
    ''' <summary>
    ''' Codes for USB5632_CTR_PARAM.nGateMode; each name ends in its own value, so the suffix equals
    ''' the code.
    ''' </summary>
    Public Const USB5632_CTR_GATEMODE_POSITIVE_0 As Integer = 0
    Public Const USB5632_CTR_GATEMODE_RISING_1 As Integer = 1
    Public Const USB5632_CTR_GATEMODE_POSITIVE_2 As Integer = 2
    Public Const USB5632_CTR_GATEMODE_POSITIVE_3 As Integer = 3
    Public Const USB5632_CTR_GATEMODE_POSITIVE_4 As Integer = 4
    Public Const USB5632_CTR_GATEMODE_RISING_5 As Integer = 5
    ''' <summary>
    ''' A hex literal without a suffix is an Integer in VB, so &amp;HE0000001 is -536870911, not
    ''' 3758096385. The next two are -536870910 and -536870909. Compare them with Integer values,
    ''' such as Marshal.GetLastWin32Error after a False return, which carry the same sign.
    ''' </summary>
    Public Const ERROR_NO_AVAILABLE_SAMPS As Integer = &HE0000001
    Public Const ERROR_TASK_FAIL As Integer = &HE0000002
    Public Const ERROR_RATE_OVER_RANGE As Integer = &HE0000003
#End Region

#Region "Declare Method for USB5632"
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '++++++ Library Management APIs                                                 ++++++
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    <DllImport("USB5632.dll", EntryPoint:="USB5632_DEV_Create", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_DEV_Create(ByVal nDeviceIdx As UInteger, ByVal bUsePhysIdx As Integer) As IntPtr
    End Function

    ''' <summary>
    ''' Takes no handle, so it can run before USB5632_DEV_Create has opened a device.
    ''' USB5632_DEV_Create's bUsePhysIdx is an Integer, the 4-byte C-style flag, not a VB Boolean.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_DEV_GetCount", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_DEV_GetCount() As UInteger
    End Function

    ''' <summary>
    ''' Every import from here on returns Boolean, marshaled as a 4-byte BOOL where nonzero is True.
    ''' SetLastError:=True keeps the native error so Marshal.GetLastWin32Error can read it after a
    ''' False result. The ByRef UInteger parameters are out values: VB passes their address and
    ''' reads them after the call.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_DEV_GetCurrentIdx", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_DEV_GetCurrentIdx(ByVal hDevice As IntPtr, ByRef pLgcIdx As UInteger, ByRef pPhysIdx As UInteger) As Boolean
    End Function

    ''' <summary>
    ''' pSpeed is written through its address, as with the index outputs above.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_DEV_GetSpeed", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_DEV_GetSpeed(ByVal hDevice As IntPtr, ByRef pSpeed As UInteger) As Boolean
    End Function

    ''' <summary>
    ''' hDevice is passed ByVal, so the caller's variable keeps the old IntPtr after release and has
    ''' to be cleared by the caller.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_DEV_Release", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_DEV_Release(ByVal hDevice As IntPtr) As Boolean
    End Function

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '++++++ DIO Port Configuration APIs                                             ++++++
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    <DllImport("USB5632.dll", EntryPoint:="USB5632_Port_Config", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_Port_Config(ByVal hDevice As IntPtr, ByRef pPortParam As USB5632_PORT_PARAM) As Boolean
    End Function

    ''' <summary>
    ''' A structure holding arrays is not blittable, so the marshaler builds a native copy, makes
    ''' the call and copies the result back into the caller's variable. All arrays must be allocated
    ''' even when the call only fills the structure.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_Port_LoadParam", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_Port_LoadParam(ByVal hDevice As IntPtr, ByRef pPortParam As USB5632_PORT_PARAM) As Boolean
    End Function

    ''' <summary>
    ''' Same ByRef copy-in and copy-out as USB5632_Port_LoadParam; the arrays must be sized before
    ''' the call.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_Port_SaveParam", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_Port_SaveParam(ByVal hDevice As IntPtr, ByRef pPortParam As USB5632_PORT_PARAM) As Boolean
    End Function

    ''' <summary>
    ''' Whatever the native side writes is copied back into pPortParam, replacing the caller's
    ''' values.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_Port_ResetParam", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_Port_ResetParam(ByVal hDevice As IntPtr, ByRef pPortParam As USB5632_PORT_PARAM) As Boolean
    End Function

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '++++++ Analog Input Task APIs                                                  ++++++
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AI_InitTask", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_AI_InitTask(ByVal hDevice As IntPtr, ByRef pAIParam As USB5632_AI_PARAM, _
                                        ByRef pSampEvent As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' USB5632_AI_InitTask above returns a value through its ByRef IntPtr pSampEvent into the
    ''' caller's variable. Like every task call here, StartTask reaches the task only through
    ''' hDevice.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AI_StartTask", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_AI_StartTask(ByVal hDevice As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Takes only the handle; no trigger data crosses.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AI_SendSoftTrig", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_AI_SendSoftTrig(ByVal hDevice As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' USB5632_AI_STATUS holds only numeric fields, so it is blittable and the native side writes
    ''' straight into the pinned caller variable.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AI_GetStatus", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_AI_GetStatus(ByVal hDevice As IntPtr, ByRef pAIStatus As USB5632_AI_STATUS) As Boolean
    End Function

    ''' <summary>
    ''' fTimeout is a Double passed by value; its unit is defined by the native side.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AI_WaitUntilTaskDone", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_AI_WaitUntilTaskDone(ByVal hDevice As IntPtr, ByVal fTimeout As Double) As Boolean
    End Function

    ''' <summary>
    ''' A Double array is blittable, so the marshaler pins it and the DLL writes into the caller's
    ''' memory. Only its address crosses, not its Length, so the caller sizes it for the amount
    ''' nReadSampsPerChan requests. Two ByRef UIntegers come back with the counts after the call.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AI_ReadAnalog", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_AI_ReadAnalog(ByVal hDevice As IntPtr, ByVal fAnlgArray As Double(), _
                                          ByVal nReadSampsPerChan As UInteger, ByRef pSampsPerChanRead As UInteger, _
                                          ByRef pAvailSampsPerChan As UInteger, ByVal fTimeout As Double) As Boolean
    End Function

    ''' <summary>
    ''' UInt16 elements take 2 bytes against 8 for Double, so 1000 values need 2000 bytes instead of
    ''' 8000. These codes are what the AI scaling functions convert, using range and gain info.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AI_ReadBinary", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_AI_ReadBinary(ByVal hDevice As IntPtr, ByVal nBinArray As UInt16(), _
                                          ByVal nReadSampsPerChan As UInteger, ByRef pSampsPerChanRead As UInteger, _
                                          ByRef pAvailSampsPerChan As UInteger, ByVal fTimeout As Double) As Boolean
    End Function

    ''' <summary>
    ''' Takes only the handle, like USB5632_AI_StartTask.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AI_StopTask", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_AI_StopTask(ByVal hDevice As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' The last AI task call for a handle; the device itself stays open until USB5632_DEV_Release.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AI_ReleaseTask", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_AI_ReleaseTask(ByVal hDevice As IntPtr) As Boolean
    End Function

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '++++++  Analog Input Additional APIs                                           ++++++
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AI_GetMainInfo", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_AI_GetMainInfo(ByVal hDevice As IntPtr, ByRef pMainInfo As USB5632_AI_MAIN_INFO) As Boolean
    End Function

    ''' <summary>
    ''' Takes one channel and one USB5632_AI_SAMPRANGE_* code. strDesc in pRangeInfo must already
    ''' hold 16 bytes, since the structure is marshaled in before it is filled.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AI_GetVoltRangeInfo", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_AI_GetVoltRangeInfo(ByVal hDevice As IntPtr, ByVal nChannel As UInteger, _
                                                ByVal nSampleRange As UInteger, ByRef pRangeInfo As USB5632_AI_VOLT_RANGE_INFO) As Boolean
    End Function

    ''' <summary>
    ''' Takes a gain index 0 to 3; strDesc in pGainInfo must already hold 16 Chars.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AI_GetVoltGainInfo", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_AI_GetVoltGainInfo(ByVal hDevice As IntPtr, ByVal nChannel As UInteger, _
                                               ByVal nSampleGain As UInteger, ByRef pGainInfo As USB5632_AI_VOLT_GAIN_INFO) As Boolean
    End Function

    ''' <summary>
    ''' The rate structure has no arrays, so no allocation is needed before the call.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AI_GetRateInfo", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_AI_GetRateInfo(ByVal hDevice As IntPtr, ByRef pRateInfo As USB5632_AI_SAMP_RATE_INFO) As Boolean
    End Function

    ''' <summary>
    ''' pRangeInfo and pGainInfo are both passed by address.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AI_ScaleBinToVolt", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_AI_ScaleBinToVolt(ByRef pRangeInfo As USB5632_AI_VOLT_RANGE_INFO, ByRef pGainInfo As USB5632_AI_VOLT_GAIN_INFO, ByVal fVoltArray As Double(), ByRef nBinArray As UShort, ByVal nScaleSamps As UInteger, ByRef pSampsScaled As UInteger) As Boolean
    End Function

    ''' <summary>
    ''' USB5632_AI_ScaleBinToVolt above takes its binary input as one ByRef UShort, so passing
    ''' nBin(0) hands over that element's address. Here both buffers are whole arrays. Neither
    ''' scaling function takes hDevice, so their only device data is the range and gain structures
    ''' passed in.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AI_ScaleVoltToBin", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_AI_ScaleVoltToBin(ByRef pRangeInfo As USB5632_AI_VOLT_RANGE_INFO, ByRef pGainInfo As USB5632_AI_VOLT_GAIN_INFO, ByVal nBinArray As UInt16(), ByVal fVoltArray As Double(), ByVal nScaleSamps As UInteger, ByRef pSampsScaled As UInteger) As Boolean
    End Function

    ''' <summary>
    ''' Takes the same ByRef USB5632_AI_PARAM as USB5632_AI_InitTask. Any native change is copied
    ''' back, so the caller's structure should be read again after the call.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AI_VerifyParam", _
   CharSet:=CharSet.Ansi, SetLastError:=True, _
   ExactSpelling:=True)> _
    Public Function USB5632_AI_VerifyParam(ByVal hDevice As IntPtr, ByRef pAIParam As USB5632_AI_PARAM) As Boolean
    End Function

    ''' <summary>
    ''' CHParam must already hold 64 entries even though the call fills the structure.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AI_LoadParam", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AI_LoadParam(ByVal hDevice As IntPtr, ByRef pAIParam As USB5632_AI_PARAM) As Boolean
    End Function

    ''' <summary>
    ''' The structure is copied in and then back out, so the caller's copy reflects anything the
    ''' native side wrote.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AI_SaveParam", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AI_SaveParam(ByVal hDevice As IntPtr, ByRef pAIParam As USB5632_AI_PARAM) As Boolean
    End Function

    ''' <summary>
    ''' Whatever the native side sets is copied back over the caller's values.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AI_ResetParam", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AI_ResetParam(ByVal hDevice As IntPtr, ByRef pAIParam As USB5632_AI_PARAM) As Boolean
    End Function

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '++++++ Analog Output Task APIs                                                 ++++++
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AO_InitTask", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AO_InitTask(ByVal hDevice As IntPtr, ByRef pAOParam As USB5632_AO_PARAM, ByRef pSampEvent As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' USB5632_AO_InitTask above returns through its own ByRef IntPtr pSampEvent, the same way as
    ''' the AI version.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AO_StartTask", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AO_StartTask(ByVal hDevice As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Takes only the handle.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AO_SendSoftTrig", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AO_SendSoftTrig(ByVal hDevice As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' USB5632_AO_STATUS is all numeric, so it is blittable and written in place.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AO_GetStatus", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AO_GetStatus(ByVal hDevice As IntPtr, ByRef pAOStatus As USB5632_AO_STATUS) As Boolean
    End Function

    ''' <summary>
    ''' Timeout as a Double by value, as in the AI wait.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AO_WaitUntilTaskDone", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AO_WaitUntilTaskDone(ByVal hDevice As IntPtr, ByVal fTimeout As Double) As Boolean
    End Function

    ''' <summary>
    ''' The Double array is pinned and only its address crosses, so its length must cover
    ''' nWriteSampsPerChan as the native side reads it. The written and available counts come back
    ''' through the ByRef UIntegers.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AO_WriteAnalog", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AO_WriteAnalog(ByVal hDevice As IntPtr, ByVal fAnlgArray As Double(), _
                                           ByVal nWriteSampsPerChan As UInteger, ByRef pSampsPerChanWritten As UInteger, _
                                           ByRef pAvailSampsPerChan As UInteger, ByVal fTimeout As Double) As Boolean
    End Function

    ''' <summary>
    ''' Same as USB5632_AO_WriteAnalog, but with 2-byte codes instead of 8-byte Doubles.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AO_WriteBinary", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AO_WriteBinary(ByVal hDevice As IntPtr, ByVal nBinArray As UInt16(), _
                                           ByVal nWriteSampsPerChan As UInteger, ByRef pSampsPerChanWritten As UInteger, _
                                           ByRef pAvailSampsPerChan As UInteger, ByVal fTimeout As Double) As Boolean
    End Function

    ''' <summary>
    ''' No count is passed with the array, so its length must cover whatever the native call fills.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AO_ReadbackAnalog", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AO_ReadbackAnalog(ByVal hDevice As IntPtr, ByVal fAnlgArray As Double()) As Boolean
    End Function

    ''' <summary>
    ''' Like USB5632_AO_ReadbackAnalog, no count is passed, so the UInt16 array must be large enough
    ''' for what the DLL writes.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AO_ReadbackBinary", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AO_ReadbackBinary(ByVal hDevice As IntPtr, ByVal nBinArray As UInt16()) As Boolean
    End Function

    ''' <summary>
    ''' Takes only the handle.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AO_StopTask", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AO_StopTask(ByVal hDevice As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' The last AO task call; USB5632_DEV_Release still closes the device.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AO_ReleaseTask", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AO_ReleaseTask(ByVal hDevice As IntPtr) As Boolean
    End Function

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '++++++  Analog Output Additional APIs                                          ++++++
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AO_GetMainInfo", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AO_GetMainInfo(ByVal hDevice As IntPtr, ByRef pMainInfo As USB5632_AO_MAIN_INFO) As Boolean
    End Function

    ''' <summary>
    ''' Fills USB5632_AO_VOLT_RANGE_INFO; its 16-byte strDesc must be allocated first.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AO_GetVoltRangeInfo", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AO_GetVoltRangeInfo(ByVal hDevice As IntPtr, ByVal nChannel As UInteger, ByVal nSampleRange As UInteger, ByRef pRangeInfo As USB5632_AO_VOLT_RANGE_INFO) As Boolean
    End Function

    ''' <summary>
    ''' Declared with USB5632_AI_SAMP_RATE_INFO, whose 40-byte layout matches
    ''' USB5632_AO_SAMP_RATE_INFO field for field.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AO_GetRateInfo", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AO_GetRateInfo(ByVal hDevice As IntPtr, ByRef pRateInfo As USB5632_AI_SAMP_RATE_INFO) As Boolean
    End Function

    ''' <summary>
    ''' pRangeInfo is typed as the AI range structure. Its fields match USB5632_AO_VOLT_RANGE_INFO
    ''' in order and type, so a range from USB5632_AO_GetVoltRangeInfo has to be copied field by
    ''' field, strDesc included, into that type before it is passed. No gain structure is taken,
    ''' unlike the AI version.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AO_ScaleBinToVolt", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AO_ScaleBinToVolt(ByRef pRangeInfo As USB5632_AI_VOLT_RANGE_INFO, ByVal fVoltArray As Double(), ByVal nBinArray As UInt16(), ByVal nScaleSamps As UInteger, ByRef pSampsScaled As UInteger) As Boolean
    End Function

    ''' <summary>
    ''' Same range typing as USB5632_AO_ScaleBinToVolt. The arrays come in the opposite order: the
    ''' UInt16 output comes before the Double input.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AO_ScaleVoltToBin", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AO_ScaleVoltToBin(ByRef pRangeInfo As USB5632_AI_VOLT_RANGE_INFO, ByVal nBinArray As UInt16(), ByVal fVoltArray As Double(), ByVal nScaleSamps As UInteger, ByRef pSampsScaled As UInteger) As Boolean
    End Function

    ''' <summary>
    ''' The 4 CHParam entries must exist; any native change to the structure is copied back.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AO_VerifyParam", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AO_VerifyParam(ByVal hDevice As IntPtr, ByRef pAOParam As USB5632_AO_PARAM) As Boolean
    End Function

    ''' <summary>
    ''' The structure is filled by copy-back, but CHParam still needs 4 entries allocated
    ''' beforehand.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AO_LoadParam", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AO_LoadParam(ByVal hDevice As IntPtr, ByRef pAOParam As USB5632_AO_PARAM) As Boolean
    End Function

    ''' <summary>
    ''' Same ByRef copy-in and copy-out as USB5632_AO_LoadParam.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AO_SaveParam", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AO_SaveParam(ByVal hDevice As IntPtr, ByRef pAOParam As USB5632_AO_PARAM) As Boolean
    End Function

    ''' <summary>
    ''' Whatever the native side sets replaces the caller's values on return.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_AO_ResetParam", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_AO_ResetParam(ByVal hDevice As IntPtr, ByRef pAOParam As USB5632_AO_PARAM) As Boolean
    End Function

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '++++++ CTR Task APIs                                                           ++++++
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    <DllImport("USB5632.dll", EntryPoint:="USB5632_CTR_InitTask", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_CTR_InitTask(ByVal hDevice As IntPtr, ByVal nChannel As UInteger, ByRef pCTRParam As USB5632_CTR_PARAM) As Boolean
    End Function

    ''' <summary>
    ''' Each counter call names its channel, so calls on different channels share only hDevice.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_CTR_StartTask", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_CTR_StartTask(ByVal hDevice As IntPtr, ByVal nChannel As UInteger) As Boolean
    End Function

    ''' <summary>
    ''' pCountVal is a 32-bit unsigned out value written through its address.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_CTR_ReadCounter", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_CTR_ReadCounter(ByVal hDevice As IntPtr, ByVal nChannel As UInteger, ByRef pCountVal As UInteger) As Boolean
    End Function

    ''' <summary>
    ''' Takes the same channel number the task was started with.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_CTR_StopTask", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_CTR_StopTask(ByVal hDevice As IntPtr, ByVal nChannel As UInteger) As Boolean
    End Function

    ''' <summary>
    ''' Channel-specific, like the other counter calls; other channels are untouched by its
    ''' arguments.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_CTR_ReleaseTask", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_CTR_ReleaseTask(ByVal hDevice As IntPtr, ByVal nChannel As UInteger) As Boolean
    End Function

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '++++++ DIO Port/line Data Access APIs                                          ++++++
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    <DllImport("USB5632.dll", EntryPoint:="USB5632_DIO_ReadPort", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_DIO_ReadPort(ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByRef pPortData As UInteger) As Boolean
    End Function

    ''' <summary>
    ''' The whole port value goes as one UInteger by value; USB5632_DIO_ReadPort returns one the
    ''' same way.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_DIO_WritePort", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_DIO_WritePort(ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByVal nPortData As UInteger) As Boolean
    End Function

    ''' <summary>
    ''' One UInteger per line. No count is passed, so size the array for the port's lines: 8 each,
    ''' by the line constants.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_DIO_ReadLines", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_DIO_ReadLines(ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByVal bLineDataArray As UInteger()) As Boolean
    End Function

    ''' <summary>
    ''' The array is pinned and read from the caller's memory; its length rule matches
    ''' USB5632_DIO_ReadLines.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_DIO_WriteLines", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_DIO_WriteLines(ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByVal bLineDataArray As UInteger()) As Boolean
    End Function

    ''' <summary>
    ''' One line, addressed by port and line number; the value comes back through pLineData.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_DIO_ReadLine", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_DIO_ReadLine(ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByVal nLine As UInteger, ByRef pLineData As UInteger) As Boolean
    End Function

    ''' <summary>
    ''' A single line's value passed by value; there is no array or count to size.
    ''' </summary>
    <DllImport("USB5632.dll", EntryPoint:="USB5632_DIO_WriteLine", _
    CharSet:=CharSet.Ansi, SetLastError:=True, _
    ExactSpelling:=True)> _
    Public Function USB5632_DIO_WriteLine(ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByVal nLine As UInteger, ByVal bLineData As UInteger) As Boolean
    End Function

#End Region
End Module
