/*
 * Page rotations numbered 0 to 3, with pdfNormalView as 0.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("A67C87B8-799C-4E52-95A2-C8F6B827FC11")]
    public enum pdfPageView
    {
        pdfNormalView,
        pdfLeft90,
        pdfUpDown,
        pdfRight90
    }
}
