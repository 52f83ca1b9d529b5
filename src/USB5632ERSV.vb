Option Explicit On
''' <summary>
''' Declare binds each function by name to USB5632E.dll at its first call, so a missing DLL or entry
''' point shows up as an exception at that call rather than at startup. With no charset modifier,
''' String arguments are marshaled as ANSI, and Boolean results are read as a 4-byte Win32 BOOL.
''' </summary>
Module USB5632ERSV

#Region "定义变量类型和函数参数"
     
    ' / 创建文件方式
    Public Const USB5632E_FILE_OPTMODE_CREATE_NEW As Integer = &H1
    ''' <summary>
    ''' These are the values for nOptMode of USB5632E_FILE_Create. They are 1 to 4, and no constant
    ''' here is 0. The values are the same as the Win32 CreateFile dispositions CREATE_NEW,
    ''' CREATE_ALWAYS, OPEN_EXISTING and OPEN_ALWAYS. A failed create returns a null handle, so
    ''' compare with IntPtr.Zero before calling Read, Write, SetOffset or Release.
    ''' </summary>
    Public Const USB5632E_FILE_OPTMODE_CREATE_ALWAYS As Integer = &H2
    Public Const USB5632E_FILE_OPTMODE_OPEN_EXISTING As Integer = &H3
    ''' <summary>
    ''' Each handle from USB5632E_FILE_Create should be given to USB5632E_FILE_Release once the file
    ''' is done with.
    ''' </summary>
    Public Const USB5632E_FILE_OPTMODE_OPEN_ALWAYS As Integer = &H4
     
' / 文件指针定位模式
    Public Const USB5632E_FILE_BASEMODE_BEGIN As Integer = &H0
    ''' <summary>
    ''' These are the values for nBaseMode of USB5632E_FILE_SetOffset: 0, 1 and 2, the same as Win32
    ''' FILE_BEGIN, FILE_CURRENT and FILE_END. USB5632E_FILE_Read and USB5632E_FILE_Write both work
    ''' at the file pointer, so CURRENT counts from wherever the last read or write left it.
    ''' </summary>
    Public Const USB5632E_FILE_BASEMODE_CURRENT As Integer = &H1
    ''' <summary>
    ''' nOffsetBytes is a signed Long, so the declaration allows a negative count. With END that
    ''' means a position inside the file, for example -16 for the last 16 bytes. Use
    ''' USB5632E_FILE_GetLength for the total size.
    ''' </summary>
    Public Const USB5632E_FILE_BASEMODE_END As Integer = &H2
     
        ' / 时间单位定义
    Public Const USB5632E_UNIT_TYPE_NS As Integer = &H0
    ''' <summary>
    ''' These are the values for nUnitType of USB5632E_AUX_GetCPUTime. Codes 0 to 6 go from the
    ''' finest unit to the coarsest, one step per code, so comparing codes compares unit sizes.
    ''' </summary>
    Public Const USB5632E_UNIT_TYPE_US As Integer = &H1
    Public Const USB5632E_UNIT_TYPE_MS As Integer = &H2
    Public Const USB5632E_UNIT_TYPE_S As Integer = &H3
    Public Const USB5632E_UNIT_TYPE_M As Integer = &H4
    Public Const USB5632E_UNIT_TYPE_H As Integer = &H5
    Public Const USB5632E_UNIT_TYPE_D As Integer = &H6
    ''' <summary>
    ''' AUTO is not a unit itself. Read pRetUnitType to learn which unit the returned Double is in.
    ''' For example, a result of 1500 with pRetUnitType equal to USB5632E_UNIT_TYPE_US is 1.5 ms.
    ''' strUnitType is a ByRef Byte, so only one byte's location is passed for the unit string.
    ''' </summary>
    Public Const USB5632E_UNIT_TYPE_AUTO As Integer = &H7

#End Region

#Region "基本信息设置"

    '--------------------模拟量输入(AI)----------------------------
    '/****************************************************************************
    '//* @brief   Self-calibrate the analog input.
    '//* @param   hDevice: handle of the device object
    '//* @return  If the function succeeds, the return value is TRUE.
    '//*          If the function fails, the return value is FALSE.
    '//* @note    自校准.
    '//****************************************************************************/
    Public Declare Function USB5632E_AI_SelfCal Lib "USB5632E.dll" (ByVal hDevice As IntPtr) As Boolean

    '/****************************************************************************
    '//* @brief   Self-calibrate the analog output.
    '//* @param   hDevice: handle of the device object
    '//* @return  If the function succeeds, the return value is TRUE.
    '//*          If the function fails, the return value is FALSE.
    '//* @note    自校准.
    '//****************************************************************************/
    Public Declare Function USB5632E_AO_SelfCal Lib "USB5632E.dll" (ByVal hDevice As IntPtr) As Boolean

    '/****************************************************************************
    '//* @brief   Enable or disable calibration.
    '//* @param   hDevice: handle of the device
    '//*          bEnable: 0 - Disable, 1 - Enable
    '//* @return  If the function succeeds, the return value is TRUE.
    '//*          If the function fails, the return value is FALSE.
    '//* @note    使能或禁止内部校准.
    '//****************************************************************************/
    Public Declare Function USB5632E_AO_EnableCal Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal bEnable As Boolean) As Boolean

    '/****************************************************************************
    '//* @brief   Set calibration offset data of the specified channel.
    '//* @param   hDevice: handle of the device
    '//*          nChannel: channel number, starts from '0'
    '//*          nOffset: offset count
    '//* @return  If the function succeeds, the return value is TRUE.
    '//*          If the function fails, the return value is FALSE.
    '//* @note    设置相应通道的偏移校准码.
    '//****************************************************************************/
    Public Declare Function USB5632E_AO_SetCalOffset Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nChannel As UInteger, ByVal _
        nOffset As UInteger) As Boolean

    '/****************************************************************************
    '//* @brief   Set calibration gain data of the specified channel.
    '//* @param   hDevice: handle of the device
    '//*          nChannel: channel number, starts from '0'
    '//*          nGain: gain count
    '//* @return  If the function succeeds, the return value is TRUE.
    '//*          If the function fails, the return value is FALSE.
    '//* @note    设置相应通道的增益校准码.
    '//****************************************************************************/
    Public Declare Function USB5632E_AO_SetCalGain Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nChannel As UInteger, _
                                                        ByVal nGain As UInteger) As Boolean

    '/****************************************************************************
    '//* @brief   Read calibration data of the specified channel.
    '//* @param   hDevice: handle of the device
    '//*          nChannel: channel number, starts from '0'
    '//*          nOffset: offset count
    '//*          nGain: gain count
    '//*          nSampRangeCount: reserved
    '//* @return  If the function succeeds, the return value is TRUE.
    '//*          If the function fails, the return value is FALSE.
    '//* @note    读取对应通道的增益校准码.
    '//****************************************************************************/
    Public Declare Function USB5632E_AO_ReadCalData Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nChannel As UInteger, ByVal _
                       nOffset As [Byte](), ByVal nGain As [Byte](), ByVal nSampRangeCount As UInteger) As Boolean


    '/****************************************************************************
    '//* @brief   Write calibration data of the specified channel.
    '//* @param   hDevice: handle of the device
    '//*          nChannel: channel number, starts from '0'
    '//*          nOffset: offset count
    '//*          nGain: gain count
    '//*          nSampRangeCount: reserved
    '//* @return  If the function succeeds, the return value is TRUE.
    '//*          If the function fails, the return value is FALSE.
    '//* @note    将校准码写入设备模块.
    '//****************************************************************************/
    Public Declare Function USB5632E_AO_WriteCalData Lib "USB5632E.dll" (ByVal _
                hDevice As IntPtr, ByVal nChannel As UInteger, ByVal nOffset As [Byte](), ByVal nGain As [Byte](), ByVal _
                              nSampRangeCount As UInteger) As Boolean

    '----------------------设备基本信息-------------------------
    '/****************************************************************************
    '//* @brief   Get the physical index value of the system.
    '//* @param    hDevice: handle of the device
    '//*           pPhysIdx:  the physical index value of the system
    '//* @return  If the function succeeds, the return value is TRUE.
    '//*               If the function fails, the return value is FALSE.
    '//* @note    获取设备的物理索引号.
    '//****************************************************************************/
    Public Declare Function USB5632E_DEV_GetPhysIdx Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pPhysIdx As UInteger) As Boolean

    '/****************************************************************************
    '//* @brief   Set the physical index value of the system.
    '//* @param    hDevice: handle of the device
    '//*            nPhysIdx: the physical index value of the system to set
    '//* @return  If the function succeeds, the return value is TRUE.
    '//*            If the function fails, the return value is FALSE.
    '//* @note    设置设备的物理索引号.
    '//****************************************************************************/
    Public Declare Function USB5632E_DEV_SetPhysIdx Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nPhysIdx As UInteger) As Boolean

    '/****************************************************************************
    '//* @brief   Get the version of DLL, driver and firmware.
    '//* @param   hDevice: handle of the device
    '//*          pDllVer: three bytes for main/sub/modify version
    '//*          pDriverVer: three bytes for main/sub/modify version
    '//*          pFirmwareVer: four bytes for main/sub/modify version
    '//* @return  If the function succeeds, the return value is TRUE.
    '//*          If the function fails, the return value is FALSE.
    '//* @note    获取库、驱动以及固件版本.\n
    '//*          8位的版本号, 第七位至第四位为主版本号, 第三位至第二位为子版本号, 第一位为修订版本号.\n
    '//*          主版本号为架构上的重新架设, 主版本号不相同, 互不兼容. \n
    '//*          子版本号表示大的版本改变, 相同主版本号的情况下, 增加新的特性, 可能与次版本号不兼容. \n
    '//*          修订版本号表示一般的修复, 或者小的改进, 相同主版本号或子版本号的情况下， 功能完全兼容.
    '//****************************************************************************/
    Public Declare Function USB5632E_DEV_GetVersion Lib "USB5632E.dll" ( _
        ByVal hDevice As IntPtr, ByRef pDllVer As UInteger, ByRef pDriverVer As UInteger, ByRef pFirmwareVer As UInteger) _
         As Boolean

    '/****************************************************************************
    '//* @brief   Get serial number of the module.
    '//* @param   hDevice: handle of the module
    '//*          pSerialNum: point to the serial number
    '//* @return  If the function succeeds, the return value is TRUE.
    '//*          If the function fails, the return value is FALSE.
    '//* @note    获取序列号.
    '//****************************************************************************/
    Public Declare Function USB5632E_DEV_GetSerialNum Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pSerialNum As UInteger) As Boolean

    '/****************************************************************************
    '//* @brief   Get Flash Drive's GUID of the device.
    '//* @param    hDevice: handle of the device
    '//*            pUserPID:  the flash's GUID of the device
    '//* @return  If the function succeeds, the return value is TRUE.
    '//*                If the function fails, the return value is FALSE.
    '//* @note   获取UDisk的GUID.
    '//****************************************************************************/
    Public Declare Function USB5632E_DEV_GetUserPID Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByRef pUserPID As UInteger) As Boolean

    '/****************************************************************************
    '//* @brief   Set Flash Drive's GUID of the device.
    '//* @param   hDevice: handle of the device
    '//*          nUserPID: the flash's GUID of the device to set
    '//* @return  If the function succeeds, the return value is TRUE.
    '//*          If the function fails, the return value is FALSE.
    '//* @note   修改UDisk的GUID.
    '//****************************************************************************/
    Public Declare Function USB5632E_DEV_SetUserPID Lib "USB5632E.dll" (ByVal hDevice As IntPtr, ByVal nUserPID As UInteger) As Boolean

    '----------------------文件操作-----------------------------
    '/****************************************************************************
    '//* @brief   Create or open file.
    '//* @param   strFileName: file name
    '//*          nOptMode: opertion mode of file
    '//* @return  If the function succeeds, the return value is handle of file.
    '//*          If the function fails, the return value is NULL.
    '//* @note    创建或打开文件
    '//****************************************************************************/
    Public Declare Function USB5632E_FILE_Create Lib "USB5632E.dll" (ByVal strFileName As String, ByVal nOptMode As Integer) As IntPtr

    '/****************************************************************************
    '//* @brief   Read data from the file at the file pointer position.
    '//* @param   hFile: handle of the file object
    '//*          pDataBuffer: address of the buffer of stored data to read
    '//*          nSizeBytes: size of data to read
    '//* @return  Number of bytes successfully read.
    '//* @note    读取文件(文件和设备间).
    '//****************************************************************************/
    Public Declare Function USB5632E_FILE_Read Lib "USB5632E.dll" (ByVal hFile As IntPtr, ByVal pDataBuffer As IntPtr, _
                                           ByVal nSizeBytes As UInteger) As UInteger

    '/****************************************************************************
    '//* @brief   Write data to the file at the file pointer position.
    '//* @param   hFile: handle of the file object
    '//*          pDataBuffer: address of the buffer containing data to write
    '//*          nSizeBytes: size of data to write
    '//* @return  Number of bytes successfully written.
    '//* @note    写文件(文件和设备间).
    '//****************************************************************************/
    Public Declare Function USB5632E_FILE_Write Lib "USB5632E.dll" (ByVal hFile As IntPtr, ByVal pDataBuffer As IntPtr, _
                                            ByVal nSizeBytes As UInteger) As UInteger

    '/****************************************************************************
    '//* @brief   Read the length of file.
    '//* @param   hFile: handle of the file object
    '//* @return  Length of the file.
    '//* @note    获取文件长度.
    '//****************************************************************************/
    Public Declare Function USB5632E_FILE_GetLength Lib "USB5632E.dll" (ByVal hFile As IntPtr) As ULong

    '/****************************************************************************
    '//* @brief   Move the current file pointer.
    '//* @param   hFile: handle of the file object
    '//*          nOffsetBytes: the number of bytes to move the current file point
    '//*          nBaseMode: file point's base-moving mode
    '//* @return  If the function succeeds, the return value is TRUE.
    '//*          If the function fails, the return value is FALSE.
    '//* @note    移动文件指针.
    '//****************************************************************************/
    Public Declare Function USB5632E_FILE_SetOffset Lib "USB5632E.dll" (ByVal hFile As IntPtr, ByVal nOffsetBytes As Long, ByVal nBaseMode As _
        Integer) As Boolean

    '/****************************************************************************
    '//* @brief   Get the size of the free space of disk.
    '//* @param   strDiskName: disk name
    '//* @return  Size of the free space.
    '//* @note    获取磁盘剩余空间.
    '//****************************************************************************/
    Public Declare Function USB5632E_FILE_GetDiskFreeBytes Lib "USB5632E.dll" (ByVal strDiskName As String) As ULong

    '/****************************************************************************
    '//* @brief   Release the specified file object.
    '//* @param   hFile: handle of the file object
    '//* @return  If the function succeeds, the return value is TRUE.
    '//*          If the function fails, the return value is FALSE.
    '//* @note    释放指定文件.
    '//****************************************************************************/
    Public Declare Function USB5632E_FILE_Release Lib "USB5632E.dll" (ByVal hFile As IntPtr) As Boolean

    '----------------------辅助函数-----------------------------
    '/****************************************************************************
    '//*@brief   Check if any key is pressed.
    '//*@param   void
    '//*@return  If the function succeeds, the return value is TRUE.
    '//*          If the function fails, the return value is FALSE.
    '//* @note    是否有按键按下.
    '//****************************************************************************/
    Public Declare Function USB5632E_AUX_kbhit Lib "USB5632E.dll" () As Boolean


    '/****************************************************************************
    '//* @brief   Get pressed key value.
    '//* @param   void
    '//* @return  Value of key pressed.
    '//* @note    获取按键的值.
    '//****************************************************************************/
    Public Declare Function USB5632E_AUX_getch Lib "USB5632E.dll" () As [Byte]

    '/****************************************************************************
    '//* @brief   Delay time.
    '//* @param   nMicrosecond: microsecond to delay
    '//* @return  If the function succeeds, the return value is TRUE.
    '//*          If the function fails, the return value is FALSE.
    '//* @note    延时函数.
    '//****************************************************************************/
    Public Declare Function USB5632E_AUX_DelayTime Lib "USB5632E.dll" (ByVal nMicrosecond As UInteger) As Boolean

    '/****************************************************************************
    '//* @brief   Get Win32 performance count, convert to time(unit: microseconds).
    '//* @param   nUnitType: convert to time unit
    '//*          pRetUnitType: result time unit
    '//*          strUnitType: result time unit string
    '//* @return  Time of result.
    '//* @note    获取时间.
    '//****************************************************************************/
    Public Declare Function USB5632E_AUX_GetCPUTime Lib "USB5632E.dll" (ByVal nUnitType As Integer, ByRef pRetUnitType As Integer, _
                                                ByRef strUnitType As [Byte]) As Double

#End Region

End Module
