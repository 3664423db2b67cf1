/*
 * Provides a postal-code input control built on the Mask control, which looks up an address once
 * the code is fully entered. InitializeComponent wires the ValueChanged handler. When the value is
 * full, the handler asks CZipCode for matching addresses and copies the first match into the part
 * fields. It then builds combined kanji and kana address strings, and SyncBuddy pushes those
 * strings into the two optional buddy controls. The read-only properties expose the part fields,
 * which keep their last values between lookups.
 */
using GrapeCity.Win.Input;
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace GrapeCity.Win.Input
{
    [ToolboxBitmap(typeof(Postal), "Postal.bmp")]
    [LicenseProvider(typeof(LicenseProvider))]
    [Designer(typeof(PostalDesigner))]
    public class Postal : GrapeCity.Win.Input.Mask
    {
        #region フィールド

        internal static int nIndex= 0;
        /// <summary>
        /// These constants are the designer category for every lookup property, and the description
        /// text for the two buddy properties.
        /// </summary>
        internal const string CATGORY = "郵便番号検索";
        internal const string DESCRIPTIONKANJI = "住所(漢字)と連動するコントロールを設定します。";
        internal const string DESCRIPTIONKANA = "住所(かな)と連動するコントロールを設定します。";

        //郵便番号検索
        internal string _ken = "";
        /// <summary>
        /// Each part is kept as a kanji and kana pair. All start as "", so the getters return empty
        /// strings until the first successful lookup. A lookup with no match leaves the previous
        /// values untouched.
        /// </summary>
        internal string _kenKana = "";
        internal string _city = "";
        internal string _cityKana = "";
        internal string _town = "";
        internal string _townKana = "";
        internal string _area = "";
        internal string _areaKana = "";
        internal string _details = "";
        internal string _detailsKana = "";
        /// <summary>
        /// These hold the five parts joined in prefecture, city, town, area, details order, rebuilt
        /// only by Postal_ValueChanged.
        /// </summary>
        internal string _address = "";
        internal string _addressKana = "";
        /// <summary>
        /// A null buddy means that address form is not pushed anywhere.
        /// </summary>
        internal Control _buddyKanji = null;
        internal Control _buddyKana = null;
        #endregion

        #region 初期化/破棄

        public Postal()
        {
            // Apart from layout bracketing, this only subscribes Postal_ValueChanged to
            // ValueChanged.
            InitializeComponent();
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            // The pattern is reassigned every time a handle is created, so a pattern set before
            // handle creation or across a handle recreation is overwritten.
            Format.Pattern = @"\D{3}-\D{4}";
        }

        protected override void Dispose(bool disposing)
        {
            // The components container is disposed only on an explicit dispose, and only if it was
            // ever created.
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #endregion //初期化/破棄

        #region プロパティ
        /// <summary>
        /// 郵便番号が入力されたテキスト文字列を取得、設定する。
        /// </summary>
        public override string Text
        {
            get { return base.Text; }
            set
            {
                // In the designer, assigning a value equal to the control's Name is ignored, so
                // the name-as-text default does not end up in the control.
                if (DesignMode &&
                    this.Name == value)
                    return;
                base.Text = value;
            }
        }
		
		/// <summary>
		/// 都道府県名
		/// </summary>
        [Category(CATGORY)]
        [Browsable(false)]
        public string Ken
        {
            get
            {
                return _ken;
            }
        }
		
		/// <summary>
		/// 都道府県名(かな)
		/// </summary>
        [Category(CATGORY)]
        [Browsable(false)]
        public string KenKana
        {
            get
            {
                return _kenKana;
            }
        }
		
		/// <summary>
		/// 市区郡名
		/// </summary>
        [Category(CATGORY)]
        [Browsable(false)]
        public string City
        {
            get
            {
                return _city;
            }
        }

		/// <summary>
		/// 市区郡名(かな)
		/// </summary>
        [Category(CATGORY)]
        [Browsable(false)]
        public string CityKana
        {
            get
            {
                return _cityKana;
            }
        }
		
		/// <summary>
		/// 町域名
		/// </summary>
        [Category(CATGORY)]
        [Browsable(false)]
        public string Town
        {
            get
            {
                return _town;
            }
        }

		/// <summary>
		/// 町域名(かな)
		/// </summary>
        [Category(CATGORY)]
        [Browsable(false)]
        public string TownKana
        {
            get
            {
                return _townKana;
            }
        }
        
		/// <summary>
		/// 地域名
		/// </summary>
		[Category(CATGORY)]
		[Browsable(false)]
		public string Area
		{
			get
			{
				return _area;
			}
		}

        /// <summary>
        /// 地域名(かな)
        /// </summary>
        [Category(CATGORY)]
        [Browsable(false)]
        public string AreaKana
        {
            get
            {
                return _areaKana;
            }
        }

        /// <summary>
        /// 町域以下の詳細
        /// </summary>
        [Category(CATGORY)]
        [Browsable(false)]
        public string Details
        {
            get
            {
                return _details;
            }
        }

        /// <summary>
        /// 町域以下の詳細(かな)
        /// </summary>
        [Category(CATGORY)]
        [Browsable(false)]
        public string DetailsKana
        {
            get
            {
                return _detailsKana;
            }
        }

        /// <summary>
        /// 住所(漢字)
        /// </summary>
        [Category(CATGORY)]
        [Browsable(false)]
        public string AddressKanji
        {
            get
            {
                return _address;
            }
        }

        /// <summary>
        /// 住所(かな)
        /// </summary>
        [Category(CATGORY)]
        [Browsable(false)]
        public string AddressKana
        {
            get
            {
                return _addressKana;
            }
        }

        /// <summary>
        /// 住所(漢字)と連動するコントロールを、取得、設定する。
        /// </summary>
        [Category(CATGORY),
        Description(DESCRIPTIONKANJI)]
        public Control BuddyKanji
        {
            get { return _buddyKanji; }
            // Assigning a buddy writes nothing to it at once; it receives text only at the next
            // successful lookup.
            set { _buddyKanji = value; }
        }
        /// <summary>
        /// 住所(かな)と連動するコントロールを、取得、設定する。
        /// </summary>
        [Category(CATGORY),
        Description(DESCRIPTIONKANA)]
        public Control BuddyKana
        {
            get { return _buddyKana; }
            set { _buddyKana = value; }
        }

        #endregion
        /// <summary>
        /// BuddyKana , BuddyKanji プロパティの値から連動して貰うコントロルを探して値を変更する
        /// </summary>
        private void SyncBuddy()
        {
            // Buddies without a created handle are skipped. Any exception from assigning Text is
            // swallowed, so a failing buddy never interrupts the lookup handler that calls this.
            try
            {
                if (this.BuddyKanji != null && this.BuddyKanji.IsHandleCreated)
                {
                    this.BuddyKanji.Text = _address;
                }
                if (this.BuddyKana != null && this.BuddyKana.IsHandleCreated)
                {
                    this.BuddyKana.Text = _addressKana;
                }
            }
            catch
            { }
        }

        /// <summary>
        /// 郵便番号がすべて入力されたら住所を検索し、連動するコントロールに反映する
        /// </summary>
        private void Postal_ValueChanged(object sender, EventArgs e)
        {
            // Lookups never run in the designer, so editing the control at design time does not
            // trigger searches or message boxes.
            if (!DesignMode)
            {
                // Partial codes are ignored, so the fields keep the previous address until every
                // position of the mask is filled.
                if (this.ValueIsFull)
                {
                    CZipCode ZipCode = new CZipCode();
                    ArrayList arrayList = ZipCode.FindAddress(this.Value);
                    // An empty result changes nothing, neither fields nor buddies.
                    if (arrayList.Count != 0)
                    {
                        if (arrayList.Count > 1)
                        {
                            // With several matches the user is told, and only element 0 is used;
                            // the order is whatever FindAddress returns.
                            MessageBox.Show("該当データが複数見つかりました。最初に見つかったデータのみ表示します。", "検索結果");
                        }
                        CAddressInfo cAddressInfo = (CAddressInfo)arrayList[0];
                        this._ken = cAddressInfo.Prefecture;
                        this._kenKana = cAddressInfo.PrefectureRead;
                        this._city = cAddressInfo.City;
                        this._cityKana = cAddressInfo.CityRead;
                        this._town = cAddressInfo.Town;
                        this._townKana = cAddressInfo.TownRead;
                        this._area = cAddressInfo.Area;
                        this._areaKana = cAddressInfo.AreaRead;
                        this._details = cAddressInfo.Details;
                        this._detailsKana = cAddressInfo.DetailsRead;

                        // Parts are concatenated with no separator. For example, if area and
                        // details are "", the address is just prefecture + city + town.
                        this._address = this._ken + this._city + this._town + this._area + this._details;
                        this._addressKana = this._kenKana + this._cityKana + this._townKana + this._areaKana + this._detailsKana;

                        // Buddies are updated only after both combined strings are rebuilt, so
                        // each buddy gets text from the same match.
                        SyncBuddy();
                        ZipCode = null;
                    }
                }
            }
        }

        #region コンポーネント デザイナで生成されたコード
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Designer-generated setup: the BeginInit/EndInit and Suspend/ResumeLayout pairs bracket
        /// the single event subscription.
        /// </summary>
        private void InitializeComponent() {
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            this.SuspendLayout();
            //
            // Postal
            //
            this.ValueChanged += new System.EventHandler(this.Postal_ValueChanged);
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();
            this.ResumeLayout(false);

        }
        #endregion
    }
}
