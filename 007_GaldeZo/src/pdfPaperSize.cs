/*
 * Paper sizes come in pairs where each rotated R value is one more than its upright size. The A
 * sizes run from pdfA0 at -8 to pdfA7R at 7, so pdfA4 is 0 and the default. Letter through
 * ExecutiveR continue from 8 to 0x11. pdfUserSize sits apart at 0xff, and SetPaperSize takes
 * UserWidth and UserHeight alongside the size.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("B5C6A1E9-8C61-4D6F-A78C-47AB5DA2989C")]
    public enum pdfPaperSize
    {
        pdfA0 = -8,
        pdfA0R = -7,
        pdfA1 = -6,
        pdfA1R = -5,
        pdfA2 = -4,
        pdfA2R = -3,
        pdfA3 = -2,
        pdfA3R = -1,
        pdfA4 = 0,
        pdfA4R = 1,
        pdfA5 = 2,
        pdfA5R = 3,
        pdfA6 = 4,
        pdfA6R = 5,
        pdfA7 = 6,
        pdfA7R = 7,
        pdfLetter = 8,
        pdfLetterR = 9,
        pdfTabloid = 10,
        pdfTabloidR = 11,
        pdfLegal = 12,
        pdfLegalR = 13,
        pdfStatement = 14,
        pdfStatementR = 15,
        pdfExecutive = 0x10,
        pdfExecutiveR = 0x11,
        pdfUserSize = 0xff
    }
}
