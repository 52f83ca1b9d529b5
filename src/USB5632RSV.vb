''' <summary>
''' Declares the native USB5632.dll for Visual Basic callers. It defines integer constants for file
''' open modes, seek bases and time units, and Declare prototypes for calibration, device
''' information, file and auxiliary calls. Device functions take an IntPtr device handle first. The
''' file functions pass along the IntPtr handle returned by USB5632_FILE_Create. Most calls return
''' Boolean, which Declare marshals as a 4-byte Win32 BOOL.
''' </summary>
Module USB5632RSV

    ''' <summary>
    ''' These values are passed as the nOptMode argument of USB5632_FILE_Create.
    ''' </summary>
    Public Const USB5632_FILE_OPTMODE_CREATE_NEW As Integer = 1
    Public Const USB5632_FILE_OPTMODE_CREATE_ALWAYS As Integer = 2
    Public Const USB5632_FILE_OPTMODE_OPEN_EXISTING As Integer = 3
    Public Const USB5632_FILE_OPTMODE_OPEN_ALWAYS As Integer = 4

    ''' <summary>
    ''' These values are passed as nBaseMode to USB5632_FILE_SetOffset.
    ''' </summary>
    Public Const USB5632_FILE_BASEMODE_BEGIN As Integer = 0
    Public Const USB5632_FILE_BASEMODE_CURRENT As Integer = 1
    Public Const USB5632_FILE_BASEMODE_END As Integer = 2

    ''' <summary>
    ''' These values are passed as nUnitType to USB5632_AUX_GetCPUTime, which reports a unit code
    ''' back through pRetUnitType.
    ''' </summary>
    Public Const USB5632_UNIT_TYPE_NS As Integer = 0
    Public Const USB5632_UNIT_TYPE_US As Integer = 1
    Public Const USB5632_UNIT_TYPE_MS As Integer = 2
    Public Const USB5632_UNIT_TYPE_S As Integer = 3
    Public Const USB5632_UNIT_TYPE_M As Integer = 4
    Public Const USB5632_UNIT_TYPE_H As Integer = 5
    Public Const USB5632_UNIT_TYPE_D As Integer = 6
    Public Const USB5632_UNIT_TYPE_AUTO As Integer = 7


    Declare Function USB5632_AI_SelfCal Lib "USB5632.dll" (ByVal hDevice As IntPtr) As Boolean
    Declare Function USB5632_AO_SelfCal Lib "USB5632.dll" (ByVal hDevice As IntPtr) As Boolean
    Declare Function USB5632_AO_EnableCal Lib "USB5632.dll" (ByVal hDevice As IntPtr, ByVal bEnable As Boolean) As Boolean
    Declare Function USB5632_AO_SetCalOffset Lib "USB5632.dll" (ByVal hDevice As IntPtr, ByVal nChannel As UInt32, ByVal nOffset As UInt32) As Boolean
    Declare Function USB5632_AO_SetCalGain Lib "USB5632.dll" (ByVal hDevice As IntPtr, ByVal nChannel As UInt32, ByVal nGain As UInt32) As Boolean
    ''' <summary>
    ''' The nOffset and nGain byte arrays go to native code as pointers to their first element, and
    ''' nSampRangeCount is passed with them as a separate count.
    ''' </summary>
    Declare Function USB5632_AO_ReadCalData Lib "USB5632.dll" (ByVal hDevice As IntPtr, ByVal nChannel As UInt32, ByVal nOffset() As Byte, ByVal nGain() As Byte, ByVal nSampRangeCount As UInt32) As Boolean
    Declare Function USB5632_AO_WriteCalData Lib "USB5632.dll" (ByVal hDevice As IntPtr, ByVal nChannel As UInt32, ByVal nOffset() As Byte, ByVal nGain() As Byte, ByVal nSampRangeCount As UInt32) As Boolean

    ''' <summary>
    ''' Each ByRef UInt32 parameter in this group passes the address of a caller variable, so
    ''' results come back through arguments rather than the Boolean return.
    ''' </summary>
    Declare Function USB5632_DEV_GetPhysIdx Lib "USB5632.dll" (ByVal hDevice As IntPtr, ByRef pPhysIdx As UInt32) As Boolean
    Declare Function USB5632_DEV_SetPhysIdx Lib "USB5632.dll" (ByVal hDevice As IntPtr, ByVal nPhysIdx As UInt32) As Boolean
    Declare Function USB5632_DEV_GetVersion Lib "USB5632.dll" (ByVal hDevice As IntPtr, ByRef pDllVer As UInt32, ByRef pDriverVer As UInt32, ByRef pFirmwareVer As UInt32) As Boolean
    Declare Function USB5632_DEV_GetSerialNum Lib "USB5632.dll" (ByVal hDevice As IntPtr, ByRef pSerialNum As UInt32) As Boolean
    Declare Function USB5632_DEV_GetUserPID Lib "USB5632.dll" (ByVal hDevice As IntPtr, ByRef pUserPID As UInt32) As Boolean
    Declare Function USB5632_DEV_SetUserPID Lib "USB5632.dll" (ByVal hDevice As IntPtr, ByVal nUserPID As UInt32) As Boolean

    ''' <summary>
    ''' A Declare with no Ansi, Unicode or Auto modifier marshals strFileName as an ANSI string. The
    ''' returned IntPtr is the hFile argument for Read, Write, GetLength, SetOffset and Release.
    ''' </summary>
    Declare Function USB5632_FILE_Create Lib "USB5632.dll" (ByVal strFileName As String, ByVal nOptMode As Integer) As IntPtr
    ''' <summary>
    ''' pDataBuffer is a raw IntPtr, so the caller must supply unmanaged or pinned memory at least
    ''' nSizeBytes long, for example from Marshal.AllocHGlobal.
    ''' </summary>
    Declare Function USB5632_FILE_Read Lib "USB5632.dll" (ByVal hFile As IntPtr, ByVal pDataBuffer As IntPtr, ByVal nSizeBytes As UInt32) As UInt32
    Declare Function USB5632_FILE_Write Lib "USB5632.dll" (ByVal hFile As IntPtr, ByVal pDataBuffer As IntPtr, ByVal nSizeBytes As UInt32) As UInt32
    Declare Function USB5632_FILE_GetLength Lib "USB5632.dll" (ByVal hFile As IntPtr) As UInt64
    ''' <summary>
    ''' nOffsetBytes is a signed Int64, so negative offsets can be passed relative to the chosen
    ''' base mode.
    ''' </summary>
    Declare Function USB5632_FILE_SetOffset Lib "USB5632.dll" (ByVal hFile As IntPtr, ByVal nOffsetBytes As Int64, ByVal nBaseMode As Integer) As Boolean
    ''' <summary>
    ''' strDiskName is also marshaled as an ANSI string.
    ''' </summary>
    Declare Function USB5632_FILE_GetDiskFreeBytes Lib "USB5632.dll" (ByVal strDiskName As String) As UInt64
    Declare Function USB5632_FILE_Release Lib "USB5632.dll" (ByVal hFile As IntPtr) As Boolean

    Declare Function USB5632_AUX_kbhit Lib "USB5632.dll" () As Boolean
    Declare Function USB5632_AUX_getch Lib "USB5632.dll" () As Byte
    Declare Function USB5632_AUX_DelayTime Lib "USB5632.dll" (ByVal nMicrosecond As UInt32) As Boolean
    ''' <summary>
    ''' ByRef Byte passes the address of a single byte for strUnitType, not a string buffer.
    ''' </summary>
    Declare Function USB5632_AUX_GetCPUTime Lib "USB5632.dll" (ByVal nUnitType As Integer, ByRef pRetUnitType As Integer, ByRef strUnitType As Byte) As Double

End Module
