/*
 * Stand-in for the scanner's device library (SkDvSrSeries.dll), which can't run here: there is no
 * scanner. It exports only the SkDv_* calls the program makes and feeds sheets from a hopper folder.
 *
 * Hopper: the folder named by the environment variable SKDV_HOPPER (without it SkDv_OpenSingle
 * finds no device). Each NAME.txt in it is one sheet; a run feeds them all in name order and ends
 * with the hopper empty (the files stay). NAMEF.jpg and NAMEB.jpg, if present, are the sheet's
 * front and back images. A sheet file holds one item a line (up to 155 rows a face and 10 barcodes
 * of 288 characters); other lines are ignored:
 *   F 000000900000000000000000000000000000000000000000   a row of front marks, 48 density levels 0-9
 *   B 000000000000000000000000000000000000000000000090   a row of back marks
 *   C E 4901234567894                                    a barcode: type (one character) and text
 *
 * The print-eject call-back sees each sheet as it is fed and may print on it, reject it or stop the
 * run; a cancel ends the run before the next sheet. Settings are kept as given (at first: back marks,
 * both images and barcodes read, printer off); off settings leave those data out.
 *
 * Calls return the SKIO_STS_* codes of SkCommIoErr.vb (0 = success); the continuous-feed data
 * calls return 1 when they hand data over and 0 when there is none. SkDv_IsContFeedRunning returns
 * -1 while a run feeds, as its caller tests. Structures mirror SkDvSrSeriesPrm.vb and SkDvSr11000Prm.vb.
 */
#include <ctype.h>
#include <dirent.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define SKIO_STS_EXECUTE_ERR 0x20210001
#define SKIO_STS_NONE_DEVICE 0x20210002
#define SKIO_STS_HANDLE_ERR 0x20210003
#define SKIO_STS_PARAM_ERR 0x20210004
#define SKIO_STS_USED_DEVICE 0x2021000E
#define ST_HOPPER_EMPTY 0x20028880 /* the run's end status Form1 checks */
#define ROWS 155
#define COLS 48
#define BCS 10
#define BCLEN 288

typedef struct { int iType, iRows, iColumns; } SK_DV_MARK_INFO;
typedef struct { int iBackSideReading, iColumns, iReadingMethod, iCtrlMultiple, iThicknessType; } SK_DV_MARK_CONF;
typedef struct { int iEnable, iColorType, iEncoder, iParam, iRotate, iResoMode, iResolution; } SK_DV_IMAGE_CONF_EX_FACE;
typedef struct { int iSize; SK_DV_IMAGE_CONF_EX_FACE Face[2]; } SK_DV_IMAGE_CONF_EX;
typedef struct { int left, top, right, bottom; } RECT;
typedef struct { RECT rectFrect; int dwEnableBcType, iCheckDigit, iOption; } SK_DV_OPT_BCR_AREA;
typedef struct { int iScanningSide, iColorType, iAreaNumber; SK_DV_OPT_BCR_AREA Area[10]; } SK_DV_OPT_BCR_CONF_EX;
typedef struct { int iEnable, iStartPos, iOrientation, iFontSize, iFontSpace, iPrintMode; } SK_DV_OPT_PRN_CONF;
typedef struct {
	char szGuid[37], szProduct[16], szSerialNo[10], szFirmVer[5], szFirmSum[5], szHardVer[4];
	unsigned dwOption;
} SK_DEVICE_INFO;
typedef struct { SK_DEVICE_INFO Main, Reader[2], Bcr, Printer, Stacker, Image1, Image2; } SK_DV_DEVICE_INFO;
typedef struct {
	int DvStatus, iSheetCount, iTmCount[2], iBarcodeCount, iId, iPrinted, iStackedId, dwResult, iFinish, iIdResult;
	int NgWindow[4];
} SK_SHEET_RESULT;
typedef struct { int DvStatus, iResult, Remain[3]; } SK_CONT_FEED_RESULT;
typedef struct { int iStop, iPrint, iReject; char szString[42]; } SK_DV_REQ_PRINT_EJECT;
typedef void (*FN_SK_DV_CONTFEED_CALLBACK)(int iSheetNumber, SK_DV_REQ_PRINT_EJECT *pPrintEject, int lpParameter);

static struct {
	int h, serial;
	char hopper[4096];
	SK_DV_MARK_CONF mark;
	SK_DV_IMAGE_CONF_EX img;
	SK_DV_OPT_BCR_CONF_EX bcr;
	SK_DV_OPT_PRN_CONF prn;
	char print[43];
	FN_SK_DV_CONTFEED_CALLBACK cb;
	int cbParam;
	struct dirent **list;
	int n, next, running, cancel, status, result;
	int slot; /* the sheet: 0 none, 1 fed and waiting, 2 prepared */
	struct {
		char base[4096]; /* hopper path and NAME */
		unsigned char marks[2][ROWS * COLS];
		int rows[2], nbc, number, printed, rejected, finish;
		char bctype[BCS], bc[BCS][BCLEN + 1];
	} s;
} dv = { .mark = { 1, COLS, 0, 0, 0 },
	.img = { sizeof(SK_DV_IMAGE_CONF_EX), { { 1, 1, 2, 85, 0, 1, 300 }, { 1, 1, 2, 85, 0, 1, 300 } } }, .bcr = { 3 } };

#define CHECK(hd) if (!(hd) || (hd) != dv.h) return SKIO_STS_HANDLE_ERR

static int txt(const struct dirent *e)
{
	size_t l = strlen(e->d_name);
	return l > 4 && !strcmp(e->d_name + l - 4, ".txt");
}

static int byname(const struct dirent **a, const struct dirent **b)
{
	return strcmp((*a)->d_name, (*b)->d_name);
}

static void endrun(void)
{
	while (dv.n > 0)
		free(dv.list[--dv.n]);
	free(dv.list);
	dv.list = NULL;
	dv.running = 0;
}

/* Feeds the next sheet: reads its file, asks the print-eject call-back what to do with it. */
static void feed(void)
{
	char path[4200], line[512], *p;
	const char *name;
	SK_DV_REQ_PRINT_EJECT pe;
	FILE *f;
	int i, face;

	if (!dv.running)
		return;
	if (dv.cancel) {
		dv.result = 3; /* SKDV_CFR_CANCEL */
		dv.status = 0;
		endrun();
		return;
	}
	name = dv.list[dv.next++]->d_name;
	memset(&dv.s, 0, sizeof dv.s);
	snprintf(dv.s.base, sizeof dv.s.base, "%s/%.*s", dv.hopper, (int)strlen(name) - 4, name);
	snprintf(path, sizeof path, "%s.txt", dv.s.base);
	if ((f = fopen(path, "r"))) {
		while (fgets(line, sizeof line, f)) {
			face = line[0] == 'F' ? 0 : line[0] == 'B' ? 1 : -1;
			if (face >= 0 && line[1] == ' ' && dv.s.rows[face] < ROWS) {
				unsigned char *m = dv.s.marks[face] + COLS * dv.s.rows[face]++;
				for (i = 0, p = line + 2; i < COLS; i++)
					m[i] = isdigit((unsigned char)*p) ? *p++ - '0' : 0;
			} else if (line[0] == 'C' && line[1] == ' ' && line[2] && line[3] == ' ' && dv.s.nbc < BCS) {
				line[strcspn(line, "\r\n")] = 0;
				dv.s.bctype[dv.s.nbc] = line[2];
				snprintf(dv.s.bc[dv.s.nbc++], BCLEN + 1, "%s", line + 4);
			}
		}
		fclose(f);
	}
	dv.s.number = dv.next;
	memset(&pe, 0, sizeof pe);
	pe.iPrint = dv.prn.iEnable;
	memcpy(pe.szString, dv.print, sizeof pe.szString);
	if (dv.cb)
		dv.cb(dv.next, &pe, dv.cbParam);
	dv.s.printed = dv.prn.iEnable && pe.iPrint && pe.szString[0];
	dv.s.rejected = pe.iReject != 0;
	dv.s.finish = pe.iStop || dv.next == dv.n;
	if (dv.s.finish) {
		dv.result = 0; /* SKDV_CFR_NORMAL */
		dv.status = pe.iStop ? 0 : ST_HOPPER_EMPTY;
		endrun();
	}
	dv.slot = 1;
}

int SkDv_OpenSingle(int *phSkDevice)
{
	DIR *d;

	if (!phSkDevice)
		return SKIO_STS_PARAM_ERR;
	if (dv.h)
		return SKIO_STS_USED_DEVICE;
	if (!getenv("SKDV_HOPPER") || !(d = opendir(getenv("SKDV_HOPPER"))))
		return SKIO_STS_NONE_DEVICE;
	closedir(d);
	snprintf(dv.hopper, sizeof dv.hopper, "%s", getenv("SKDV_HOPPER"));
	*phSkDevice = dv.h = ++dv.serial;
	return 0;
}

int SkDv_Close(int hSkDevice)
{
	CHECK(hSkDevice);
	endrun();
	dv.h = 0;
	dv.slot = 0;
	dv.cb = NULL;
	return 0;
}

int SkDv_ReqInit(int hSkDevice)
{
	CHECK(hSkDevice);
	return 0;
}

int SkDv_GetInfo(int hSkDevice, SK_DV_DEVICE_INFO *pDvInfo)
{
	CHECK(hSkDevice);
	if (!pDvInfo)
		return SKIO_STS_PARAM_ERR;
	memset(pDvInfo, 0, sizeof *pDvInfo);
	strcpy(pDvInfo->Main.szProduct, "STAND-IN");
	pDvInfo->Main.dwOption = 0xF6000000; /* both readers, barcode, printer, both images */
	return 0;
}

/* The settings are kept as given and read back unchanged. */
#define CONF(Get, Set, T, field) \
	int Get(int hSkDevice, T *p) { CHECK(hSkDevice); if (!p) return SKIO_STS_PARAM_ERR; *p = dv.field; return 0; } \
	int Set(int hSkDevice, T *p) { CHECK(hSkDevice); if (!p) return SKIO_STS_PARAM_ERR; dv.field = *p; return 0; }
CONF(SkDv_GetMarkConf, SkDv_SetMarkConf, SK_DV_MARK_CONF, mark)
CONF(SkDv_GetImageConfEx, SkDv_SetImageConfEx, SK_DV_IMAGE_CONF_EX, img)
CONF(SkDv_GetBcrConfEx, SkDv_SetBcrConfEx, SK_DV_OPT_BCR_CONF_EX, bcr)
CONF(SkDv_GetPrinterConf, SkDv_SetPrinterConf, SK_DV_OPT_PRN_CONF, prn)

int SkDv_ReqPrintString(int hSkDevice, const char *pString)
{
	CHECK(hSkDevice);
	if (!pString || strlen(pString) > 42)
		return SKIO_STS_PARAM_ERR;
	strcpy(dv.print, pString);
	return 0;
}

int SkDv_RegistPrintEjectCallback(int hSkDevice, FN_SK_DV_CONTFEED_CALLBACK fn, int *lpParameter)
{
	CHECK(hSkDevice);
	dv.cb = fn;
	dv.cbParam = lpParameter ? *lpParameter : 0;
	return 0;
}

int SkDv_ReqContFeedSheet(int hSkDevice, int dwReqData, int iErrReject)
{
	CHECK(hSkDevice);
	if (dv.running)
		return SKIO_STS_EXECUTE_ERR;
	dv.n = scandir(dv.hopper, &dv.list, txt, byname);
	if (dv.n < 0) {
		dv.n = 0;
		return SKIO_STS_EXECUTE_ERR;
	}
	if (dv.n == 0) {
		endrun();
		return ST_HOPPER_EMPTY;
	}
	dv.next = dv.cancel = dv.slot = 0;
	dv.running = 1;
	return 0;
}

int SkDv_ReqContFeed_Cancel(int hSkDevice)
{
	CHECK(hSkDevice);
	dv.cancel = 1;
	return 0;
}

int SkDv_IsContFeedRunning(int hSkDevice)
{
	CHECK(hSkDevice);
	return dv.running ? -1 : 0;
}

unsigned SkDv_ExistDoneData(unsigned hSkDevice)
{
	CHECK((int)hSkDevice);
	if (dv.slot != 1)
		feed();
	return dv.slot == 1;
}

/* Finished once the run has ended and its last sheet has been taken. */
unsigned SkDv_IsContFeedDataFinished(unsigned hSkDevice)
{
	CHECK((int)hSkDevice);
	return !dv.running && dv.slot != 1;
}

int SkDv_PrepareContData(int hSkDevice)
{
	CHECK(hSkDevice);
	if (dv.slot != 1)
		return SKIO_STS_EXECUTE_ERR;
	dv.slot = 2;
	return 0;
}

int SkDv_GetContDataNumber(int hSkDevice)
{
	CHECK(hSkDevice);
	return dv.slot == 2 ? dv.s.number : 0;
}

int SkDv_GetContDataMarks(int hSkDevice, int iFace, SK_DV_MARK_INFO *pMarkResult, unsigned char *pMarks, int *piBufSize)
{
	int size;

	CHECK(hSkDevice);
	if (iFace < 0 || iFace > 1 || !pMarkResult || !pMarks || !piBufSize)
		return SKIO_STS_PARAM_ERR;
	if (dv.slot != 2 || (iFace == 1 && !dv.mark.iBackSideReading))
		return 0;
	size = dv.s.rows[iFace] * COLS;
	if (size > *piBufSize)
		return SKIO_STS_PARAM_ERR;
	pMarkResult->iType = 0;
	pMarkResult->iRows = dv.s.rows[iFace];
	pMarkResult->iColumns = COLS;
	memcpy(pMarks, dv.s.marks[iFace], size);
	*piBufSize = size;
	return 1;
}

int SkDv_GetContDataBarcodesCount(int hSkDevice, int *piReadCount)
{
	CHECK(hSkDevice);
	if (!piReadCount)
		return SKIO_STS_PARAM_ERR;
	if (dv.slot != 2)
		return 0;
	*piReadCount = dv.bcr.iScanningSide ? dv.s.nbc : 0;
	return 1;
}

/* iIndex counts from 1. */
int SkDv_GetContDataBarcodesData(int hSkDevice, int iIndex, unsigned char *pcBcType, char *pszBarcode, int *piDataLen)
{
	int len;

	CHECK(hSkDevice);
	if (!pcBcType || !pszBarcode || !piDataLen)
		return SKIO_STS_PARAM_ERR;
	if (dv.slot != 2 || !dv.bcr.iScanningSide)
		return 0;
	if (iIndex < 1 || iIndex > dv.s.nbc)
		return SKIO_STS_PARAM_ERR;
	len = strlen(dv.s.bc[iIndex - 1]);
	if (len > *piDataLen)
		return SKIO_STS_PARAM_ERR;
	*pcBcType = dv.s.bctype[iIndex - 1];
	memcpy(pszBarcode, dv.s.bc[iIndex - 1], len);
	*piDataLen = len;
	return 1;
}

/* Copies the face's JPEG to pszFilename, whose backslashes are taken as folder separators. */
int SkDv_SaveContJpegImage(int hSkDevice, int iFace, const char *pszFilename)
{
	char from[4200], to[4200], buf[8192];
	FILE *in, *out;
	size_t n;

	CHECK(hSkDevice);
	if (iFace < 0 || iFace > 1 || !pszFilename || strlen(pszFilename) >= sizeof to)
		return SKIO_STS_PARAM_ERR;
	if (dv.slot != 2 || !dv.img.Face[iFace].iEnable)
		return 0;
	snprintf(from, sizeof from, "%s%c.jpg", dv.s.base, iFace ? 'B' : 'F');
	if (!(in = fopen(from, "rb")))
		return 0;
	strcpy(to, pszFilename);
	for (n = 0; to[n]; n++)
		if (to[n] == '\\')
			to[n] = '/';
	if (!(out = fopen(to, "wb"))) {
		fclose(in);
		return SKIO_STS_EXECUTE_ERR;
	}
	while ((n = fread(buf, 1, sizeof buf, in)) > 0)
		fwrite(buf, 1, n, out);
	fclose(in);
	fclose(out);
	return 1;
}

int SkDv_GetContDataSheetResult(int hSkDevice, SK_SHEET_RESULT *pSheetResult)
{
	CHECK(hSkDevice);
	if (!pSheetResult)
		return SKIO_STS_PARAM_ERR;
	if (dv.slot != 2)
		return 0;
	memset(pSheetResult, 0, sizeof *pSheetResult);
	pSheetResult->iSheetCount = dv.s.number;
	pSheetResult->iTmCount[0] = dv.s.rows[0];
	pSheetResult->iTmCount[1] = dv.s.rows[1];
	pSheetResult->iBarcodeCount = dv.bcr.iScanningSide ? dv.s.nbc : 0;
	pSheetResult->iPrinted = dv.s.printed;
	pSheetResult->iStackedId = dv.s.rejected ? 2 : 1; /* SKDV_RESULT_STK_SELECTION : _MAIN */
	pSheetResult->iFinish = dv.s.finish;
	return 1;
}

/* There is a result once the run has ended. */
int SkDv_GetContFeedResult(int hSkDevice, SK_CONT_FEED_RESULT *pContFeedResult)
{
	CHECK(hSkDevice);
	if (!pContFeedResult)
		return SKIO_STS_PARAM_ERR;
	if (dv.running)
		return 0;
	memset(pContFeedResult, 0, sizeof *pContFeedResult);
	pContFeedResult->DvStatus = dv.status;
	pContFeedResult->iResult = dv.result;
	return 1;
}
