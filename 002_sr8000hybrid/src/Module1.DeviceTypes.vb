' Declares the value types exchanged with a device library: a barcode check-digit setting, size,
' point and result records, and composites that nest SkDvSrSeriesPrm.SK_DEVICE_INFO. None of the
' structures has a StructLayout attribute, so each uses the default sequential layout. Their field
' order therefore fixes the memory layout, and reordering or inserting fields changes what the
' other side reads.
Imports System.Runtime.InteropServices

Partial Module Module1
    Public Enum SR_BARCODE_CD
        ''' <summary>
        ''' The hex literal sets only the top bit, so in VB it is the Integer value -2147483648,
        ''' which no other member uses.
        ''' </summary>
        SR_BARCODE_CD_INITIAL = &H80000000
        SR_BARCODE_CD_DISABLE = 0
        SR_BARCODE_CD_ENABLE = 1
        ''' <summary>
        ''' This has the same value, 1, as SR_BARCODE_CD_ENABLE, so a stored 1 cannot tell the two
        ''' apart and ToString may return either name.
        ''' </summary>
        SR_BARCODE_CD_MODULO16 = 1
        SR_BARCODE_CD_MODULO11 = 2
        SR_BARCODE_CD_MODULO10WAIT2 = 3
        SR_BARCODE_CD_MODULO10WAIT3 = 4
        SR_BARCODE_CD_7DR = 5
        SR_BARCODE_CD_MODULO11W = 6
        SR_BARCODE_CD_RUNES = 7
    End Enum

    Public Structure SK_SIZE
        Dim iWidth As Integer
        Dim iHeight As Integer
    End Structure

    Public Structure SK_POINT
        Dim iX As Integer
        Dim iY As Integer
    End Structure

    Public Structure SK_MARK_RESULT
        Dim iCols As Integer
        Dim iRows As Integer
    End Structure

    Public Structure OMR_BARCODE_AREA
        Dim unread As Integer  ' non use
        Dim read As Integer
    End Structure

    Public Structure OMR_MARK
        Dim type As UInteger
        Dim rows As UInteger
        Dim columns As UInteger
    End Structure

    Public Structure OMR_MARK_INFO
        Dim Density As Byte  ' non use
        Dim Items As Byte
        Dim Columns As Byte
    End Structure

    Public Structure SK_DV_SR3500MARK_CONF
        Dim iBackSideReading As Integer
        Dim iColumns As Integer
        Dim iReadingMethod As Integer          ' for SR35xx non use
        Dim iCtrlMultiple As Integer           ' for SR35xx non use
        Dim iThicknessType As Integer
    End Structure


    Public Structure SK_DV_IMAGE_CONF
        Dim Size As SK_SIZE
        Dim OrijinPoint As SK_POINT
    End Structure


    Public Structure SK_DV_SR3500_INFO
        <MarshalAs(UnmanagedType.Struct)> Dim Main As SkDvSrSeriesPrm.SK_DEVICE_INFO
        ''' <summary>
        ''' This field marshals as exactly two inline entries, so it must hold a two-element array
        ''' before the structure is passed to native code.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=2)> Dim Reader() As SkDvSrSeriesPrm.SK_DEVICE_INFO
        <MarshalAs(UnmanagedType.Struct)> Dim Bcr As SkDvSrSeriesPrm.SK_DEVICE_INFO
        <MarshalAs(UnmanagedType.Struct)> Dim Printer As SkDvSrSeriesPrm.SK_DEVICE_INFO
        <MarshalAs(UnmanagedType.Struct)> Dim Stacker As SkDvSrSeriesPrm.SK_DEVICE_INFO
        <MarshalAs(UnmanagedType.Struct)> Dim Image1 As SkDvSrSeriesPrm.SK_DEVICE_INFO
        <MarshalAs(UnmanagedType.Struct)> Dim Image2 As SkDvSrSeriesPrm.SK_DEVICE_INFO
    End Structure

    ''' <summary>
    ''' The nested SK_SIZE and SK_POINT fields are laid out inline, in declaration order, after
    ''' cbSize.
    ''' </summary>
    Public Structure SK_FORM_RESULT
        Dim cbSize As Integer
        Dim Size As SK_SIZE
        Dim fSkew As Single
        Dim TopLeft As SK_POINT
        Dim TopRight As SK_POINT
        Dim BottomLeft As SK_POINT
        Dim BottomRight As SK_POINT
    End Structure

    Public Structure Sonucu
        Public zBuff As String
    End Structure

End Module
