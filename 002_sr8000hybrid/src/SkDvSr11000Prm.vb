' Defines constants and sequential-layout structures shaped for marshaling to native code, so
' their field order, field types and fixed array lengths form a binary layout that must not be
' reordered or resized. Small structures such as LayoutIci, LayoutIciDiger and the min/max pairs
' are embedded by value inside larger ones, for example SK_WINDOW_PRM inside SK_LAYOUT_MANAGE_CONF
' and SK_WINDOW_AREA_CONF. No member here runs code.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

Module SkDvSr11000Prm

    Public Const SKDV_CONT_FEED_REQ_NORMAL As Integer = &H0&
    ''' <summary>
    ''' These feed request values are bit masks, and 6000 hex contains the 2000 hex bit of BELOW, so
    ''' (x And SKDV_CONT_FEED_REQ_SHEET_12INCHES_BELOW) &lt;&gt; 0 is also true for OVER; test (x
    ''' And &amp;H6000&amp;) = &amp;H6000&amp; to tell them apart. NORMAL is zero and can only be
    ''' checked by equality.
    ''' </summary>
    Public Const SKDV_CONT_FEED_REQ_SHEET_12INCHES_OVER As Integer = &H6000&
    Public Const SKDV_CONT_FEED_REQ_SHEET_12INCHES_BELOW As Integer = &H2000&
    ''' <summary>
    ''' 800, 400, 200 and 100 hex are single distinct bits that do not overlap the sheet bits, so
    ''' they can be combined with Or.
    ''' </summary>
    Public Const SKDV_CONT_FEED_REQ_PE_CMD As Integer = &H800&
    Public Const SKDV_CONT_FEED_REQ_LATE_STOP As Integer = &H400&
    Public Const SKDV_CONT_FEED_REQ_LATE_PRINT As Integer = &H200&
    Public Const SKDV_CONT_FEED_REQ_LATE_REJECT As Integer = &H100&
    Public Const SKDV_RESULT_STK_NONE As Integer = 0
    Public Const SKDV_RESULT_STK_MAIN As Integer = 1
    Public Const SKDV_RESULT_STK_SELECTION As Integer = 2
    ''' <summary>
    ''' The stacker values run 0 to 2, and the count 3 equals the fixed length of iEject in
    ''' SK_CONT_FEED_COUNT.
    ''' </summary>
    Public Const SKDV_RESULT_STK_CNT As Integer = 3
    ''' <summary>
    ''' These run 0 to 3 and 3 = 1 Or 2, so they are plain codes to compare with = rather than flags
    ''' to test with And.
    ''' </summary>
    Public Const SKDV_CFR_NORMAL As Integer = 0
    Public Const SKDV_CFR_ERROR As Integer = 1
    Public Const SKDV_CFR_WINDOW_NG As Integer = 2
    Public Const SKDV_CFR_CANCEL As Integer = 3

#Region "struct"
    <StructLayout(LayoutKind.Sequential)> Public Structure LayoutIci
        Public iStart As Integer
        Public iNumber As Integer
        Public iStep As Integer
    End Structure
    <StructLayout(LayoutKind.Sequential)> Public Structure LayoutIciDiger
        Public iSensitivity As Integer
        Public iDifference As Integer
    End Structure
    ''' <summary>
    ''' Same min/max shape as LayoutIciBirDiger but with 16-bit Short fields instead of Doubles. The
    ''' two option structures below differ only in which pair Num uses.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> Public Structure LayoutIciBirDigeriki
        Public dwMin As Short
        Public dwMax As Short
    End Structure
    <StructLayout(LayoutKind.Sequential)> Public Structure LayoutIciBirDiger
        Public dwMin As Double
        Public dwMax As Double
    End Structure
    <StructLayout(LayoutKind.Sequential)> Public Structure SK_LAYOUT_OPTION
        Public iType As Integer
        Public ucData() As Byte
        Public Num As LayoutIciBirDiger
    End Structure
    <StructLayout(LayoutKind.Sequential)> Public Structure SK_LAYOUT_OPTION2
        Public iType As Integer
        Public ucData() As Byte
        Public Num As LayoutIciBirDigeriki
    End Structure
    <StructLayout(LayoutKind.Sequential)> Public Structure SK_WINDOW_PRM
        Public iFace As Integer
        Public Col As LayoutIci
        Public Row As LayoutIci
        Public iDirection As Integer
        Public iPartition As Integer
        Public Level As LayoutIciDiger
    End Structure
    <StructLayout(LayoutKind.Sequential)> Public Structure SK_WINDOW_CHECK
        Public iOption As Integer
        Public MarkCount As LayoutIciBirDiger
    End Structure
    <StructLayout(LayoutKind.Sequential)> Public Structure SK_LAYOUT_MANAGE_CONF
        Public blEnableId As Integer
        Public IdWindowPrm As SK_WINDOW_PRM
        Public dwNgAction As Integer
        Public LayoutOpt As SK_LAYOUT_OPTION
    End Structure
    <StructLayout(LayoutKind.Sequential)> Public Structure SK_LAYOUT_ID_PRM
        Public ucIdData() As Byte
        Public iTmCount() As Short
        Public iBarcodeCount As Integer
    End Structure
    <StructLayout(LayoutKind.Sequential)> Public Structure SK_WINDOW_AREA_CONF
        Public WindowPrm As SK_WINDOW_PRM
        Public WindowCheck As SK_WINDOW_CHECK
        Public dwNgAction As Double
        Public LayoutOpt As SK_LAYOUT_OPTION
    End Structure
    <StructLayout(LayoutKind.Sequential)> Public Structure SK_LAYOUT_ID_CONF
        Public LauoutIdPrm As SK_LAYOUT_ID_PRM
        Public iReject As Integer
        Public LayoutOpt As SK_LAYOUT_OPTION2
    End Structure
    <StructLayout(LayoutKind.Sequential)> Public Structure SK_CONT_FEED_COUNT
        Public iFeed As Integer
        Public iNormal As Integer
        Public iPrint As Integer
        ''' <summary>
        ''' ByValArray embeds exactly 3 Integers inline, so allocate iEject with ReDim iEject(2)
        ''' before marshaling, because a length other than SizeConst makes marshaling fail.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=3)> Public iEject() As Integer
        Public iUntreated As Integer
    End Structure
    <StructLayout(LayoutKind.Sequential)> Public Structure SK_SHEET_RESULT
        Public DvStatus As Integer
        Public iSheetCount As Integer
        ''' <summary>
        ''' Embedded as 2 Integers, so allocate it with ReDim iTmCount(1) for the same reason.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=2)> Public iTmCount() As Integer
        Public iBarcodeCount As Integer
        Public iId As Integer
        Public iPrinted As Integer
        Public iStackedId As Integer
        Public dwResult As Integer
        Public iFinish As Integer
        Public iIdResult As Integer
        ''' <summary>
        ''' Nested structures are copied inline, so NgWindow's four Integers directly follow
        ''' iIdResult in memory.
        ''' </summary>
        Public NgWindow As SK_CONT_FEED_NGWINDOW
    End Structure
    <StructLayout(LayoutKind.Sequential)> Public Structure SK_CONT_FEED_RESULT
        Public DvStatus As Integer
        Public iResult As Integer
        Public Remain As SK_CONT_FEED_RESULT_REMAIN
    End Structure
    <StructLayout(LayoutKind.Sequential)> Public Structure SK_CONT_FEED_NGWINDOW
        Public iCount As Integer
        Public iIndex As Integer
        Public iPartIndex As Integer
        Public iReason As Integer
    End Structure
    <StructLayout(LayoutKind.Sequential)> Public Structure SK_CONT_FEED_PRN_OPT
        Public iDigits As Integer
        Public iStartNumber As Integer
    End Structure
    <StructLayout(LayoutKind.Sequential)> Public Structure SK_DV_REQ_PRINT_EJECT
        Public iStop As Integer
        Public iPrint As Integer
        Public iReject As Integer
        ''' <summary>
        ''' Under the structure's default ANSI character set each Char marshals as one byte, giving
        ''' a fixed 42-byte buffer, and the array must hold exactly 42 Chars.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=42)> Public szString() As Char
    End Structure
    <StructLayout(LayoutKind.Sequential)> Public Structure SK_CONT_FEED_RESULT_REMAIN
        Public iRead As Integer
        Public iPrint As Integer
        Public iEject As Integer
    End Structure
    <StructLayout(LayoutKind.Sequential)> Public Structure SK_DV_BARCODE_RESULT
        Public iResult As Integer
        Public iCount As Integer
    End Structure
#End Region 'struct

End Module
