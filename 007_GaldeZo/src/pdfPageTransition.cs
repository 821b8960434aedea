/*
 * Page transition effects numbered implicitly from 0, pdfTransitionNone, through 17, pdfReplace.
 * The values are plain choices rather than bits, and each number depends on position, so inserting
 * a member shifts every later one.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("DF06A810-B061-4997-B57E-090F3C8DFB05")]
    public enum pdfPageTransition
    {
        pdfTransitionNone,
        pdfSplitHorizontalIn,
        pdfSplitVerticalIn,
        pdfSplitHorizontalOut,
        pdfSplitVerticalOut,
        pdfWipeRight,
        pdfWipeLeft,
        pdfWipeUp,
        pdfWipeDown,
        pdfBoxIn,
        pdfBoxOut,
        pdfBlindsHorizontal,
        pdfBlindsVertical,
        pdfDissolve,
        pdfGlitterLeft,
        pdfGlitterUp,
        pdfGlitterDiagonal,
        pdfReplace
    }
}
