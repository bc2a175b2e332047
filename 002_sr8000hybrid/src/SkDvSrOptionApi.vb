' Binds the barcode-reader and printer option entry points of SkDvSrSeries.dll. Configuration
' travels through Get and Set functions that take SK_DV_OPT_BCR_CONF, its Ex form or
' SK_DV_OPT_PRN_CONF ByRef, while most Req functions take only the device handle. Barcode results
' come from a count call and an indexed data call that writes into caller-supplied Byte buffers.
' Printer text goes through SkDv_ReqPrintString as an ANSI string.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

Module SkDvSrOptionApi

    ''' <summary>
    ''' ByRef lets the DLL fill pBcrConf in place, and the Ex pair uses the separate
    ''' SK_DV_OPT_BCR_CONF_EX layout.
    ''' </summary>
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_GetBcrConf", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_GetBcrConf(ByVal hSkDevice As Integer, ByRef pBcrConf As SkDvSrSeriesPrm.SK_DV_OPT_BCR_CONF) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_GetBcrConfEx", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_GetBcrConfEx(ByVal hSkDevice As Integer, ByRef pBcrConfEx As SkDvSrSeriesPrm.SK_DV_OPT_BCR_CONF_EX) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_SetBcrConf", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_SetBcrConf(ByVal hSkDevice As Integer, ByRef pBcrConf As SkDvSrSeriesPrm.SK_DV_OPT_BCR_CONF) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_SetBcrConfEx", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_SetBcrConfEx(ByVal hSkDevice As Integer, ByRef pBcrConfEx As SkDvSrSeriesPrm.SK_DV_OPT_BCR_CONF_EX) As Integer
    End Function
    ''' <summary>
    ''' These take only the handle and carry no configuration structure, unlike the Get and Set pair
    ''' above.
    ''' </summary>
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqGetBcrConf", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqGetBcrConf(ByVal hSkDevice As Integer) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqSetBcrConf", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqSetBcrConf(ByVal hSkDevice As Integer) As Integer
    End Function
    ''' <summary>
    ''' piReadCount is ByRef, so the count is written to the caller's Integer and the return value
    ''' stays a separate result. The data call below takes its iIndex ByVal.
    ''' </summary>
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqGetBcrDataCount", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqGetBcrDataCount(ByVal hSkDevice As Integer, ByRef piReadCount As Integer) As Integer
    End Function
    ''' <summary>
    ''' pcBcType and pszBarcode are single ByRef Bytes. Pass the first element of Byte arrays so
    ''' native code writes into those arrays, and size them for the data returned. piDataLen is
    ''' ByRef and can be changed by the call.
    ''' </summary>
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqGetBcrData", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqGetBcrData(ByVal hSkDevice As Integer, ByVal iIndex As Integer, ByRef pcBcType As Byte, ByRef pszBarcode As Byte, ByRef piDataLen As Integer) As Integer
    End Function

    ''' <summary>
    ''' The printer configuration is exchanged through the structure's address in both directions of
    ''' the pair.
    ''' </summary>
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_GetPrinterConf", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_GetPrinterConf(ByVal hSkDevice As Integer, ByRef pPrnConf As SkDvSrSeriesPrm.SK_DV_OPT_PRN_CONF) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_SetPrinterConf", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_SetPrinterConf(ByVal hSkDevice As Integer, ByRef pPrnConf As SkDvSrSeriesPrm.SK_DV_OPT_PRN_CONF) As Integer
    End Function
    ''' <summary>
    ''' VBByRefStr with CharSet.Ansi sends pString as ANSI and copies any native change back, so
    ''' pass a String variable, which may hold altered text after the call.
    ''' </summary>
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqPrintString", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqPrintString(ByVal hSkDevice As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef pString As String) As Integer
    End Function
    ''' <summary>
    ''' Like the barcode Req pair, these carry only the handle.
    ''' </summary>
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqGetPrinterConf", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqGetPrinterConf(ByVal hSkDevice As Integer) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqSetPrinterConf", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqSetPrinterConf(ByVal hSkDevice As Integer) As Integer
    End Function

End Module
