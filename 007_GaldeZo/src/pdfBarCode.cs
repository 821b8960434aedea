/*
 * Lists barcode symbologies as implicit values 0 through 5, so inserting or reordering members
 * changes the numbers that COM callers pass.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("5CA2D532-C914-4540-BC0F-451C1868DDB3")]
    public enum pdfBarCode
    {
        pdfEAN13,
        pdfCode39,
        pdfInterleave25,
        pdfPostNet,
        pdfCode128,
        pdfEAN8
    }
}
