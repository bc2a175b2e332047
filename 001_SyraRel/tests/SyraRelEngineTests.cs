/*
 * xUnit tests that drive SyraRelEngine end to end. Licensed makes an engine whose Init succeeds by
 * first calling an export of the native library found beside the engine's assembly. Sample draws
 * an engine-made QR code and a hand-drawn Code 128 onto one bitmap. AssertSample then checks both
 * results, with pixel tolerances, after any of the three read paths. Other tests cover the type,
 * direction and rectangle filters, QR generation, a hand-built PDF, a refused key and disposal
 * order.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using SyraRel;
using Xunit;

public class SyraRelEngineTests
{
    const string Key = "key this test accepts";
    /// <summary>
    /// Shared by every test that saves a PNG or writes the PDF; the static constructor creates it
    /// once.
    /// </summary>
    static readonly string Folder = Path.Combine(Path.GetTempPath(), "syrarel-tests");

    static SyraRelEngineTests()
    {
        Directory.CreateDirectory(Folder);
    }

    [DllImport("kernel32", CharSet = CharSet.Unicode)]
    static extern IntPtr LoadLibraryW(string name);

    [DllImport("kernel32", CharSet = CharSet.Ansi)]
    static extern IntPtr GetProcAddress(IntPtr module, string name);

    [DllImport("kernel32")]
    static extern bool FreeLibrary(IntPtr module);

    [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
    delegate void AcceptKeyForTest(string key);

    // Goes behind the licence check: the test itself tells the engine stand-in to accept Key.
    static SyraRelEngine Licensed()
    {
        SyraRelEngine engine = new SyraRelEngine();
        string location = typeof(SyraRelEngine).Assembly.Location;
        // The path is cut at the last backslash, so this assumes a Windows-style assembly
        // location.
        IntPtr module = LoadLibraryW(location.Substring(0, location.LastIndexOf('\\')) + "\\SyraRel.dll");
        ((AcceptKeyForTest)Marshal.GetDelegateForFunctionPointer(GetProcAddress(module, "StandInAcceptKeyForTest"),
            typeof(AcceptKeyForTest)))(Key);
        FreeLibrary(module);
        // Init only returns 0 here because the exported call above has just been told to accept
        // Key.
        Assert.Equal(0, engine.Init(Key));
        return engine;
    }

    // Code 128 set B, drawn with 2-pixel modules: text at (x, y), 100 pixels high.
    const string Patterns = "212222222122222221121223121322131222122213122312132212221213221312231212112232122132122231113222123122123221223211221132221231213212223112312131311222321122321221312212322112322211212123212321232121111323131123131321112313132113132311211313231113231311112133112331132131113123113321133121313121211331231131213113213311213131311123311321331121312113312311332111314111221411431111111224111422121124121421141122141221112214112412122114122411142112142211241211221114413111241112134111111242121142121241114212124112124211411212421112421211212141214121412121111143111341131141114113114311411113411311113141114131311141411131211412211214211232";

    static void DrawCode128(Graphics g, string text, int x, int y)
    {
        // Patterns holds six width digits per symbol value, so value v starts at v * 6; the symbol
        // for value 104 opens the code in set B.
        StringBuilder widths = new StringBuilder(Patterns.Substring(104 * 6, 6));
        int sum = 104;
        for (int i = 0; i < text.Length; i++)
        {
            // In set B a character's value is its ASCII code minus 32, e.g. 'S' (83) is value 51.
            widths.Append(Patterns, (text[i] - 32) * 6, 6);
            // The check sum weights each character by its 1-based position. For "SR-128": 104 + 51
            // + 2·50 + 3·13 + 4·17 + 5·18 + 6·24 = 596, and 596 % 103 = 81.
            sum += (i + 1) * (text[i] - 32);
        }
        // After the check symbol, seven fixed widths summing to 13 modules end the code.
        widths.Append(Patterns, sum % 103 * 6, 6).Append("2331112");
        // Even-indexed widths are bars and odd ones spaces; every width is doubled to pixels. For
        // "SR-128", eight 11-module symbols plus 13 give 101 modules, 202 pixels, so bars run from
        // 300 to about 502.
        for (int i = 0; i < widths.Length; x += (widths[i] - '0') * 2, i++)
            if (i % 2 == 0)
                g.FillRectangle(Brushes.Black, x, y, (widths[i] - '0') * 2, 100);
    }

    // A QR code made by the engine at (20, 20) (symbol from 36 to 36 + 21 * 4) and "SR-128" at (300, 40).
    static Bitmap Sample(SyraRelEngine engine)
    {
        Bitmap bitmap = new Bitmap(600, 200);
        using (Graphics g = Graphics.FromImage(bitmap))
        {
            g.Clear(Color.White);
            // GenerateQrCode's bitmap includes a 4-module white border, here 16 pixels, so the
            // symbol starts at 36.
            g.DrawImage(engine.GenerateQrCode("SyraRel QR", 1, 4), 20, 20);
            DrawCode128(g, "SR-128", 300, 40);
        }
        return bitmap;
    }

    static string Saved(Bitmap bitmap, string name)
    {
        string file = Path.Combine(Folder, name);
        bitmap.Save(file, ImageFormat.Png);
        return file;
    }

    /// <summary>
    /// Returns the first result of that type, or -1 if the last read found none.
    /// </summary>
    static int Find(SyraRelEngine engine, int type)
    {
        for (int i = 0; i < engine.GetResultsCount(); i++)
            if (engine.GetResultType(i) == type)
                return i;
        return -1;
    }

    // Checks both symbols of Sample as the last read found them.
    static void AssertSample(SyraRelEngine engine, int count)
    {
        // The count passed in is the read's return value, so any extra or missing symbol fails
        // here first.
        Assert.Equal(2, count);
        int qr = Find(engine, SyraRelEngine.SYRARELTYPE_QRCODE), bar = Find(engine, SyraRelEngine.SYRARELTYPE_CODE128);
        Assert.Equal("SyraRel QR", engine.GetResultValue(qr));
        Assert.Equal("QRCODE", engine.GetResultTypeName(qr));
        // The symbol spans 36 to 120 (21 modules of 4 pixels), and a tolerance of about two pixels
        // is allowed.
        Assert.InRange(engine.GetResultPositionLeft(qr), 34, 38);
        Assert.InRange(engine.GetResultPositionBottom(qr), 117, 122);
        Assert.Equal("SR-128", engine.GetResultValue(bar));
        Assert.Equal("CODE128", engine.GetResultTypeName(bar));
        Assert.Equal(Encoding.ASCII.GetBytes("SR-128"), engine.GetResultValueAsBinaryBuffer(bar));
        Assert.InRange(engine.GetResultPositionLeft(bar), 298, 302);
        // The bars end near 502, as traced in DrawCode128.
        Assert.InRange(engine.GetResultPositionRight(bar), 494, 504);
        // Bars are drawn from y = 40 to 140, so any reported top and bottom must lie in that band.
        Assert.InRange(engine.GetResultPositionTop(bar), 40, 140);
        Assert.InRange(engine.GetResultPositionBottom(bar), engine.GetResultPositionTop(bar), 140);
        // Sample draws the Code 128 upright, so it reads left to right.
        Assert.Equal(SyraRelEngine.SDTREADDIRECTION_LTR, engine.GetResultDirection(bar));
    }

    // One page, 200 points square: "Hello PDF" and the QR code qr (one pixel a module) drawn 3 points a module.
    static string Pdf(Bitmap qr)
    {
        // PDF y grows upward, so module row y is placed at 160 − 3y to keep the code the right way
        // up.
        StringBuilder content = new StringBuilder("BT /F1 12 Tf 20 180 Td (Hello PDF) Tj ET\n");
        for (int y = 0; y < qr.Height; y++)
            for (int x = 0; x < qr.Width; x++)
                if (qr.GetPixel(x, y).R < 128)
                    content.AppendFormat("{0} {1} 3 3 re\n", 20 + 3 * x, 160 - 3 * y);
        content.Append("f");
        string[] objects = {
            "<< /Type /Catalog /Pages 2 0 R >>",
            "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
            "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 200 200] /Contents 4 0 R /Resources << /Font << /F1 5 0 R >> >> >>",
            "<< /Length " + content.Length + " >>\nstream\n" + content + "\nendstream",
            "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica >>" };
        StringBuilder pdf = new StringBuilder("%PDF-1.4\n");
        // The xref lists object 0 as free plus the five objects below, hence "0 6" and /Size 6.
        StringBuilder xref = new StringBuilder("xref\n0 6\n0000000000 65535 f \n");
        for (int i = 0; i < objects.Length; i++)
        {
            // Each entry records the byte offset of its object. StringBuilder length equals bytes
            // only because everything is ASCII, which is also why /Length uses content.Length.
            xref.AppendFormat("{0:D10} 00000 n \n", pdf.Length);
            pdf.AppendFormat("{0} 0 obj\n{1}\nendobj\n", i + 1, objects[i]);
        }
        int start = pdf.Length;
        // startxref must point at the "xref" keyword, the length before the table was appended.
        pdf.Append(xref).AppendFormat("trailer\n<< /Size 6 /Root 1 0 R >>\nstartxref\n{0}\n%%EOF\n", start);
        string file = Path.Combine(Folder, "page.pdf");
        File.WriteAllText(file, pdf.ToString(), Encoding.ASCII);
        return file;
    }

    [Fact]
    public void RefusedKeyLeavesNothingToReadWith()
    {
        // The engine constructed with this key still refuses "another key", and an upgrade key
        // doesn't change that. A read of a missing file then returns -1, not -2, so the refusal is
        // reported before the file is looked at.
        using (SyraRelEngine engine = new SyraRelEngine("any key"))
        {
            Assert.Equal(-1, engine.Init("another key"));
            engine.SetLicenseUpgradeKey("any upgrade key");
            Assert.Equal(-1, engine.Init("another key"));
            Assert.Equal(-1, engine.ReadImageFile(Path.Combine(Folder, "none.png"), 0));
            Assert.Equal(0, engine.GetResultsCount());
            Assert.Null(engine.GenerateQrCode("x", 1, 4));
            Assert.Null(engine.GetPdfFileText(Path.Combine(Folder, "none.pdf"), 0));
        }
    }

    [Fact]
    public void ReadsQrCodeAndCode128FromAnImageFile()
    {
        using (SyraRelEngine engine = Licensed())
        {
            AssertSample(engine, engine.ReadImageFile(Saved(Sample(engine), "sample.png"), 0));
            // A failed read leaves no results, not those of the read before.
            Assert.Equal(-2, engine.ReadImageFile(Path.Combine(Folder, "none.png"), 0));
            Assert.Equal(0, engine.GetResultsCount());
        }
    }

    [Fact]
    public void ReadsFromABitmap()
    {
        using (SyraRelEngine engine = Licensed())
            AssertSample(engine, engine.ReadBitmap(Sample(engine)));
    }

    [Fact]
    public void ReadsFromAnHbitmapHandle()
    {
        using (SyraRelEngine engine = Licensed())
            AssertSample(engine, engine.ReadBitmapHandle(Sample(engine).GetHbitmap()));
    }

    [Fact]
    public void TypeFilterKeepsOnlyTheAskedTypes()
    {
        using (SyraRelEngine engine = Licensed())
        {
            Bitmap sample = Sample(engine);
            // Types are bit flags combined with |; no EAN-13 is drawn, so only the Code 128 is
            // found.
            engine.SetReadInputTypes(SyraRelEngine.SYRARELTYPE_CODE128 | SyraRelEngine.SYRARELTYPE_EAN13);
            Assert.Equal(1, engine.ReadBitmap(sample));
            Assert.Equal("SR-128", engine.GetResultValue(0));
            // The all-2D set picks up the QR code alone.
            engine.SetReadInputTypes(SyraRelEngine.SYRARELTYPE_ALL_2D);
            Assert.Equal(1, engine.ReadBitmap(sample));
            Assert.Equal(SyraRelEngine.SYRARELTYPE_QRCODE, engine.GetResultType(0));
            // No symbol matches this value, so the read finds nothing.
            engine.SetReadInputTypes(SyraRelEngine.SYRARELTYPE_UNKNOWN);
            Assert.Equal(0, engine.ReadBitmap(sample));
        }
    }

    // GS1 DataBar (omnidirectional) of 0950110153000: its 46 element widths, a space first.
    const string DataBar = "1151115111382114121113213212123116522312132211";

    [Fact]
    public void DataBarAndPharmacodeAreSelectedApart()
    {
        using (SyraRelEngine engine = Licensed())
        {
            Bitmap bitmap = new Bitmap(300, 140);
            using (Graphics g = Graphics.FromImage(bitmap))
            {
                g.Clear(Color.White);
                // The pattern starts with a space, so only odd-indexed widths are drawn as
                // 2-pixel-per-unit bars from x = 40.
                for (int i = 0, x = 40; i < DataBar.Length; x += (DataBar[i] - '0') * 2, i++)
                    if (i % 2 == 1)
                        g.FillRectangle(Brushes.Black, x, 20, (DataBar[i] - '0') * 2, 100);
            }
            // The same bars must not be taken for a Pharmacode, only for GS1 DataBar.
            engine.SetReadInputTypes(SyraRelEngine.SYRARELTYPE_PHARMACODE);
            Assert.Equal(0, engine.ReadBitmap(bitmap));
            engine.SetReadInputTypes(SyraRelEngine.SYRARELTYPE_GS1DATABAR);
            Assert.Equal(1, engine.ReadBitmap(bitmap));
            Assert.Equal(SyraRelEngine.SYRARELTYPE_GS1DATABAR, engine.GetResultType(0));
            Assert.Equal("09501101530003", engine.GetResultValue(0));
        }
    }

    [Fact]
    public void DirectionFilterKeepsOnlyTheAskedDirections()
    {
        using (SyraRelEngine engine = Licensed())
        {
            Bitmap upsideDown = Sample(engine);
            // After a half turn the Code 128 reads right to left.
            upsideDown.RotateFlip(RotateFlipType.Rotate180FlipNone);
            engine.SetReadInputTypes(SyraRelEngine.SYRARELTYPE_CODE128);
            Assert.Equal(1, engine.ReadBitmap(upsideDown));
            Assert.Equal(SyraRelEngine.SDTREADDIRECTION_RTL, engine.GetResultDirection(0));
            // RTL is now left out, so the upside-down code gives no result even though its type is
            // allowed.
            engine.SetReadInputDirections(SyraRelEngine.SDTREADDIRECTION_LTR | SyraRelEngine.SDTREADDIRECTION_TTB);
            Assert.Equal(0, engine.ReadBitmap(upsideDown));
            // A further 270-degree turn makes 450 degrees in all, a quarter turn clockwise, so the
            // code reads top to bottom.
            upsideDown.RotateFlip(RotateFlipType.Rotate270FlipNone);
            Assert.Equal(1, engine.ReadBitmap(upsideDown));
            Assert.Equal(SyraRelEngine.SDTREADDIRECTION_TTB, engine.GetResultDirection(0));
        }
    }

    [Fact]
    public void ScanRectangleLimitsTheRead()
    {
        using (SyraRelEngine engine = Licensed())
        {
            Bitmap sample = Sample(engine);
            // This rectangle covers the Code 128 (x 300 to 502) but not the QR code (x 36 to 120).
            engine.SetActiveScanRectangle(280, 20, 600, 160);
            Assert.Equal(1, engine.ReadBitmap(sample));
            Assert.Equal("SR-128", engine.GetResultValue(0));
            Assert.InRange(engine.GetResultPositionLeft(0), 298, 302);
            // The rectangle lies wholly outside the 600-pixel-wide image, so nothing is read.
            engine.SetActiveScanRectangle(700, 0, 800, 100);
            Assert.Equal(0, engine.ReadBitmap(sample));
            // An all-zero rectangle brings back the whole image, and both symbols are found again.
            engine.SetActiveScanRectangle(0, 0, 0, 0);
            Assert.Equal(2, engine.ReadBitmap(sample));
        }
    }

    [Fact]
    public void GeneratesQrCodesThatReadBack()
    {
        using (SyraRelEngine engine = Licensed())
        {
            // Level 0 with 3-pixel modules reads back like the level 1 codes used elsewhere.
            Assert.Equal(1, engine.ReadBitmap(engine.GenerateQrCode("plain QR", 0, 3)));
            Assert.Equal("plain QR", engine.GetResultValue(0));
            Bitmap version7 = engine.GenerateQrCodeEx("version 7", 3, 7, 2);
            // A version-7 symbol is 17 + 4·7 = 45 modules, plus 4 border modules on each side, 53
            // in all; at 2 pixels that is 106.
            Assert.Equal((17 + 4 * 7 + 8) * 2, version7.Width);
            Assert.Equal(1, engine.ReadBitmap(version7));
            Assert.Equal("version 7", engine.GetResultValue(0));
            // Level 4 is out of range and yields null rather than a bitmap.
            Assert.Null(engine.GenerateQrCode("bad level", 4, 3));
        }
    }

    [Fact]
    public void GivesPdfPageImageTextAndBarcodes()
    {
        using (SyraRelEngine engine = Licensed())
        {
            // A module size of 1 makes each pixel one module, which Pdf relies on when it draws 3
            // points per pixel.
            string pdf = Pdf(engine.GenerateQrCode("PDF QR", 1, 1));
            Assert.Contains("Hello PDF", engine.GetPdfFileText(pdf, 0));
            Bitmap page = engine.GetPdfFileImage(pdf, 0, 144);
            // The 200-point page at 144 dpi renders as 200 / 72 × 144 = 400 pixels on each side.
            Assert.Equal(400, page.Width);
            Assert.Equal(400, page.Height);
            // ReadImageFile also takes a PDF, reading the given zero-based page.
            Assert.Equal(1, engine.ReadImageFile(pdf, 0));
            Assert.Equal("PDF QR", engine.GetResultValue(0));
        }
    }

    [Fact]
    public void BadPdfPageGivesNothing()
    {
        using (SyraRelEngine engine = Licensed())
        {
            string pdf = Pdf(engine.GenerateQrCode("PDF QR", 1, 1));
            Assert.Null(engine.GetPdfFileImage(pdf, 1, 72));
            Assert.Null(engine.GetPdfFileText(pdf, 1));
            // The PDF has only page 0, so page 1 gives null for image and text and -2 for the
            // read.
            Assert.Equal(-2, engine.ReadImageFile(pdf, 1));
        }
    }

    [Fact]
    public void SecondInstanceKeepsWorkingAfterTheFirstIsDisposed()
    {
        SyraRelEngine first = Licensed();
        SyraRelEngine second = Licensed();
        Bitmap sample = Sample(second);
        // Disposing twice must not throw, and disposing one engine must leave another live one
        // able to read.
        first.Dispose();
        first.Dispose();
        AssertSample(second, second.ReadBitmap(sample));
        second.Dispose();
        // A new engine made after every earlier one is disposed must license and read as before.
        using (SyraRelEngine third = Licensed())
            AssertSample(third, third.ReadBitmap(sample));
    }
}
