/*
 * Note flags are single bits starting at 2, so no member uses bit 1 and none is 0; pdfHidden |
 * pdfReadOnly is 0x42.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("CCC6BAD5-98A4-46AE-A0C4-DFDAB71DB933")]
    public enum pdfNoteFlag
    {
        pdfHidden = 2,
        PDFPrint = 4,
        pdfNoZoom = 8,
        pdfNoRotate = 0x10,
        pdfNoView = 0x20,
        pdfReadOnly = 0x40
    }
}
