/*
 * Permission bits in which pdfAllowViewOnly, 0, grants none. Bits 4 to 0x20 and 0x100 to 0x800
 * combine, for example pdfAllowPrint | pdfAllowCopy = 0x14, and pdfRC4_128bit occupies 0x1000.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("B31D085A-CF70-4F00-91AF-B523296EF75E")]
    public enum pdfProtectionMode
    {
        pdfAllowViewOnly = 0,
        pdfAllowPrint = 4,
        pdfAllowModify = 8,
        pdfAllowCopy = 0x10,
        pdfAllowForms = 0x20,
        pdfAllowFillForm = 0x100,
        pdfAllowExtraction = 0x200,
        pdfAllowAssemble = 0x400,
        pdfAllowPrintQuality = 0x800,
        pdfRC4_128bit = 0x1000
    }
}
