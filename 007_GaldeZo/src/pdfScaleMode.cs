/*
 * Units numbered 0 to 3, plus pdfUserScale at 0xff; SetScale takes this mode together with a
 * UserFactor that defaults to 1.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("83C65904-AFEA-459F-B023-A9700DD55F1C")]
    public enum pdfScaleMode
    {
        pdf72PxInch = 0,
        pdfinch = 1,
        pdfMillimeter = 2,
        pdfCentimeter = 3,
        pdfUserScale = 0xff
    }
}
