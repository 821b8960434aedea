/*
 * Page numbering styles from 0 to 5, where pdfNoLabel is 0 and thus the default value.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("A3B3CA32-BD43-4993-ACAC-34CA80CEB9E8")]
    public enum pdfPageLabel
    {
        pdfNoLabel,
        pdfDecimalArabic,
        pdfUppercaseRoman,
        pdfLowercaseRoman,
        pdfUppercaseLetters,
        pdfLowercaseLetters
    }
}
