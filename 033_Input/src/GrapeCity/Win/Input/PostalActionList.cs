/*
 * Exposes the BuddyKanji and BuddyKana properties of a Postal control as items in the designer's
 * smart-tag panel, with both items grouped under one category. Reads come straight from the
 * control. Writes go through the control's PropertyDescriptor, found by name, which is the route
 * designer tooling uses for change notifications and undo.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Windows.Forms.Design;
using System.Windows.Forms;

namespace GrapeCity.Win.Input
{
    /// <summary>郵便番号用のDesignerActionList機能を提供します。</summary>
    public class PostalActionList : DesignerActionList
    {
        /// <summary>
        /// Null when the component passed in is not a Postal, since the as cast does not throw;
        /// property access then fails.
        /// </summary>
        private Postal postal;
        private DesignerActionUIService designerActionUISvc;

        /// <summary>PostalActionListオブジェクトを初期化します。</summary>
        /// <param name="component">拡張するオブジェクトを指定します。</param>
        public PostalActionList(IComponent component)
            : base(component)
        {
            this.postal = component as Postal;
            this.designerActionUISvc = GetService(typeof(DesignerActionUIService)) as DesignerActionUIService;

        }

        private PropertyDescriptor GetPropertyByName(String propName)
        {
            // An unknown name makes the collection indexer return null, which is turned into an
            // ArgumentException naming the property.
            PropertyDescriptor prop = TypeDescriptor.GetProperties(postal)[propName];
            if (null == prop)
                throw new ArgumentException("Matching property not found!", propName);

            return prop;
        }

        #region Properties

        /// <summary>住所(漢字)を表示する用のコントロールを取得、設定します。</summary>
        public Control BuddyKanji
        {
            get { return postal.BuddyKanji; }
            set { GetPropertyByName("BuddyKanji").SetValue(postal, value); }
        }

        /// <summary>住所(かな)を表示する用のコントロールを取得、設定します。</summary>
        public Control BuddyKana
        {
            get { return postal.BuddyKana; }
            set { GetPropertyByName("BuddyKana").SetValue(postal, value); }
        }

        #endregion

        /// <summary>コントロールのデザイン時のアクションリストプロパティを表示します。</summary>
        /// <returns>DesignerActionItemCollectionオブジェクトです。</returns>
        public override DesignerActionItemCollection GetSortedActionItems()
        {
            DesignerActionItemCollection items = new DesignerActionItemCollection();

            // The first argument must match a public property of this class, BuddyKanji here,
            // because the panel binds to it by name.
            items.Add(new DesignerActionPropertyItem("BuddyKanji", "住所(漢字)",
                            "住所検索", "住所(漢字)を表示するコントロールを設定します。"));

            items.Add(new DesignerActionPropertyItem("BuddyKana", "住所(かな)",
                            "住所検索", "住所(かな)を表示するコントロールを設定します。"));

            return items;
        }
    }
}
