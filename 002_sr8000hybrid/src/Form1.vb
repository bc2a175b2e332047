Option Strict Off


Partial Friend Class Form1
	Inherits System.Windows.Forms.Form


'==================================================
'
'  [ContFeed sample](Multi-Thread)
'
'==================================================

	Dim CallBack As FN_SK_DV_CONTFEED_CALLBACK = AddressOf ContFeed_Callback
	' Held by Cancel and by the worker's close, so a cancel never reaches a handle being closed.
	Dim DeviceLock As New Object

	' Print-eject call-back, once per sheet: print the sample's string, neither stop nor reject.
	Private Sub ContFeed_Callback(ByVal iSheetNumber As Integer, ByRef pPrintEject As SK_DV_REQ_PRINT_EJECT, ByVal lpParameter As Integer)
		pPrintEject.iStop = 0
		pPrintEject.iPrint = 1
		pPrintEject.iReject = 0
		pPrintEject.szString = "ABCDEFG".PadRight(SKDV_PRINT_BUFFER_SIZE, Chr(0)).ToCharArray()
	End Sub

	''' <summary>
	''' Zero means no device is open; every close path sets it back to zero.
	''' </summary>
	Private Sub Form1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


		hSkDevice = 0

	End Sub

	''' <summary>
	''' Closing is refused while hSkDevice is nonzero, that is while a run holds the device.
	''' </summary>
	Private Sub Form1_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		If hSkDevice Then
			eventArgs.Cancel = True
		End If
	End Sub
	Private Sub Command_RunContFeed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command_RunContFeed.Click

		Command_RunContFeed.Enabled = False
		Command_Cancel.Enabled = True

		Label_Status.Text = "ContFeed"
		Label_FeedCount.Text = "0"


		RunContFeed()

	End Sub
	''' <summary>
	''' Only requests the cancel; the worker keeps polling until the device reports the data
	''' finished, then closes the handle.
	''' </summary>
	Private Sub Command_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command_Cancel.Click

		SyncLock DeviceLock
			If hSkDevice Then
				SkDv_ReqContFeed_Cancel(hSkDevice)
			End If
		End SyncLock

	End Sub
	'////////////////////////////////////////////////
	' Cont Feed
	'////////////////////////////////////////////////
	Private Sub RunContFeed()

		' Each device call returns nonzero on failure, and szMsg takes the failing call's name as
		' the error box title. Settings are read, changed and written back, so fields not set here
		' keep the device's values.
		Dim iRet As Integer
		Dim szMsg As String
		Dim DevInfo As SK_DV_DEVICE_INFO
		Dim MarkConf As SK_DV_MARK_CONF
		Dim ImgConf As SK_DV_IMAGE_CONF_EX
		Dim face As Integer
		Dim BcrConf As SK_DV_OPT_BCR_CONF_EX
		Dim PrnConf As SK_DV_OPT_PRN_CONF
		Dim Buf As String

		szMsg = ""
		'--------------------------------------------
		' Change to the state that it can control from PC.
		'--------------------------------------------
		iRet = SkDv_OpenSingle(hSkDevice)
		If iRet Then
			szMsg = "SkDv_OpenSingle"
			GoTo ErrorExit
		End If

		'--------------------------------------------
		' Initialize DV.
		'--------------------------------------------
		iRet = SkDv_ReqInit(hSkDevice)
		If iRet Then
			szMsg = "SkDv_ReqInit"
			GoTo ErrorExit
		End If

		'--------------------------------------------
		' Check the function of DV.
		'--------------------------------------------
		DevInfo = New SK_DV_DEVICE_INFO
		iRet = SkDv_GetInfo(hSkDevice, DevInfo)
		If iRet Then
			szMsg = "SkDv_GetInfo"
			GoTo ErrorExit
		End If

		'----------------------------------
		' Set MarkConf.
		'----------------------------------
		'
		' Get current MarkConf.
		'
		iRet = SkDv_GetMarkConf(hSkDevice, MarkConf)
		If iRet <> 0 Then
			szMsg = "SkDv_GetMarkConf"
			GoTo ErrorExit
		End If
		'
		' MarkConf setting
		'
		MarkConf.iBackSideReading = 0 ' 0:none / 1:Do Mark reading.
		'
		' Set MarkConf
		'
		iRet = SkDv_SetMarkConf(hSkDevice, MarkConf)
		If iRet <> 0 Then
			szMsg = "SkDv_SetMarkConf"
			GoTo ErrorExit
		End If

		'----------------------------------
		' Set ImageConf.
		'----------------------------------
		'
		' Get current ImageConf.
		'
		ImgConf = New SK_DV_IMAGE_CONF_EX
		iRet = SkDv_GetImageConfEx(hSkDevice, ImgConf)
		If iRet <> 0 Then
			szMsg = "SkDv_GetImageConfEx"
			GoTo ErrorExit
		End If
		'
		' ImageConf setting
		'
		For face = 0 To 1
			ImgConf.Face(face).iEnable = SKDV_ENABLE 'Face(0)=Front / Face(1)=Back
			ImgConf.Face(face).iColorType = SKIM_IMAGE_GRAY '0=Color image / 1=Gray scale image / 2=Binary image
			ImgConf.Face(face).iEncoder = SKIM_ENCODE_JPEG '0=Uncompressed / 1=MH(CCITT 3 Run Length Coding) / 2=Jpeg
			ImgConf.Face(face).iParam = 85 'If Pixel Format is JPEG, Compression rate of variable. ( lower better / higher worse )
			ImgConf.Face(face).iRotate = SKIM_IMAGE_ROTATE_0
			ImgConf.Face(face).iResoMode = SKDV_RESO_MODE_300DPI
			ImgConf.Face(face).iResolution = 300
		Next
		'
		' Set ImageConf
		'
		iRet = SkDv_SetImageConfEx(hSkDevice, ImgConf)
		If iRet <> 0 Then
			szMsg = "SkDv_SetImageConfEx"
			GoTo ErrorExit
		End If

		'------------------
		' Barcode setting
		'------------------
		'
		' Get current BcrConf.
		'
		BcrConf = New SK_DV_OPT_BCR_CONF_EX
		iRet = SkDv_GetBcrConfEx(hSkDevice, BcrConf)
		If iRet <> 0 Then
			szMsg = "SkDv_GetBcrConfEx"
			GoTo ErrorExit
		End If
		'
		' BarcodeConf setting
		'
		BcrConf.iScanningSide = 2 '0:NoScan/1:FrontScan/2:BackScan/3:BothScan
		BcrConf.iColorType = 1
		BcrConf.iAreaNumber = 1
		'
		' BcrConf set
		'
		iRet = SkDv_SetBcrConfEx(hSkDevice, BcrConf)
		If iRet <> 0 Then
			szMsg = "SkDv_SetBcrConfEx"
			GoTo ErrorExit
		End If


		'------------------
		'  Printer Enable
		'------------------
		PrnConf = New SK_DV_OPT_PRN_CONF
		iRet = SkDv_GetPrinterConf(hSkDevice, PrnConf)
		If iRet <> 0 Then
			szMsg = "SkDv_GetPrinterConf"
			GoTo ErrorExit
		End If
		PrnConf.iEnable = SKDV_ENABLE
		iRet = SkDv_SetPrinterConf(hSkDevice, PrnConf)
		If iRet <> 0 Then
			szMsg = "SkDv_SetPrinterConf"
			GoTo ErrorExit
		End If


		Buf = "ABCDEFG"
		iRet = SkDv_ReqPrintString(hSkDevice, Buf)
		If iRet <> 0 Then
			szMsg = "SkDv_ReqPrintString"
			GoTo ErrorExit
		End If

		' The delegate lives in the CallBack field so it stays referenced while native code may
		' call it; a delegate held only by a local could be collected.
		SkDv_RegistPrintEjectCallback(hSkDevice, CallBack, 0)

		'--------------------------------------------
		' Set condition and Start cont feed.
		'--------------------------------------------
		' 1)ContFeed setting
		'
		' Request: PE command, late stop and late reject
		' Enable use document delay mode: 1

		' 2)Start cont feed
		iRet = SkDv_ReqContFeedSheet(hSkDevice, SKDV_CONT_FEED_REQ_PE_CMD Or SKDV_CONT_FEED_REQ_LATE_STOP Or SKDV_CONT_FEED_REQ_LATE_REJECT, 1)
		If iRet <> 0 Then
			szMsg = "SkDv_ReqContFeedSheet"
			GoTo ErrorExit
		End If

		'--------------------------------------------
		' Process ContFeed.
		'--------------------------------------------
		BackgroundWorker_ContFeedData.RunWorkerAsync()
		' The handle stays open for the worker, which closes it when the run ends.
		Exit Sub

ErrorExit:

		' Close handle & Finalize DV.
		If hSkDevice Then
			'
			' Wait cancel complete

			Do While (-1 = SkDv_IsContFeedRunning(hSkDevice))
			Loop
			'

			SkDv_Close(hSkDevice)
			' Cleared so FormClosing and Cancel treat the device as closed.
			hSkDevice = 0

		End If

		' Print error.
		If (iRet) Then
			Label_Status.Text = "Status:0x" & Hex(iRet)
			MsgBox("Status:0x" & Hex(iRet), MsgBoxStyle.Critical, szMsg)
			Command_Cancel.Enabled = False
			Command_RunContFeed.Enabled = True
		End If

	End Sub

	''' <summary>
	''' Runs on the UI thread. Zero or more carries the sheet count with status text; a negative
	''' value ends the run and restores the buttons.
	''' </summary>
	Private Sub BackgroundWorker_ContFeedData_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker_ContFeedData.ProgressChanged

		If (0 <= e.ProgressPercentage) Then
			' Str puts a leading space before a positive number, e.g. " 5".
			Label_FeedCount.Text = Str(e.ProgressPercentage)
			Label_Status.Text = CStr(e.UserState)

		Else ' Cancel or Error.
			Command_Cancel.Enabled = False
			Command_RunContFeed.Enabled = True
		End If

	End Sub

	Private Sub BackgroundWorker_ContFeedData_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker_ContFeedData.DoWork
		Dim fCon As Boolean

		'-----------------------------------------------------
		' Loop until DV finish ContFeed or Occur some fatal error.
		'-----------------------------------------------------
		Do
			fCon = ProcContFeedData()
		Loop While Not fCon

		'--------------------------------------------
		' Stop ContFeed.
		'--------------------------------------------
		SyncLock DeviceLock
			If hSkDevice Then
				' Close handle & Finalize DV.
				SkDv_Close(hSkDevice)
				hSkDevice = 0
			End If
		End SyncLock

		' A negative value is what ProgressChanged takes as the end of the run. The handle is
		' already cleared, so Cancel and closing see no open device.
		BackgroundWorker_ContFeedData.ReportProgress(-1)

	End Sub


	'////////////////////////////////////////////////
	' Cont Feed
	'////////////////////////////////////////////////
	'---------------------------------
	' Status of cont feed.
	'---------------------------------
	Dim ContFeedState As Integer


	''' <summary>
	''' Runs one step of the per-sheet state machine per call: 0 wait, 1 prepare, 2 marks, 3 barcode
	''' count, 4 barcodes, 5 images, 6 sheet result, 7 run result. Returns True only when the device
	''' reports all feed data finished. The Static counters keep their values between calls.
	''' </summary>
	Private Function ProcContFeedData() As Boolean
		Dim fRet As Boolean
		Dim szFilename As String
		Static ContFeedCount As Integer
		Static iSide As Integer
		Static iBarcodes As Integer
		Static iBarcode As Integer

		fRet = False

		Select Case (ContFeedState)

			Case 0 : 'Wait ContFeed data.

				If (0 <> SkDv_IsContFeedDataFinished(hSkDevice)) Then
					'
					' exit cont feed process.
					'
					fRet = True

				ElseIf (0 <> SkDv_ExistDoneData(hSkDevice)) Then

					ContFeedState = 1

				End If

			Case 1 : 'Prepare
				SkDv_PrepareContData(hSkDevice)

				'
				' Get Cont Feed count
				'
				ContFeedCount = SkDv_GetContDataNumber(hSkDevice)
				'
				' Show Progress
				'
				BackgroundWorker_ContFeedData.ReportProgress(ContFeedCount)

				iSide = 0
				ContFeedState = 2

			Case 2 : 'Get Mark image data.
				'
				' Get Mark
				'
				Dim MarkInfo As SK_DV_MARK_INFO = New SK_DV_MARK_INFO
				' The array holds 7441 bytes while 7440 is passed as its size; the native call
				' fills it starting at Marks(0).
				Dim Marks(7440) As Byte
				Dim iSize As Integer
				MarkInfo.iColumns = 0
				MarkInfo.iRows = 0
				iSize = 7440
				If (1 = SkDv_GetContDataMarks(hSkDevice, iSide, MarkInfo, Marks(0), iSize)) Then
					' Save Mark data.
					'---------------------------------
					' Filename:Current Path\+(Line) "000"+ProcessCount .csv
					'---------------------------------
					szFilename = My.Application.Info.DirectoryPath & "\" & Microsoft.VisualBasic.Right("000" & Trim(CStr(ContFeedCount)), 3) & IIf(iSide = 0, "MarkF", "MarkB") & ".csv"
					'
					SaveMarkData(MarkInfo, Marks, szFilename)

				End If

				' Front (0) first, then back (1); only after both does the state move on.
				If (iSide = 0) Then
					iSide = 1
				Else
					ContFeedState = 3
				End If

			Case 3 : '   GetBarcodesCount
				' Zeroed first so that a count call that writes nothing leads straight to the
				' images.
				iBarcodes = 0
				SkDv_GetContDataBarcodesCount(hSkDevice, iBarcodes)

				iBarcode = 1
				If iBarcodes = 0 Then
					'
					' Next process
					'
					iSide = 0
					ContFeedState = 5
				Else
					'
					' Go to next step
					'
					iSide = 0
					' Starts state 5 at the front image.
					ContFeedState = 4
				End If

			Case 4 : ' Get barcode data.
				'
				' Get Barcode
				'
				Dim cBCInfo As Byte
				Dim Barcode(288) As Byte
				Dim iSize As Integer
				iSize = 288
				If (1 = SkDv_GetContDataBarcodesData(hSkDevice, iBarcode, cBCInfo, Barcode(0), iSize)) Then
					' Save Barcode data.
					'---------------------------------
					' Filename:Current Path\+ "000" + (Cont) + "Bc" + (Current Barcode) + .txt
					'---------------------------------
					szFilename = My.Application.Info.DirectoryPath & "\" & Microsoft.VisualBasic.Right("000" & Trim(CStr(ContFeedCount)), 3) & "Bc" & Trim(CStr(iBarcode)) & ".txt"
					'
					SaveBcData(cBCInfo, Barcode, iSize, szFilename)

				End If

				' The index moves on whether or not the read succeeded, so a failed barcode is
				' skipped, not retried.
				iBarcode = iBarcode + 1
				If (iBarcode > iBarcodes) Then
					iSide = 0
					ContFeedState = 5
				End If

			Case 5 : '  Get Jpeg image data.

				szFilename = My.Application.Info.DirectoryPath & "\" & Microsoft.VisualBasic.Right("000" & Trim(CStr(ContFeedCount)), 3) & IIf(iSide = 0, "ImageF", "ImageB") & ".jpg"

				SkDv_SaveContJpegImage(hSkDevice, iSide, szFilename)

				If (iSide = 0) Then
					iSide = 1
				Else
					ContFeedState = 6
				End If

			Case 6 : 'Get Sheet result.

				Dim ContRes As SK_SHEET_RESULT
				ContRes = New SK_SHEET_RESULT

				' Until the result call returns 1 the state stays 6, so the next loop pass asks
				' again.
				If 1 = SkDv_GetContDataSheetResult(hSkDevice, ContRes) Then
					BackgroundWorker_ContFeedData.ReportProgress(ContFeedCount, "Status:0x" & Hex(ContRes.DvStatus))
					If (1 = ContRes.iFinish) Then
						ContFeedState = 7
					Else
						ContFeedState = 0
					End If
				End If

			Case 7 : 'Finish Cont Feed Function.

				Dim ContFeedResult As SK_CONT_FEED_RESULT
				Dim szMsg As String
				ContFeedResult = New SK_CONT_FEED_RESULT


				' As in state 6, the state stays 7 and the call is retried until it returns 1.
				If 1 = SkDv_GetContFeedResult(hSkDevice, ContFeedResult) Then
					If (0 <> SkDv_IsContFeedDataFinished(hSkDevice)) Then
						'
						' exit cont feed process.
						'
						fRet = True

					End If


					' Back to waiting; if the data is not finished, the worker loop keeps polling.
					ContFeedState = 0

					szMsg = ""
					' DvStatus is matched against this code with its low seven bits ignored.
					If &H20028880 = (ContFeedResult.DvStatus And &HFFFFFF80) Then
						MessageBox.Show("Hopper Empty")
					Else
						Select Case ContFeedResult.iResult

							Case SKDV_CFR_NORMAL
								szMsg = "Success"

							Case SKDV_CFR_ERROR
								szMsg = "Error"

							Case SKDV_CFR_WINDOW_NG
								szMsg = "Window is NG"

							Case SKDV_CFR_CANCEL
								szMsg = "Cancel"

							Case Else
								szMsg = "Other"
						End Select
						BackgroundWorker_ContFeedData.ReportProgress(ContFeedCount, szMsg & "  Status:0x" & Hex(ContFeedResult.DvStatus))
					End If

				End If

		End Select

		Return fRet

	End Function

	'-----------------------------------------
	' Save Mark data.
	'-----------------------------------------
	Private Sub SaveMarkData(ByRef pMarkInfo As SK_DV_MARK_INFO, ByRef pMarks() As Byte, ByRef szFilename As String)
		' Writes a header row ",1,...,N", then one row per line "r,v1,...,vN". For example, 3
		' columns and 2 rows give ",1,2,3", "1,a,b,c", "2,d,e,f". Marks are read row by row with
		' one running index, so iColumns times iRows must not exceed the array length. With zero
		' rows only the header line is written. Output mode replaces an existing file.
		Dim iMarkCount As Integer
		Dim iLine As Integer
		Dim iLineCount As Integer
		'
		' Open the csv file.
		'
		Dim iFile As Integer
		iFile = FreeFile()

		FileOpen(iFile, szFilename, OpenMode.Output)

		'
		'Column title
		'  (Columns is column count of MarkInfo parameter)
		'
		For iMarkCount = 0 To pMarkInfo.iColumns - 1
			' Trim drops the leading space that Str adds.
			Print(iFile, "," & Trim(Str(iMarkCount + 1)))
		Next

		Print(iFile, vbCrLf)
		'
		' (Line)+ Data
		'  pMarkInfo.iColumns - Column(count)  
		'  pMarkInfo.iRows - Line(count)
		iLineCount = 0
		For iLine = 0 To pMarkInfo.iRows - 1
			Print(iFile, Trim(Str(iLine + 1)))
			For iMarkCount = 0 To pMarkInfo.iColumns - 1
				Print(iFile, "," & Trim(Str(pMarks(iLineCount))))

				iLineCount = iLineCount + 1
			Next
			Print(iFile, vbCrLf)
		Next

		FileClose(iFile)

	End Sub

	'-----------------------------------------
	' Save Barcode data.
	'-----------------------------------------
	Private Sub SaveBcData(ByRef pcBcType As Byte, ByRef pszBarcode() As Byte, ByRef iDataLen As Integer, ByRef szFilename As String)
		Dim iFile As Integer
		iFile = FreeFile()
		FileOpen(iFile, szFilename, OpenMode.Output)
		'
		'Print to the file.
		'
		Print(iFile, Chr(pcBcType) & ",") ' Barcode type = EAN-13 etc...
		' The whole buffer is decoded and then cut to iDataLen characters. Left counts characters,
		' which match the byte count only for single-byte text.
		Print(iFile, Microsoft.VisualBasic.Left(System.Text.Encoding.UTF8.GetString(pszBarcode), iDataLen)) ' Barcode data.

		FileClose(iFile)

	End Sub

End Class
