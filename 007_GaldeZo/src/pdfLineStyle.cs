/*
 * Joins use bits 1 to 4 and caps use bits 0x10 to 0x40, so pdfRoundJoin | pdfRoundCap gives 0x22.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("D7B527CD-9C97-4BE0-BC3D-100516139CFD")]
    public enum pdfLineStyle
    {
        pdfMiterJoin = 1,
        pdfRoundJoin = 2,
        pdfBevelJoin = 4,
        pdfButtCap = 0x10,
        pdfRoundCap = 0x20,
        pdfSquareCap = 0x40
    }
}
