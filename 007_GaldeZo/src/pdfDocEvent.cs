/*
 * Enumerates document events with implicit values 0 to 8, from pdfPageIn through pdfDocInit.
 * Position fixes each number, so a member inserted mid-list shifts every later value.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("FA0E5169-EEF2-4EF4-B059-55883521E53F")]
    public enum pdfDocEvent
    {
        pdfPageIn,
        pdfPageOut,
        pdfDocOpen,
        pdfDocClose,
        pdfDocPrint,
        pdfDocSave,
        pdfDocPrinted,
        pdfDocSaved,
        pdfDocInit
    }
}
