/*
 * Two pattern kinds, with pdfPattern as 0 and pdfStencil as 1.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("10740D2F-DE1B-47AE-9725-9E125438C05E")]
    public enum pdfPatternType
    {
        pdfPattern,
        pdfStencil
    }
}
