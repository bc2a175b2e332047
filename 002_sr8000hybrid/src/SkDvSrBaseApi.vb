' Binds the core entry points of SkDvSrSeries.dll: opening and closing a device, initialisation,
' information, mode and mark configuration, status and sensor queries, and sheet handling such as
' feeding, hopper movement and ejecting. SkDv_OpenSingle and SkDv_OpenWithOmrapi are the only
' imports here that take a device Integer ByRef, so a handle value comes out of one of them. Every
' other device call in these modules takes that value ByVal as hSkDevice, including SkDv_Close.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

Module SkDvSrBaseApi

    ''' <summary>
    ''' Takes neither a device handle nor a handle to fill in, only a structure written through its
    ''' address.
    ''' </summary>
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_GetModuleInfo", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_GetModuleInfo(ByRef pModuleInfo As SkDvSrSeriesPrm.SK_DV_MODULE_INFO) As Integer
    End Function
    ''' <summary>
    ''' phSkDevice is ByRef, so the DLL writes into the caller's Integer. That Integer is the value
    ''' later calls take as hSkDevice.
    ''' </summary>
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_OpenSingle", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_OpenSingle(ByRef phSkDevice As Integer) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_OpenWithOmrapi", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_OpenWithOmrapi(ByRef phSkDevice As Integer) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_Close", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_Close(ByVal hSkDevice As Integer) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqInit", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqInit(ByVal hSkDevice As Integer) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_GetInfo", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_GetInfo(ByVal hSkDevice As Integer, ByRef pDvInfo As SkDvSrSeriesPrm.SK_DV_DEVICE_INFO) As Integer
    End Function
    ''' <summary>
    ''' Both Get and Set pass SK_DV_SR3500_MODE ByRef, so even on SkDv_SetMode the DLL receives the
    ''' caller's structure by address rather than a copy.
    ''' </summary>
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_GetMode", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_GetMode(ByVal hSkDevice As Integer, ByRef pDvMode As SkDvSrSeriesPrm.SK_DV_SR3500_MODE) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_SetMode", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_SetMode(ByVal hSkDevice As Integer, ByRef pDvMode As SkDvSrSeriesPrm.SK_DV_SR3500_MODE) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_GetMarkConf", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_GetMarkConf(ByVal hSkDevice As Integer, ByRef pDvMarkConf As SkDvSrSeriesPrm.SK_DV_MARK_CONF) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_SetMarkConf", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_SetMarkConf(ByVal hSkDevice As Integer, ByRef pDvMarkConf As SkDvSrSeriesPrm.SK_DV_MARK_CONF) As Integer
    End Function

    ''' <summary>
    ''' The status structure is filled in place through its address, and the Integer return value is
    ''' a separate result.
    ''' </summary>
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqGetStatus", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqGetStatus(ByVal hSkDevice As Integer, ByRef pStatusChar As SkDvSrSeriesPrm.SK_DV_DEVICE_STATUS_CHAR) As Integer
    End Function

    ''' <summary>
    ''' iSensor is ByRef, so the sensor value lands in the caller's Integer rather than in the
    ''' return value.
    ''' </summary>
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqGetSensor", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqGetSensor(ByVal hSkDevice As Integer, ByRef iSensor As Integer) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqBuzzer", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqBuzzer(ByVal hSkDevice As Integer) As Integer
    End Function

    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqFeedMarkSheet", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqFeedMarkSheet(ByVal hSkDevice As Integer) As Integer
    End Function
    ''' <summary>
    ''' iUpDown and, below, iDirection are ByVal Integers, copied in with nothing written back.
    ''' </summary>
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqMoveHopper", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqMoveHopper(ByVal hSkDevice As Integer, ByVal iUpDown As Integer) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqEjectForm", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqEjectForm(ByVal hSkDevice As Integer, ByVal iDirection As Integer) As Integer
    End Function

    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqClearError", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqClearError(ByVal hSkDevice As Integer) As Integer
    End Function
    ''' <summary>
    ''' pMarks is a single ByRef Byte, so pass the first element of a Byte array, such as buf(0)
    ''' after ReDim buf(1023), and native code writes the marks into buf. piBufSize is ByRef and may
    ''' be changed by the call, so re-read it afterwards instead of trusting the value passed in.
    ''' </summary>
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqGetMarks", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqGetMarks(ByVal hSkDevice As Integer, ByVal iFace As Integer, ByRef pMarkInfo As SkDvSrSeriesPrm.SK_DV_MARK_INFO, ByRef pMarks As Byte, ByRef piBufSize As Integer) As Integer
    End Function

    ''' <summary>
    ''' These Req variants take only the handle and, unlike the Get and Set functions above, pass no
    ''' structure, so no configuration data moves through their arguments.
    ''' </summary>
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqGetInfo", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqGetInfo(ByVal hSkDevice As Integer) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqGetMode", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqGetMode(ByVal hSkDevice As Integer) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqSetMode", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqSetMode(ByVal hSkDevice As Integer) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqGetMarkConf", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqGetMarkConf(ByVal hSkDevice As Integer) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqSetMarkConf", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqSetMarkConf(ByVal hSkDevice As Integer) As Integer
    End Function

End Module
