/*
 * Two shading kinds, with pdfLinear as 0 and pdfRadial as 1.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("CA2EB246-40CF-4D69-933A-6218ED7EB7D5")]
    public enum pdfShadingStyle
    {
        pdfLinear,
        pdfRadial
    }
}
