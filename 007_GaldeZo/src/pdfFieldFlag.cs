/*
 * Gathers form field options as distinct bits from 1 up to 0x10000000, so any set of them ORs into
 * one int without overlap; for example, pdfFldReadOnly | pdfFldMultiline is 8 + 0x10 = 0x18.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("C202280A-8B32-46D3-8C64-1D1FE5587005")]
    public enum pdfFieldFlag
    {
        pdfFldHidden = 1,
        pdfFldNoPrint = 2,
        pdfFldTransparent = 4,
        pdfFldReadOnly = 8,
        pdfFldMultiline = 0x10,
        pdfFldPassword = 0x20,
        pdfFldComboText = 0x40,
        pdfFldMultiselect = 0x80,
        pdfFldNotSpellCheck = 0x100,
        pdfFldNotScroll = 0x200,
        pdfFldCharSpaced = 0x400,
        pdfFldTextRight = 0x800,
        pdfFldTextCenter = 0x1000,
        pdfFldTextFit = 0x2000,
        pdfFldBorderNone = 0x4000,
        /// <summary>
        /// The border, check-style and rotation groups each occupy their own run of bits: 0x4000 to
        /// 0x100000, 0x200000 to 0x2000000, and 0x4000000 to 0x10000000.
        /// </summary>
        pdfFldBorderMedium = 0x8000,
        pdfFldBorderWide = 0x10000,
        pdfFldBorderDashed = 0x20000,
        pdfFldBorderBeleved = 0x40000,
        pdfFldBorderInset = 0x80000,
        pdfFldBorderUnderlined = 0x100000,
        pdfFldCheckCircle = 0x200000,
        pdfFldCheckCross = 0x400000,
        pdfFldCheckDiamond = 0x800000,
        pdfFldCheckStar = 0x1000000,
        pdfFldCheckSquare = 0x2000000,
        pdfFldRotate90 = 0x4000000,
        pdfFldRotate180 = 0x8000000,
        pdfFldRotate270 = 0x10000000
    }
}
