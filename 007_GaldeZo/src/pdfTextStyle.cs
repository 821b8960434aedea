/*
 * Values 1 to 3 are sequential, not bits: the 3 of pdfCapital equals pdfSuperScript |
 * pdfSubScript.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("3E6261EF-A336-4F19-8605-CE6268878AEE")]
    public enum pdfTextStyle
    {
        pdfSuperScript = 1,
        pdfSubScript = 2,
        pdfCapital = 3
    }
}
