/*
 * Collects PDF output settings, such as document information, image handling, fonts and
 * encryption, and stores each one on a matching Pdf-prefixed property of the Creator. There is no
 * validation and no SetError call; values pass through unchanged. ApplyPrintArea is the one
 * setting written to an unprefixed Creator property, and ReCalcValue is the only one that can be
 * read back.
 */
namespace JalvoRia.ExcelCreator
{
    public class PdfOption
    {
        /// <summary>
        /// With no access modifier, this field is private by default.
        /// </summary>
        Creator parentComponent;


        public PdfOption(Creator parent)
        {
            this.parentComponent = parent;
        }

        public string Title
        {
            set
            {
                parentComponent.PdfTitle = value;
            }
        }




        public string Author
        {
            set
            {
                parentComponent.PdfAuthor = value;
            }
        }


        public string Subject
        {
            set
            {
                parentComponent.PdfSubject = value;
            }
        }



        public string Application
        {
            set
            {
                parentComponent.PdfApplication = value;
            }
        }
        public string Producer
        {
            set
            {
                parentComponent.PdfProducer = value;
            }
        }



        /// <summary>
        /// The image type and the two quality values are forwarded without any range check.
        /// </summary>
        public ImageType ImageType
        {
            set
            {
                parentComponent.PdfImageType = value;
            }
        }

        public string[] EmbedFonts
        {
            set
            {
                parentComponent.PdfEmbedFonts = value;
            }
        }

        public int Quality
        {
            set
            {
                parentComponent.PdfQuality = value;
            }

        }

        public int PatternQuality
        {
            set
            {
                parentComponent.PdfPatternQuality = value;
            }
        }

        /// <summary>
        /// Browsable(false) hides this from design-time property grids; it can still be set from
        /// code.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        public bool IsReplaceYenSign
        {
            set
            {
                parentComponent.PdfIsReplaceYenSign = value;
            }
        }

        /// <summary>
        /// The passwords, encryption type and permit go to separate Creator properties, and nothing
        /// here ties them together or checks them.
        /// </summary>
        public string OwnerPassword
        {
            set
            {
                parentComponent.PdfOwnerPassword = value;
            }
        }

        public string UserPassword
        {
            set
            {
                parentComponent.PdfUserPassword = value;
            }
        }

        public PdfEncryptionType EncryptionType
        {
            set
            {
                parentComponent.PdfEncryptionType = value;
            }
        }

        public PdfPermit Permit
        {
            set
            {
                parentComponent.PdfPermit = value;
            }
        }

        /// <summary>
        /// The jagged array is forwarded as given; its inner layout is not checked here.
        /// </summary>
        public string[][] EUDCFiles
        {
            set
            {
                parentComponent.PdfEUDCFiles = value;
            }
        }

        /// <summary>
        /// EditorBrowsable Never hides this from IntelliSense in other assemblies, but it stays
        /// public and settable.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public bool IsRegacyFontStyle
        {
            set
            {
                parentComponent.PdfIsRegacyFontStyle = value;
            }

        }


        /// <summary>
        /// Writes the Creator's ApplyPrintArea, not a Pdf-prefixed property, so any other reader of
        /// that property sees the same value.
        /// </summary>
        public bool ApplyPrintArea
        {
            set
            {
                parentComponent.ApplyPrintArea = value;
            }

        }



        /// <summary>
        /// Hidden from property grids like IsReplaceYenSign, but still settable from code.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        public StreamMode StreamMode
        {
            set
            {
                parentComponent.PdfStreamMode = value;
            }
        }
        /// <summary>
        /// Unlike the other PDF settings it can be read back, and it is kept apart from
        /// HtmlOption.ReCalcValue.
        /// </summary>
        public bool ReCalcValue
        {
            get
            {
                return parentComponent.PdfReCalcValue;
            }
            set
            {
                parentComponent.PdfReCalcValue = value;
            }
        }

    }
}
