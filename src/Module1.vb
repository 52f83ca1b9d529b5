' Generates a continuous sine wave on every analog-output channel of a USB5632E device, reached by
' IP address, until a key is pressed. Main opens the device, sets up its digital ports, fills and
' verifies the analog-output parameters, and initializes a task. It then builds interleaved
' samples with the binary overload of AO_CreateWave, preloads part of them, starts and
' soft-triggers the task, and rewrites the same buffer on each loop pass while printing status.
' The module-level fields hold the shared state, and each exit after the device opens releases
' what was acquired, in reverse order.
Imports Sys.USB5632E
Imports Sys.Common_Module
Module Module1

    ''' <summary>
    ''' Two pi to eight decimals, used to turn a sample's position within its period into a sine
    ''' angle.
    ''' </summary>
    Public Const PI2 As Double = 6.28318531
    Dim AOParam As USB5632E_AO_PARAM
    Dim AOStatus As USB5632E_AO_STATUS
    Dim chArray(USB5632E_AO_MAX_CHANNELS - 1) As USB5632E_AO_CH_PARAM
    ''' <summary>
    ''' Starts at 32768 elements, but Main re-dims it to nSampsPerChan times the channel count
    ''' before filling it.
    ''' </summary>
    Dim nBinArray(32767) As UInt16
    Dim fAnlgArray(32767) As Double
    ''' <summary>
    ''' Main attaches this array to PortParam.CHParam, and each element then gets its own per-line
    ''' arrays.
    ''' </summary>
    Dim portArray(USB5632E_DIO_MAX_PORTS - 1) As USB5632E_PORT_CH_PARAM
    Dim nTotalSamps As UInteger = 0
    Dim nWriteSampsPerChan As UInteger = 0
    Dim nSampsPerChanWritten As UInteger = 0
    Dim nAvailSampsPerChan As UInteger = 0
    Dim nWriteCnt As Integer = 0
    ''' <summary>
    ''' Passed to every WriteBinary call.
    ''' </summary>
    Dim fTimeout As Double = 10.0
    ''' <summary>
    ''' Minus one is the value Main compares the USB5632E_DEV_CreateA result against to detect
    ''' failure.
    ''' </summary>
    Dim hDevice As IntPtr = New IntPtr(-1)
    Dim PortParam As USB5632E_PORT_PARAM
    Dim nFunctionArray0(USB5632E_DIO_PORT0_MAX_LINES - 1) As UInteger
    Dim nDIODirArray0(USB5632E_DIO_PORT0_MAX_LINES - 1) As UInteger
    Dim nDIOValArray0(USB5632E_DIO_PORT0_MAX_LINES - 1) As UInteger
    Dim nFunctionArray1(USB5632E_DIO_PORT1_MAX_LINES - 1) As UInteger
    Dim nDIODirArray1(USB5632E_DIO_PORT1_MAX_LINES - 1) As UInteger
    Dim nDIOValArray1(USB5632E_DIO_PORT1_MAX_LINES - 1) As UInteger
    Dim nFunctionArray2(USB5632E_DIO_PORT2_MAX_LINES - 1) As UInteger
    Dim nDIODirArray2(USB5632E_DIO_PORT2_MAX_LINES - 1) As UInteger
    Dim nDIOValArray2(USB5632E_DIO_PORT2_MAX_LINES - 1) As UInteger
    ''' <summary>
    ''' Main's loop counter over channels and port lines; AO_CreateWave declares a local nIndex that
    ''' hides it.
    ''' </summary>
    Dim nIndex As Integer
    Dim strIP As String

    'Function for Writing Bin Wave
    Function AO_CreateWave(ByVal nBinArray() As UInt16, ByVal AOParam As USB5632E_AO_PARAM) As UInteger

        ' Writes channel-interleaved samples: for each i, one value per enabled channel among 0 to
        ' 3, in order. With all four enabled the layout is ch0,ch1,ch2,ch3,ch0 and so on, so the
        ' array must hold nSampsPerChan times the enabled count. A 500-sample period puts exactly
        ' 20 cycles in 10000 samples.
        Dim nPeriod As UInteger = 500
        Dim nIndex As UInteger = 0
        For i As UInteger = 0 To AOParam.nSampsPerChan - 1
            If AOParam.CHParam(0).bChannelEn = 1 Then

                ' An offset of 32767 and an amplitude of 32000 keep codes in 767..64767; i=125
                ' gives sin(pi/2)=1, so 64767, and i=375 gives 767.
                nBinArray(nIndex) = Math.Round(Math.Sin(PI2 * (i Mod nPeriod) / nPeriod) * 32000 + 32767)
                nIndex = nIndex + 1
            End If
            If AOParam.CHParam(1).bChannelEn = 1 Then

                nBinArray(nIndex) = Math.Round(Math.Sin(PI2 * (i Mod nPeriod) / nPeriod) * 32000 + 32767)
                nIndex = nIndex + 1
            End If
            If AOParam.CHParam(2).bChannelEn = 1 Then

                nBinArray(nIndex) = Math.Round(Math.Sin(PI2 * (i Mod nPeriod) / nPeriod) * 32000 + 32767)
                nIndex = nIndex + 1
            End If
            If AOParam.CHParam(3).bChannelEn = 1 Then

                nBinArray(nIndex) = Math.Round(Math.Sin(PI2 * (i Mod nPeriod) / nPeriod) * 32000 + 32767)
                nIndex = nIndex + 1
            End If
        Next
        ' Returns the count of values written, 40000 with Main's settings.
        AO_CreateWave = nIndex
    End Function

    'Function for Writing Analog Wave
    Function AO_CreateWave(ByVal nAnlgArray() As Double, ByVal AOParam As USB5632E_AO_PARAM) As UInteger

        ' Same interleaving as the binary overload, but stores the sine scaled to a peak of 10
        ' around zero; i=125 gives 10 and i=375 gives -10.
        Dim nPeriod As UInteger = 500
        Dim nIndex As UInteger = 0
        For i As UInteger = 0 To AOParam.nSampsPerChan - 1
            If AOParam.CHParam(0).bChannelEn = 1 Then

                nAnlgArray(nIndex) = Math.Sin(PI2 * (i Mod nPeriod) / nPeriod) * 10
                nIndex = nIndex + 1
            End If
            If AOParam.CHParam(1).bChannelEn = 1 Then

                nAnlgArray(nIndex) = Math.Sin(PI2 * (i Mod nPeriod) / nPeriod) * 10
                nIndex = nIndex + 1
            End If
            If AOParam.CHParam(2).bChannelEn = 1 Then

                nAnlgArray(nIndex) = Math.Sin(PI2 * (i Mod nPeriod) / nPeriod) * 10
                nIndex = nIndex + 1
            End If
            If AOParam.CHParam(3).bChannelEn = 1 Then

                nAnlgArray(nIndex) = Math.Sin(PI2 * (i Mod nPeriod) / nPeriod) * 10
                nIndex = nIndex + 1
            End If
        Next
        AO_CreateWave = nIndex
    End Function


    Sub Main()

        Console.WriteLine("Please input the ip of the device")
        strIP = Console.ReadLine
        ' A -1 handle means the device failed to open and there is nothing to release yet.
        hDevice = USB5632E.USB5632E_DEV_CreateA(strIP, 200, 200)
        If hDevice = New IntPtr(-1) Then
            Console.WriteLine("DEV_Create Error")
            _getch()
            Exit Sub
        End If

        ' Arrays are reference types, so the loops below that write through PortParam.CHParam(n)
        ' fill nFunctionArray0 and its siblings directly.
        PortParam.CHParam = portArray
        PortParam.CHParam(0).nFunction = nFunctionArray0
        PortParam.CHParam(0).nDIODir = nDIODirArray0
        PortParam.CHParam(0).nDIOVal = nDIOValArray0
        PortParam.CHParam(1).nFunction = nFunctionArray1
        PortParam.CHParam(1).nDIODir = nDIODirArray1
        PortParam.CHParam(1).nDIOVal = nDIOValArray1
        PortParam.CHParam(2).nFunction = nFunctionArray2
        PortParam.CHParam(2).nDIODir = nDIODirArray2
        PortParam.CHParam(2).nDIOVal = nDIOValArray2
        nIndex = 0

        'Configure Port5632
        For nIndex = 0 To USB5632E_DIO_PORT0_MAX_LINES - 1
            ' Only port 0 gets an explicit direction and value; ports 1 and 2 have only their
            ' function set, so their other arrays keep their default zeros.
            PortParam.CHParam(0).nFunction(nIndex) = USB5632E_PORT_FUNCTION.USB5632E_FUNCTION_NA
            PortParam.CHParam(0).nDIODir(nIndex) = USB5632E_DIO_DIR.USB5632E_DIO_INPUT
            PortParam.CHParam(0).nDIOVal(nIndex) = USB5632E_DIO_VAL.USB5632E_DIO_VAL_LOW
        Next nIndex
        For nIndex = 0 To USB5632E_DIO_PORT1_MAX_LINES - 1
            PortParam.CHParam(1).nFunction(nIndex) = USB5632E_PORT_FUNCTION.USB5632E_FUNCTION_DIO
        Next nIndex
        For nIndex = 0 To USB5632E_DIO_PORT2_MAX_LINES - 1
            ' Port 2 alternates, with even lines set to AI sense and odd lines to AO sense.
            If nIndex Mod 2 = 0 Then

                PortParam.CHParam(2).nFunction(nIndex) = USB5632E_PORT_FUNCTION.USB5632E_FUNCTION_AISENSE
            End If
            If nIndex Mod 2 = 1 Then

                PortParam.CHParam(2).nFunction(nIndex) = USB5632E_PORT_FUNCTION.USB5632E_FUNCTION_AOSENSE
            End If
        Next nIndex
        If Not USB5632E.USB5632E_Port_Config(hDevice, PortParam) Then
            Console.WriteLine("Port_Config Error,请参考sys.log\n")
            _getch()
            ' Only the device is open at this point, so releasing it is the only cleanup needed.
            USB5632E.USB5632E_DEV_Release(hDevice)
            Exit Sub
        End If
        'Configure Analog Output
        AOParam.CHParam = chArray

        For nIndex = 0 To USB5632E_AO_MAX_CHANNELS - 1
            ' AO_CreateWave checks channels 0 to 3, and the ReDim below assumes all
            ' USB5632E_AO_MAX_CHANNELS channels are enabled, so both rely on this loop enabling
            ' every one.
            AOParam.CHParam(nIndex).bChannelEn = 1
            AOParam.CHParam(nIndex).nSampleRange = USB5632E_ANALOG_RANGE.USB5632E_AO_10_V

            AOParam.CHParam(nIndex).nReserved0 = 0
            AOParam.CHParam(nIndex).nReserved1 = 0
            AOParam.CHParam(nIndex).nReserved2 = 0
            AOParam.CHParam(nIndex).nReserved3 = 0
        Next nIndex

        'Other Analog output parameters
        AOParam.fSampleRate = 100000
        AOParam.nSampleMode = USB5632E_SAMPLE_TYPE.USB5632E_AO_CONTINUOUS
        ' With regeneration off, the loop below keeps writing new blocks, and the printed
        ' underflow counters show whether those writes kept pace.
        AOParam.bRegenModeEn = 0
        AOParam.nSampsPerChan = 10000
        AOParam.nClockSource = USB5632E_AO_DERIVED_CLOCK_SOURCE.USB5632E_AO_MASTER_TIMEBASE
        AOParam.nClockOutput = USB5632E_AO_CLOCK_ENABLE_OPTION.USB5632E_AO_CLOCK_DISABLE
        AOParam.bDTriggerEn = 1
        AOParam.nDTriggerDir = USB5632E_TRIGGER_DIR.USB5632E_TRIGGER_INPUT
        AOParam.nDTrigChannel = USB5632E_DTRIG_CHANNEL.USB5632E_DTRIG_NONE
        AOParam.bATriggerEn = 1
        AOParam.nATriggerDir = USB5632E_TRIGGER_DIR.USB5632E_TRIGGER_INPUT
        AOParam.fTriggerLevel = 0.0F
        AOParam.nTriggerSens = 5
        AOParam.nReserved0 = 0
        AOParam.nReserved1 = 0
        AOParam.nReserved2 = 0

        'Verify Analog output parameters
        If Not USB5632E.USB5632E_AO_VerifyParam(hDevice, AOParam) Then

            ' Verification failure ends the program, and since no task exists yet, only the device
            ' is released.
            Console.WriteLine("参数有错，已被调整为合法值，请注意查看日志文件USB5632E.log, 按任意键继续...")
            _getch()
            USB5632E.USB5632E_DEV_Release(hDevice)
            Exit Sub
        End If

        If Not USB5632E.USB5632E_AO_InitTask(hDevice, AOParam, 0) Then

            ' InitTask runs only on parameters that passed verification.
            Console.WriteLine("AO_InitTask Error")
            _getch()
            USB5632E_DEV_Release(hDevice)
            Exit Sub
        End If

        ' Each loop write then covers the whole generated buffer.
        nWriteSampsPerChan = AOParam.nSampsPerChan
        ' All four channels are enabled above, so 10000 * 4 = 40000 interleaved values.
        ' That exceeds the initial 32768-element array, hence the ReDim below.
        nTotalSamps = AOParam.nSampsPerChan * USB5632E_AO_MAX_CHANNELS

        'Create waveform
        ReDim nBinArray(nTotalSamps - 1)
        AO_CreateWave(nBinArray, AOParam)

        'Writing Bin WaveData
        If Not USB5632E.USB5632E_AO_WriteBinary(hDevice, nBinArray, 5000, nSampsPerChanWritten, nAvailSampsPerChan, fTimeout) Then

            ' The 5000-sample preload is exactly 10 periods, so the later full-buffer writes
            ' continue the sine without a phase jump. A task exists by now, so it is released
            ' before the device.
            Console.WriteLine("AO_WriteBinary Error")
            _getch()
            USB5632E.USB5632E_AO_ReleaseTask(hDevice)
            USB5632E.USB5632E_DEV_Release(hDevice)
            Exit Sub
        End If

        'start the task
        If Not USB5632E.USB5632E_AO_StartTask(hDevice) Then

            ' From StartTask onward, failures jump to AO_ERR so that the task is stopped before it
            ' is released.
            Console.WriteLine("AO_StartTask Error")
            _getch()
            GoTo AO_ERR
        End If

        If Not USB5632E.USB5632E_AO_SendSoftTrig(hDevice) Then

            ' The soft trigger is sent only after the task has started.
            Console.WriteLine("AO_SendSoftTrig Error")
            _getch()
            GoTo AO_ERR
        End If

        ' A keypress ends the loop and falls through to AO_ERR, so a normal exit and a failure
        ' share one shutdown sequence.
        Do While _kbhit() = 0
            'Get Task Status
            If Not USB5632E.USB5632E_AO_GetStatus(hDevice, AOStatus) Then

                Console.WriteLine("AO_GetStatus Error")
                _getch()
                GoTo AO_ERR
            End If

            ' Resends the whole buffer each pass; its 20 whole periods let consecutive writes join
            ' smoothly.
            If Not USB5632E.USB5632E_AO_WriteBinary(hDevice, nBinArray, nWriteSampsPerChan, nSampsPerChanWritten, nAvailSampsPerChan, fTimeout) Then

                Console.WriteLine("AO_WriteBinary Error")
                _getch()
                GoTo AO_ERR
            End If

            Console.WriteLine("Outputting voltage waveform, press any key to quit...")
            Console.WriteLine("nBufSampsPerChan={0}", AOStatus.nBufSampsPerChan)
            Console.WriteLine("nSampsPerChanAcquired={0}", AOStatus.nSampsPerChanAcquired)
            Console.WriteLine("nSoftUnderflowCnt={0}", AOStatus.nSoftUnderflowCnt)
            Console.WriteLine("nHardUnderflowCnt={0}", AOStatus.nHardUnderflowCnt)

        Loop

' Stops the task, then releases the task, then the device; each step runs even if the one before
' reported an error.
AO_ERR:
        'stop the Task
        If Not USB5632E.USB5632E_AO_StopTask(hDevice) Then

            Console.WriteLine("AO_StopTask Error")
            _getch()
        End If

        'Release the Task
        If Not USB5632E.USB5632E_AO_ReleaseTask(hDevice) Then

            Console.WriteLine("AO_ReleaseTask Error")
            _getch()
        End If

        'Release the device
        If Not USB5632E.USB5632E_DEV_Release(hDevice) Then

            Console.WriteLine("DEV_Release Error")
            _getch()
        End If

        ' Waits for a key before the console exits.
        _getch()

    End Sub

End Module
