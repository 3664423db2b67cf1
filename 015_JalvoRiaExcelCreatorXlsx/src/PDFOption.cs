/*
 * Forwards PDF export settings to an XlsxCreator instance, which owns the actual values. Each
 * property has only a setter that writes straight through to a matching property on that creator,
 * so nothing is stored here and nothing can be read back. A value set through one PDFOption is
 * visible to any other wrapper that shares the same creator.
 */
namespace JalvoRia.ExcelCreator.Xlsx
{
    using System.ComponentModel;

    public class PDFOption
    {
        /// <summary>
        /// The only state held; every setter dereferences it, so it must be non-null before any
        /// property is assigned.
        /// </summary>
        private XlsxCreator parentComponent;

        /// <summary>
        /// Keeps the reference without checking it; a null parent surfaces only later, as an
        /// exception on the first property assignment.
        /// </summary>
        public PDFOption(XlsxCreator parent)
        {
            parentComponent = parent;
        }

        public string Title
        {
            set
            {
                parentComponent.PDFTitle = value;
            }
        }

        public string Author
        {
            set
            {
                parentComponent.PDFAuthor = value;
            }
        }

        public string Subject
        {
            set
            {
                parentComponent.PDFSubject = value;
            }

        }
        

        public string Application
        {
            set
            {
                parentComponent.PDFApplication = value;
            } 
        }

        public string Producer
        {
            set
            {
                parentComponent.PDFProducer = value;
            } 
        }

        public JalvoRia.ExcelCreator.ImageType ImageType
        {
            set
            {
                parentComponent.PDFImageType = value;
            } 
        }

        public string[] EmbedFonts
        {
            set
            {
                parentComponent.PDFEmbedFonts = value;
            } 
        }

        public int Quality
        {
            set
            {
                parentComponent.PDFQuality = value;
            } 
        }

		public int PatternQuality			
		{
			set
			{
				parentComponent.PDFPatternQuality = value;
			}
		}

        /// <summary>
        /// Hides the property from designer property grids while leaving it usable from code.
        /// </summary>
        [Browsable(false)]
        public bool IsReplaceYenSign
        {
            set
            {
	            parentComponent.PDFIsReplaceYenSign = value;
            }
        }

        public string OwnerPassword
		{
			set
			{
				parentComponent.PDFOwnerPassword = value;
			}           
        }

        public string UserPassword
		{
			set
			{
				parentComponent.PDFUserPassword = value;
			}           
        }

        public JalvoRia.ExcelCreator.PDFEncryptionType EncryptionType
		{
			set
			{
				parentComponent.PDFEncryptionType = value;
			}           
        }

        public JalvoRia.ExcelCreator.PDFPermit Permit
		{
			set
			{
				parentComponent.PDFPermit = value;
			}           
        }

		public string[][] EUDCFiles
		{
			set
			{
				parentComponent.PDFEUDCFiles = value;
			}
		}

        /// <summary>
        /// Keeps the property out of IntelliSense lists, though callers can still assign it.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public bool IsRegacyFontStyle
        {
            set
            {
                parentComponent.PDFIsRegacyFontStyle = value;
            }
        }

        /// <summary>
        /// Unlike the other setters, this targets the creator's ApplyPrintArea rather than a
        /// PDF-prefixed member.
        /// </summary>
        public bool ApplyPrintArea
        {
            set 
            {
                parentComponent.ApplyPrintArea = value;
            }
        }
    }
}
