/*
 * Field kinds numbered 0 to 5 in declaration order, with pdfTextBox as 0 and so the default.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("55209877-668E-4275-BFF7-248257A09B89")]
    public enum pdfFieldType
    {
        pdfTextBox,
        pdfCheckBox,
        pdfListBox,
        pdfComboBox,
        pdfRadioButton,
        pdfButton
    }
}
