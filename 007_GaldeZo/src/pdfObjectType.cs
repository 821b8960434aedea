/*
 * Page-selection bits in which pdfAllPages, 7, equals pdfFirstPage | pdfEvenPages | pdfOddPages.
 * pdfOnFront at 0x10 is a separate bit that can be added to any of them.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("D777EF4F-7A1A-4042-9F19-1EE8B793BCE9")]
    public enum pdfObjectType
    {
        pdfNull = 0,
        pdfFirstPage = 1,
        pdfEvenPages = 2,
        pdfOddPages = 4,
        pdfNotFirstPage = 8,
        pdfAllPages = 7,
        pdfOnFront = 0x10
    }
}
