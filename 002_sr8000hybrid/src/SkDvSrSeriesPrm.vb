' Declares the shared constants and interop structures for the scanner device layer: flag masks,
' value ranges, model strings and fixed-layout structures that are filled or read across native
' calls. Constants come in groups of the form DISABLE/MIN/MAX/CNT, which give valid ranges, and
' groups of single-bit flags, which are combined with Or and tested with And. The structures use
' the default sequential layout of VB Structures, so field order, field types and SizeConst values
' together make up the native memory layout. Option Strict Off lets the UInteger flags be assigned
' to Integer fields without a cast.
Option Strict Off
Option Explicit On

Module SkDvSrSeriesPrm

    ''' <summary>
    ''' The S suffix makes these Short literals, which are widened to Integer, so every such
    ''' constant in the module is an ordinary Integer value.
    ''' </summary>
    Public Const SKDV_TRUE As Integer = &H1S
    Public Const SKDV_FALSE As Integer = &H0S

    ''' <summary>
    ''' Each value is the resolution converted from dots per inch to dots per metre and rounded: 600
    ''' × 10000 / 254 = 23622 (&amp;H5C46), and 150 gives 5905.5, which rounds to 5906 (&amp;H1712).
    ''' </summary>
    Public Const DPI600_PPM As Integer = &H5C46I
    Public Const DPI300_PPM As Integer = &H2E23I
    Public Const DPI200_PPM As Integer = &H1EC2I
    Public Const DPI150_PPM As Integer = &H1712I
    Public Const DPI100_PPM As Integer = &HF61I

    Public Const SKDV_DISABLE As Integer = &H0S
    Public Const SKDV_ENABLE As Integer = &H1S

    ''' <summary>
    ''' SKDV_FRONT and SKDV_BACK are the 0 and 1 indexes into every array sized SKDV_FACE_NUM, such
    ''' as Reader, iLightColor and Face.
    ''' </summary>
    Public Const SKDV_FRONT As Integer = &H0S
    Public Const SKDV_BACK As Integer = &H1S
    Public Const SKDV_FACE_NUM As Integer = &H2S

    ''' <summary>
    ''' Buffers sized with these two lengths (SK_DV_MODULE_INFO) get no extra byte, unlike the
    ''' SK_DEVICE_INFO lengths below.
    ''' </summary>
    Public Const SKDV_INFO_MODEL_LEN As Integer = &H10S
    Public Const SKDV_INFO_VER_LEN As Integer = &H10S
    ''' <summary>
    ''' These are character counts; the SK_DEVICE_INFO byte arrays add 1 to each for a terminating
    ''' zero, so the GUID field is 37 bytes and the serial field is 10.
    ''' </summary>
    Public Const SKDV_GUID_LEN As Integer = 36
    Public Const SKDV_PRODUCT_STR_MAX As Integer = 15
    Public Const SKDV_SERIAL_LEN As Integer = 9
    Public Const SKDV_FIRM_VER_STR_MAX As Integer = 4
    Public Const SKDV_FIRM_SUM_STR_MAX As Integer = 4
    Public Const SKDV_HARD_VER_STR_MAX As Integer = 3
    ''' <summary>
    ''' Model names that can be compared against the decoded szProduct bytes; the longest, "SR-14000
    ''' HYBRID"-sized names such as "SR-8000 HYBRID", are 14 characters and fit within
    ''' SKDV_PRODUCT_STR_MAX (15).
    ''' </summary>
    Public Const SKDV_PRODUCT_SR2300 As String = "SR-2300"
    Public Const SKDV_PRODUCT_SR5500 As String = "SR-5500"
    Public Const SKDV_PRODUCT_SR3500 As String = "SR-3500"
    Public Const SKDV_PRODUCT_SR6000 As String = "SR-6000"
    Public Const SKDV_PRODUCT_SR6500 As String = "SR-6500"
    Public Const SKDV_PRODUCT_SR1800 As String = "SR-1800"
    Public Const SKDV_PRODUCT_SR3500HYBRID As String = "SR-3500 HYBRID"
    Public Const SKDV_PRODUCT_SR6500HYBRID As String = "SR-6500 HYBRID"
    Public Const SKDV_PRODUCT_SR11000 As String = "SR-11000"
    Public Const SKDV_PRODUCT_SR8000HYBRID As String = "SR-8000 HYBRID"

    ''' <summary>
    ''' The upper 16 bits of an option word hold unit-present flags, one bit each from bit 31 down
    ''' to bit 25; the lower 16 bits hold the per-unit fields defined below.
    ''' </summary>
    Public Const SKDV_OPT_UNIT_MASK As Integer = &HFFFF0000
    ''' <summary>
    ''' Hex literals without a suffix are Integer, so this bit-31 value is negative (-2147483648),
    ''' like the mask above (-65536); combine and test it with And and equality, not with
    ''' greater-than.
    ''' </summary>
    Public Const SKDV_OPT_UNIT_READER_F As Integer = &H80000000
    Public Const SKDV_OPT_UNIT_READER_B As Integer = &H40000000
    Public Const SKDV_OPT_UNIT_BCR As Integer = &H20000000
    Public Const SKDV_OPT_UNIT_PRINTER As Integer = &H10000000
    Public Const SKDV_OPT_UNIT_STACKER As Integer = &H8000000
    Public Const SKDV_OPT_UNIT_IMAGE_1 As Integer = &H4000000
    Public Const SKDV_OPT_UNIT_IMAGE_2 As Integer = &H2000000

    ''' <summary>
    ''' Sensor type sits in bits 8 to 15; the TYPE values are already shifted into place, so (option
    ''' And SKDV_OPT_SENSOR_TYPE_MASK) is compared with them directly, and shifting right by
    ''' SKDV_OPT_SENSOR_TYPE_BIT (8) gives the raw byte: infrared &amp;H100 becomes 1.
    ''' </summary>
    Public Const SKDV_OPT_SENSOR_TYPE_MASK As Integer = &HFF00
    Public Const SKDV_OPT_SENSOR_TYPE_BIT As Integer = 8
    Public Const SKDV_OPT_SENSOR_TYPE_ERR As Integer = &HFF00
    Public Const SKDV_OPT_SENSOR_TYPE_RED_VIS As Integer = &H0S
    Public Const SKDV_OPT_SENSOR_TYPE_INFRARED As Integer = &H100S
    ''' <summary>
    ''' Sensor pitch occupies bits 0 to 7, with no shift; a value of &amp;HFF, the whole field set,
    ''' is the error code, just as it is for the type and barcode fields.
    ''' </summary>
    Public Const SKDV_OPT_SENSOR_PITCH_MASK As Integer = &HFFS
    Public Const SKDV_OPT_SENSOR_PITCH_BIT As Integer = 0
    Public Const SKDV_OPT_SENSOR_PITCH_ERR As Integer = &HFFS
    Public Const SKDV_OPT_SENSOR_PITCH_1P6INCH As Integer = &H1S
    Public Const SKDV_OPT_SENSOR_PITCH_02INCH As Integer = &H2S
    Public Const SKDV_OPT_SENSOR_PITCH_02INCH_S As Integer = &H3S
    Public Const SKDV_OPT_SENSOR_PITCH_025INCH As Integer = &H4S
    Public Const SKDV_OPT_SENSOR_PITCH_03INCH As Integer = &H5S
    Public Const SKDV_OPT_SENSOR_PITCH_03INCH_F As Integer = &H6S
    Public Const SKDV_OPT_SENSOR_PITCH_6MM As Integer = &H7S
    Public Const SKDV_OPT_SENSOR_PITCH_02INCH_K As Integer = &H8S
    Public Const SKDV_OPT_SENSOR_PITCH_02INCH_SP As Integer = &H9S           '<V2.0.0.0>
    Public Const SKDV_OPT_SENSOR_PITCH_02INCH_C As Integer = &HAS

    ''' <summary>
    ''' The barcode field reuses bits 0 to 7, the same position as the sensor pitch, so which of the
    ''' two it holds depends on the unit whose option word is being read.
    ''' </summary>
    Public Const SKDV_OPT_BARCODE_MASK As Integer = &HFFS
    Public Const SKDV_OPT_BARCODE_BIT As Integer = 0
    Public Const SKDV_OPT_BARCODE_ERR As Integer = &HFFS
    Public Const SKDV_OPT_BARCODE_V As Integer = &H1S
    Public Const SKDV_OPT_BARCODE_H As Integer = &H2S

    ''' <summary>
    ''' Cartridge and image-face flags also reuse the top bits, which are unit flags in the main
    ''' option word, so the meaning of a bit depends on which unit's dwOption it came from.
    ''' </summary>
    Public Const SKDV_OPT_PRINTER_CARTRIDGE As Integer = &H80000000

    Public Const SKDV_OPT_IMAGE_FACE_MASK As Integer = &HF0000000
    Public Const SKDV_OPT_IMAGE_FACE_FRONT As Integer = &H80000000
    Public Const SKDV_OPT_IMAGE_FACE_BACK As Integer = &H40000000
    ''' <summary>
    ''' SKDV_OPT_IMAGE_FACE_BOTH is the Or of FRONT (bit 31) and BACK (bit 30).
    ''' </summary>
    Public Const SKDV_OPT_IMAGE_FACE_BOTH As Integer = &HC0000000

    Public Const SKDV_ID_LEN As Integer = 20

    ''' <summary>
    ''' Valid feed time runs from 0 to 99 (&amp;H63) inclusive.
    ''' </summary>
    Public Const SKDV_FEED_MODE_AUTO As Integer = &H0S
    Public Const SKDV_FEED_MODE_MANUAL As Integer = &H1S
    Public Const SKDV_FEED_TIME_MIN As Integer = &H0S
    Public Const SKDV_FEED_TIME_MAX As Integer = &H63S

    ''' <summary>
    ''' Warning flags occupy bits 16 to 20 and are combined with Or, for example into
    ''' SK_DV_SR3500_MODE.dwDisableWarning.
    ''' </summary>
    Public Const SKDV_WARN_AUTO_REJECT As Integer = &H10000
    Public Const SKDV_WARN_HOPPER_EMPTY As Integer = &H20000
    Public Const SKDV_WARN_TM_ERROR As Integer = &H40000
    Public Const SKDV_WARN_DF_ERROR As Integer = &H80000
    Public Const SKDV_WARN_LEFT_SKEW As Integer = &H100000

    ''' <summary>
    ''' A row of 0 turns mark-skew checking off; otherwise rows run from 1 to 155 (&amp;H9B), the
    ''' same as SKDV_ROW_MAX, and levels run from 1 to 16.
    ''' </summary>
    Public Const SKDV_MARKSKEW_ROW_DISABLE As Integer = &H0S
    Public Const SKDV_MARKSKEW_ROW_MIN As Integer = &H1S
    Public Const SKDV_MARKSKEW_ROW_MAX As Integer = &H9BS
    Public Const SKDV_MARKSKEW_LEVEL_MIN As Integer = &H1S
    Public Const SKDV_MARKSKEW_LEVEL_MAX As Integer = &H10S

    ''' <summary>
    ''' A value of 0 turns the buzzer off; volume runs from 1 to 5 and tone is one of the three
    ''' values from 1 to 3.
    ''' </summary>
    Public Const SKDV_BUZZER_DISABLE As Integer = &H0S
    Public Const SKDV_BUZZER_MIN As Integer = &H1S
    Public Const SKDV_BUZZER_MAX As Integer = &H5S
    Public Const SKDV_BUZZER_TONE_A As Integer = &H1S
    Public Const SKDV_BUZZER_TONE_B As Integer = &H2S
    Public Const SKDV_BUZZER_TONE_C As Integer = &H3S

    ''' <summary>
    ''' In both of these settings 0 means disabled, and the valid range is 1 to 60 (&amp;H3C).
    ''' </summary>
    Public Const SKDV_SLEEPTIME_DISABLE As Integer = &H0S
    Public Const SKDV_SLEEPTIME_MIN As Integer = &H1S
    Public Const SKDV_SLEEPTIME_MAX As Integer = &H3CS
    Public Const SKDV_STANDBYTIME_DISABLE As Integer = &H0S
    Public Const SKDV_STANDBYTIME_MIN As Integer = &H1S
    Public Const SKDV_STANDBYTIME_MAX As Integer = &H3CS

    ''' <summary>
    ''' The mark grid is at most 48 columns (&amp;H30) by 155 rows (&amp;H9B).
    ''' </summary>
    Public Const SKDV_COL_MAX As Integer = &H30S
    Public Const SKDV_ROW_MAX As Integer = &H9BS

    Public Const SKDV_READ_FRONT_EDGE As Integer = &H1S '³‘¤’[“Ç
    Public Const SKDV_READ_REAR_EDGE As Integer = &H2S  '‰œ‘¤’[“Ç
    Public Const SKDV_READ_DIRECT As Integer = &H3S     'Ši‘¤’n“Ç
    Public Const SKDV_READ_FACOM As Integer = &H4S      '¶‰EŠiŽ®‘âÞ“Ç
    Public Const SKDV_READ_BETWEEN_MARK_NS As Integer = &H5S    '¶‰E’Ê‚èðÞˆÊ’u“Ç(¹²Æ­°“ñ‚Â“Ç)(SR-2300SPüÊ)
    Public Const SKDV_READ_BETWEEN_MARK As Integer = &H6S       '¶‰E’Ê‚èðÞˆÊ’u“Ç(¹²Æ­°ˆê‚Â“Ç)
    ''' <summary>
    ''' Read methods are numbered 1 to 6 with no 0, so SKDV_READMETHOD_CNT equals MAX - MIN + 1;
    ''' arrays indexed by method must subtract MIN.
    ''' </summary>
    Public Const SKDV_READMETHOD_MIN As Integer = &H1S
    Public Const SKDV_READMETHOD_MAX As Integer = &H6S
    Public Const SKDV_READMETHOD_CNT As Integer = &H6S

    ''' <summary>
    ''' There are two lower limits, 1 and 2, that share one upper limit of 9; the code shown does
    ''' not say which one applies when.
    ''' </summary>
    Public Const SKDV_READ_EDGE_CTRL_MIN1 As Integer = &H1S
    Public Const SKDV_READ_EDGE_CTRL_MIN2 As Integer = &H2S
    Public Const SKDV_READ_EDGE_CTRL_MAX As Integer = &H9S
    ''' <summary>
    ''' Thickness 0 is automatic detection and 1 to 5 are fixed weights, which gives a count of 6
    ''' with a minimum of 0; adding a weight means raising both MAX and CNT.
    ''' </summary>
    Public Const SKDV_THICKNESS_AUTO_DETECT As Integer = &H0S
    Public Const SKDV_THICKNESS_55_KG As Integer = &H1S
    Public Const SKDV_THICKNESS_72_KG As Integer = &H2S
    Public Const SKDV_THICKNESS_90_KG As Integer = &H3S
    Public Const SKDV_THICKNESS_110_KG As Integer = &H4S
    Public Const SKDV_THICKNESS_135_KG As Integer = &H5S    '<V4.0.3.0>
    Public Const SKDV_THICKNESS_MIN As Integer = &H0S
    Public Const SKDV_THICKNESS_MAX As Integer = &H5S        '<V4.0.3.0>
    Public Const SKDV_THICKNESS_CNT As Integer = &H6S        '<V4.0.3.0>
    ''' <summary>
    ''' Side values run from 0 to 3, where 0 is none, and there is no separate MIN constant.
    ''' </summary>
    Public Const SKDV_SIDE_NONE As Integer = &H0S
    Public Const SKDV_SIDE_BOTH As Integer = &H1S
    Public Const SKDV_SIDE_FRONT As Integer = &H2S
    Public Const SKDV_SIDE_BACK As Integer = &H3S
    Public Const SKDV_SIDE_MAX As Integer = &H3S
    ''' <summary>
    ''' A form length of 0 turns the setting off; otherwise the value must lie between 1100
    ''' (&amp;H44C) and 3556 (&amp;HDE4).
    ''' </summary>
    Public Const SKDV_FORMLENGTH_DISABLE As Integer = &H0S
    Public Const SKDV_FORMLENGTH_MIN As Integer = &H44CS
    Public Const SKDV_FORMLENGTH_MAX As Integer = &HDE4S
    Public Const SKDV_LIGHT_COLOR As Integer = &H0S
    Public Const SKDV_LIGHT_GRAYSCALE As Integer = &H1S
    Public Const SKDV_LIGHT_RED As Integer = &H2S
    Public Const SKDV_LIGHT_GREEN As Integer = &H3S
    Public Const SKDV_LIGHT_BLUE As Integer = &H4S
    Public Const SKDV_LIGHT_MAX As Integer = &H4S
    ''' <summary>
    ''' Resolution type indexes run 0 to 4 in the same descending order as the DPIxxx_PPM constants,
    ''' from 600 down to 100; resolution mode allows only the first two of these, so
    ''' SKDV_RESO_MODE_NUM is 2.
    ''' </summary>
    Public Const SKDV_RESO_TYPE_600DPI As Integer = &H0S
    Public Const SKDV_RESO_TYPE_300DPI As Integer = &H1S
    Public Const SKDV_RESO_TYPE_200DPI As Integer = &H2S
    Public Const SKDV_RESO_TYPE_150DPI As Integer = &H3S
    Public Const SKDV_RESO_TYPE_100DPI As Integer = &H4S
    Public Const SKDV_RESO_TYPE_MAX As Integer = &H4S
    Public Const SKDV_RESO_MODE_600DPI As Integer = &H0S
    Public Const SKDV_RESO_MODE_300DPI As Integer = &H1S
    Public Const SKDV_RESO_MODE_MAX As Integer = &H1S
    Public Const SKDV_RESO_MODE_NUM As Integer = &H2S

    ''' <summary>
    ''' The ST1 and ST2 status arrays are each this many bytes long.
    ''' </summary>
    Public Const SKDV_ST_LEN As Integer = &H2S

    Public Const SKIM_IMAGE_WB As Integer = &H0S
    Public Const SKIM_IMAGE_GRAY As Integer = &H1S
    Public Const SKIM_IMAGE_COLOR As Integer = &H2S
    Public Const SKIM_COLOR_TYPE_MIN As Integer = &H0S
    Public Const SKIM_COLOR_TYPE_MAX As Integer = &H2S
    ''' <summary>
    ''' The rotation value is a count of quarter turns: 3 means 270 degrees.
    ''' </summary>
    Public Const SKIM_IMAGE_ROTATE_0 As Integer = &H0S
    Public Const SKIM_IMAGE_ROTATE_90 As Integer = &H1S
    Public Const SKIM_IMAGE_ROTATE_180 As Integer = &H2S
    Public Const SKIM_IMAGE_ROTATE_270 As Integer = &H3S
    Public Const SKIM_IMAGE_ROTATE_MIN As Integer = &H0S
    Public Const SKIM_IMAGE_ROTATE_MAX As Integer = &H3S
    ''' <summary>
    ''' Image resolution is a plain number from 50 (&amp;H32) to 600 (&amp;H258), not one of the
    ''' RESO_TYPE indexes.
    ''' </summary>
    Public Const SKIM_IMAGE_RESOLUTION_MIN As Integer = &H32S
    Public Const SKIM_IMAGE_RESOLUTION_MAX As Integer = &H258S
    '<V2.0.0.0> START ADD - Image Info
    Public Const SKIM_ENCODE_BMP As Integer = &H0S
    Public Const SKIM_ENCODE_GIF As Integer = &H1S
    Public Const SKIM_ENCODE_JPEG As Integer = &H2S
    Public Const SKIM_ENCODE_PNG As Integer = &H3S
    Public Const SKIM_ENCODE_TIFF As Integer = &H4S
    Public Const SKIM_ENCODE_MIN As Integer = &H0S
    Public Const SKIM_ENCODE_MAX As Integer = &H4S
    ''' <summary>
    ''' The JPEG parameter ranges from 0 to 100 (&amp;H64); the TIFF parameter takes one of the two
    ''' fixed codes below instead of a range.
    ''' </summary>
    Public Const SKIM_ENCODE_JPEG_PRM_MIN As Integer = &H0S
    Public Const SKIM_ENCODE_JPEG_PRM_MAX As Integer = &H64S
    Public Const SKIM_ENCODE_TIFF_PRM_LZW As Integer = &H2S
    Public Const SKIM_ENCODE_TIFF_PRM_NONE As Integer = &H6S
    '<V2.0.0.0> E N D ADD - Image Info

    '<V3.0.7.0> Start
    ' ɾ°Ð¯¼Bit”Ô†
    Public Const SKDV_SENSOR_BIT_OUTPS As UInt32 = &H20
    ''' <summary>
    ''' Sensor bits are single-bit UInt32 masks spread over bits 0 to 5, 8, 12, 16 to 18 and 24 of a
    ''' sensor word; test each one with (word And mask) &lt;&gt; 0.
    ''' </summary>
    Public Const SKDV_SENSOR_BIT_RDPS As UInt32 = &H10
    Public Const SKDV_SENSOR_BIT_INPS As UInt32 = &H8
    Public Const SKDV_SENSOR_BIT_PS0 As UInt32 = &H4
    Public Const SKDV_SENSOR_BIT_UPPS As UInt32 = &H2
    Public Const SKDV_SENSOR_BIT_DWPS As UInt32 = &H1
    Public Const SKDV_SENSOR_BIT_SKS As UInt32 = &H1000     '<V2.0.0.0>
    Public Const SKDV_SENSOR_BIT_MAIN_CVR As UInt32 = &H100
    Public Const SKDV_SENSOR_BIT_SPS As UInt32 = &H40000
    Public Const SKDV_SENSOR_BIT_MPS As UInt32 = &H20000
    Public Const SKDV_SENSOR_BIT_P2PS As UInt32 = &H10000
    Public Const SKDV_SENSOR_BIT_STK_CVR1 As UInt32 = &H1000000

    '—ñ‹“ÊÞ¼Þ®³
    Public Const SKDV_EJECT_MAIN As Integer = &H1S      '‰ºÞ¯¸ˆÊ’u‚ÉÞ¼Þ®³•¨ÙÝ
    Public Const SKDV_EJECT_SELECT As Integer = &H2S    '˜AŽœ–ó‚ÉÞ¼Þ®³•¨ÙÝ
    Public Const SKDV_EJECT_MAIN_NEXT As Integer = &H3S '—ñ‹“ÊÞ¼Þ®³
    Public Const SKDV_EJECT_SELECT_NEXT As Integer = &H4S
    '<V3.0.7.0> End

    Public Const SKDV_BCR_READING_AREA_MAX As Integer = &H14S
    ''' <summary>
    ''' SKDV_BCR_READING_AREA_MAX (20) sizes SK_DV_OPT_BCR_CONF.iReadingArea, and SKDV_BCR_AREA_MAX
    ''' (10) sizes SK_DV_OPT_BCR_CONF_EX.Area.
    ''' </summary>
    Public Const SKDV_BCR_AREA_MAX As Integer = &HAS

    ''' <summary>
    ''' Barcode types are distinct bits (bits 0 to 11, plus QR at bit 24) that are combined with Or
    ''' into dwEnableBcType; that field is Integer, and because every flag is below 2^31 the
    ''' implicit UInteger-to-Integer conversion does not overflow.
    ''' </summary>
    Public Const SKDV_BCR_CODE39 As UInteger = &H1S
    Public Const SKDV_BCR_ITF As UInteger = &H2S
    Public Const SKDV_BCR_NW7 As UInteger = &H4S
    Public Const SKDV_BCR_JAN_EAN_UPC As UInteger = &H8S
    Public Const SKDV_BCR_CODE128 As UInteger = &H10S
    Public Const SKDV_BCR_INDUSTRIAL2OF5 As UInteger = &H20S
    Public Const SKDV_BCR_COOP2OF5 As UInteger = &H40S
    Public Const SKDV_BCR_CODE93 As UInteger = &H80S
    Public Const SKDV_BCR_JAN_EAN_8 As UInteger = &H100S
    Public Const SKDV_BCR_JAN_EAN_13 As UInteger = &H200S
    Public Const SKDV_BCR_UPC_A As UInteger = &H400S
    Public Const SKDV_BCR_UPC_E As UInteger = &H800S
    ' <S01D>---------------------------------------------------------------------
    Public Const SKDV_BCR_QR As UInteger = &H1000000UI
    ' <S01D>---------------------------------------------------------------------

    Public Const SKDV_PRINT_BUFFER_SIZE As Integer = &H2AS
    ''' <summary>
    ''' Orientation and print mode both start at 1, so 0 is not a valid value for either.
    ''' </summary>
    Public Const SKDV_PRINT_ORIENT_0 As Integer = &H1S
    Public Const SKDV_PRINT_ORIENT_180 As Integer = &H2S
    Public Const SKDV_PRINT_MODE_AFTER_FEED As Integer = &H1S
    Public Const SKDV_PRINT_MODE_FEED_AND_PRINT As Integer = &H2S

    '<V2.0.0.0> Start Append comment Calibration
    '<V1.1.0.0> Start Append Calibration 20100927
    ' ·Ô¼eºÏÆ°ìÄ—Loop”p‚‚ª]Í—ñ—
    Public Const SKDV_CALIB_SEQ_START As Integer = &H0S          '·Ô¼eºÏÆ°ŠJŽn
    ''' <summary>
    ''' Calibration steps are numbered in order from 0 (start) to 12 (&amp;HC, end), and progress is
    ''' reported between 0 and 100.
    ''' </summary>
    Public Const SKDV_CALIB_SEQ_GET_INFO As Integer = &H1S       'Ú¼Þ®ÝÎß²Ý‚ð“Ç‚ÝŽæ‚é
    Public Const SKDV_CALIB_SEQ_FIRST_FEED As Integer = &H2S     '²ÌßŒŸ’m‚Ü‚ÅÝÃÞ
    Public Const SKDV_CALIB_SEQ_CHK_BACKGROUND As Integer = &H3S 'ˆµ°¸ÝÃÞ‚ª³í‚©ŠŽŒ¸
    Public Const SKDV_CALIB_SEQ_START_FEED As Integer = &H4S     '·Ô¼eºÏÆ°‚Ì¶Ý­¸Ý×Ý½
    Public Const SKDV_CALIB_SEQ_ADJ_LED_ONTIME As Integer = &H5S    'Ú²Ô²Ä²Ï°³µ¶°ÌßÀ°Ù‚Ì“_“”
    Public Const SKDV_CALIB_SEQ_SET_LED_ONTIME As Integer = &H6S    'Ú²Ô²Ä²Ï°³µ¶°ÌßÀ°Ù𔽉f
    Public Const SKDV_CALIB_SEQ_CIS_BASE As Integer = &H7S       'Ú²ÀÝÁ‚ÌŠî€ƒfƒCƒiƒ~ƒbƒNˆÊ’u
    Public Const SKDV_CALIB_SEQ_CHK_CIS_BASE As Integer = &H8S   '²ÌßŠî€ˆÊ’u‚ÌŠm”F
    Public Const SKDV_CALIB_SEQ_SAVE As Integer = &H9S           'Eþß¸Þ‚Ö‚Ì‹L˜^
    Public Const SKDV_CALIB_SEQ_END_FEED As Integer = &HAS       '—]•ª‚ÉÝÃÞ
    Public Const SKDV_CALIB_SEQ_CHK_PLATEN As Integer = &HBS     'Eù°ÄÝÁ–ˆ®½Ýø¸ÝÃÞŒŸ’m
    Public Const SKDV_CALIB_SEQ_END As Integer = &HCS            '·Ô¼eºÏÆ°‚ÌI—¹
    Public Const SKDV_CALIB_PROG_LOWER As Integer = &H0S        'in the area of 0%-100%
    Public Const SKDV_CALIB_PROG_UPPER As Integer = &H64S        'in the area of 0%-100%
    '<V2.0.0.0> End Append comment Calibration

#Region "Common Struct"
    ''' <summary>
    ''' Two Integers, with fields paired to the SKDV_BUZZER_* ranges above; the structure is
    ''' embedded by value in SK_DV_SR3500_MODE.
    ''' </summary>
    Structure Buzzer
        Dim iVol As Integer
        Dim iTone As Integer
    End Structure

    ''' <summary>
    ''' Paired with the SKDV_MARKSKEW_* ranges, where a row of 0 turns the check off.
    ''' </summary>
    Structure MarkSkew
        Dim iRow As Integer
        Dim iLevel As Integer
    End Structure

    ''' <summary>
    ''' Both fields use the SLEEPTIME/STANDBYTIME ranges, in which 0 means disabled.
    ''' </summary>
    Structure PSaving
        Dim iSleep As Integer
        Dim iStandby As Integer
    End Structure

    ''' <summary>
    ''' Four 32-bit edges in the same order as the Win32 RECT structure, so the layout is 16 bytes.
    ''' </summary>
    Structure RECT
        Dim left As Integer
        Dim top As Integer
        Dim right As Integer
        Dim bottom As Integer
    End Structure

    ''' <summary>
    ''' Two 32-bit extents in the same order as the Win32 SIZE structure.
    ''' </summary>
    Structure SIZE
        Dim cx As Integer
        Dim cy As Integer
    End Structure
#End Region

#Region "Device Information Struct"
    ''' <summary>
    ''' Describes one unit; a New instance leaves the byte arrays as Nothing, so they must be
    ''' allocated to their SizeConst lengths before native code fills them, and each text field is
    ''' read up to its first zero byte.
    ''' </summary>
    Structure SK_DEVICE_INFO
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=SKDV_GUID_LEN + 1)> Public szGuid() As Byte
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=SKDV_PRODUCT_STR_MAX + 1)> Public szProduct() As Byte
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=SKDV_SERIAL_LEN + 1)> Public szSerialNo() As Byte
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=SKDV_FIRM_VER_STR_MAX + 1)> Public szFirmVer() As Byte
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=SKDV_FIRM_SUM_STR_MAX + 1)> Public szFirmSum() As Byte
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=SKDV_HARD_VER_STR_MAX + 1)> Public szHardVer() As Byte
        ''' <summary>
        ''' Marshalled as a 4-byte integer even though it is declared UInteger; the unit flags and
        ''' per-unit fields come from the SKDV_OPT_* masks above.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.I4)> Public dwOption As UInteger
    End Structure

    ' ƒXƒe[ƒ^ƒX
    Structure SK_DV_DEVICE_STATUS_CHAR
        ''' <summary>
        ''' Two 2-byte status arrays followed by two single bytes, which gives a 6-byte layout.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=SKDV_ST_LEN)> Public ST1() As Byte
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=SKDV_ST_LEN)> Public ST2() As Byte
        Dim DIF1 As Byte
        Dim DIF2 As Byte
    End Structure

    ' ‘S‘•’u‚ÌÕÊÞ°À
    Structure SK_DV_DEVICE_INFO
        ''' <summary>
        ''' Nested SK_DEVICE_INFO values are embedded inline, so this structure's size is the sum of
        ''' eight copies of SK_DEVICE_INFO: Main, two Reader entries, and five others, the last five
        ''' matching the unit flags in order.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Public Main As SK_DEVICE_INFO
        ''' <summary>
        ''' Indexed by SKDV_FRONT and SKDV_BACK; the array must hold exactly SKDV_FACE_NUM elements
        ''' for the marshaller to lay it out.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=SKDV_FACE_NUM)> Public Reader() As SK_DEVICE_INFO
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Public Bcr As SK_DEVICE_INFO
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Public Printer As SK_DEVICE_INFO
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Public Stacker As SK_DEVICE_INFO
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Public Image1 As SK_DEVICE_INFO
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Public Image2 As SK_DEVICE_INFO
    End Structure
#End Region

#Region "Option Struct"
    ' SR-3500 ƒCƒ[ƒWƒđEÝÃÞÓÝÀ²Ý‚ðÝ’è
    Structure SK_DV_SR3500IMG_CONF
        ''' <summary>
        ''' Scanning side takes SKDV_SIDE_* values, and the form length pair takes the FORMLENGTH
        ''' range.
        ''' </summary>
        Dim iScanningSide As Integer
        Dim iScanCtrlType As Integer
        Dim iFormLengthMin As Integer
        Dim iFormLengthMax As Integer
        ''' <summary>
        ''' One light-color value (SKDV_LIGHT_*) per face, indexed by SKDV_FRONT and SKDV_BACK.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=SKDV_FACE_NUM)> Public iLightColor() As Integer
        Dim iResoType As Integer
        Dim iResoTypeY As Integer           '<V2.0.0.0>
    End Structure

    ' SR-3500 ÓÝÀ²Ý‚ðÝ’è
    Structure SK_DV_SR3500_MODE
        ''' <summary>
        ''' Ten Integers in total, because MarkSkew, Buzzer and PSaving each add two inline fields;
        ''' reordering these fields changes the native layout.
        ''' </summary>
        Dim iFeedMode As Integer
        Dim iFeedTime As Integer
        Dim dwDisableWarning As UInteger
        Dim MarkSkew As MarkSkew
        Dim iPanelOperation As Integer
        Dim Buzzer As Buzzer
        Dim PSaving As PSaving
    End Structure

    ' ·ÔÐÐ­°¼Þ“Ç‚Þˆ×‚ÌÉß¶Ý
    Structure SK_DV_MARK_CONF
        ''' <summary>
        ''' Reading method uses the values 1 to 6, and thickness uses the values 0 to 5 from the
        ''' constants above.
        ''' </summary>
        Dim iBackSideReading As Integer
        Dim iColumns As Integer
        Dim iReadingMethod As Integer
        Dim iCtrlMultiple As Integer
        Dim iThicknessType As Integer
    End Structure

    ' Œë“`•[©•Ê—p‚ÌÚ²Ò¯¸¼Þ®³Öh’l
    Structure SK_DV_MARK_INFO
        Dim iType As Integer
        Dim iRows As Integer
        Dim iColumns As Integer

    End Structure

    ' ‘S‘•’u‚ÌÕÊÚ² (æ“¾–½—ß)
    Structure SK_DV_MODULE_INFO
        ''' <summary>
        ''' These 16-byte arrays have no +1 reserve, so decoding code cannot count on a terminating
        ''' zero byte being present.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=SKDV_INFO_MODEL_LEN)> Public ReszModel() As Byte
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=SKDV_INFO_VER_LEN)> Public szVersion() As Byte
    End Structure

    ' É°Ü°ÊÞ°ÙÆ²Æ°Ú²Ô²Ä²Ï°³µÞÀ°ÙØÝèÖh’l
    Structure SK_DV_IMAGE_DATA_CONF
        Dim iFace As Integer
        ''' <summary>
        ''' RECT is embedded inline, so rectCutout takes up four Integers between iFace and
        ''' iColorType.
        ''' </summary>
        Dim rectCutout As RECT
        Dim iColorType As Integer
        Dim iRotate As Integer
        Dim iResolution As Integer
        Dim iOption As Integer
    End Structure

    ' BPCCŽæ“¾‚ÉŽg—p‚·‚éî•ñ
    Structure SK_DV_IMAGE_FILE_CONF
        ''' <summary>
        ''' iEncoder takes SKIM_ENCODE_* values, and iParam is read against the JPEG range or the
        ''' TIFF codes depending on the encoder.
        ''' </summary>
        Dim iEncoder As Integer
        Dim iParam As Integer
    End Structure

    '<V2.0.0.0> START ADD - Image Info
    Structure SK_DV_IMAGE_CONF_EX
        ''' <summary>
        ''' Face holds one SK_DV_IMAGE_CONF_EX_FACE per face, indexed FRONT/BACK; the array must be
        ''' allocated with SKDV_FACE_NUM elements before marshalling.
        ''' </summary>
        Dim iSize As Integer
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=SKDV_FACE_NUM)> Public Face() As SK_DV_IMAGE_CONF_EX_FACE
    End Structure

    '<V4.0.2.0> User Result Change
    Structure SK_DV_IMAGE_CONF_EX_FACE
        ''' <summary>
        ''' Seven Integers for each face; iResoMode uses the RESO_MODE values (0 or 1) and
        ''' iResolution uses the 50 to 600 image range.
        ''' </summary>
        Dim iEnable As Integer
        Dim iColorType As Integer
        Dim iEncoder As Integer
        Dim iParam As Integer
        Dim iRotate As Integer
        Dim iResoMode As Integer
        Dim iResolution As Integer
    End Structure
    '<V2.0.0.0> E N D ADD - Image Info

#End Region


#Region "Print"
    ''' <summary>
    ''' All six fields are Integers; orientation and mode use the 1-based PRINT_ORIENT and
    ''' PRINT_MODE values.
    ''' </summary>
    Structure SK_DV_OPT_PRN_CONF
        Dim iEnable As Integer
        Dim iStartPos As Integer
        Dim iOrientation As Integer
        Dim iFontSize As Integer
        Dim iFontSpace As Integer
        Dim iPrintMode As Integer
    End Structure
#End Region

#Region "BCR"
    ' BCRƒoƒŠƒfơCŠÖ˜A“¯“_•Ï”ç\‘¢‘Ì’è‹`
    Structure SK_DV_OPT_BCR_AREA
        ''' <summary>
        ''' The RECT comes first, so each area entry takes 7 Integers (28 bytes) in the marshalled
        ''' Area array.
        ''' </summary>
        Dim rectFrect As RECT
        Dim dwEnableBcType As Integer
        Dim iCheckDigit As Integer
        Dim iOption As Integer
    End Structure

    ' BCRÉÝÀÝ‹ˆæÝ’è
    Structure SK_DV_OPT_BCR_CONF_CHECKDIGIT
        ''' <summary>
        ''' The three Reserved fields keep the native size at six Integers and take no part in any
        ''' logic shown here.
        ''' </summary>
        Dim iCode39 As Integer
        Dim iItf As Integer
        Dim iNw7 As Integer
        Dim iReserved1 As Integer
        Dim iReserved2 As Integer
        Dim iReserved3 As Integer
    End Structure


    Structure SK_DV_OPT_BCR_CONF_OPTION
        Dim iUpcA As Integer
        Dim iUpcE As Integer
        Dim iReserved1 As Integer
        Dim iReserved2 As Integer
        Dim iReserved3 As Integer
        Dim iReserved4 As Integer
    End Structure

    ' BCRÝ’èŠÖ˜A“¯“_•Ï”ç\‘¢‘Ì’è‹`
    Structure SK_DV_OPT_BCR_CONF_EX
        ''' <summary>
        ''' Area is sized at 10 entries, while iAreaNumber records how many entries are in use, so
        ''' it must stay within 0 to SKDV_BCR_AREA_MAX.
        ''' </summary>
        Dim iScanningSide As Integer                 'Ì‚æÝ‚Ý¶³Ý½
        Dim iColorType As Integer                    'µÝ×²ÀĞÀ½ï¿½AÓijijßµÝ×²Ë²¯¸AÓij×¯ÄÞ½Ë²¯¸Aµõ¼Ì‚j
        Dim iAreaNumber As Integer                   'BCRÎß²İ‚Ìİ’è”
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=SKDV_BCR_AREA_MAX)> Public Area() As SK_DV_OPT_BCR_AREA
    End Structure

    ' BCRÝ’è
    Structure SK_DV_OPT_BCR_CONF
        ''' <summary>
        ''' iReadingArea holds 20 Integers (SKDV_BCR_READING_AREA_MAX) and must be allocated at that
        ''' length before marshalling.
        ''' </summary>
        Dim iEnable As Integer
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=SKDV_BCR_READING_AREA_MAX)> Public iReadingArea() As Integer
        Dim dwEnableBcType As Integer
        Dim CheckDigit As SK_DV_OPT_BCR_CONF_CHECKDIGIT
        ''' <summary>
        ''' Field names are not part of the marshalled layout, so the _Renamed suffix has no effect
        ''' on native compatibility.
        ''' </summary>
        Dim Option_Renamed As SK_DV_OPT_BCR_CONF_OPTION
    End Structure
#End Region
End Module
