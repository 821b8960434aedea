/*
 * Two text encodings, with pdfWinAnsiEncoding as 0, which is also the default in SetFont.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("B0EE10B1-C4E3-483D-AB14-BD4F3B80390A")]
    public enum pdfEncoding
    {
        pdfWinAnsiEncoding,
        pdfMacRomanEncoding
    }
}
