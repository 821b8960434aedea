/*
 * Holds combinable drawing flags in which pdfVisible is 0, the absence of pdfInvisible. pdfClosed
 * | pdfFilled gives 6, and pdfClipping sits alone at 0x80.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("1DE8C062-1E58-4011-81D0-700DEEB3D81E")]
    public enum pdfDrawOptions
    {
        pdfVisible = 0,
        pdfInvisible = 1,
        pdfClosed = 2,
        pdfFilled = 4,
        pdfClipping = 0x80
    }
}
