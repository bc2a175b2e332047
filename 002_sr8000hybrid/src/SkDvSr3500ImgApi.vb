' Binds image-related entry points of SkDvSrSeries.dll so Visual Basic code can call them with a
' device handle, passed as a 32-bit Integer, as the first argument. The Get and Set functions
' exchange image configuration structures by reference, while the Req functions take only the
' handle. The SaveImageData pair takes image data and file configuration structures plus a file
' name. The threaded variant also takes a callback address and a parameter, and the
' FN_SK_DV_SAVEIMAGE_CALLBACK delegate at the end describes that callback's managed shape.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

Module SkDvSr3500ImgApi

    ''' <summary>
    ''' ByRef hands the DLL the structure's address so it can fill pDvImageConf in place, and
    ''' SetLastError lets the caller read Marshal.GetLastWin32Error right after the call. The Ex
    ''' functions use the separate SK_DV_IMAGE_CONF_EX layout.
    ''' </summary>
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_GetImageConf", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_GetImageConf(ByVal hSkDevice As Integer, ByRef pDvImageConf As SkDvSrSeriesPrm.SK_DV_SR3500IMG_CONF) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_GetImageConfEx", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_GetImageConfEx(ByVal hSkDevice As Integer, ByRef pDvImageConfEx As SkDvSrSeriesPrm.SK_DV_IMAGE_CONF_EX) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_SetImageConf", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_SetImageConf(ByVal hSkDevice As Integer, ByRef pDvImageConf As SkDvSrSeriesPrm.SK_DV_SR3500IMG_CONF) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_SetImageConfEx", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_SetImageConfEx(ByVal hSkDevice As Integer, ByRef pDvImageConfEx As SkDvSrSeriesPrm.SK_DV_IMAGE_CONF_EX) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqScanForm", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqScanForm(ByVal hSkDevice As Integer) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_GetFormSize", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_GetFormSize(ByVal hSkDevice As Integer, ByRef pSizeForm As SkDvSrSeriesPrm.SIZE) As Integer
    End Function
    ''' <summary>
    ''' VBByRefStr with CharSet.Ansi sends strFilename as an ANSI string that native code may
    ''' modify, and any change is copied back into the caller's String variable.
    ''' </summary>
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_SaveImageData", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_SaveImageData(ByVal hSkDevice As Integer, ByRef pImageDataConf As SkDvSrSeriesPrm.SK_DV_IMAGE_DATA_CONF, ByRef pImageFileConf As SkDvSrSeriesPrm.SK_DV_IMAGE_FILE_CONF, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef strFilename As String) As Integer
    End Function
    ''' <summary>
    ''' fnSaveImageCallback is a plain Integer, so a delegate instance has to be turned into a
    ''' function pointer first, for example with Marshal.GetFunctionPointerForDelegate. That
    ''' delegate must stay referenced for as long as native code may call it, or the garbage
    ''' collector can reclaim it.
    ''' </summary>
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_SaveImageDataThread", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_SaveImageDataThread(ByVal hSkDevice As Integer, ByRef pImageDataConf As SkDvSrSeriesPrm.SK_DV_IMAGE_DATA_CONF, ByRef pImageFileConf As SkDvSrSeriesPrm.SK_DV_IMAGE_FILE_CONF,
<MarshalAs(UnmanagedType.VBByRefStr)> ByRef strFilename As String, ByVal fnSaveImageCallback As Integer, ByVal lpParameter As Integer) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_IsThreadRunning", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_IsThreadRunning(ByVal hSkDevice As Integer) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqGetImageConf", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqGetImageConf(ByVal hSkDevice As Integer) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqSetImageConf", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqSetImageConf(ByVal hSkDevice As Integer) As Integer
    End Function

    ''' <summary>
    ''' The length is written into the caller's Integer through ByRef, separate from the Integer
    ''' return value, while the Set counterpart takes it ByVal.
    ''' </summary>
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqGetImgReadSheetLength", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqGetImgReadSheetLength(ByVal hSkDevice As Integer, ByRef pImgReadSheetLen As Integer) As Integer
    End Function
    <DllImport("SkDvSrSeries.dll", EntryPoint:="SkDv_ReqSetImgReadSheetLength", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SkDv_ReqSetImgReadSheetLength(ByVal hSkDevice As Integer, ByVal ImgReadSheetLen As Integer) As Integer
    End Function

    ''' <summary>
    ''' The parameter order matches the structures, file name and lpParameter passed to
    ''' SkDv_SaveImageDataThread. strFilename arrives ByVal here, so reassigning it inside the
    ''' handler has no effect on native code.
    ''' </summary>
    Public Delegate Function FN_SK_DV_SAVEIMAGE_CALLBACK(ByRef pImageDataConf As SkDvSrSeriesPrm.SK_DV_IMAGE_DATA_CONF, ByRef pImageFileConf As SkDvSrSeriesPrm.SK_DV_IMAGE_FILE_CONF, ByVal strFilename As String, ByVal lpParameter As Integer) As Integer

End Module
