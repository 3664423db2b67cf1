/*
 * Supplies the designer smart-tag list for a Postal control by wrapping the designed component in
 * a PostalActionList.
 */
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design;


namespace GrapeCity.Win.Input
{
    /// <summary>郵便番号用のデザイナです。</summary>
    public class PostalDesigner : ControlDesigner
    {
        DesignerActionListCollection actionLists;

        /// <summary>郵便番号用のDesignerActionListCollectionオブジェクトを取得します。</summary>
        public override DesignerActionListCollection ActionLists
        {
            get
            {
                // Built on first access and cached, so later calls return the same collection.
                if (actionLists == null)
                {
                    actionLists = new DesignerActionListCollection();
                    actionLists.Add(new PostalActionList(this.Component));
                }

                return actionLists;
            }
            
        }
    }
}
