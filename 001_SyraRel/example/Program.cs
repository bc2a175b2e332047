/*
 * Runs the engine from the command line. The first argument is the licence key passed to Init. The
 * second is either a file to scan or --qr, which makes the next two arguments the QR text and the
 * PNG output path. Exit code 2 means bad arguments and 1 means a refused key or a failed QR or
 * read; reads print one tab-separated line per result.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using SyraRel;

// Reads the barcodes of an image or PDF file, or writes a QR code image, with SyraRelEngine.
static class Program
{
    static int Main(string[] args)
    {
        // The || short-circuits, so args[1] is only looked at once at least two arguments exist.
        if (args.Length < 2 || (args[1] == "--qr" && args.Length < 4))
        {
            Console.Error.WriteLine("usage: SyraRelExample.exe KEY FILE [PAGE]\n       SyraRelExample.exe KEY --qr TEXT OUT.png");
            return 2;
        }
        using (SyraRelEngine engine = new SyraRelEngine())
        {
            if (engine.Init(args[0]) != 0)
            {
                Console.Error.WriteLine("The engine refused the licence key.");
                return 1;
            }
            if (args[1] == "--qr")
            {
                Bitmap qr = engine.GenerateQrCode(args[2], 1, 4);
                if (qr == null)
                    return 1;
                qr.Save(args[3], ImageFormat.Png);
                return 0;
            }
            // The page index is optional and defaults to 0; a non-numeric PAGE makes int.Parse
            // throw.
            int count = engine.ReadImageFile(args[1], args.Length > 2 ? int.Parse(args[2]) : 0);
            if (count < 0)
            {
                Console.Error.WriteLine("Cannot read " + args[1] + " (" + count + ").");
                return 1;
            }
            for (int i = 0; i < count; i++)
            {
                Console.WriteLine("{0}\t{1}\t({2},{3})-({4},{5})", engine.GetResultTypeName(i), engine.GetResultValue(i),
                    engine.GetResultPositionLeft(i), engine.GetResultPositionTop(i),
                    engine.GetResultPositionRight(i), engine.GetResultPositionBottom(i));
            }
        }
        return 0;
    }
}
