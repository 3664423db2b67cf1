/*
 * Extends the WinForms Label with an integer index and two strings, each stored in a plain backing
 * field. Also provides a static helper that lays a string out vertically, one character per line.
 */
using System;
using System.Linq;
using System.Text;

namespace PRJ_Tel {
    /// <summary>
    /// 他プロジェクトから利用するクラス、Module等を格納する
    /// </summary>
    public class clsTel {
        public class Label : System.Windows.Forms.Label {
            /// <summary>
            /// Stays 0 until set. It holds the No value when an item is repeated per count.
            /// </summary>
            private int _itemindex;
            /// <summary>
            /// 施工方法[ITEM01]区分値０について、個数分繰り返した時のNo値を保持するプロパティー
            /// </summary>
            public int ItemIndex {
                get { return _itemindex; }
                set { _itemindex = value; }
            }

            private string _itemVal;
            /// <summary>
            /// 施工方法[ITEM01]内で利用するプロパティー
            /// </summary>
            public string ItemVal {
                get { return _itemVal; }
                set { _itemVal = value; }
            }

            private string _itemTxt;
            /// <summary>
            /// 施工方法[ITEM01]内で利用するプロパティー
            /// </summary>
            public string ItemTxt {
                get { return _itemTxt; }
                set { _itemTxt = value; }
            }

        }

        public static void subSystemError(Exception ex, System.Windows.Forms.Form f) {

        }

        /// <summary>
        /// 縦表示する際の文言を作成する内部Function
        /// </summary>
        /// <param name="strVal">縦表示変換したい文字列</param>
        /// <returns>string 縦表示した文字列</returns>
        public static string fncGetVerticalStr(string strVal) {
            string fncGetVerticalStr = null;
            System.Text.StringBuilder sbInitials;

            try {
                // Null and empty input both return "". This also keeps the Substring calls below
                // from running on a zero-length string.
                if ((strVal == null) || "".Equals(strVal)) {
                    fncGetVerticalStr = "";
                } else {
                    sbInitials = new System.Text.StringBuilder();
                    int count = 0;
                    // Every character except the last is written with AppendLine, so no newline
                    // trails the final one. For example, "ABC" yields "A", newline, "B", newline,
                    // "C". A one-character string skips this loop.
                    for (count = 0; count <= strVal.Length - 2; count++) {
                        sbInitials.AppendLine(strVal.Substring(count, 1));
                    }
                    sbInitials.Append(strVal.Substring(strVal.Length - 1, 1));

                    fncGetVerticalStr = sbInitials.ToString();
                }
            } catch (Exception ex) {
                //ハンドルされていない場合は後段にスルー
                throw ex;
            }
            return fncGetVerticalStr;
        }
    }
}
