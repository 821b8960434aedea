/*
 * One bit per corner; pdfAllCorner, 15, is 1 | 2 | 4 | 8, all four together.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("9462A77B-5C1E-4932-BDE1-2BA68F81FF22")]
    public enum pdfRoundedCorner
    {
        pdfTopLeft = 1,
        pdfTopRight = 2,
        pdfBottomRight = 4,
        pdfBottomLeft = 8,
        pdfAllCorner = 15
    }
}
