/*
 * Text render modes numbered 0 to 4, from pdfTextPlain first to pdfTextClipping last.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("FC41C809-3F18-42CB-AFE0-6E4CE7B5FA86")]
    public enum pdfTextMode
    {
        pdfTextPlain,
        pdfTextOutline,
        pdfTextFilled,
        pdfTextInvisible,
        pdfTextClipping
    }
}
