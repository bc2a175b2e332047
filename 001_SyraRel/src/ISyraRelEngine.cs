/*
 * Declares the COM-visible contract of the engine, identified by its Guid. A read returns a count
 * that the iPos getters index from 0 to count − 1. Settings such as types, directions and scan
 * rectangle stay in force across later reads, as the tests show. COM clients bind to members in
 * declaration order, so new members belong at the end.
 */
using System;
using System.Drawing;
using System.Runtime.InteropServices;


namespace SyraRel
{
    /// <summary>
    /// The COM interface SyraRelEngine is exposed through: the class's public methods.
    /// </summary>
    [ComVisible(true)]
    [Guid("F426B872-666B-4A7D-A4BC-B1A5AD2B660D")]
    public interface ISyraRelEngine
    {
        Int32 Init(String licenseKey);
        void Dispose();
        Int32 SetActiveScanRectangle(Int32 Left, Int32 Top, Int32 Right, Int32 Bottom);
        Int32 SetReadInputTypes(Int32 Flags);
        Int32 SetReadInputDirections(Int32 Flags);
        /// <summary>
        /// Returns the result count, -1 when the key was refused, or -2 for a missing file or
        /// absent page.
        /// </summary>
        Int32 ReadImageFile(String FilePath, Int32 PageIndex);
        Int32 ReadBitmapHandle(IntPtr hBitmap);
        Int32 ReadBitmap(Bitmap bitmap);
        Int32 GetResultsCount();
        String GetResultValue(Int32 iPos);
        Int32 GetResultType(Int32 iPos);
        String GetResultTypeName(Int32 iPos);
        Int32 GetResultPositionLeft(Int32 iPos);
        Int32 GetResultPositionTop(Int32 iPos);
        Int32 GetResultPositionRight(Int32 iPos);
        Int32 GetResultPositionBottom(Int32 iPos);
        Int32 GetResultDirection(Int32 iPos);
        byte[] GetResultValueAsBinaryBuffer(Int32 iPos);
        Bitmap GenerateQrCode(String value, Int32 level, Int32 singleModuleSize);
        Bitmap GenerateQrCodeEx(String value, Int32 level, Int32 version, Int32 singleModuleSize);
        Int32 SetLicenseUpgradeKey(String licenseUpgradeKey);
        Bitmap GetPdfFileImage(String file, Int32 page, Int32 dpi);
        String GetPdfFileText(String file, Int32 page);
    }
}
