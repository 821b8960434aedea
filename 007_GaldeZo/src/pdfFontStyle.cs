/*
 * Font styles as combinable bits with pdfNormal as 0; bold plus italic is 1 | 2 = 3.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("745CF3C2-277D-4B21-AE55-A25614D11E35")]
    public enum pdfFontStyle
    {
        pdfNormal = 0,
        pdfbold = 1,
        pdfItalic = 2,
        pdfUnderline = 4,
        pdfOverLine = 8,
        pdfStrikeOut = 0x10
    }
}
