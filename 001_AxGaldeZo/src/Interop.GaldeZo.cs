/*
 * Eight plain data classes, each holding a fixed set of public fields that its constructor copies
 * straight from its parameters, with no checks or conversion. The page, index, rotation and
 * percent values are shorts and the file name is a string. Every field stays public and writable
 * after construction, so any holder of an instance can change it.
 */
namespace AxGaldeZo
{
    public class __BelveTor_CliccatoEvent
    {
        public short paginaFile;

        public short paginaThumbs;

        public string nomeFile;

        public short index;

        public __BelveTor_CliccatoEvent(short paginaFile, short paginaThumbs, string nomeFile, short index)
        {
            // The this qualifier is needed because each parameter hides the field of the same
            // name, and without it the field would keep its default of 0.
            this.paginaFile = paginaFile;
            this.paginaThumbs = paginaThumbs;
            this.nomeFile = nomeFile;
            this.index = index;
        }
    }

    /// <summary>
    /// Has the same two fields and constructor order as the next class; only the type differs.
    /// </summary>
    public class __BelveTor_BeforeRuotatoBackgroundEvent
    {
        public short paginaAssoluta;

        public short rotazione;

        public __BelveTor_BeforeRuotatoBackgroundEvent(short paginaAssoluta, short rotazione)
        {
            this.paginaAssoluta = paginaAssoluta;
            this.rotazione = rotazione;
        }
    }

    public class __BelveTor_RuotatoEvent
    {
        public short paginaAssoluta;

        public short rotazione;

        public __BelveTor_RuotatoEvent(short paginaAssoluta, short rotazione)
        {
            this.paginaAssoluta = paginaAssoluta;
            this.rotazione = rotazione;
        }
    }

    public class __BelveTor_EliminatoEvent
    {
        public short paginaFile;

        public short paginaThumbs;

        public string nomeFile;

        public short index;

        public __BelveTor_EliminatoEvent(short paginaFile, short paginaThumbs, string nomeFile, short index)
        {
            this.paginaFile = paginaFile;
            this.paginaThumbs = paginaThumbs;
            this.nomeFile = nomeFile;
            this.index = index;
        }
    }

    public class __BelveTor_ProgressLoadFileEvent
    {
        /// <summary>
        /// Stored exactly as given: nothing here limits the value to 0–100, so -5 or 150 are kept
        /// unchanged.
        /// </summary>
        public short iPercent;

        public __BelveTor_ProgressLoadFileEvent(short iPercent)
        {
            this.iPercent = iPercent;
        }
    }

    public class __BelveTor_AfterPageUnSelectedEvent
    {
        public short numPagFile;

        public short numPagThumbs;

        public __BelveTor_AfterPageUnSelectedEvent(short numPagFile, short numPagThumbs)
        {
            this.numPagFile = numPagFile;
            this.numPagThumbs = numPagThumbs;
        }
    }

    public class __BelveTor_AfterPageHighlightEvent
    {
        public short numPagFile;

        public short numPagThumbs;

        public __BelveTor_AfterPageHighlightEvent(short numPagFile, short numPagThumbs)
        {
            this.numPagFile = numPagFile;
            this.numPagThumbs = numPagThumbs;
        }
    }

    public class __BelveTor_ShiftPressEvent
    {
        /// <summary>
        /// Keeps the flag exactly as passed, true or false.
        /// </summary>
        public bool bPress;

        public __BelveTor_ShiftPressEvent(bool bPress)
        {
            this.bPress = bPress;
        }
    }
}
