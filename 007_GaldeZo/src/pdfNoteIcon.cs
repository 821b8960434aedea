/*
 * Note icons numbered 0 to 6 in declaration order, from pdfNote first to pdfInsert last.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("BC5966C6-8BEB-46C5-8D9A-242AE3109DC8")]
    public enum pdfNoteIcon
    {
        pdfNote,
        pdfComment,
        pdfKey,
        pdfHelp,
        pdfParagraph,
        pdfNewParagraph,
        pdfInsert
    }
}
