/*
 * Alignment bits from 1 to 0x100 with no zero member, so horizontal and vertical choices combine;
 * for example, pdfCenter | pdfMiddle = 0x24.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("B959E7D3-7425-4A73-B3E4-35AE055A8965")]
    public enum pdfTextAlignment
    {
        pdfAlignleft = 1,
        pdfAlignRight = 2,
        pdfCenter = 4,
        pdfAlignTop = 8,
        pdfAlignBottom = 0x10,
        pdfMiddle = 0x20,
        pdfJustify = 0x40,
        pdfFit = 0x80,
        pdfForceFit = 0x100
    }
}
