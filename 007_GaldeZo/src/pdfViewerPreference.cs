/*
 * Viewer option bits from 1 to 0x200 and from 0x1000 to 0x4000, which OR together without overlap.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("BAB3D51F-091C-4E35-AAE5-61137D6E9D22")]
    public enum pdfViewerPreference
    {
        pdfFullScreen = 1,
        pdfShowBookmarks = 2,
        pdfShowThumbs = 4,
        pdfShowLayers = 8,
        pdfHideMenubar = 0x10,
        pdfHideToolbar = 0x20,
        pdfHideWindowUI = 0x40,
        pdfShowTitle = 0x80,
        pdfCenterWindow = 0x100,
        pdfFitWindow = 0x200,
        pdfSinglePage = 0x1000,
        pdfOneColumn = 0x2000,
        pdfTwoColumnLeft = 0x4000,
        /// <summary>
        /// As a 32-bit int, -32768 is 0xFFFF8000, so its low 16 bits are 0x8000 and bits 16 to 31
        /// are set as well.
        /// </summary>
        pdfTwoColumnRight = -32768
    }
}
