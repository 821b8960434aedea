/*
 * Link press effects numbered 0 to 3, with pdfNone as 0 and the default.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("8E4BB02E-DB03-4CA5-BBAD-D346EA476128")]
    public enum pdfLinkDown
    {
        pdfNone,
        pdfInvert,
        pdfBorder,
        pdfPush
    }
}
