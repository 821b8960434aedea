/*
 * Defines compression filters as single bits that can be combined, with pdfNothing as 0; for
 * example, pdfFlateDecode | pdfASCII85Decode gives 2 + 8 = 10.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("9B87A52F-84D0-44D6-9F1B-DE316C5B9FA7")]
    public enum pdfCompression
    {
        pdfNothing = 0,
        pdfRunLengthDecode = 1,
        pdfFlateDecode = 2,
        pdfLZWDecode = 4,
        pdfASCII85Decode = 8,
        pdfASCIIHexDecode = 0x10
    }
}
