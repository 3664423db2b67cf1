/*
 * Collects settings for HTML output and stores each one directly on the Creator, with no checks
 * and no SetError call. Most members are write-only; TableSize can only be read, and ReCalcValue
 * can be read and written. Title is stored in the Creator's HtmlTitle.
 */
using System.Drawing;

namespace JalvoRia.ExcelCreator
{
    public class HtmlOption
    {
        private Creator parentComponent;

        public HtmlOption(Creator parent)
        {
            this.parentComponent = parent;
        }

        /// <summary>
        /// Integer codes here and in DateFormat are forwarded unchanged, with no range check.
        /// </summary>
        public int EditMode
        {
            set
            {
                parentComponent.EditMode = value;
            }
        }
        public int TableScale
        {
            set
            {
                this.parentComponent.TableScale = value;
            }
        }

        public int PageZoom
        {
            set
            {
                this.parentComponent.PageZoom = value;
            }
        }

        /// <summary>
        /// Rectangle is a value type, so the Creator receives a copy, and later changes to the
        /// caller's variable do not reach it.
        /// </summary>
        public System.Drawing.Rectangle TableMargin
        {
            set
            {
                parentComponent.TableMargin = value;
            }
        }


        public int DateFormat
        {
            set
            {
                parentComponent.DateFormat = value;
            }
        }

        public string[] NamedCells
        {
            set
            {
                parentComponent.NamedCells = value;
            }
        }
        public string[] RefSheets
        {
            set
            {
                parentComponent.RefSheets = value;
            }
        }

        /// <summary>
        /// A method rather than a property, so it can be called more than once; each call forwards
        /// one string.
        /// </summary>
        public void AddHeader(string header)
        {
            parentComponent.AddHeader(header);
        }


        /// <summary>
        /// Read-only; the value comes straight from the Creator at the moment it is read.
        /// </summary>
        public System.Drawing.Size TableSize
        {
            get
            {
                return parentComponent.TableSize;
            }
        }

        /// <summary>
        /// Separate from PdfOption.ReCalcValue, which uses the Creator's PdfReCalcValue instead.
        /// </summary>
        public bool ReCalcValue
        {
            get
            {
                return parentComponent.ReCalcValue;
            }
            set
            {
                parentComponent.ReCalcValue = value;
            }
        }

        public Color ErrorFormulaCellColor
        {
            set
            {
                parentComponent.ErrorFormulaCellColor = value;
            }
        }

        public string ImagePath
        {
            set
            {
                parentComponent.ImagePath = value;
            }
        }

        public DocType DocType
        {
            set
            {
                parentComponent.DocType = value;
            }
        }

        public string ScriptPath
        {
            set
            {
                parentComponent.ScriptPath = value;
            }
        }

        public string Title
        {
            set
            {
                this.parentComponent.HtmlTitle = value;
            }
        }


    }
}
