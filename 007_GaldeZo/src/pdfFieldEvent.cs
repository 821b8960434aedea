/*
 * Numbers form field events 0 to 9 in declaration order, from pdfMouseUp first to pdfFormat last.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("32464249-CB94-4C54-83AB-36E4758088F6")]
    public enum pdfFieldEvent
    {
        pdfMouseUp,
        pdfMouseDown,
        pdfMouseEnter,
        pdfMouseExit,
        pdfGetFocus,
        pdfLostFocus,
        pdfKeyPress,
        pdfValidate,
        pdfCalculate,
        pdfFormat
    }
}
