/*
 * Exposes a native barcode reader, QR code generator and PDF reader to COM and .NET callers
 * through one class. LoadDll writes the embedded native library for the current process bitness to
 * disk, checks its bytes and loads it, and the class keeps that module handle. Init creates the
 * three native objects from a license key. Every public method passes the module handle and an
 * object handle to a SyraRelLoader wrapper, which looks up the named export on each call and
 * returns a default value when the export is absent. Reading goes in order: set types, directions
 * or a scan rectangle, call a Read method, then query the result count and each result by index.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Imaging;
using System.Runtime.InteropServices;
using System.IO;
using System.Reflection;
using System.Threading;


namespace SyraRel
{
    /// <summary>
    /// COM-visible engine exposed through ISyraRelEngine. It owns one loaded module and three
    /// native objects: barcode reader, QR code generator and PDF reader. Call Dispose to release
    /// them in the right order.
    /// </summary>
    [ComVisible(true)]
    [Guid("81EA7294-744C-405d-A821-8641D34F9492")]
    [ProgId("SyraRel.SyraRelEngine")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(ISyraRelEngine))]
    public class SyraRelEngine: ISyraRelEngine, IDisposable
    {
        /// <summary>
        /// Type values are bit flags passed to SetReadInputTypes, and each named type is a single
        /// bit, so several combine with bitwise OR. UNKNOWN is zero and sets no bit, so ANDing a
        /// mask with it always gives zero; compare for equality instead.
        /// </summary>
        [ComVisible(true)]
        public static int SYRARELTYPE_UNKNOWN = 0x00000000;

        // 
        // 1D only
        //
        public static int SYRARELTYPE_CODABAR = 0x00000001;
        /// <summary>
        /// Combining works bit by bit, e.g. CODE128 | EAN13 = 0x00000002 | 0x00000040 = 0x00000042,
        /// a mask that asks for both types in one call.
        /// </summary>
        public static int SYRARELTYPE_CODE128 = 0x00000002;
        public static int SYRARELTYPE_CODE32 = 0x00000004;
        public static int SYRARELTYPE_CODE39 = 0x00000008;
        public static int SYRARELTYPE_CODE93 = 0x00000010;
        public static int SYRARELTYPE_CODE11 = 0x00000020;
        public static int SYRARELTYPE_EAN13 = 0x00000040;
        public static int SYRARELTYPE_EAN8 = 0x00000080;
        public static int SYRARELTYPE_EAN5 = 0x00000100;
        public static int SYRARELTYPE_I2OF5 = 0x00000200;
        public static int SYRARELTYPE_PATCH_CODE = 0x00000400;
        public static int SYRARELTYPE_POSTNET = 0x00000800;
        public static int SYRARELTYPE_PLUS2 = 0x00001000;
        public static int SYRARELTYPE_PLUS5 = 0x00002000;
        public static int SYRARELTYPE_UPCA = 0x00004000;
        public static int SYRARELTYPE_UPCB = 0x00008000;
        /// <summary>
        /// The bits 0x00010000 to 0x00080000 are not used by the 1D list because the 2D types below
        /// take them, so MSI starts at 0x00100000.
        /// </summary>
        public static int SYRARELTYPE_MSI = 0x00100000;
        public static int SYRARELTYPE_UPCE = 0x00200000;
        public static int SYRARELTYPE_PHARMACODE = 0x00400000;
        public static int SYRARELTYPE_GS1DATABAR = 0x00800000;
        /// <summary>
        /// 0x0080FFFF sets every bit from 0x00000001 through 0x00008000 together with 0x00800000,
        /// the GS1DATABAR bit.
        /// </summary>
        public static int SYRARELTYPE_ALL_1D = 0x0080FFFF;

        // 
        // 2D only
        //
        public static int SYRARELTYPE_INTELLIMAIL = 0x00010000;
        public static int SYRARELTYPE_DATAMATRIX = 0x00020000;
        public static int SYRARELTYPE_PDF417 = 0x00040000;
        public static int SYRARELTYPE_QRCODE = 0x00080000;
        /// <summary>
        /// 0x00010000 | 0x00020000 | 0x00040000 | 0x00080000 = 0x000F0000, the four 2D bits above
        /// and no others.
        /// </summary>
        public static int SYRARELTYPE_ALL_2D = 0x000F0000;
       
        /// <summary>
        /// Direction flags are a separate set passed to SetReadInputDirections. They reuse small
        /// numbers that are also type values (LTR and CODABAR are both 0x1), so each mask must go
        /// to its own setter.
        /// </summary>
        public static int SDTREADDIRECTION_LTR = 0x00000001;
        public static int SDTREADDIRECTION_RTL = 0x00000002;
        public static int SDTREADDIRECTION_TTB = 0x00000004;
        public static int SDTREADDIRECTION_BTT = 0x00000008;
        /// <summary>
        /// 0x1 | 0x2 | 0x4 | 0x8 = 0xF, all four directions at once.
        /// </summary>
        public static int SDTREADDIRECTION_ALL = 0x0000000F;

        /// <summary>
        /// Native barcode reader object. It is zero until Init runs and again after Dispose, and
        /// every option, read and result method passes it.
        /// </summary>
        private IntPtr m_hEngine;
        /// <summary>
        /// Module handle from LoadDll. Every wrapper resolves its export on this handle, so the
        /// module must stay loaded until all three native objects are destroyed.
        /// </summary>
        private IntPtr m_hDllInstance;
        /// <summary>
        /// QR generator object, used only by the two GenerateQrCode methods and by
        /// SetLicenseUpgradeKey.
        /// </summary>
        private IntPtr m_hQrCodeGenerator;
        /// <summary>
        /// PDF reader object, used by GetPdfFileImage, GetPdfFileText and SetLicenseUpgradeKey.
        /// </summary>
        private IntPtr m_hPdfFileReader;

        /// <summary>
        /// Set by the first Dispose call. Later calls from Dispose or the finalizer skip the native
        /// cleanup, so each object and the module reference are released at most once per instance.
        /// </summary>
        private bool IsDisposed = false;

        /// <summary>
        /// Loads the native module but creates no native objects. Init must run before any read,
        /// generate or PDF call, or those calls pass zero handles to the native functions.
        /// </summary>
        public SyraRelEngine()
        {
            // LoadDll throws FileNotFoundException when neither candidate folder gives a loadable
            // module. Construction then fails and no instance exists.
            m_hDllInstance = SyraRelDll.LoadDll();

            m_hEngine = IntPtr.Zero;

            m_hQrCodeGenerator = IntPtr.Zero;

            m_hPdfFileReader = IntPtr.Zero;
        }

        /// <summary>
        /// Creates all three native objects from the same key. It returns 0 when the barcode reader
        /// was created and -1 otherwise. The QR generator and PDF reader handles are stored as
        /// returned and do not affect the result.
        /// </summary>
        public Int32 Init(String licenseKey)
        {
            Int32 nRetValue = -1;
            // An absent create export leaves IntPtr.Zero here, which makes Init return -1.
            m_hEngine = SyraRelLoader.GARRALIACreateBarcodeReaderW(m_hDllInstance, licenseKey);
            m_hQrCodeGenerator = SyraRelLoader.GARRALIACreateQrCodeGeneratorW(m_hDllInstance, licenseKey);
            m_hPdfFileReader = SyraRelLoader.GARRALIACreatePdfFileReaderW(m_hDllInstance, licenseKey);
            if (m_hEngine != IntPtr.Zero)
            {
                nRetValue = 0;
            }

            return nRetValue;
        }

        /// <summary>
        /// Behaves like the default constructor followed by Init, except that Init's result is
        /// discarded. Callers using this constructor learn about a reader that was not created only
        /// from later calls.
        /// </summary>
        public SyraRelEngine(String licenseKey)
        {
            m_hDllInstance = SyraRelDll.LoadDll();
            m_hEngine = IntPtr.Zero;

            m_hQrCodeGenerator = IntPtr.Zero;

            m_hPdfFileReader = IntPtr.Zero;

            Init(licenseKey);
        }

        /// <summary>
        /// Runs only when Dispose was never called, because Dispose suppresses finalization. It
        /// does the same native cleanup through Dispose(false).
        /// </summary>
        ~SyraRelEngine()
        {
            Dispose(false);
        }

        /// <summary>
        /// SuppressFinalize is called after the native objects and the module reference are
        /// released, so the finalizer does not repeat the work.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }


        /// <summary>
        /// Destroys the reader, the QR generator and the PDF reader in that order, and frees the
        /// module last. Each destroy wrapper looks up its export through m_hDllInstance, so freeing
        /// the module first would leave those lookups acting on an unloaded module.
        /// </summary>
        protected void Dispose(Boolean Disposing)
        {
            if (!IsDisposed)
            {
                // This is reached even when Init never ran, and the zero handle is then passed to
                // the native destroy function as is.
                SyraRelLoader.GARRALIADestroyBarcodeReader(m_hDllInstance, m_hEngine);
                // Each handle is zeroed right after its destroy call. Any method called after
                // Dispose then passes zero rather than the address of a destroyed object.
                m_hEngine = IntPtr.Zero;

                SyraRelLoader.GARRALIADestroyQrCodeGenerator(m_hDllInstance, m_hQrCodeGenerator);
                m_hQrCodeGenerator = IntPtr.Zero;

                SyraRelLoader.GARRALIADestroyPdfFileReader(m_hDllInstance, m_hPdfFileReader);
                m_hPdfFileReader = IntPtr.Zero;

                // Releases this instance's LoadLibrary reference. Other instances hold their own
                // references from their own LoadDll calls, so the module stays mapped while any of
                // them is alive.
                SyraRelDll.UnloadDll(m_hDllInstance);
            }

            // This is set outside the if, so the flag is true after every call.
            IsDisposed = true;
        }



        [Browsable(true)]
        [Category("Options")]
        [ComVisible(true)]
        [Description("Set active scan rectangle area withing the image")]
        public Int32 SetActiveScanRectangle(Int32 Left, Int32 Top, Int32 Right, Int32 Bottom)
        {
            // The four coordinates go to the native reader in left, top, right, bottom order. If
            // the export is absent, the wrapper returns 0, so a 0 result does not prove that the
            // native call ran.
            return SyraRelLoader.GARRALIASetActiveScanRect(m_hDllInstance, m_hEngine, Left, Top, Right, Bottom);
        }

        [Browsable(true)]
        [Category("Options")]
        [ComVisible(true)]
        [Description("Specify one or more barcode types the Engine will look on the images")]
        public Int32 SetReadInputTypes(Int32 Flags)
        {
            // Flags is an OR of SYRARELTYPE_* values. For example, SYRARELTYPE_ALL_2D (0x000F0000)
            // limits the search to IntelliMail, DataMatrix, PDF417 and QR code. An absent export
            // gives 0.
            return SyraRelLoader.GARRALIASetReadInputTypes(m_hDllInstance, m_hEngine, Flags);
        }

        [Browsable(true)]
        [Category("Options")]
        [ComVisible(true)]
        [Description("Set barcode read direction flags")]
        public Int32 SetReadInputDirections(Int32 Flags)
        {
            // Flags is an OR of SDTREADDIRECTION_* values. For example, LTR | RTL = 0x3 asks for
            // both left-to-right and right-to-left reading.
            return SyraRelLoader.GARRALIASetReadInputDirections(m_hDllInstance, m_hEngine, Flags);
        }

        [Browsable(true)]
        [Category("Options")]
        [ComVisible(true)]
        [Description("Reads image or pdf file located at specified path")]
        public Int32 ReadImageFile(String FilePath, Int32 PageIndex)
        {
            // FilePath and PageIndex go to the native reader unchanged. An absent export gives
            // -1001 here, not the 0 that the other wrappers use.
            return SyraRelLoader.GARRALIAReadImageFileW(m_hDllInstance, m_hEngine, FilePath, PageIndex);
        }

        [Browsable(true)]
        [Category("Options")]
        [ComVisible(true)]
        [Description("Get recognized barcode reading direction flag, for ex. Left-to-Right")]
        public Int32 ReadBitmapHandle(IntPtr hBitmap)
        {
            // The bitmap handle is only passed through. This method neither creates nor deletes
            // it, so it stays the caller's to free.
            return SyraRelLoader.GARRALIAReadBitmapHandle(m_hDllInstance, m_hEngine, hBitmap);
        }

        /// <summary>
        /// Locks the managed bitmap's pixels as 24 bits per pixel and passes that buffer with its
        /// stride to the native reader. A null bitmap returns 0 without any native call, which is
        /// the same value an absent export gives.
        /// </summary>
        public Int32 ReadBitmap(Bitmap bitmap)
        {
            Int32 nRetValue = 0;

            if (bitmap != null)
            {
                // Asking for Format24bppRgb makes GDI+ provide a 24bpp view even for other source
                // formats, such as 32bpp ARGB. Each pixel's bytes are in blue, green, red order in
                // memory. Rows are padded to a multiple of four bytes, so width 101 gives 303 data
                // bytes per row and a stride of 304.
                BitmapData bitmapData = bitmap.LockBits(new Rectangle(0, 0, bitmap.Width, bitmap.Height),
                    ImageLockMode.ReadOnly, System.Drawing.Imaging.PixelFormat.Format24bppRgb);

                try
                {
                    // The 24 passed as bits per pixel must match the PixelFormat requested in
                    // LockBits. Changing one requires changing the other.
                    nRetValue = SyraRelLoader.GARRALIAReadRGBImageBufferWithStride(m_hDllInstance, m_hEngine,
                        bitmapData.Scan0, bitmapData.Width, bitmapData.Height, 24, bitmapData.Stride);
                }
                finally
                {
                    // Unlocking in finally happens even when the native call throws. Scan0 is
                    // valid only while the bits are locked, so the native reader cannot use it
                    // after it returns.
                    bitmap.UnlockBits(bitmapData);
                }
            }

            return nRetValue;
        }

        [Browsable(true)]
        [Category("Options")]
        [ComVisible(true)]
        [Description("Get count of successfully recognized barcodes in the previous call to one of GARRALIAReadXXX() functions")]
        public Int32 GetResultsCount()
        {
            // The result getters take an index into the results of the most recent read on this
            // reader, and this count bounds that index. An absent export gives 0, which looks the
            // same as a read that found nothing.
            return SyraRelLoader.GARRALIAGetResultsCount(m_hDllInstance, m_hEngine);
        }

        [Browsable(true)]
        [Category("Options")]
        [ComVisible(true)]
        [Description("Specify one or more barcode types the Engine will look on the images")]
        public String GetResultValue(Int32 iPos)
        {
            String output = "";
            // The returned pointer belongs to the native side. This method copies the characters
            // and does not free the pointer.
            IntPtr ptrText = SyraRelLoader.GARRALIAGetResultValueW(m_hDllInstance, m_hEngine, iPos);
            try
            {
                // PtrToStringUni reads UTF-16 characters up to the first null character. For
                // IntPtr.Zero, from an absent export or no value, it returns null rather than "",
                // so callers should handle both null and "".
                output = Marshal.PtrToStringUni(ptrText);
            }
            catch (Exception)
            {
                // Only an exception thrown while copying reaches this point, and the result is
                // then "".
                output = "";
            }

            return output;
        }

        [Browsable(true)]
        [Category("Options")]
        [ComVisible(true)]
        [Description("Get recognized barcode type flag")]
        public Int32 GetResultType(Int32 iPos)
        {
            // A missing export gives 0, which equals SYRARELTYPE_UNKNOWN.
            return SyraRelLoader.GARRALIAGetResultType(m_hDllInstance, m_hEngine, iPos);
        }

        [Browsable(true)]
        [Category("Options")]
        [ComVisible(true)]
        [Description("Get recognized barcode type name")]
        public String GetResultTypeName(Int32 iPos)
        {
            String output = "";
            // Same pattern as GetResultValue: the native string is copied, not freed, and a zero
            // pointer gives null.
            IntPtr ptrText = SyraRelLoader.GARRALIAGetResultTypeNameW(m_hDllInstance, m_hEngine, iPos);

            try
            {
                output = Marshal.PtrToStringUni(ptrText);
            }
            catch (Exception)
            {
                output = "";
            }

            return output;
        }

        [Browsable(true)]
        [Category("Options")]
        [ComVisible(true)]
        [Description("Get recognized barcode left boundary on the image in pixels")]
        public Int32 GetResultPositionLeft(Int32 iPos)
        {
            // Each position getter is its own native call, so one full rectangle costs four export
            // lookups. An absent export gives 0, which cannot be told apart from a real edge at 0.
            return SyraRelLoader.GARRALIAGetResultPositionLeft(m_hDllInstance, m_hEngine, iPos);
        }

        [Browsable(true)]
        [Category("Options")]
        [ComVisible(true)]
        [Description("Get recognized barcode top boundary on the image in pixels")]
        public Int32 GetResultPositionTop(Int32 iPos)
        {
            // Top edge of the result at iPos. The same absent-export behaviour as the left edge
            // applies.
            return SyraRelLoader.GARRALIAGetResultPositionTop(m_hDllInstance, m_hEngine, iPos);
        }

        [Browsable(true)]
        [Category("Options")]
        [ComVisible(true)]
        [Description("Get recognized barcode right boundary on the image in pixels")]
        public Int32 GetResultPositionRight(Int32 iPos)
        {
            // Right edge of the result at iPos, from a separate native call.
            return SyraRelLoader.GARRALIAGetResultPositionRight(m_hDllInstance, m_hEngine, iPos);
        }

        [Browsable(true)]
        [Category("Options")]
        [ComVisible(true)]
        [Description("Get recognized barcode bottom boundary on the image in pixels")]
        public Int32 GetResultPositionBottom(Int32 iPos)
        {
            // Bottom edge of the result at iPos, from a separate native call.
            return SyraRelLoader.GARRALIAGetResultPositionBottom(m_hDllInstance, m_hEngine, iPos);
        }

        [Browsable(true)]
        [Category("Options")]
        [ComVisible(true)]
        [Description("Get recognized barcode reading direction flag, for ex. Left-to-Right")]
        public Int32 GetResultDirection(Int32 iPos)
        {
            // A missing export gives 0, which is none of the direction flags.
            return SyraRelLoader.GARRALIAGetResultReadDirection(m_hDllInstance, m_hEngine, iPos);
        }

        [Browsable(true)]
        [Category("Options")]
        [ComVisible(true)]
        [Description("Recognized result value as byte array")]
        public byte[] GetResultValueAsBinaryBuffer(Int32 iPos)
        {
            // Stays null for every failure path below, so callers get null rather than an empty
            // array.
            Byte[] output = null;
            // The pointer and the size come from two separate exports, and size bytes must be
            // readable at ptr for the copy below.
            IntPtr ptr = SyraRelLoader.GARRALIAGetResultValueAsBinaryBuffer(m_hDllInstance, m_hEngine, iPos);
            Int32 size = SyraRelLoader.GARRALIAGetResultValueAsBinaryBufferSize(m_hDllInstance, m_hEngine, iPos);

            // A size of 0 or less skips the copy and returns null. This includes an absent size
            // export, which gives 0.
            if (size > 0)
            {
                try
                {
                    output = new Byte[size];
                    // Marshal.Copy throws when ptr is IntPtr.Zero, and the catch then sets the
                    // result to null.
                    Marshal.Copy(ptr, output, 0, size);
                }
                catch (Exception)
                {
                    output = null;
                }

            }

            return output;
        }

        /// <summary>
        /// Encodes value into a QR code bitmap through the generator created in Init. level and
        /// singleModuleSize go to the native encoder unchanged. The result is null whenever the
        /// native call or the conversion throws.
        /// </summary>
        public Bitmap GenerateQrCode(String value, Int32 level, Int32 singleModuleSize)
        {
            Bitmap output = null;

            try
            {
                // A zero generator handle is passed through as is. An absent export yields
                // IntPtr.Zero without any native call.
                IntPtr bitmapHandle = SyraRelLoader.GARRALIAQrCodeGeneratorEncodeStringW(m_hDllInstance,
                    m_hQrCodeGenerator, value, level, singleModuleSize);

                // FromHbitmap builds a new GDI+ Bitmap from the handle's pixels, and the returned
                // Bitmap is the caller's to dispose.
                output = System.Drawing.Image.FromHbitmap(bitmapHandle);
            }
            catch
            {

            }
            return output;
        }

        /// <summary>
        /// Same flow as GenerateQrCode with an extra version argument. The call goes to a separate
        /// export, which also receives level and singleModuleSize unchanged.
        /// </summary>
        public Bitmap GenerateQrCodeEx(String value, Int32 level, Int32 version, Int32 singleModuleSize)
        {
            Bitmap output = null;

            try
            {
                IntPtr bitmapHandle = SyraRelLoader.GARRALIAQrCodeGeneratorEncodeStringExW(m_hDllInstance,
                    m_hQrCodeGenerator, value, level, version, singleModuleSize);

                // The conversion and the null-on-exception rule are the same as in GenerateQrCode.
                output = System.Drawing.Image.FromHbitmap(bitmapHandle);
            }
            catch
            {

            }
            return output;
        }

        [Browsable(true)]
        [Category("Options")]
        [ComVisible(true)]
        [Description("Set license upgrade key.")]
        public Int32 SetLicenseUpgradeKey(String licenseUpgradeKey)
        {
            // Always returns 0, because the native function returns nothing and no per-object
            // outcome can be reported.
            Int32 output = 0;
            // The same export receives each of the three handles in turn, reader first. A handle
            // that Init did not create is passed as zero.
            SyraRelLoader.GARRALIASetLicenseUpgradeKeyW(m_hDllInstance, m_hEngine, licenseUpgradeKey);

            SyraRelLoader.GARRALIASetLicenseUpgradeKeyW(m_hDllInstance, m_hQrCodeGenerator, licenseUpgradeKey);

            SyraRelLoader.GARRALIASetLicenseUpgradeKeyW(m_hDllInstance, m_hPdfFileReader, licenseUpgradeKey);


            return output;
        }

        /// <summary>
        /// Renders one page of a PDF file to a Bitmap through the PDF reader. file, page and dpi go
        /// to the native call unchanged. Any exception from the call or the conversion gives null.
        /// </summary>
        public Bitmap GetPdfFileImage(String file, Int32 page, Int32 dpi)
        {
            Bitmap output = null;

            try
            {
                IntPtr hBitmap = SyraRelLoader.GARRALIAPdfGetFilePageImageW(m_hDllInstance, m_hPdfFileReader, file, page, dpi);
                // This converts the returned handle into a managed Bitmap in the same way as the
                // QR code methods.
                output = System.Drawing.Image.FromHbitmap(hBitmap);
            }
            catch
            {

            }
            return output;
        }

        public String GetPdfFileText(String file, Int32 page)
        {
            String output = "";
            // An absent export gives IntPtr.Zero, so PtrToStringUni below returns null. The result
            // can therefore be null as well as "".
            IntPtr ptrText = SyraRelLoader.GARRALIAPdfGetFilePageTextW(m_hDllInstance, m_hPdfFileReader, file, page);
            try
            {
                output = Marshal.PtrToStringUni(ptrText);
            }
            catch (Exception)
            {
                output = "";
            }

            return output;
        }

        /// <summary>
        /// Holds one delegate type and one static wrapper for each native export. Each wrapper
        /// looks up its export by name on every call, turns the address into a delegate and invokes
        /// it. An absent export skips the call and returns a default. No delegate is cached, so
        /// every call pays for the lookup.
        /// </summary>
        private static class SyraRelLoader
        {
            /// <summary>
            /// Every delegate is declared StdCall with CharSet.Unicode, so string parameters are
            /// passed as pointers to UTF-16 text.
            /// </summary>
            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate IntPtr DelegateGARRALIACreateBarcodeReaderW(string licenseKey);

            /// <summary>
            /// Only Init calls this. An absent export returns IntPtr.Zero, which Init reports as
            /// -1.
            /// </summary>
            public static IntPtr GARRALIACreateBarcodeReaderW(IntPtr dllHandle, string licenseKey)
            {
                IntPtr handle = IntPtr.Zero;
                DelegateGARRALIACreateBarcodeReaderW function = null;
                // GetProcAddress takes an ANSI export name and matches it case-sensitively, so
                // this string must equal the native symbol exactly.
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIACreateBarcodeReaderW");
                if (ptrFunction != IntPtr.Zero)
                {
                    // GetDelegateForFunctionPointer wraps the raw address using this delegate's
                    // signature and calling convention. A signature that does not match the native
                    // function passes wrong arguments instead of raising a clear managed error.
                    function = (DelegateGARRALIACreateBarcodeReaderW)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIACreateBarcodeReaderW));
                }

                if (function != null)
                {
                    handle = function(licenseKey);
                }
                return handle;
            }

            /// <summary>
            /// The parameter types in the delegates below decide how each argument is marshaled, so
            /// they must stay in step with the native function declarations.
            /// </summary>
            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate IntPtr DelegateGARRALIACreatePdfFileReaderW(string license);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate IntPtr DelegateGARRALIACreateQrCodeGeneratorW(string license);

            /// <summary>
            /// The destroy functions take only the object handle. Their Int32 results reach
            /// Dispose, which does not use them.
            /// </summary>
            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate System.Int32 DelegateGARRALIADestroyBarcodeReader(IntPtr handle);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate System.Int32 DelegateGARRALIADestroyPdfFileReader(System.IntPtr handle);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate System.Int32 DelegateGARRALIADestroyQrCodeGenerator(System.IntPtr handle);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate System.Int32 DelegateGARRALIAGetResultPositionBottom(IntPtr handle, System.Int32 iPos);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate System.Int32 DelegateGARRALIAGetResultPositionLeft(IntPtr handle, System.Int32 iPos);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate System.Int32 DelegateGARRALIAGetResultPositionRight(IntPtr handle, System.Int32 iPos);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate System.Int32 DelegateGARRALIAGetResultPositionTop(IntPtr handle, System.Int32 iPos);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate System.Int32 DelegateGARRALIAGetResultReadDirection(IntPtr handle, System.Int32 iPos);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate System.Int32 DelegateGARRALIAGetResultType(IntPtr handle, System.Int32 iPos);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate IntPtr DelegateGARRALIAGetResultTypeNameW(IntPtr handle, System.Int32 iPos);

            /// <summary>
            /// These two exports form a pair: one returns the start of the binary value and the
            /// other returns its length in bytes.
            /// </summary>
            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate IntPtr DelegateGARRALIAGetResultValueAsBinaryBuffer(IntPtr handle, System.Int32 iPos);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate System.Int32 DelegateGARRALIAGetResultValueAsBinaryBufferSize(IntPtr handle, System.Int32 iPos);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate IntPtr DelegateGARRALIAGetResultValueW(IntPtr handle, System.Int32 iPos);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate System.Int32 DelegateGARRALIAGetResultsCount(IntPtr handle);

            /// <summary>
            /// The PDF functions take the reader handle first, then the file path as UTF-16, then
            /// the page number and, for images, dpi.
            /// </summary>
            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate IntPtr DelegateGARRALIAPdfGetFilePageImageW(IntPtr hPdfReader, String file, Int32 page, Int32 dpi);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate IntPtr DelegateGARRALIAPdfGetFilePageTextW(IntPtr hPdfReader, String file, Int32 page);

            /// <summary>
            /// MarshalAs LPWStr states explicitly the same UTF-16 string passing that
            /// CharSet.Unicode already sets.
            /// </summary>
            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate IntPtr DelegateGARRALIAQrCodeGeneratorEncodeStringExW(IntPtr hQrCodeGenerator,
                [MarshalAsAttribute(UnmanagedType.LPWStr)]String value, Int32 level, Int32 version, Int32 singleModuleSize);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate IntPtr DelegateGARRALIAQrCodeGeneratorEncodeStringW(IntPtr hQrCodeGenerator, 
                [MarshalAsAttribute(UnmanagedType.LPWStr)]String value, Int32 level, Int32 singleModuleSize);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate System.Int32 DelegateGARRALIAReadBitmapHandle(IntPtr handle, IntPtr hBitmap);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate System.Int32 DelegateGARRALIAReadImageFileW(IntPtr handle,
             [MarshalAsAttribute(UnmanagedType.LPWStr)] String lpFilePath, Int32 dwPageIndex);

            /// <summary>
            /// This signature has no stride parameter, unlike the WithStride form below that
            /// ReadBitmap uses.
            /// </summary>
            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate System.Int32 DelegateGARRALIAReadRGBImageBuffer(IntPtr handle, IntPtr buffer,
                Int32 width, Int32 height, Int32 bpp);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate System.Int32 DelegateGARRALIAReadRGBImageBufferWithStride(IntPtr handle, IntPtr buffer,
                Int32 width, Int32 height, Int32 bpp, Int32 stride);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate System.Int32 DelegateGARRALIASetActiveScanRect(IntPtr handle, Int32 left, Int32 top, Int32 right, Int32 bottom);

            /// <summary>
            /// This delegate returns void, so SetLicenseUpgradeKey has no native status to pass
            /// back.
            /// </summary>
            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate void DelegateGARRALIASetLicenseUpgradeKeyW(IntPtr handle,
                [MarshalAsAttribute(UnmanagedType.LPWStr)] String licenseUpgradeKey);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate System.Int32 DelegateGARRALIASetReadInputDirections(IntPtr handle, Int32 dwFlags);

            [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
            private delegate System.Int32 DelegateGARRALIASetReadInputTypes(IntPtr handle, Int32 dwFlags);

            /// <summary>
            /// Returns IntPtr.Zero when the export is absent, and GetResultValue then turns that
            /// into null.
            /// </summary>
            public static IntPtr GARRALIAGetResultValueW(IntPtr dllHandle, IntPtr handle, System.Int32 iPos)
            {
                IntPtr ptrValue = IntPtr.Zero;
                DelegateGARRALIAGetResultValueW function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIAGetResultValueW");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIAGetResultValueW)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIAGetResultValueW));
                }

                if (function != null)
                {
                    ptrValue = function(handle, iPos);
                }

                return ptrValue;
            }

            /// <summary>
            /// Same lookup as the value getter. A zero pointer here becomes a null type name.
            /// </summary>
            public static IntPtr GARRALIAGetResultTypeNameW(IntPtr dllHandle, IntPtr handle, System.Int32 iPos)
            {
                IntPtr ptrValue = IntPtr.Zero;
                DelegateGARRALIAGetResultTypeNameW function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIAGetResultTypeNameW");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIAGetResultTypeNameW)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIAGetResultTypeNameW));
                }

                if (function != null)
                {
                    ptrValue = function(handle, iPos);
                }

                return ptrValue;
            }

            /// <summary>
            /// Returns 0 when the export is absent. Dispose goes on to the next object either way.
            /// </summary>
            public static int GARRALIADestroyBarcodeReader(IntPtr dllHandle, IntPtr handle)
            {
                int nRetValue = 0;
                DelegateGARRALIADestroyBarcodeReader function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIADestroyBarcodeReader");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIADestroyBarcodeReader)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIADestroyBarcodeReader));
                }

                if (function != null)
                {
                    nRetValue = function(handle);
                }
                return nRetValue;
            }

            /// <summary>
            /// The four ints are passed in the order the delegate declares, left, top, right,
            /// bottom, which must match the native parameter order.
            /// </summary>
            public static int GARRALIASetActiveScanRect(IntPtr dllHandle, IntPtr handle, 
                Int32 left, Int32 top, Int32 right, Int32 bottom)
            {
                int nRetValue = 0;
                DelegateGARRALIASetActiveScanRect function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIASetActiveScanRect");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIASetActiveScanRect)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIASetActiveScanRect));
                }

                if (function != null)
                {
                    nRetValue = function(handle, left, top, right, bottom);
                }
                return nRetValue;
            }

            /// <summary>
            /// The default of -1001 is returned only when the export cannot be found.
            /// </summary>
            public static int GARRALIAReadImageFileW(IntPtr dllHandle, IntPtr handle, String lpFilePath, Int32 dwPageIndex)
            {
                int nRetValue = -1001;
                DelegateGARRALIAReadImageFileW function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIAReadImageFileW");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIAReadImageFileW)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIAReadImageFileW));
                }

                if (function != null)
                {
                    nRetValue = function(handle, lpFilePath, dwPageIndex);
                }
                return nRetValue;
            }

            /// <summary>
            /// Returns 0 when the export is absent.
            /// </summary>
            public static int GARRALIAGetResultsCount(IntPtr dllHandle, IntPtr handle)
            {
                int nRetValue = 0;
                DelegateGARRALIAGetResultsCount function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIAGetResultsCount");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIAGetResultsCount)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIAGetResultsCount));
                }

                if (function != null)
                {
                    nRetValue = function(handle);
                }
                return nRetValue;
            }

            /// <summary>
            /// Returns 0 when the export is absent. dwFlags is the type mask from
            /// SetReadInputTypes.
            /// </summary>
            public static int GARRALIASetReadInputTypes(IntPtr dllHandle, IntPtr handle, int dwFlags)
            {
                int nRetValue = 0;
                DelegateGARRALIASetReadInputTypes function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIASetReadInputTypes");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIASetReadInputTypes)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIASetReadInputTypes));
                }

                if (function != null)
                {
                    nRetValue = function(handle, dwFlags);
                }
                return nRetValue;
            }

            /// <summary>
            /// Returns 0 when the export is absent. dwFlags is the direction mask from
            /// SetReadInputDirections.
            /// </summary>
            public static int GARRALIASetReadInputDirections(IntPtr dllHandle, IntPtr handle, int dwFlags)
            {
                int nRetValue = 0;
                DelegateGARRALIASetReadInputDirections function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIASetReadInputDirections");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIASetReadInputDirections)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIASetReadInputDirections));
                }

                if (function != null)
                {
                    nRetValue = function(handle, dwFlags);
                }
                return nRetValue;
            }

            /// <summary>
            /// GetResultType calls this once for each result index it is asked about.
            /// </summary>
            public static int GARRALIAGetResultType(IntPtr dllHandle, IntPtr handle, int iPos)
            {
                int nRetValue = 0;
                DelegateGARRALIAGetResultType function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIAGetResultType");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIAGetResultType)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIAGetResultType));
                }

                if (function != null)
                {
                    nRetValue = function(handle, iPos);
                }
                return nRetValue;
            }

            /// <summary>
            /// GetResultDirection calls this, and it returns 0 when the export is absent.
            /// </summary>
            public static int GARRALIAGetResultReadDirection(IntPtr dllHandle, IntPtr handle, int iPos)
            {
                int nRetValue = 0;
                DelegateGARRALIAGetResultReadDirection function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIAGetResultReadDirection");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIAGetResultReadDirection)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIAGetResultReadDirection));
                }

                if (function != null)
                {
                    nRetValue = function(handle, iPos);
                }
                return nRetValue;
            }
            /// <summary>
            /// Returns 0 when the export is absent, like the other three edge wrappers.
            /// </summary>
            public static int GARRALIAGetResultPositionLeft(IntPtr dllHandle, IntPtr handle, int iPos)
            {
                int nRetValue = 0;
                DelegateGARRALIAGetResultPositionLeft function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIAGetResultPositionLeft");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIAGetResultPositionLeft)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIAGetResultPositionLeft));
                }

                if (function != null)
                {
                    nRetValue = function(handle, iPos);
                }
                return nRetValue;
            }

            /// <summary>
            /// Same pattern as the left edge, looking up GARRALIAGetResultPositionTop.
            /// </summary>
            public static int GARRALIAGetResultPositionTop(IntPtr dllHandle, IntPtr handle, int iPos)
            {
                int nRetValue = 0;
                DelegateGARRALIAGetResultPositionTop function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIAGetResultPositionTop");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIAGetResultPositionTop)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIAGetResultPositionTop));
                }

                if (function != null)
                {
                    nRetValue = function(handle, iPos);
                }
                return nRetValue;
            }

            /// <summary>
            /// Same pattern as the left edge, looking up GARRALIAGetResultPositionRight.
            /// </summary>
            public static int GARRALIAGetResultPositionRight(IntPtr dllHandle, IntPtr handle, int iPos)
            {
                int nRetValue = 0;
                DelegateGARRALIAGetResultPositionRight function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIAGetResultPositionRight");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIAGetResultPositionRight)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIAGetResultPositionRight));
                }

                if (function != null)
                {
                    nRetValue = function(handle, iPos);
                }
                return nRetValue;
            }

            /// <summary>
            /// Same pattern as the left edge, looking up GARRALIAGetResultPositionBottom.
            /// </summary>
            public static int GARRALIAGetResultPositionBottom(IntPtr dllHandle, IntPtr handle, int iPos)
            {
                int nRetValue = 0;
                DelegateGARRALIAGetResultPositionBottom function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIAGetResultPositionBottom");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIAGetResultPositionBottom)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIAGetResultPositionBottom));
                }

                if (function != null)
                {
                    nRetValue = function(handle, iPos);
                }
                return nRetValue;
            }

            /// <summary>
            /// Returns 0 when the export is absent. The bitmap handle is passed through untouched.
            /// </summary>
            public static int GARRALIAReadBitmapHandle(IntPtr dllHandle, IntPtr handle, IntPtr hBitmap)
            {
                int nRetValue = 0;
                DelegateGARRALIAReadBitmapHandle function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIAReadBitmapHandle");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIAReadBitmapHandle)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIAReadBitmapHandle));
                }

                if (function != null)
                {
                    nRetValue = function(handle, hBitmap);
                }
                return nRetValue;
            }

            /// <summary>
            /// Resolves the export that takes no stride. ReadBitmap uses the WithStride wrapper
            /// instead.
            /// </summary>
            public static int GARRALIAReadRGBImageBuffer(IntPtr dllHandle, IntPtr handle, 
                IntPtr buffer, Int32 width, Int32 height, Int32 bpp)
            {
                int nRetValue = 0;
                DelegateGARRALIAReadRGBImageBuffer function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIAReadRGBImageBuffer");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIAReadRGBImageBuffer)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIAReadRGBImageBuffer));
                }

                if (function != null)
                {
                    nRetValue = function(handle, buffer, width, height, bpp);
                }
                return nRetValue;
            }

            /// <summary>
            /// ReadBitmap calls this with bpp 24 and the stride reported by LockBits.
            /// </summary>
            public static int GARRALIAReadRGBImageBufferWithStride(IntPtr dllHandle, IntPtr handle,
              IntPtr buffer, Int32 width, Int32 height, Int32 bpp, Int32 stride)
            {
                int nRetValue = 0;
                DelegateGARRALIAReadRGBImageBufferWithStride function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIAReadRGBImageBufferWithStride");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIAReadRGBImageBufferWithStride)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIAReadRGBImageBufferWithStride));
                }

                if (function != null)
                {
                    nRetValue = function(handle, buffer, width, height, bpp, stride);
                }
                return nRetValue;
            }

            /// <summary>
            /// Returns IntPtr.Zero when the export is absent. The buffer copy in the engine then
            /// throws and yields null.
            /// </summary>
            public static IntPtr GARRALIAGetResultValueAsBinaryBuffer(IntPtr dllHandle, IntPtr handle, int iPos)
            {
                IntPtr ptrValue = IntPtr.Zero;
                DelegateGARRALIAGetResultValueAsBinaryBuffer function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIAGetResultValueAsBinaryBuffer");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIAGetResultValueAsBinaryBuffer)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIAGetResultValueAsBinaryBuffer));
                }

                if (function != null)
                {
                    ptrValue = function(handle, iPos);
                }

                return ptrValue;
            }

            /// <summary>
            /// Returns 0 when the export is absent, which makes GetResultValueAsBinaryBuffer return
            /// null without copying.
            /// </summary>
            public static int GARRALIAGetResultValueAsBinaryBufferSize(IntPtr dllHandle, IntPtr handle, int iPos)
            {
                int nRetValue = 0;
                DelegateGARRALIAGetResultValueAsBinaryBufferSize function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIAGetResultValueAsBinaryBufferSize");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIAGetResultValueAsBinaryBufferSize)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIAGetResultValueAsBinaryBufferSize));
                }

                if (function != null)
                {
                    nRetValue = function(handle, iPos);
                }
                return nRetValue;
            }

            /// <summary>
            /// Only Init calls this. A zero result is stored as the generator handle without a
            /// check.
            /// </summary>
            public static IntPtr GARRALIACreateQrCodeGeneratorW(IntPtr dllHandle, String license)
            {
                IntPtr handle = IntPtr.Zero;
                DelegateGARRALIACreateQrCodeGeneratorW function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIACreateQrCodeGeneratorW");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIACreateQrCodeGeneratorW)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIACreateQrCodeGeneratorW));
                }

                if (function != null)
                {
                    handle = function(license);
                }
                return handle;
            }

            /// <summary>
            /// Returns 0 when the export is absent. It is called from Dispose after the reader is
            /// destroyed.
            /// </summary>
            public static int GARRALIADestroyQrCodeGenerator(IntPtr dllHandle, IntPtr handle)
            {
                int nRetValue = 0;
                DelegateGARRALIADestroyQrCodeGenerator function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIADestroyQrCodeGenerator");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIADestroyQrCodeGenerator)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIADestroyQrCodeGenerator));
                }

                if (function != null)
                {
                    nRetValue = function(handle);
                }
                return nRetValue;
            }

            /// <summary>
            /// Returns IntPtr.Zero when the export is absent, and the caller's bitmap conversion
            /// then fails inside its try block.
            /// </summary>
            public static IntPtr GARRALIAQrCodeGeneratorEncodeStringW(IntPtr dllHandle, 
                IntPtr hQrCodeGenerator, string value, int level, int singleModuleSize)
            {
                IntPtr ptrValue = IntPtr.Zero;
                DelegateGARRALIAQrCodeGeneratorEncodeStringW function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIAQrCodeGeneratorEncodeStringW");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIAQrCodeGeneratorEncodeStringW)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIAQrCodeGeneratorEncodeStringW));
                }

                if (function != null)
                {
                    ptrValue = function(hQrCodeGenerator, value, level, singleModuleSize);
                }

                return ptrValue;
            }

            /// <summary>
            /// Same as the plain encoder, with version passed between level and singleModuleSize.
            /// </summary>
            public static IntPtr GARRALIAQrCodeGeneratorEncodeStringExW(IntPtr dllHandle,
                IntPtr hQrCodeGenerator, string value, int level, int version, int singleModuleSize)
            {
                IntPtr ptrValue = IntPtr.Zero;
                DelegateGARRALIAQrCodeGeneratorEncodeStringExW function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIAQrCodeGeneratorEncodeStringExW");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIAQrCodeGeneratorEncodeStringExW)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIAQrCodeGeneratorEncodeStringExW));
                }

                if (function != null)
                {
                    ptrValue = function(hQrCodeGenerator, value, level, version, singleModuleSize);
                }

                return ptrValue;
            }

            /// <summary>
            /// Returns nothing, so neither an absent export nor a native failure is visible to the
            /// caller.
            /// </summary>
            public static void GARRALIASetLicenseUpgradeKeyW(IntPtr dllHandle, IntPtr handle, string licenseUpgradeKey)
            {
                DelegateGARRALIASetLicenseUpgradeKeyW function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIASetLicenseUpgradeKeyW");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIASetLicenseUpgradeKeyW)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIASetLicenseUpgradeKeyW));
                }

                if (function != null)
                {
                    function(handle, licenseUpgradeKey);
                }
            }

            /// <summary>
            /// Only Init calls this. A zero result is stored as the PDF reader handle without a
            /// check.
            /// </summary>
            public static IntPtr GARRALIACreatePdfFileReaderW(IntPtr dllHandle, String license)
            {
                IntPtr handle = IntPtr.Zero;
                DelegateGARRALIACreatePdfFileReaderW function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIACreatePdfFileReaderW");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIACreatePdfFileReaderW)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIACreatePdfFileReaderW));
                }

                if (function != null)
                {
                    handle = function(license);
                }
                return handle;
            }

            /// <summary>
            /// Returns 0 when the export is absent. Dispose calls this last among the destroy
            /// functions, before the module is freed.
            /// </summary>
            public static int GARRALIADestroyPdfFileReader(IntPtr dllHandle, IntPtr handle)
            {
                int nRetValue = 0;
                DelegateGARRALIADestroyPdfFileReader function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIADestroyPdfFileReader");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIADestroyPdfFileReader)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIADestroyPdfFileReader));
                }

                if (function != null)
                {
                    nRetValue = function(handle);
                }
                return nRetValue;
            }

            /// <summary>
            /// Returns IntPtr.Zero when the export is absent.
            /// </summary>
            public static IntPtr GARRALIAPdfGetFilePageImageW(IntPtr dllHandle, IntPtr hPdfReader, 
                String file, Int32 page, Int32 dpi)
            {
                IntPtr hBitmap = IntPtr.Zero;
                DelegateGARRALIAPdfGetFilePageImageW function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIAPdfGetFilePageImageW");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIAPdfGetFilePageImageW)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIAPdfGetFilePageImageW));
                }

                if (function != null)
                {
                    hBitmap = function(hPdfReader, file, page, dpi);
                }

                return hBitmap;
            }

            /// <summary>
            /// Returns IntPtr.Zero when the export is absent, which becomes a null string in
            /// GetPdfFileText.
            /// </summary>
            public static IntPtr GARRALIAPdfGetFilePageTextW(IntPtr dllHandle, IntPtr hPdfReader,
               String file, Int32 page)
            {
                IntPtr ptrValue = IntPtr.Zero;
                DelegateGARRALIAPdfGetFilePageTextW function = null;
                IntPtr ptrFunction = SyraRelDll.GetProcAddress(dllHandle, "GARRALIAPdfGetFilePageTextW");
                if (ptrFunction != IntPtr.Zero)
                {
                    function = (DelegateGARRALIAPdfGetFilePageTextW)
                       Marshal.GetDelegateForFunctionPointer(ptrFunction,
                       typeof(DelegateGARRALIAPdfGetFilePageTextW));
                }

                if (function != null)
                {
                    ptrValue = function(hPdfReader, file, page);
                }

                return ptrValue;
            }
        }

        /// <summary>
        /// Win32 imports from kernel32 and user32, plus the code that writes the embedded native
        /// library to disk, checks its bytes and loads it.
        /// </summary>
        private static class SyraRelDll
        {
            ///libraryName: LPCWSTR->WCHAR*
            [DllImport("kernel32", CharSet = CharSet.Unicode, SetLastError = true, EntryPoint = "LoadLibraryW")]
            private static extern System.IntPtr LoadLibraryW(
                [MarshalAsAttribute(UnmanagedType.LPWStr)] string libraryName);

            /// Return Type: DWORD->unsigned int
            [DllImport("kernel32", CharSet = CharSet.Unicode, SetLastError = true, EntryPoint = "GetLastError")]
            private static extern System.Int32 GetLastError();

            /// Return Type: BOOL->int
            ///hModule: HMODULE->HINSTANCE->HINSTANCE__*
            [DllImport("kernel32", CharSet = CharSet.Unicode, SetLastError = true, EntryPoint = "FreeLibrary")]
            [return : MarshalAsAttribute(UnmanagedType.Bool)]
            public static extern bool FreeLibrary(System.IntPtr hModule);

            /// Return Type: FARPROC->int (WINAPI *)()
            ///dllPointer: HMODULE->HINSTANCE->HINSTANCE__*
            ///functionName: LPCSTR->CHAR*
            [DllImport("kernel32", CharSet = CharSet.Ansi)]
            public static extern System.IntPtr GetProcAddress(System.IntPtr dllPointer, string functionName);

            [DllImport("User32.dll")]
            public static extern int MessageBox(IntPtr h, string m, string c, int type);

            /// <summary>
            /// FreeLibrary's BOOL result is discarded and managed exceptions are swallowed, so
            /// unloading does not throw into Dispose or the finalizer.
            /// </summary>
            public static void UnloadDll(IntPtr hModule)
            {
                try
                {
                    FreeLibrary(hModule);
                }
                catch (Exception)
                {

                }
            }

            /// <summary>
            /// Unpacks and loads the native engine that matches the process bitness. It tries the
            /// assembly's own folder first, then CommonApplicationData\RenmeLor\x86 or \x64. Every
            /// instance calls this, and each call takes its own LoadLibrary reference. Throws
            /// FileNotFoundException when both folders fail.
            /// </summary>
            public static IntPtr LoadDll()
            {
                System.IntPtr output = new IntPtr(0);
                // The assembly that holds SyraRelEngine. Its file location gives the first folder
                // tried.
                Assembly assembly = Assembly.GetAssembly(typeof(SyraRelEngine));
                if (assembly != null)
                {
                    string libraryKeyFile = "";
                    string assemblyLocation = assembly.Location;
                    // Cuts the path at the last backslash to drop the file name, so
                    // "C:\App\Lib.dll" becomes "C:\App".
                    assemblyLocation = assemblyLocation.Substring(0, assemblyLocation.LastIndexOf('\\'));

                    // Shared fallback location under the machine-wide application data folder,
                    // e.g. "C:\ProgramData\RenmeLor".
                    string sharedFolderPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)
                    + "\\RenmeLor";

                    // output starts at zero and nothing changes it before this test, so the block
                    // runs on every call.
                    if (output.ToInt64() == 0)
                    {
                        try
                        {
                            // IntPtr.Size is 4 in a 32-bit process and 8 in a 64-bit one. The
                            // embedded library must match the process, because a process cannot
                            // load a DLL built for the other bitness.
                            if (IntPtr.Size == 4)
                            {
                                // The first attempt writes into the assembly's own folder with no
                                // subfolder.
                                output = CreateAndLoadBarcodeDll(assemblyLocation, "", Net.Properties.Resources.SyraRel);
                                if (output.ToInt64() == 0)
                                {
                                    // The shared folder uses an \x86 subfolder, so both builds can
                                    // sit under the same parent folder without overwriting each
                                    // other's SyraRel.dll.
                                    output = CreateAndLoadBarcodeDll(sharedFolderPath, "\\x86",
                                        Net.Properties.Resources.SyraRel);
                                }
                            }
                            else
                            {
                                // A 64-bit process uses the SyraRel_64 resource with the same
                                // two-folder order.
                                output = CreateAndLoadBarcodeDll(assemblyLocation, "",
                                    Net.Properties.Resources.SyraRel_64);
                                if (output.ToInt64() == 0)
                                {
                                    output = CreateAndLoadBarcodeDll(sharedFolderPath, "\\x64",
                                        Net.Properties.Resources.SyraRel_64);
                                }
                            }
                        }
                        catch (Exception)
                        {

                        }
                    }


                    // output is still zero when both folders failed or when an exception was
                    // swallowed above.
                    if (output.ToInt64() == 0)
                    {
                        // The thread's last Win32 error code is added to the exception message.
                        int nError = SyraRelDll.GetLastError();
                        throw new FileNotFoundException("Unable to load dependency library: " + libraryKeyFile +
                            " Kernel error code: " + nError.ToString());
                    }
                }
                // Each successful call adds one LoadLibrary reference to the module, which
                // UnloadDll releases in Dispose.
                return output;
            }

            /// <summary>
            /// Makes sure folderPath\SyraRel.dll holds exactly btDllContent, writing it when
            /// needed, then loads it. Returns IntPtr.Zero when the folder, the write, the re-check
            /// or LoadLibraryW fails. The caller reads that as "try the next folder".
            /// </summary>
            private static IntPtr CreateAndLoadBarcodeDll(String baseFolderPath, String subFolder, Byte[] btDllContent)
            {
                System.IntPtr output = System.IntPtr.Zero;
                // For example, the shared folder plus "\x64", or the assembly folder unchanged
                // when subFolder is "".
                string folderPath = baseFolderPath + subFolder;

                try
                {
                    // CreateDirectory does nothing when the folder already exists. Its failures
                    // are ignored, because a missing folder makes the later open fail and return
                    // IntPtr.Zero.
                    Directory.CreateDirectory(folderPath);
                }
                catch (Exception)
                {

                }

                string dllFilePath = folderPath + "\\SyraRel.dll";
                string assemblyVersion = "";
                string fileVersion = "";
                try
                {
                    assemblyVersion = typeof(SyraRelEngine).Assembly.
                        GetName().Version.ToString();
                }
                catch (Exception)
                {

                }

                try
                {
                    // GetVersionInfo throws FileNotFoundException when the DLL is absent, which
                    // leaves fileVersion as "". A DLL with no version resource gives a null
                    // FileVersion.
                    System.Diagnostics.FileVersionInfo fileInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(dllFilePath);
                    if (fileInfo != null)
                    {
                        fileVersion = fileInfo.FileVersion;
                    }
                }
                catch (Exception)
                {
                }

                // Writes the file when the assembly's version string sorts after the file's, or
                // when the bytes differ. For an absent file, fileVersion is "", so any non-empty
                // assembly version sorts after it and the content check fails too. For a null
                // FileVersion, only the content check decides. Equal versions with equal bytes
                // skip both the write and the mutex.
                if ((assemblyVersion != null && fileVersion != null && assemblyVersion.CompareTo(fileVersion) > 0) ||
                    !FileMatchesContent(dllFilePath, btDllContent))
                {
                    Mutex copyMutex = null;
                    // The named mutex "syrarel.dll" keeps processes that share this folder from
                    // writing the file at the same time. If it exists, this waits on it. Otherwise
                    // the catch creates it (or opens it, when another process created it first)
                    // and waits on it too.
                    try
                    {
                        // OpenExisting throws WaitHandleCannotBeOpenedException when no mutex has
                        // that name, and that exception lands in the general catch below.
                        copyMutex = System.Threading.Mutex.OpenExisting("syrarel.dll");
                        copyMutex.WaitOne();
                    }
                    catch (AbandonedMutexException)
                    {
                        // Its owner ended without releasing it: the wait took the ownership.
                    }
                    catch
                    {
                        copyMutex = new Mutex(false, "syrarel.dll");
                        copyMutex.WaitOne();
                    }

                    try
                    {
                        // The folder is created again inside the lock, which gives a second
                        // attempt when the first one failed.
                        Directory.CreateDirectory(folderPath);
                        // Write failures are swallowed, for example when the file is locked
                        // because another process has it loaded. The content check below decides
                        // whether anything is loaded.
                        File.WriteAllBytes(dllFilePath, btDllContent);
                    }
                    catch (Exception)
                    {

                    }

                    // Releases the ownership taken above before the load, so other processes
                    // waiting to copy can continue, and closes this process's handle.
                    copyMutex.ReleaseMutex();
                    copyMutex.Dispose();
                }

                try
                {
                    // Keep the file open without write or delete sharing while it is compared and loaded,
                    // so that the library loaded is the one bundled with this assembly.
                    using (FileStream stream = new FileStream(dllFilePath, FileMode.Open, FileAccess.Read, FileShare.Read))
                    {
                        // The bytes are checked again instead of relying on the write, because the
                        // write may have failed or another process may have written the file. Only
                        // an exact match is loaded, and otherwise the method returns zero.
                        if (StreamMatchesContent(stream, btDllContent))
                        {
                            // If this process already has the same path loaded, LoadLibraryW
                            // returns the existing module handle and increases its reference
                            // count.
                            output = SyraRelDll.LoadLibraryW(dllFilePath);
                        }
                    }
                }
                catch (Exception)
                {
                    // Any failure to open the file, such as the file being absent or locked
                    // against reading, ends here with zero, and LoadDll then tries the next
                    // folder.
                    output = System.IntPtr.Zero;
                }
                return output;
            }

            /// <summary>
            /// Returns false when the file cannot be opened, so an absent or locked file counts as
            /// different and leads to a write.
            /// </summary>
            private static bool FileMatchesContent(String filePath, Byte[] content)
            {
                try
                {
                    using (FileStream stream = new FileStream(filePath, FileMode.Open, FileAccess.Read, FileShare.Read))
                    {
                        return StreamMatchesContent(stream, content);
                    }
                }
                catch (Exception)
                {
                    return false;
                }
            }

            /// <summary>
            /// The stream is read from its current position. Both callers open it fresh at position
            /// 0, and the length check uses the whole stream length.
            /// </summary>
            private static bool StreamMatchesContent(Stream stream, Byte[] content)
            {
                // Null content or a length mismatch returns false before any read, e.g. a 12-byte
                // file against 10 bytes of content. Empty content against an empty file passes
                // both loops and returns true.
                if (content == null || stream.Length != content.Length)
                {
                    return false;
                }

                Byte[] existing = new Byte[content.Length];
                int read = 0;
                // Stream.Read may return fewer bytes than requested, so the loop repeats until the
                // buffer is full. For example, a 300000-byte file may arrive in several chunks
                // until read reaches 300000.
                while (read < existing.Length)
                {
                    int count = stream.Read(existing, read, existing.Length - read);
                    // A count of 0 means the stream ended before content.Length bytes arrived,
                    // which happens if the file shrank after its length was taken.
                    if (count <= 0)
                    {
                        return false;
                    }
                    read += count;
                }

                // The bytes are compared one by one, and the first difference returns false.
                for (int i = 0; i < content.Length; i++)
                {
                    if (existing[i] != content[i])
                    {
                        return false;
                    }
                }
                // Reached only when the lengths are equal and every byte matches.
                return true;
            }
        }
    }
}
