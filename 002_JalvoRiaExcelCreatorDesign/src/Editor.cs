/*
 * Edits a Cells value at design time by opening a DesignerForm owned by the active window, then
 * waiting in a message loop until it closes. A repeat request while the form is still showing only
 * brings it to front. On OK, the edited Cells is marked modified and the designer is told.
 */
using System;
using System.Windows.Forms;
using System.ComponentModel;
using System.Drawing.Design;

namespace JalvoRia.ExcelCreator.Design
{
    class Win32WindowWrapper : IWin32Window
    {
        [System.Runtime.InteropServices.DllImport("user32.dll")]
        private static extern IntPtr GetActiveWindow();

        public IntPtr Handle
        {
            // The owner is looked up on each read of Handle, not fixed when the wrapper is
            // created.
            get { return Win32WindowWrapper.GetActiveWindow(); }
        }

    }

    internal class CellEditor : UITypeEditor
    {
        DesignerForm designerForm;
        public CellEditor()
        {
            
        }

        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
        {
            return UITypeEditorEditStyle.Modal;
        }

        public override object EditValue(ITypeDescriptorContext context, System.IServiceProvider provider, object value)
        {
            if (designerForm != null && designerForm.IsShow == true)
            {
                designerForm.Activate();
                return value;
            }
            designerForm = new DesignerForm();
            
            designerForm.Cells = (Cells)value;
            designerForm.Show(new Win32WindowWrapper());
            
            // Show is modeless, so this loop blocks EditValue while still pumping UI messages
            // until IsShow is no longer true.
            while (designerForm.IsShow == true)
            {
                System.Windows.Forms.Application.DoEvents();
            }

            if (designerForm.DialogResult == DialogResult.OK)
            {
                value = designerForm.Cells;
                (value as Cells).Modify = true;
                context.OnComponentChanged();
            }
            return (value);
        }
    }
}
