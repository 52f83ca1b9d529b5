' Declares the constants, enums, marshaling structures and native entry points through which a
' program drives the data-acquisition device in USB5632E.dll: analog input, analog output,
' counters, digital ports and network settings. USB5632E_DEV_CreateA returns an IntPtr handle.
' Every other call except the four scale functions takes that handle as hDevice, and
' USB5632E_DEV_Release takes it as well. Configuration travels in the *_PARAM structures passed by
' address. Their sequential field order, reserved fields and fixed-size inline arrays set the byte
' layout handed to the library, and the integer constants above them supply the codes those fields
' take. Status and readings come back through ByRef structures and caller-allocated arrays. The
' scale functions convert between raw codes and volts using range and gain structures of the types
' the Get*Info calls return.
Imports System.Runtime.InteropServices

Module USB5632E
#Region "Common Definition Information"
    ''' <summary>
    ''' Bounds the inline CHParam array of USB5632E_AI_PARAM, so that structure always marshals 64
    ''' channel entries whatever nSampChanCount holds.
    ''' </summary>
    Public Const USB5632E_AI_MAX_CHANNELS As Integer = 64

    ''' <summary>
    ''' Bounds USB5632E_AO_PARAM.CHParam; at 24 bytes per USB5632E_AO_CH_PARAM the array takes 4 ×
    ''' 24 = 96 bytes at the start of that structure.
    ''' </summary>
    Public Const USB5632E_AO_MAX_CHANNELS As Integer = 4

    ''' <summary>
    ''' Number of USB5632E_PORT_CH_PARAM entries inline in USB5632E_PORT_PARAM, which gives that
    ''' structure 3 × 96 = 288 bytes.
    ''' </summary>
    Public Const USB5632E_DIO_MAX_PORTS As Integer = 3

    ''' <summary>
    ''' Line count per port; USB5632E_PORT_CH_PARAM sizes all three of its arrays from this port-0
    ''' value, which equals the port-1 and port-2 values because all three are 8.
    ''' </summary>
    Public Const USB5632E_DIO_PORT0_MAX_LINES As Integer = 8

    Public Const USB5632E_DIO_PORT1_MAX_LINES As Integer = 8

    Public Const USB5632E_DIO_PORT2_MAX_LINES As Integer = 8

    ''' <summary>
    ''' Codes for the per-line nFunction entries of USB5632E_PORT_CH_PARAM; the
    ''' USB5632E_PORT_FUNCTION enum continues the numbering after 3.
    ''' </summary>
    Public Const USB5632E_PORT_FUN_DIO As Integer = 0

    Public Const USB5632E_PORT_FUN_CTR As Integer = 1

    Public Const USB5632E_PORT_FUN_PFIIN As Integer = 2

    Public Const USB5632E_PORT_FUN_PFIOUT As Integer = 3

    ''' <summary>
    ''' Codes for the per-line nDIODir entries: 0 for the DI direction, 1 for DO.
    ''' </summary>
    Public Const USB5632E_PORT_DIR_DI As Integer = 0

    Public Const USB5632E_PORT_DIR_DO As Integer = 1

    ''' <summary>
    ''' Gain codes for USB5632E_AI_CH_PARAM.nSampleGain; each code is the power of two of the
    ''' multiplier in its name, so 8MULT is 3 because 2^3 = 8.
    ''' </summary>
    Public Const USB5632E_AI_SAMPGAIN_1MULT As Integer = 0

    Public Const USB5632E_AI_SAMPGAIN_2MULT As Integer = 1

    Public Const USB5632E_AI_SAMPGAIN_4MULT As Integer = 2

    Public Const USB5632E_AI_SAMPGAIN_8MULT As Integer = 3

    ''' <summary>
    ''' Reference-ground codes for USB5632E_AI_CH_PARAM.nRefGround, which is set per channel entry
    ''' rather than once per task.
    ''' </summary>
    Public Const USB5632E_AI_REFGND_RSE As Integer = 0

    Public Const USB5632E_AI_REFGND_NRSE As Integer = 1

    Public Const USB5632E_AI_REFGND_DIFF As Integer = 2

    Public Const USB5632E_AI_CHAN_SCANMODE_CONTINUOUS As Integer = 0

    Public Const USB5632E_AI_CHAN_SCANMODE_GROUP As Integer = 1

    ''' <summary>
    ''' Codes for USB5632E_AI_PARAM.nSampleSignal: 0 selects the AI input, 1 to 3 the three named
    ''' levels, and 4 to 7 the AO0 to AO3 channels in that order.
    ''' </summary>
    Public Const USB5632E_AI_SAMPSIGNAL_AI As Integer = 0

    Public Const USB5632E_AI_SAMPSIGNAL_0V As Integer = 1

    Public Const USB5632E_AI_SAMPSIGNAL_2D5V As Integer = 2

    Public Const USB5632E_AI_SAMPSIGNAL_5V As Integer = 3

    Public Const USB5632E_AI_SAMPSIGNAL_AO0 As Integer = 4

    Public Const USB5632E_AI_SAMPSIGNAL_AO1 As Integer = 5

    Public Const USB5632E_AI_SAMPSIGNAL_AO2 As Integer = 6

    Public Const USB5632E_AI_SAMPSIGNAL_AO3 As Integer = 7

    ''' <summary>
    ''' AI range codes for USB5632E_AI_PARAM.nSampleRange and USB5632E_AI_GetVoltRangeInfo. They are
    ''' numbered in a different order from the AO ranges: ±10 V is 0 here but 3 in the AO set, so
    ''' the two sets cannot be swapped.
    ''' </summary>
    Public Const USB5632E_AI_SAMPRANGE_N10_P10V As Integer = 0

    Public Const USB5632E_AI_SAMPRANGE_N5_P5V As Integer = 1

    Public Const USB5632E_AI_SAMPRANGE_N2D5_P2D5V As Integer = 2

    Public Const USB5632E_AI_SAMPRANGE_0_P10V As Integer = 3

    Public Const USB5632E_AI_SAMPRANGE_0_P5V As Integer = 4

    ''' <summary>
    ''' The AI sample modes skip the value 1, which the AO set uses for ONE_HWTIMED, so 1 names no
    ''' AI mode in this module.
    ''' </summary>
    Public Const USB5632E_AI_SAMPMODE_ONE_DEMAND As Integer = 0

    Public Const USB5632E_AI_SAMPMODE_FINITE As Integer = 2

    Public Const USB5632E_AI_SAMPMODE_CONTINUOUS As Integer = 3

    ''' <summary>
    ''' Clock-source codes reserve 0 for the local clock, so PFI line n is code n + 1; for example
    ''' PFI07 is 8.
    ''' </summary>
    Public Const USB5632E_AIO_CLKSRC_LOCAL As Integer = 0

    Public Const USB5632E_AIO_CLKSRC_PFI00 As Integer = 1

    Public Const USB5632E_AIO_CLKSRC_PFI01 As Integer = 2

    Public Const USB5632E_AIO_CLKSRC_PFI02 As Integer = 3

    Public Const USB5632E_AIO_CLKSRC_PFI03 As Integer = 4

    Public Const USB5632E_AIO_CLKSRC_PFI04 As Integer = 5

    Public Const USB5632E_AIO_CLKSRC_PFI05 As Integer = 6

    Public Const USB5632E_AIO_CLKSRC_PFI06 As Integer = 7

    Public Const USB5632E_AIO_CLKSRC_PFI07 As Integer = 8

    Public Const USB5632E_AIO_CLKSRC_PFI08 As Integer = 9

    Public Const USB5632E_AIO_CLKSRC_PFI09 As Integer = 10

    Public Const USB5632E_AIO_CLKSRC_PFI10 As Integer = 11

    Public Const USB5632E_AIO_CLKSRC_PFI11 As Integer = 12

    Public Const USB5632E_AIO_CLKSRC_PFI12 As Integer = 13

    Public Const USB5632E_AIO_CLKSRC_PFI13 As Integer = 14

    Public Const USB5632E_AIO_CLKSRC_PFI14 As Integer = 15

    Public Const USB5632E_AIO_CLKSRC_PFI15 As Integer = 16

    ''' <summary>
    ''' Clock-output codes follow the same shift as the sources: 0 turns the output off and PFI line
    ''' n is n + 1.
    ''' </summary>
    Public Const USB5632E_AIO_CLKOUT_DISABLE As Integer = 0

    Public Const USB5632E_AIO_CLKOUT_PFI00 As Integer = 1

    Public Const USB5632E_AIO_CLKOUT_PFI01 As Integer = 2

    Public Const USB5632E_AIO_CLKOUT_PFI02 As Integer = 3

    Public Const USB5632E_AIO_CLKOUT_PFI03 As Integer = 4

    Public Const USB5632E_AIO_CLKOUT_PFI04 As Integer = 5

    Public Const USB5632E_AIO_CLKOUT_PFI05 As Integer = 6

    Public Const USB5632E_AIO_CLKOUT_PFI06 As Integer = 7

    Public Const USB5632E_AIO_CLKOUT_PFI07 As Integer = 8

    Public Const USB5632E_AIO_CLKOUT_PFI08 As Integer = 9

    Public Const USB5632E_AIO_CLKOUT_PFI09 As Integer = 10

    Public Const USB5632E_AIO_CLKOUT_PFI10 As Integer = 11

    Public Const USB5632E_AIO_CLKOUT_PFI11 As Integer = 12

    Public Const USB5632E_AIO_CLKOUT_PFI12 As Integer = 13

    Public Const USB5632E_AIO_CLKOUT_PFI13 As Integer = 14

    Public Const USB5632E_AIO_CLKOUT_PFI14 As Integer = 15

    Public Const USB5632E_AIO_CLKOUT_PFI15 As Integer = 16

    ''' <summary>
    ''' Digital-trigger codes have no offset, so PFI line n is code n. PFI07 is 7 here but 8 as a
    ''' clock source, and USB5632E_DTRIG_NONE continues the sequence at 16.
    ''' </summary>
    Public Const USB5632E_AIO_DTRIG_PFI00 As Integer = 0

    Public Const USB5632E_AIO_DTRIG_PFI01 As Integer = 1

    Public Const USB5632E_AIO_DTRIG_PFI02 As Integer = 2

    Public Const USB5632E_AIO_DTRIG_PFI03 As Integer = 3

    Public Const USB5632E_AIO_DTRIG_PFI04 As Integer = 4

    Public Const USB5632E_AIO_DTRIG_PFI05 As Integer = 5

    Public Const USB5632E_AIO_DTRIG_PFI06 As Integer = 6

    Public Const USB5632E_AIO_DTRIG_PFI07 As Integer = 7

    Public Const USB5632E_AIO_DTRIG_PFI08 As Integer = 8

    Public Const USB5632E_AIO_DTRIG_PFI09 As Integer = 9

    Public Const USB5632E_AIO_DTRIG_PFI10 As Integer = 10

    Public Const USB5632E_AIO_DTRIG_PFI11 As Integer = 11

    Public Const USB5632E_AIO_DTRIG_PFI12 As Integer = 12

    Public Const USB5632E_AIO_DTRIG_PFI13 As Integer = 13

    Public Const USB5632E_AIO_DTRIG_PFI14 As Integer = 14

    Public Const USB5632E_AIO_DTRIG_PFI15 As Integer = 15

    ''' <summary>
    ''' The AI and AO trigger directions share the values 0, 1 and 2, and the two polarity sets
    ''' likewise both use 0 and 1.
    ''' </summary>
    Public Const USB5632E_AI_TRIGDIR_FALLING As Integer = 0

    Public Const USB5632E_AI_TRIGDIR_RISING As Integer = 1

    Public Const USB5632E_AI_TRIGDIR_CHANGE As Integer = 2

    Public Const USB5632E_AI_POLAR_BIPOLAR As Integer = 0

    Public Const USB5632E_AI_POLAR_UNIPOLAR As Integer = 1

    ''' <summary>
    ''' AO range codes, numbered in a different order from the AI ranges; N2D5_P7D5V has no AI
    ''' counterpart.
    ''' </summary>
    Public Const USB5632E_AO_SAMPRANGE_0_P5V As Integer = 0

    Public Const USB5632E_AO_SAMPRANGE_0_P10V As Integer = 1

    Public Const USB5632E_AO_SAMPRANGE_N5_P5V As Integer = 2

    Public Const USB5632E_AO_SAMPRANGE_N10_P10V As Integer = 3

    Public Const USB5632E_AO_SAMPRANGE_N2D5_P2D5V As Integer = 4

    Public Const USB5632E_AO_SAMPRANGE_N2D5_P7D5V As Integer = 5

    ''' <summary>
    ''' AO modes fill 0 to 3 with no gap, whereas the AI set leaves out 1.
    ''' </summary>
    Public Const USB5632E_AO_SAMPMODE_ONE_DEMAND As Integer = 0

    Public Const USB5632E_AO_SAMPMODE_ONE_HWTIMED As Integer = 1

    Public Const USB5632E_AO_SAMPMODE_FINITE As Integer = 2

    Public Const USB5632E_AO_SAMPMODE_CONTINUOUS As Integer = 3

    Public Const USB5632E_AO_TRIGDIR_FALLING As Integer = 0

    Public Const USB5632E_AO_TRIGDIR_RISING As Integer = 1

    Public Const USB5632E_AO_TRIGDIR_CHANGE As Integer = 2

    Public Const USB5632E_AO_POLAR_BIPOLAR As Integer = 0

    Public Const USB5632E_AO_POLAR_UNIPOLAR As Integer = 1

    ''' <summary>
    ''' The only negative code in the module; the UInteger nSampleRange fields can hold it only as
    ''' its bit pattern, 4294967295.
    ''' </summary>
    Public Const USB5632E_AO_SAMPRANGE_FROM_DEVICE As Integer = -1

    ''' <summary>
    ''' Counter gate-mode codes for USB5632E_CTR_PARAM.nGateMode; the number that ends each name
    ''' equals its value.
    ''' </summary>
    Public Const USB5632E_CTR_GATEMODE_POSITIVE_0 As Integer = 0

    Public Const USB5632E_CTR_GATEMODE_RISING_1 As Integer = 1

    Public Const USB5632E_CTR_GATEMODE_POSITIVE_2 As Integer = 2

    Public Const USB5632E_CTR_GATEMODE_POSITIVE_3 As Integer = 3

    Public Const USB5632E_CTR_GATEMODE_POSITIVE_4 As Integer = 4

    Public Const USB5632E_CTR_GATEMODE_RISING_5 As Integer = 5

    ''' <summary>
    ''' These hex literals set the top bit, so as Integer constants they are negative; compare them
    ''' against signed Integers, not UIntegers.
    ''' </summary>
    Public Const ERROR_NO_AVAILABLE_SAMPS As Integer = &HE0000001

    Public Const ERROR_TASK_FAIL As Integer = &HE0000002

    Public Const ERROR_RATE_OVER_RANGE As Integer = &HE0000003

    ''' <summary>
    ''' Pin functions for USB5632E_PORT_CH_PARAM.nFunction. NA, AISENSE and AOSENSE have no
    ''' constant above, so they take the codes after USB5632E_PORT_FUN_PFIOUT.
    ''' </summary>
    Enum USB5632E_PORT_FUNCTION
        USB5632E_FUNCTION_DIO = USB5632E_PORT_FUN_DIO
        ''' <summary>
        ''' With PFIOUT at 3, NA is 4, AISENSE 5 and AOSENSE 6, so the seven function codes 0 to 6
        ''' are all distinct.
        ''' </summary>
        USB5632E_FUNCTION_NA = USB5632E_PORT_FUN_PFIOUT + 1
        USB5632E_FUNCTION_AISENSE = USB5632E_PORT_FUN_PFIOUT + 2
        USB5632E_FUNCTION_AOSENSE = USB5632E_PORT_FUN_PFIOUT + 3
    End Enum

    ''' <summary>
    ''' This enum and the six after it, through USB5632E_TRIGGER_DIR, each hold a single member
    ''' mirroring one constant; any other code must be cast from the constants.
    ''' </summary>
    Enum USB5632E_DIO_DIR
        USB5632E_DIO_INPUT = USB5632E_PORT_DIR_DI
    End Enum

    Enum USB5632E_DIO_VAL
        USB5632E_DIO_VAL_LOW = 0
    End Enum

    ''' <summary>
    ''' USB5632E_AO_10_V takes the AO code for ±10 V, which is 3, not the AI code 0.
    ''' </summary>
    Enum USB5632E_ANALOG_RANGE
        USB5632E_AO_10_V = USB5632E_AO_SAMPRANGE_N10_P10V
    End Enum

    Enum USB5632E_SAMPLE_TYPE
        USB5632E_AO_CONTINUOUS = USB5632E_AO_SAMPMODE_CONTINUOUS
    End Enum

    Enum USB5632E_AO_DERIVED_CLOCK_SOURCE
        USB5632E_AO_MASTER_TIMEBASE = USB5632E_AIO_CLKSRC_LOCAL
    End Enum

    Enum USB5632E_AO_CLOCK_ENABLE_OPTION
        USB5632E_AO_CLOCK_DISABLE = USB5632E_AIO_CLKOUT_DISABLE
    End Enum

    ''' <summary>
    ''' USB5632E_TRIGGER_INPUT is a literal 0 rather than a reference to one of the constants above.
    ''' </summary>
    Enum USB5632E_TRIGGER_DIR
        USB5632E_TRIGGER_INPUT = 0
    End Enum

    ''' <summary>
    ''' The trigger lines take 0 to 15 (USB5632E_AIO_DTRIG_PFI00 to PFI15), so no line is 16.
    ''' </summary>
    Enum USB5632E_DTRIG_CHANNEL
        USB5632E_DTRIG_NONE = 16
    End Enum

#End Region

#Region "Common Structure Definitions"
    ''' <summary>
    ''' Network settings as four fixed byte buffers of 16 + 16 + 16 + 20 = 68 bytes. Members
    ''' declared with Dim in a Structure are Public. Each array must be allocated to its SizeConst
    ''' before the structure is passed, because a shorter array fails marshaling.
    ''' </summary>
    Structure DEVICE_NET_INFOA
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16)> Dim strIP() As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16)> Dim strSubnetMask() As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16)> Dim strGateway() As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=20)> Dim strMAC() As Byte
    End Structure
#End Region

#Region "AI Structure Definitions"
    ''' <summary>
    ''' Capability block of 15 UInteger fields, 60 bytes, filled through USB5632E_AI_GetMainInfo.
    ''' The AO block has one reserved field fewer, at 56 bytes, so the two layouts differ.
    ''' </summary>
    Structure USB5632E_AI_MAIN_INFO

        Public nChannelCount As UInteger

        Public nSampRangeCount As UInteger

        Public nSampGainCount As UInteger

        Public nCouplingCount As UInteger

        Public nImpedanceCount As UInteger

        Public nDepthOfMemory As UInteger

        Public nSampResolution As UInteger

        Public nSampCodeCount As UInteger

        Public nTrigLvlResolution As UInteger

        Public nTrigLvlCodeCount As UInteger

        Public nReserved0 As UInteger

        Public nReserved1 As UInteger

        Public nReserved2 As UInteger

        Public nReserved3 As UInteger

        Public nReserved4 As UInteger

    End Structure

    ''' <summary>
    ''' Gain description that USB5632E_AI_GetVoltGainInfo fills and both AI scale functions take by
    ''' address; its layout comes to 48 bytes.
    ''' </summary>
    Structure USB5632E_AI_VOLT_GAIN_INFO

        Public nSampleGain As UInteger

        ''' <summary>
        ''' Sits at offset 4 after nSampleGain at 0, which puts fAmpFactor on the 8-byte boundary at
        ''' offset 8.
        ''' </summary>
        Public nReserved0 As UInteger

        Public fAmpFactor As Double

        ''' <summary>
        ''' Marshaled as 16 bytes inline at offset 16, so the array must hold 16 elements whenever
        ''' the structure is passed.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16)> Public strDesc() As Byte

        Public nReserved1 As UInteger

        Public nReserved2 As UInteger

        Public nReserved3 As UInteger

        Public nReserved4 As UInteger

    End Structure

    ''' <summary>
    ''' Range description filled by USB5632E_AI_GetVoltRangeInfo and used by the AI scale functions.
    ''' At 112 bytes, it holds two UIntegers, then seven Doubles from offset 8, the 16-byte
    ''' description at 64, and eight 4-byte fields from 80.
    ''' </summary>
    Structure USB5632E_AI_VOLT_RANGE_INFO

        Public nSampleRange As UInteger

        Public nReserved0 As UInteger

        Public fMaxVolt As Double

        Public fMinVolt As Double

        Public fAmplitude As Double

        Public fHalfOfAmp As Double

        Public fCodeWidth As Double

        Public fOffsetVolt As Double

        Public fOffsetCode As Double

        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16)> Public strDesc() As Byte

        Public nPolarity As UInteger

        Public nCodeCount As UInteger

        ''' <summary>
        ''' The code limits are signed Integer, unlike the unsigned counts around them, so they can
        ''' carry negative values.
        ''' </summary>
        Public nMaxCode As Integer

        Public nMinCode As Integer

        Public nReserved1 As UInteger

        Public nReserved2 As UInteger

        Public nReserved3 As UInteger

        Public nReserved4 As UInteger

    End Structure

    ''' <summary>
    ''' Snapshot filled through USB5632E_AI_GetStatus. Six UIntegers fill offsets 0 to 23, so the
    ''' 8-byte count sits aligned at 24. The 76 bytes of fields round up to 80 under sequential
    ''' layout.
    ''' </summary>
    Structure USB5632E_AI_STATUS
        Public bTaskDone As UInteger        '1: Task Done

        Public bTriggered As UInteger      '1: Pre-trigger data acquired

        Public nTaskState As UInteger    'Task's state: 0(idle/stop state), 1(busy/start state)

        Public nAvailSampsPerChan As UInteger  'Number of available samples per channel in device's memory

        Public nMaxAvailSampsPerChan As UInteger  'Maximum number of available samples per channel in device's memory

        Public nBufSampsPerChan As UInteger  'Number of the setting buffer size

        Public nSampsPerChanAcquired As Long  'Totally acquired samples per channel

        Public nHardOverflowCnt As UInteger   'Number of HW buffer overflow detected in finite mode (Not work in current version)

        Public nSoftOverflowCnt As UInteger   'Number of SW buffer overflow detected in finite or continuous mode (Not work in current version)

        Public nInitTaskCnt As UInteger

        Public nReleaseTaskCnt As UInteger

        Public nStartTaskCnt As UInteger

        Public nStopTaskCnt As UInteger

        Public nTransRate As UInteger

        Public nReserved0 As UInteger

        Public nReserved1 As UInteger

        Public nReserved2 As UInteger

        Public nReserved3 As UInteger

        Public nReserved4 As UInteger

    End Structure

    ''' <summary>
    ''' Rate limits from USB5632E_AI_GetRateInfo: three Doubles, then four UIntegers, 40 bytes in
    ''' all, the same shape as the AO rate block.
    ''' </summary>
    Structure USB5632E_AI_SAMP_RATE_INFO

        Public fMaxRate As Double

        Public fMinRate As Double

        Public fTimerBase As Double

        Public nDivideMode As UInteger

        Public nRateType As UInteger

        Public nReserved0 As UInteger

        Public nReserved1 As UInteger

    End Structure

    ''' <summary>
    ''' One entry of USB5632E_AI_PARAM.CHParam, six UIntegers or 24 bytes, so the 64 entries take
    ''' 1536 bytes.
    ''' </summary>
    Structure USB5632E_AI_CH_PARAM

        Public nChannel As UInteger

        Public nSampleGain As UInteger

        Public nRefGround As UInteger

        Public nReserved0 As UInteger

        Public nReserved1 As UInteger

        Public nReserved2 As UInteger

    End Structure

    ''' <summary>
    ''' Full AI task configuration passed by address to USB5632E_AI_InitTask, VerifyParam and the
    ''' Load, Save and Reset calls. Every field is 4 or 8 bytes wide and each Double lands on a
    ''' multiple of 8, so the layout totals 1648 bytes with no padding.
    ''' </summary>
    Structure USB5632E_AI_PARAM


        Public nSampChanCount As UInteger    '整数型，采集通道个数取值大于等于1，所选采集通道号必须是升序排列，如0，1，2，3

        ''' <summary>
        ''' All 64 entries are marshaled inline whatever nSampChanCount holds. The array must be
        ''' allocated with 64 elements before any call, because a shorter one fails marshaling.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=USB5632E_AI_MAX_CHANNELS)> Public CHParam() As USB5632E_AI_CH_PARAM

        ''' <summary>
        ''' Starts at offset 4 + 1536 = 1540, straight after the channel array.
        ''' </summary>
        Public nChanScanMode As UInteger

        Public nGroupLoops As UInteger

        Public nGroupInterval As UInteger

        Public nSampleSignal As UInteger

        Public nSampleRange As UInteger

        Public nSampleMode As UInteger    '采样方式，包括软件触发立刻瞬时采集，定长缓存采集，实时连续采集

        Public nSampsPerChan As UInteger

        ''' <summary>
        ''' Lands at offset 1568, a multiple of 8, so the Double needs no padding ahead of it.
        ''' </summary>
        Public fSampleRate As Double      '采样率

        Public nClockSource As UInteger   '时钟源选择，可以是本地源（内晶振），也可以是调理卡带入的外部触发信号

        Public nClockOutput As UInteger

        Public nReserved0 As UInteger

        Public nReserved1 As UInteger

        ''' <summary>
        ''' The trigger flags are UInteger rather than Boolean, so they marshal as plain 4-byte
        ''' values with no Boolean conversion.
        ''' </summary>
        Public bDTriggerEn As UInteger    '标识数字触发使能

        Public nDTriggerDir As UInteger    '标识数字触发方向

        Public nDTrigChannel As UInteger   '标识数字触发通道

        Public bATriggerEn As UInteger    '标识模拟触发使能

        Public nATriggerDir As UInteger    '标识模拟触发方向

        Public fTriggerLevel As Single     '标识模拟触发阈值

        Public nTriggerSens As UInteger    '标识模拟阈值迟滞比较范围

        Public nDelaySamps As UInteger 'More alias samps number than scan samps number is prefered for accurate trigger level

        Public nReserved2 As UInteger

        Public nReserved3 As UInteger

        Public nReserved4 As UInteger

        Public nReserved5 As UInteger

        Public nReserved6 As UInteger

        Public nReserved7 As UInteger

    End Structure

#End Region

#Region "AO Structure Definitions"
    ''' <summary>
    ''' AO capability block from USB5632E_AO_GetMainInfo: the same first ten counters as the AI
    ''' block but only four reserved fields, for 56 bytes.
    ''' </summary>
    Structure USB5632E_AO_MAIN_INFO

        Public nChannelCount As UInteger

        Public nSampRangeCount As UInteger

        Public nSampGainCount As UInteger

        Public nCouplingCount As UInteger

        Public nImpedanceCount As UInteger

        Public nDepthOfMemory As UInteger

        Public nSampResolution As UInteger

        Public nSampCodeCount As UInteger

        Public nTrigLvlResolution As UInteger

        Public nTrigLvlCodeCount As UInteger

        Public nReserved0 As UInteger

        Public nReserved1 As UInteger

        Public nReserved2 As UInteger

        Public nReserved3 As UInteger

    End Structure

    ''' <summary>
    ''' Field for field the same 112-byte layout as USB5632E_AI_VOLT_RANGE_INFO; filled through
    ''' USB5632E_AO_GetVoltRangeInfo.
    ''' </summary>
    Structure USB5632E_AO_VOLT_RANGE_INFO

        Public nSampleRange As UInteger

        Public nReserved0 As UInteger

        Public fMaxVolt As Double

        Public fMinVolt As Double

        Public fAmplitude As Double

        Public fHalfOfAmp As Double

        Public fCodeWidth As Double

        Public fOffsetVolt As Double

        Public fOffsetCode As Double

        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16)> Public strDesc() As Byte

        Public nPolarity As UInteger

        Public nCodeCount As UInteger

        Public nMaxCode As Integer

        Public nMinCode As Integer

        Public nReserved1 As UInteger

        Public nReserved2 As UInteger

        Public nReserved3 As UInteger

        Public nReserved4 As UInteger

    End Structure

    ''' <summary>
    ''' Snapshot from USB5632E_AO_GetStatus with the same 80-byte shape as the AI status, except
    ''' that the acquired count is an unsigned ULong and underflow counters take the place of the
    ''' overflow ones.
    ''' </summary>
    Structure USB5632E_AO_STATUS

        Public bTaskDone As UInteger        '1: Task Done

        Public bTriggered As UInteger      '1: Pre-trigger event detected

        Public nTaskState As UInteger    'Task's state: 0(idle/stop state), 1(busy/start state)

        Public nAvailSampsPerChan As UInteger  'Number of available samples per channel in device's memory

        Public nMaxAvailSampsPerChan As UInteger  'Maximum number of available samples per channel in device's memory

        Public nBufSampsPerChan As UInteger  'Number of the setting buffer size

        Public nSampsPerChanAcquired As ULong  'Number of acquired samples per channel

        Public nHardUnderflowCnt As UInteger   'Number of HW buffer underflow detected in finite or continuous mode

        Public nSoftUnderflowCnt As UInteger   'Number of SW buffer underflow detected in finite or continuous mode

        Public nInitTaskCnt As UInteger

        Public nReleaseTaskCnt As UInteger

        Public nStartTaskCnt As UInteger

        Public nStopTaskCnt As UInteger

        Public nTransRate As UInteger

        Public nReserved0 As UInteger

        Public nReserved1 As UInteger

        Public nReserved2 As UInteger

        Public nReserved3 As UInteger

        Public nReserved4 As UInteger

    End Structure

    ''' <summary>
    ''' 40-byte rate block matching the AI one; its reserved fields are numbered from 1 rather than
    ''' 0.
    ''' </summary>
    Structure USB5632E_AO_SAMP_RATE_INFO

        Public fMaxRate As Double

        Public fMinRate As Double

        Public fTimerBase As Double

        Public nDivideMode As UInteger

        Public nRateType As UInteger

        Public nReserved1 As UInteger

        Public nReserved2 As UInteger

    End Structure
    ''' <summary>
    ''' Per-channel AO settings of six UIntegers, 24 bytes each. nSampleRange here uses the AO range
    ''' numbering, not the AI one.
    ''' </summary>
    Structure USB5632E_AO_CH_PARAM

        Public bChannelEn As UInteger

        Public nSampleRange As UInteger

        Public nReserved0 As UInteger

        Public nReserved1 As UInteger

        Public nReserved2 As UInteger

        Public nReserved3 As UInteger

    End Structure

    ''' <summary>
    ''' Full AO task configuration passed by address to USB5632E_AO_InitTask and the Verify, Load,
    ''' Save and Reset calls. The 4-entry channel array comes first and must be allocated with all 4
    ''' elements before marshaling.
    ''' </summary>
    Structure USB5632E_AO_PARAM
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=USB5632E_AO_MAX_CHANNELS)> Public CHParam() As USB5632E_AO_CH_PARAM  '1 or more AO channel setting, for example, 2 AO channel setting to control two AO channel.  2 AO channel output two different signals.

        Public nSampleMode As UInteger       '1 sample, Continuous sample or finite sample

        Public nSampsPerChan As UInteger

        ''' <summary>
        ''' Sits at offset 96 + 8 = 104, a multiple of 8, after the channel array and two UIntegers.
        ''' </summary>
        Public fSampleRate As Double        'sample rate

        Public nClockSource As UInteger    'Clock source, local source or external start trigger

        Public nClockOutput As UInteger

        Public bRegenModeEn As UInteger    'Regeneration Mode EN

        Public nReserved0 As UInteger

        Public bDTriggerEn As UInteger    'Flag digital trigger enable

        Public nDTriggerDir As UInteger  'Digital trigger direction

        Public nDTrigChannel As UInteger   'Digital trigger channel

        Public bATriggerEn As UInteger    'Flag analog trigger enable

        Public nATriggerDir As UInteger 'Flag analog trigger direction

        Public fTriggerLevel As Single  'Flag analog trigger level

        Public nTriggerSens As UInteger  'Analog trigger sensitive

        Public nDelaySamps As UInteger 'Number of delayed samples after trigger

        Public nReserved1 As UInteger

        Public nReserved2 As UInteger

        Public nReserved3 As UInteger

        Public nReserved4 As UInteger

        Public nReserved5 As UInteger

    End Structure

#End Region

#Region "CTR Structure Definitions"
    ''' <summary>
    ''' Counter settings passed together with a channel number to USB5632E_CTR_InitTask: six
    ''' UIntegers, 24 bytes, with nGateMode taking the USB5632E_CTR_GATEMODE codes.
    ''' </summary>
    Structure USB5632E_CTR_PARAM

        Public nGateMode As UInteger

        Public nInitValue As UInteger

        Public nReserved0 As UInteger

        Public nReserved1 As UInteger

        Public nReserved2 As UInteger

        Public nReserved3 As UInteger

    End Structure
#End Region

#Region "PORT Structure Definitions"
    ''' <summary>
    ''' One port's block: three inline arrays of 8 UIntegers, 32 bytes each, for 96 bytes per port.
    ''' </summary>
    Structure USB5632E_PORT_CH_PARAM	 '每个端口

        ''' <summary>
        ''' Each of the 8 entries holds one line's function code, from 0 to 6.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=USB5632E_DIO_PORT0_MAX_LINES)> Public nFunction() As UInteger

        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=USB5632E_DIO_PORT0_MAX_LINES)> Public nDIODir() As UInteger

        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=USB5632E_DIO_PORT0_MAX_LINES)> Public nDIOVal() As UInteger

    End Structure

    ''' <summary>
    ''' Whole port block of 288 bytes. Each of the 3 nested CHParam entries and its three 8-element
    ''' arrays must be allocated before the block is marshaled.
    ''' </summary>
    Structure USB5632E_PORT_PARAM
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=USB5632E_DIO_MAX_PORTS)> Public CHParam() As USB5632E_PORT_CH_PARAM  '3个端口

    End Structure
#End Region

#Region "Common Device Functions"

    ''' <summary>
    ''' Returns the handle that every device call takes as hDevice. VBByRefStr marshals the String
    ''' as a writable ANSI buffer and copies any change back into the caller's variable, while the
    ''' two Integer timeouts pass by value.
    ''' </summary>
    Public Declare Function USB5632E_DEV_CreateA Lib "USB5632E.dll" (<MarshalAs(UnmanagedType.VBByRefStr)> ByRef strIPAddr As String, ByVal nSendTimeout As Integer, ByVal nRecvTimeout As Integer) As IntPtr

    ''' <summary>
    ''' Takes a handle from USB5632E_DEV_CreateA; like every Boolean result in this module, the
    ''' return is marshaled from a 4-byte native BOOL.
    ''' </summary>
    Public Declare Function USB5632E_DEV_Release Lib "USB5632E.dll" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' ByRef marshals the 68-byte network block both in and out, so its arrays must be allocated
    ''' even when reading.
    ''' </summary>
    Public Declare Function USB5632E_GetNetCfgA Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pNetInfo As DEVICE_NET_INFOA) As Boolean

    Public Declare Function USB5632E_SetNetCfgA Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pNetInfo As DEVICE_NET_INFOA) As Boolean

#End Region

#Region "Common Port Functions"
    ''' <summary>
    ''' The four port calls share one 288-byte USB5632E_PORT_PARAM passed by address, so a structure
    ''' filled by one call can be passed straight to another.
    ''' </summary>
    Public Declare Function USB5632E_Port_Config Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pPortParam As USB5632E_PORT_PARAM) As Boolean

    Public Declare Function USB5632E_Port_LoadParam Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pPortParam As USB5632E_PORT_PARAM) As Boolean

    Public Declare Function USB5632E_Port_SaveParam Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pPortParam As USB5632E_PORT_PARAM) As Boolean

    Public Declare Function USB5632E_Port_ResetParam Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pPortParam As USB5632E_PORT_PARAM) As Boolean

#End Region

#Region "Common AI Functions"

    ''' <summary>
    ''' Takes the full AI configuration by address, plus a ByRef IntPtr that the library can
    ''' overwrite, so the caller's variable holds whatever value comes back.
    ''' </summary>
    Public Declare Function USB5632E_AI_InitTask Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pAIParam As USB5632E_AI_PARAM, ByRef pSampEvent As IntPtr) As Boolean

    Public Declare Function USB5632E_AI_StartTask Lib "USB5632E.dll" (ByVal hDevice As IntPtr) As Boolean

    Public Declare Function USB5632E_AI_SendSoftTrig Lib "USB5632E.dll" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' Fills an 80-byte USB5632E_AI_STATUS by address.
    ''' </summary>
    Public Declare Function USB5632E_AI_GetStatus Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pAIStatus As USB5632E_AI_STATUS) As Boolean

    Public Declare Function USB5632E_AI_WaitUntilTaskDone Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal fTimeout As Double) As Boolean

    ''' <summary>
    ''' The Double array is pinned and passed as a pointer to its first element with no length, so
    ''' the caller must size it for everything the library writes. The samples read and the samples
    ''' still available come back through the two ByRef UIntegers.
    ''' </summary>
    Public Declare Function USB5632E_AI_ReadAnalog Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal fAnlgArray() As Double, ByVal nReadSampsPerChan As UInteger, ByRef pSampsPerChanRead As UInteger, ByRef pAvailSampsPerChan As UInteger, ByVal fTimeout As Double) As Boolean

    ''' <summary>
    ''' Same contract as USB5632E_AI_ReadAnalog, but with raw 16-bit UShort codes in place of
    ''' Doubles.
    ''' </summary>
    Public Declare Function USB5632E_AI_ReadBinary Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nBinArray() As UShort, ByVal nReadSampsPerChan As UInteger, ByRef pSampsPerChanRead As UInteger, ByRef pAvailSampsPerChan As UInteger, ByVal fTimeout As Double) As Boolean

    Public Declare Function USB5632E_AI_StopTask Lib "USB5632E.dll" (ByVal hDevice As IntPtr) As Boolean

    Public Declare Function USB5632E_AI_ReleaseTask Lib "USB5632E.dll" (ByVal hDevice As IntPtr) As Boolean

#End Region

#Region "AI Information Convert and Set Up Functions"

    Public Declare Function USB5632E_AI_GetMainInfo Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pMainInfo As USB5632E_AI_MAIN_INFO) As Boolean

    ''' <summary>
    ''' Returns the range description for one channel and range code, of the type both AI scale
    ''' functions take.
    ''' </summary>
    Public Declare Function USB5632E_AI_GetVoltRangeInfo Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nChannel As UInteger, ByVal nSampleRange As UInteger, ByRef pRangeInfo As USB5632E_AI_VOLT_RANGE_INFO) As Boolean

    Public Declare Function USB5632E_AI_GetVoltGainInfo Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nChannel As UInteger, ByVal nSampleGain As UInteger, ByRef pGainInfo As USB5632E_AI_VOLT_GAIN_INFO) As Boolean

    Public Declare Function USB5632E_AI_GetRateInfo Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pRateInfo As USB5632E_AI_SAMP_RATE_INFO) As Boolean

    ''' <summary>
    ''' pGainInfo is passed by address, like pRangeInfo. Its strDesc array must be allocated to 16
    ''' bytes.
    ''' </summary>
    Public Declare Function USB5632E_AI_ScaleBinToVolt Lib "USB5632E.dll" (ByRef pRangeInfo As USB5632E_AI_VOLT_RANGE_INFO, ByRef pGainInfo As USB5632E_AI_VOLT_GAIN_INFO, ByVal fVoltArray() As Double, ByRef nBinArray As UShort, ByVal nScaleSamps As UInteger, ByRef pSampsScaled As UInteger) As Boolean

    ''' <summary>
    ''' Needs no device handle, because the conversion works only from the range and gain structures
    ''' passed by address and the two bare arrays.
    ''' </summary>
    Public Declare Function USB5632E_AI_ScaleVoltToBin Lib "USB5632E.dll" (ByRef pRangeInfo As USB5632E_AI_VOLT_RANGE_INFO, ByRef pGainInfo As USB5632E_AI_VOLT_GAIN_INFO, ByVal nBinArray() As UShort, ByVal fVoltArray() As Double, ByVal nScaleSamps As UInteger, ByRef pSampsScaled As UInteger) As Boolean

    ''' <summary>
    ''' Takes the same 1648-byte block as USB5632E_AI_InitTask, so one structure serves both calls.
    ''' </summary>
    Public Declare Function USB5632E_AI_VerifyParam Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pAIParam As USB5632E_AI_PARAM) As Boolean

    Public Declare Function USB5632E_AI_LoadParam Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pAIParam As USB5632E_AI_PARAM) As Boolean

    Public Declare Function USB5632E_AI_SaveParam Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pAIParam As USB5632E_AI_PARAM) As Boolean

    Public Declare Function USB5632E_AI_ResetParam Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pAIParam As USB5632E_AI_PARAM) As Boolean

#End Region

#Region "Common AO Functions"

    ''' <summary>
    ''' AO counterpart of USB5632E_AI_InitTask, with the same ByRef IntPtr parameter that the
    ''' library can overwrite.
    ''' </summary>
    Public Declare Function USB5632E_AO_InitTask Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pAOParam As USB5632E_AO_PARAM, ByRef pSampEvent As IntPtr) As Boolean

    '这个函数启动任务
    Public Declare Function USB5632E_AO_StartTask Lib "USB5632E.dll" (ByVal hDevice As IntPtr) As Boolean

    '这个函数来产生一次软件触发
    Public Declare Function USB5632E_AO_SendSoftTrig Lib "USB5632E.dll" (ByVal hDevice As IntPtr) As Boolean

    Public Declare Function USB5632E_AO_GetStatus Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pAOStatus As USB5632E_AO_STATUS) As Boolean

    Public Declare Function USB5632E_AO_WaitUntilTaskDone Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal fTimeout As Double) As Boolean

    '写模拟量  直接写模拟量
    Public Declare Function USB5632E_AO_WriteAnalog Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal fAnlgArray() As Double, ByVal nWriteSampsPerChan As UInteger, ByRef pSampsPerChanWritten As UInteger, ByRef pAvailSampsPerChan As UInteger, ByVal fTimeout As Double) As Boolean

    ''' <summary>
    ''' Raw UShort codes go as a bare pointer with no length, so the array's size is the caller's
    ''' responsibility.
    ''' </summary>
    Public Declare Function USB5632E_AO_WriteBinary Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nBinArray() As UShort, ByVal nWriteSampsPerChan As UInteger, ByRef pSampsPerChanWritten As UInteger, ByRef pAvailSampsPerChan As UInteger, ByVal fTimeout As Double) As Boolean

    ''' <summary>
    ''' The readback arrays carry no count either, so the caller sizes them.
    ''' </summary>
    Public Declare Function USB5632E_AO_ReadbackAnalog Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal fAnlgArray() As Double) As Boolean

    Public Declare Function USB5632E_AO_ReadbackBinary Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nBinArray() As UShort) As Boolean

    Public Declare Function USB5632E_AO_StopTask Lib "USB5632E.dll" (ByVal hDevice As IntPtr) As Boolean

    Public Declare Function USB5632E_AO_ReleaseTask Lib "USB5632E.dll" (ByVal hDevice As IntPtr) As Boolean

#End Region

#Region "AO Information Convert and Set Up Functions"
    ''' <summary>
    ''' Fills the 56-byte AO capability block.
    ''' </summary>
    Public Declare Function USB5632E_AO_GetMainInfo Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pMainInfo As USB5632E_AO_MAIN_INFO) As Boolean

    Public Declare Function USB5632E_AO_GetVoltRangeInfo Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nChannel As UInteger, ByVal nSampleRange As UInteger, ByRef pRangeInfo As USB5632E_AO_VOLT_RANGE_INFO) As Boolean

    Public Declare Function USB5632E_AO_GetRateInfo Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pRateInfo As USB5632E_AI_SAMP_RATE_INFO) As Boolean

    Public Declare Function USB5632E_AO_ScaleBinToVolt Lib "USB5632E.dll" (ByRef pRangeInfo As USB5632E_AI_VOLT_RANGE_INFO, ByVal fVoltArray() As Double, ByVal nBinArray() As UShort, ByVal nScaleSamps As UInteger, ByRef pSampsScaled As UInteger) As Boolean

    Public Declare Function USB5632E_AO_ScaleVoltToBin Lib "USB5632E.dll" (ByRef pRangeInfo As USB5632E_AI_VOLT_RANGE_INFO, ByVal nBinArray() As UShort, ByVal fVoltArray() As Double, ByVal nScaleSamps As UInteger, ByRef pSampsScaled As UInteger) As Boolean

    Public Declare Function USB5632E_AO_VerifyParam Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pAOParam As USB5632E_AO_PARAM) As Boolean

    Public Declare Function USB5632E_AO_LoadParam Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pAOParam As USB5632E_AO_PARAM) As Boolean

    Public Declare Function USB5632E_AO_SaveParam Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pAOParam As USB5632E_AO_PARAM) As Boolean

    Public Declare Function USB5632E_AO_ResetParam Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pAOParam As USB5632E_AO_PARAM) As Boolean
#End Region

#Region "Common CTR Functions"

    ''' <summary>
    ''' Counter calls select one counter by nChannel on every call, unlike the AI and AO task calls,
    ''' which take only the device handle.
    ''' </summary>
    Public Declare Function USB5632E_CTR_InitTask Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nChannel As UInteger, ByRef pCTRParam As USB5632E_CTR_PARAM) As Boolean

    Public Declare Function USB5632E_CTR_StartTask Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nChannel As UInteger) As Boolean

    ''' <summary>
    ''' The count comes back through the ByRef UInteger.
    ''' </summary>
    Public Declare Function USB5632E_CTR_ReadCounter Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nChannel As UInteger, ByRef pCountVal As UInteger) As Boolean

    Public Declare Function USB5632E_CTR_StopTask Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nChannel As UInteger) As Boolean

    Public Declare Function USB5632E_CTR_ReleaseTask Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nChannel As UInteger) As Boolean
#End Region

#Region "Common DIO Functions"
    ''' <summary>
    ''' Port-wide reads and writes move a whole port as one UInteger value chosen by nPort.
    ''' </summary>
    Public Declare Function USB5632E_DIO_ReadPort Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByRef pPortData As UInteger) As Boolean

    Public Declare Function USB5632E_DIO_WritePort Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByVal nPortData As UInteger) As Boolean

    ''' <summary>
    ''' Line arrays go as bare pointers with no length, so they must hold as many UIntegers as the
    ''' port has lines, 8 for each of the three ports.
    ''' </summary>
    Public Declare Function USB5632E_DIO_ReadLines Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByVal bLineDataArray() As UInteger) As Boolean

    Public Declare Function USB5632E_DIO_WriteLines Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByVal bLineDataArray() As UInteger) As Boolean

    ''' <summary>
    ''' Single-line access picks the line by nPort and nLine and moves its value as one UInteger.
    ''' </summary>
    Public Declare Function USB5632E_DIO_ReadLine Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByVal nLine As UInteger, ByRef pLineData As UInteger) As Boolean

    Public Declare Function USB5632E_DIO_WriteLine Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByVal nLine As UInteger, ByVal bLineData As UInteger) As Boolean
#End Region

End Module
