/*
 * Note border styles numbered 0 to 4 in declaration order, with pdfSolid as 0.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("01A6C7A8-6C24-4F2C-8E45-8E302AA9ADBA")]
    public enum pdfNoteBorder
    {
        pdfSolid,
        pdfDashed,
        pdfBeleved,
        pdfInset,
        pdfUnderlined
    }
}
