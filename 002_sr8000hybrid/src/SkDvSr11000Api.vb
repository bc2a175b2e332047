''' <summary>
''' Declares entry points of SkDvSrSeries.dll for continuous feeding. There are requests that
''' configure printing, layout, window areas and the panel, functions that start, poll and cancel a
''' feed, and getters that read per-sheet marks, barcodes, JPEG images and results. Each takes a
''' device handle first and returns an Integer, except two that use UInteger. The callback delegate
''' is passed to the polling and registering functions so the DLL can report each sheet's print and
''' eject request.
''' </summary>
Module SkDvSr11000Api
    ''' <summary>
    ''' A Declare with neither Ansi nor Unicode marshals String as ANSI, so strString and
    ''' pszFilename reach the DLL as single-byte null-terminated text.
    ''' </summary>
    Declare Function SkDv_ReqSetPrintFixString Lib "SkDvSrSeries.dll" Alias "SkDv_ReqSetPrintFixString" (ByVal hSkDevice As Integer, ByVal strString As String) As Integer
    ''' <summary>
    ''' Structures passed ByRef are sent as pointers, so the DLL can read and fill them; their
    ''' layouts come from SkDvSr11000Prm and SkDvSrSeriesPrm.
    ''' </summary>
    Declare Function SkDv_ReqSetContFeedPrint Lib "SkDvSrSeries.dll" Alias "SkDv_ReqSetContFeedPrint" (ByVal hSkDevice As Integer, ByRef pPrnOpt As SkDvSr11000Prm.SK_CONT_FEED_PRN_OPT) As Integer
    Declare Function SkDv_ReqSetPanelUserEnable Lib "SkDvSrSeries.dll" Alias "SkDv_ReqSetPanelUserEnable" (ByVal hSkDevice As Integer, ByVal blEnable As Integer) As Integer
    ''' <summary>
    ''' Both switch values are output parameters that the DLL writes through their references.
    ''' </summary>
    Declare Function SkDv_ReqGetPanelUserSwitch Lib "SkDvSrSeries.dll" Alias "SkDv_ReqGetPanelUserSwitch" (ByVal hSkDevice As Integer, ByRef pdwSwitch As Integer, ByRef pdwSwitchLatch As Integer) As Integer
    ''' <summary>
    ''' The delegate must stay referenced in managed code for as long as the DLL may call it, or the
    ''' garbage collector can reclaim it. lpParameter is passed by reference here, but the callback
    ''' receives it by value.
    ''' </summary>
    Declare Function SkDv_PollingPrintEject Lib "SkDvSrSeries.dll" Alias "SkDv_PollingPrintEject" (ByVal hSkDevice As Integer, ByVal fnContFeedCallBack As FN_SK_DV_CONTFEED_CALLBACK, ByRef lpParameter As Integer) As Integer
    Declare Function SkDv_RegistPrintEjectCallback Lib "SkDvSrSeries.dll" Alias "SkDv_RegistPrintEjectCallback" (ByVal hSkDevice As Integer, ByVal fnContFeedCallBack As FN_SK_DV_CONTFEED_CALLBACK, ByRef lpParameter As Integer) As Integer
    ''' <summary>
    ''' pMarks and pszBarcode are ByRef Byte, so passing the first element of a byte array gives the
    ''' DLL the address of the whole buffer. piBufSize and piDataLen travel by reference beside it.
    ''' </summary>
    Declare Function SkDv_GetContDataMarks_Now Lib "SkDvSrSeries.dll" Alias "SkDv_GetContDataMarks_Now" (ByVal hSkDevice As Integer, ByVal iFace As Integer, ByRef pMarkResult As SkDvSrSeriesPrm.SK_DV_MARK_INFO, ByRef pMarks As Byte, ByRef piBufSize As Integer) As Integer
    Declare Function SkDv_GetContDataBarcodesCount_Now Lib "SkDvSrSeries.dll" Alias "SkDv_GetContDataBarcodesCount_Now" (ByVal hSkDevice As Integer, ByRef piReadCount As Integer) As Integer
    Declare Function SkDv_GetContDataBarcodesData_Now Lib "SkDvSrSeries.dll" Alias "SkDv_GetContDataBarcodesData_Now" (ByVal hSkDevice As Integer, ByRef iIndex As Integer, ByRef pcBcType As Byte, ByRef pszBarcode As Byte, ByRef piDataLen As Integer) As Integer
    Declare Function SkDv_ReqContFeedSheet Lib "SkDvSrSeries.dll" Alias "SkDv_ReqContFeedSheet" (ByVal hSkDevice As Integer, ByVal dwReqData As Integer, ByVal iErrReject As Integer) As Integer
    Declare Function SkDv_ReqSetLayoutManage Lib "SkDvSrSeries.dll" Alias "SkDv_ReqSetLayoutManage" (ByVal hSkDevice As Integer, ByRef pLayManConf As SkDvSr11000Prm.SK_LAYOUT_MANAGE_CONF) As Integer
    ''' <summary>
    ''' piWinIdx is passed by value here, while SkDv_ReqSetWindowArea takes it by reference so the
    ''' DLL can write into it.
    ''' </summary>
    Declare Function SkDv_ReqSetLayoutId Lib "SkDvSrSeries.dll" Alias "SkDv_ReqSetLayoutId" (ByVal hSkDevice As Integer, ByRef pLayIdConf As SkDvSr11000Prm.SK_LAYOUT_ID_CONF, ByVal piWinIdx As Integer) As Integer
    Declare Function SkDv_ReqSetWindowArea Lib "SkDvSrSeries.dll" Alias "SkDv_ReqSetWindowArea" (ByVal hSkDevice As Integer, ByRef pWinAreaConf As SkDvSr11000Prm.SK_WINDOW_AREA_CONF, ByRef piWinIdx As Integer) As Integer
    Declare Function SkDv_ReqContFeed_Cancel Lib "SkDvSrSeries.dll" Alias "SkDv_ReqContFeed_Cancel" (ByVal hSkDevice As Integer) As Integer
    Declare Function SkDv_IsContFeedRunning Lib "SkDvSrSeries.dll" Alias "SkDv_IsContFeedRunning" (ByVal hSkDevice As Integer) As Integer
    Declare Function SkDv_IsContFeedDataFinished Lib "SkDvSrSeries.dll" Alias "SkDv_IsContFeedDataFinished" (ByVal hSkDevice As UInteger) As UInteger
    Declare Function SkDv_ExistDoneData Lib "SkDvSrSeries.dll" Alias "SkDv_ExistDoneData" (ByVal hSkDevice As UInteger) As UInteger
    Declare Function SkDv_GetContFeedCount Lib "SkDvSrSeries.dll" Alias "SkDv_GetContFeedCount" (ByVal hSkDevice As Integer, ByRef pContFeedCount As SkDvSr11000Prm.SK_CONT_FEED_COUNT) As Integer
    Declare Function SkDv_PrepareContData Lib "SkDvSrSeries.dll" Alias "SkDv_PrepareContData" (ByVal hSkDevice As Integer) As Integer
    Declare Function SkDv_GetContDataNumber Lib "SkDvSrSeries.dll" Alias "SkDv_GetContDataNumber" (ByVal hSkDevice As Integer) As Integer
    Declare Function SkDv_GetContDataMarks Lib "SkDvSrSeries.dll" Alias "SkDv_GetContDataMarks" (ByVal hSkDevice As Integer, ByVal iFace As Integer, ByRef pMarkResult As SkDvSrSeriesPrm.SK_DV_MARK_INFO, ByRef pMarks As Byte, ByRef piBufSize As Integer) As Integer
    Declare Function SkDv_GetContDataBarcodesCount Lib "SkDvSrSeries.dll" Alias "SkDv_GetContDataBarcodesCount" (ByVal hSkDevice As Integer, ByRef piReadCount As Integer) As Integer
    Declare Function SkDv_GetContDataBarcodesData Lib "SkDvSrSeries.dll" Alias "SkDv_GetContDataBarcodesData" (ByVal hSkDevice As Integer, ByVal iIndex As Integer, ByRef pcBcType As Byte, ByRef pszBarcode As Byte, ByRef piDataLen As Integer) As Integer
    Declare Function SkDv_SaveContJpegImage Lib "SkDvSrSeries.dll" Alias "SkDv_SaveContJpegImage" (ByVal hSkDevice As Integer, ByVal iFace As Integer, ByVal pszFilename As String) As Integer
    Declare Function SkDv_GetContDataSheetResult Lib "SkDvSrSeries.dll" Alias "SkDv_GetContDataSheetResult" (ByVal hSkDevice As Integer, ByRef pSheetResult As SkDvSr11000Prm.SK_SHEET_RESULT) As Integer
    Declare Function SkDv_GetContFeedResult Lib "SkDvSrSeries.dll" Alias "SkDv_GetContFeedResult" (ByVal hSkDevice As Integer, ByRef pContFeedResult As SkDvSr11000Prm.SK_CONT_FEED_RESULT) As Integer
    ''' <summary>
    ''' pPrintEject arrives by reference, so changes the handler makes to the structure are visible
    ''' to the DLL after the callback returns.
    ''' </summary>
    Delegate Sub FN_SK_DV_CONTFEED_CALLBACK(ByVal iSheetNumber As Integer, ByRef pPrintEject As SkDvSr11000Prm.SK_DV_REQ_PRINT_EJECT, ByVal lpParameter As Integer)
End Module
