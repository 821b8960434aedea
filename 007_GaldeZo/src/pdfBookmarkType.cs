/*
 * Names bookmark fit modes numbered 0 to 4 in declaration order, with pdfFitPage as 0 and so the
 * default value.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("F1559348-E59D-4BE1-BE16-D4A053328CFE")]
    public enum pdfBookmarkType
    {
        pdfFitPage,
        pdfFitVertical,
        pdfFitHorizontal,
        pdfFitRect,
        pdfXYZoom
    }
}
