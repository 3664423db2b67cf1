/*
 * Builds the HTML for a spreadsheet-like grid whose outer column and row bands can be frozen,
 * splitting it into up to nine zones, each rendered as an absolutely positioned div holding its
 * own table. The constructor pre-creates a tag record for the outer div, every zone div and table,
 * every col per vertical band, every tr per horizontal band and every cell. CreateColGroup and
 * ConbineCell then reshape that structure. The many public Set/Delete methods route through
 * SetData and DeleteData to write attributes, styles or text into the matching records, or into
 * the style-sheet list for zone-wide rules. GetHTML finally serializes everything: the style
 * block, a startup script, then the zone markup with images. Call CreateColGroup before any
 * colGroup-targeted setter, and merge cells before filling them, because merging discards the
 * absorbed cells.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Net;
using System.Text;

namespace JalvoRia.Html
{
    // ＨＴＭＬ編集クラス
    public class TableCreator
    {
        // テーブルＩＤ
        string tableID;                 //[table:#ID]

        // テーブル大きさ
        int tableCols;                  //[table:#COLS]
        /// <summary>
        /// tableCols and tableRows are the size of the whole grid across all zones. The col, row
        /// and cell arrays are allocated with these sizes, and every index check compares against
        /// them.
        /// </summary>
        int tableRows;                  //[table:#ROWS]

        // テーブルゾーンサイズ
        int topRows;                    //[table:#TOP]
        /// <summary>
        /// The first topRows rows, last bottomRows rows, first leftCols columns and last rightCols
        /// columns form the outer bands. The rest is the middle row band and the center column
        /// band, which the constructor guarantees are at least one wide.
        /// </summary>
        int bottomRows;                 //[table:#BOTTOM]
        int leftCols;                   //[table:#LEFT]
        int rightCols;                  //[table:#RIGHT]

        // 列グループ
        int[] colSpans;

        // 単一タグ
        TagData tableData;

        // 複数タグ
        TagData[,] zoneDivData;
        /// <summary>
        /// Zone records are indexed [hz, vz], where hz 0, 1, 2 is left, center, right and vz 0, 1,
        /// 2 is top, middle, bottom. The zone index vz * 3 + hz therefore runs from 0 (top-left) to
        /// 8 (bottom-right), the same numbering that Image.ZoneIndex uses.
        /// </summary>
        TagData[,] zoneTableData;
        /// <summary>
        /// colGroupData is [group, vz] and stays null until CreateColGroup. colData is [col, vz]
        /// because each vertical band's tables repeat their own col elements, so a column setting
        /// for zone all lands in up to three col tags.
        /// </summary>
        TagData[,] colGroupData;
        TagData[,] colData;
        /// <summary>
        /// rowData is [hz, row]: a logical row becomes up to three tr tags, one per horizontal
        /// band. cellData is [col, row]; an entry is null once ConbineCell has absorbed that cell
        /// into a merged anchor, and every writer skips null entries.
        /// </summary>
        TagData[,] rowData;
        TagData[,] cellData;

        // セル結合領域
        List<Rectangle> conbineList;

        // スタイルシート
        List<StyleSheet> styleSheetList;

        // 画像
        List<Image> imageList;

        // 参照変数
        List<string> referenceList;

        // [コンストラクタ] テーブルＩＤ、テーブル全体の列数、行数、ゾーンサイズを指定してインスタンスを作成
        public TableCreator(string tableID,
                            int cols, int rows,
                            int leftCols, int rightCols, int topRows, int bottomRows)
        {
            // エラー編集
            if (cols < 1 || rows < 1 ||
                leftCols + rightCols >= cols || topRows + bottomRows >= rows)
                throw new TableCreatorException("TableCreatorコンストラクタの引数が正しくありません");

            // プロパティ
            this.tableID = tableID;
            // Under the check above, a 10-column table may have leftCols 2 and rightCols 1,
            // leaving a center of 7. It may not have 5 and 5, which would leave no center band.
            this.tableCols = cols;
            this.tableRows = rows;
            this.topRows = topRows;
            this.bottomRows = bottomRows;
            this.leftCols = leftCols;
            this.rightCols = rightCols;

            // 単一タグ
            this.tableData = new TagData("div", tableID);

            // 複数タグ
            this.zoneDivData = new TagData[3, 3];
            this.zoneTableData = new TagData[3, 3];
            for (int vz = 0; vz < 3; vz++)
            {
                // The inline delegate only supplies the band name for index vz. The ids built
                // below are what GetZoneID's selectors later match.
                string v = new Func<string[]>(delegate
                {
                    return new string[] { "top", "middle", "bottom" };
                })()[vz];
                for (int hz = 0; hz < 3; hz++)
                {
                    string h = new Func<string[]>(delegate
                    {
                        return new string[] { "left", "center", "right" };
                    })()[hz];
                    // With tableID "t", vz 0 and hz 0, the zone div id is "t_topleft" and its
                    // table's id is "t_toplefttable".
                    zoneDivData[hz, vz] = new TagData("div", string.Format("{0}_{1}{2}", tableID, v, h));
                    zoneTableData[hz, vz] = new TagData("table", string.Format("{0}_{1}{2}table", tableID, v, h));
                }
            }
            // colSpans is empty until CreateColGroup, so the colGroup range check in SetData and
            // DeleteData rejects every index. That check keeps those methods from touching the
            // still-null colGroupData.
            this.colSpans = new int[0];
            this.colGroupData = null;
            // There is one col record per column and vertical band, with ids like "t_topcol3" for
            // column index 2. Records for the bottom band exist even when bottomRows is 0; GetHTML
            // just skips rendering them.
            this.colData = new TagData[cols, 3];
            for (int vz = 0; vz < 3; vz++)
            {
                string v = new Func<string[]>(delegate
                {
                    return new string[] { "top", "middle", "bottom" };
                })()[vz];
                for (int col = 0; col < cols; col++)
                    colData[col, vz] = new TagData("col", string.Format("{0}_{1}col{2}", tableID, v, col + 1));
            }
            // Row ids look like "t_centerrow5" for row index 4. Each row gets three records so the
            // left, center and right tables each have their own tr.
            this.rowData = new TagData[3, rows];
            for (int row = 0; row < rows; row++)
                for (int hz = 0; hz < 3; hz++)
                {
                    string h = new Func<string[]>(delegate
                    {
                        return new string[] { "left", "center", "right" };
                    })()[hz];
                    rowData[hz, row] = new TagData("tr", string.Format("{0}_{1}row{2}", tableID, h, row + 1));
                }
            // Cell ids are 1-based, e.g. "t_R3C2" for row index 2 and column index 1. Each cell
            // starts with empty text and no attributes.
            this.cellData = new TagData[cols, rows];
            for (int row = 0; row < rows; row++)
                for (int col = 0; col < cols; col++)
                    cellData[col, row] = new TagData("td", this.tableID + string.Format("_R{0}C{1}", row + 1, col + 1));

            // セル結合領域
            this.conbineList = new List<Rectangle>();

            // スタイルシート
            this.styleSheetList = new List<StyleSheet>();
            // These default rules are scoped to the outer div id. AddStyleSheet replaces an entry
            // with the same selector and property in place. A later SetColWidth or SetRowHeight
            // for zone all therefore overwrites the 100px width or 0px height here rather than
            // adding a second rule.
            AddStyleSheet("#" + tableID + " col", "width", "100px");
            AddStyleSheet("#" + tableID + " tr", "height", "0px");
            AddStyleSheet("#" + tableID + " td", "white-space", "nowrap");
            AddStyleSheet("#" + tableID + " td", "padding", "2px 5px");
            AddStyleSheet("#" + tableID + " input", "margin", "0px");
            AddStyleSheet("#" + tableID + " .selected", "background-color", "#DDDDDD");

            // 畫像
            this.imageList = new List<Image>();

            // 参照変数
            this.referenceList = new List<string>();
        }

        // [メソッド] 列グループを作成
        // 　引数：列グループの列数配列
        // 　戻値：なし
        public void CreateColGroup(int[] spans)
        {
            // Spans are validated and summed before anything changes, so a bad entry leaves the
            // previous grouping intact. For example, {2, 3} sums to 5 and passes for a table of 5
            // or more columns, while {2, 0} throws. Columns beyond the sum belong to no group, and
            // a null array throws on Length. The array is kept by reference, so changing it
            // afterwards changes the grouping.
            int cols = 0;

            // 列数エラー検査
            for (int i = 0; i < spans.Length; i++)
            {
                if (spans[i] < 1)
                    throw new TableCreatorException("列グループの列数は1以上でなければなりません");
                cols += spans[i];
            }
            if (cols > this.tableCols)
                throw new TableCreatorException("列グループの列数の合計はテーブルの列数以下でなければなりません");

            // 列グループデータ作成
            colGroupData = new TagData[spans.Length, 3];
            // Rebuilding replaces every colgroup record, so attributes set on groups before a
            // second call are dropped. Ids are per band, e.g. "t_middlecg2" for the second group.
            for (int vz = 0; vz < 3; vz++)
            {
                string v = new Func<string[]>(delegate
                {
                    return new string[] { "top", "middle", "bottom" };
                })()[vz];
                for (int j = 0; j < spans.Length; j++)
                    colGroupData[j, vz] = new TagData("colgroup", string.Format("{0}_{1}cg{2}", tableID, v, j + 1));
            }

            // 列グループ情報保存
            this.colSpans = spans;
        }

        // [メソッド] セルを結合
        // 　引数：結合セル領域（左上の列番号、行番号、列数、行数）
        // 　戻値：なし
        public void ConbineCell(int col, int row, int cols, int rows)
        {
            // 領域エラー検査
            Rectangle area = new Rectangle(col, row, cols, rows);
            // The Rectangle uses column as X and row as Y. Contains requires the whole merge area
            // to lie inside the grid, and IntersectsWith rejects any overlap with an earlier
            // merge.
            Rectangle tableArea = new Rectangle(0, 0, this.tableCols, this.tableRows);
            if (!tableArea.Contains(area))
                throw new TableCreatorException("ConbineCellメソッドの引数領域がテーブルの範囲外です");
            foreach (Rectangle conbinedArea in this.conbineList)
                if (conbinedArea.IntersectsWith(area))
                    throw new TableCreatorException("ConbineCellメソッドの引数領域に結合済み領域が含まれます");
            // A merge may not straddle a zone boundary, because each zone is a separate table.
            // With leftCols 2, a merge at col 1 of width 2 covers columns 1 to 2 (1 < 2 and 3 >
            // 2), so it throws. The same merge starting at col 2 is accepted.
            if ((col < this.leftCols && col + cols > this.leftCols) ||
                (col < this.tableCols - this.rightCols && col + cols > this.tableCols - this.rightCols) ||
                (row < this.topRows && row + rows > this.topRows) ||
                (row < this.tableRows - this.bottomRows && row + rows > this.tableRows - this.bottomRows))
                throw new TableCreatorException("ConbineCellメソッドの引数領域がゾーンを跨いでいます");

            // 領域情報保存
            this.conbineList.Add(area);

            // セルデータを保存
            if (cols > 1) this.cellData[col, row].SetData("colspan", null, cols.ToString());
            // Only the top-left anchor keeps a record, carrying colspan and rowspan. The loop
            // below nulls the other covered cells, so text or attributes already set on them are
            // lost, and later setters pass over them.
            if (rows > 1) this.cellData[col, row].SetData("rowspan", null, rows.ToString());

            // 結合される残りのデータを無効化
            for (int r = 0; r < rows; r++)
                for (int c = 0; c < cols; c++)
                    if (r != 0 || c != 0)
                        this.cellData[col + c, row + r] = null;
        }

        // [メソッド] IMG付加
        // 　引数：列、行、
        // 　戻値：なし
        public void AddImage(int col, int row, int x, int y, string width, string height, string url, string alt)
        {
            // A negative col or row marks an image that belongs to no zone; it is positioned by x
            // and y pixels within the outer div. Otherwise the cell decides the zone. With 10
            // columns, leftCols 2, rightCols 1 and topRows 1, col 5 row 0 gives hz 1, vz 0 and
            // zone index 1 (top-center).
            int zoneIndex = -1;
            if (col >= 0 && row >= 0)
            {
                int hz = col < this.leftCols ? 0 : col < this.tableCols - this.rightCols ? 1 : 2;
                int vz = row < this.topRows ? 0 : row < this.tableRows - this.bottomRows ? 1 : 2;
                zoneIndex = vz * 3 + hz;
            }
            imageList.Add(new Image(zoneIndex, col, row, x, y, width, height, url, alt));
        }

        // [メソッド] 参照変数設定
        // 　引数：変数名、値
        // 　戻値：なし
        public void AddReferenceVariable(string variableName, string value)
        {
            // The name is quoted but the value is inserted verbatim, so the value must already be
            // a JSON-style literal. ("n", "12") yields "n":12, and ("s", "\"x\"") yields "s":"x".
            // GetHTML joins the entries into one object.
            referenceList.Add(string.Format("\"{0}\":{1}", variableName, value));
        }

        // [メソッド] HTMLソース取得
        // 　引数：最大表示幅、最大表示高さ、自動レイアウトフラグ、セル輪郭線結合フラグ、隣接セル間隔
        // 　戻値：ＨＴＭＬソース文字列
        public string GetHTML(int showWidth, int showHeight, bool autoLayout, bool borderCollapse, int borderSpacing)
        {
            // 変数
            const string NLINE = "\r\n";

            // StringBuilder
            StringBuilder stringBuilder = new StringBuilder();

            // スタイルシート
            if (styleSheetList.Count > 0)
            {
                // Rules are written one per line in list order. When two CSS selectors are equally
                // specific, the later rule wins.
                stringBuilder.Append("<style type=\"text/css\">" + NLINE);
                foreach (StyleSheet styleSheet in styleSheetList)
                    stringBuilder.Append(styleSheet.ToString() + NLINE);
                stringBuilder.Append("</style>" + NLINE);
            }

            // JavaScript
            stringBuilder.Append("<script type=\"text/javascript\">" + NLINE);
            // A jQuery ready handler builds a client-side TableCreator from the table id and
            // assigns it to a variable named after the id, e.g. tTable for id t.
            stringBuilder.Append("$(function() {" + NLINE);
            stringBuilder.Append("\t" + tableID + "Table = new TableCreator('" + tableID + "');" + NLINE);
            stringBuilder.Append("});" + NLINE);
            stringBuilder.Append("</script>" + NLINE);

            // Tableタグ
            this.tableData.SetData("data-adv-width", null, showWidth.ToString());
            this.tableData.SetData("data-adv-height", null, showHeight.ToString());
            this.tableData.SetData("data-adv-cols", null, this.tableCols.ToString());
            this.tableData.SetData("data-adv-left", null, this.leftCols.ToString());
            this.tableData.SetData("data-adv-right", null, this.rightCols.ToString());
            this.tableData.SetData("data-adv-rows", null, this.tableRows.ToString());
            this.tableData.SetData("data-adv-top", null, this.topRows.ToString());
            this.tableData.SetData("data-adv-bottom", null, this.bottomRows.ToString());
            // Entries are joined with commas inside braces: "a":1 and "b":2 give {"a":1,"b":2}.
            // TagAttr HTML-encodes the quotes when the attribute is written. With no entries the
            // attribute is not set at all.
            if (this.referenceList.Count > 0)
            {
                string attrValue = string.Empty;
                foreach (string reference in this.referenceList)
                {
                    attrValue += attrValue == string.Empty ? "{" : ",";
                    attrValue += reference;
                }
                this.tableData.SetData("data-adv-reference", null, attrValue + "}");
            }
            // Relative positioning makes this div the containing block for the absolutely
            // positioned zone divs and the zone-free images.
            this.tableData.SetData("style", "position", "relative");
            stringBuilder.Append(this.tableData.GetStartTag() + NLINE);

            // ゾーンタグ
            for (int vz = 0; vz < 3; vz++)
            {
                // These are the band offsets and sizes for vz. With 20 rows, topRows 1 and
                // bottomRows 0, the offsets are {0, 1, 20} and the sizes {1, 19, 0}, so the bottom
                // band is skipped. Columns are handled the same way below.
                int rowOffset = new int[] { 0, this.topRows, this.tableRows - this.bottomRows }[vz];
                int rowSpan = new int[] { this.topRows, this.tableRows - (this.topRows + this.bottomRows), this.bottomRows }[vz];
                if (rowSpan == 0) continue;
                for (int hz = 0; hz < 3; hz++)
                {
                    int colOffset = new int[] { 0, this.leftCols, this.tableCols - this.rightCols }[hz];
                    int colSpan = new int[] { this.leftCols, this.tableCols - (this.leftCols + this.rightCols), this.rightCols }[hz];
                    if (colSpan == 0) continue;

                    // divタグ
                    this.zoneDivData[hz, vz].SetData("style", "position", "absolute");
                    // Each zone div is absolutely positioned, but no coordinates are given here.
                    stringBuilder.Append(this.zoneDivData[hz, vz].GetStartTag() + NLINE);

                    // tableタグ
                    this.zoneTableData[hz, vz].SetData("style", "table-layout", autoLayout ? "auto" : "fixed");
                    // These layout styles are re-applied on every call, and TagData replaces a
                    // style of the same name. As a result, table-layout, border-collapse or
                    // border-spacing set earlier through SetStyle on a zone are overwritten at
                    // this point.
                    this.zoneTableData[hz, vz].SetData("style", "border-collapse", borderCollapse ? "collapse" : "separate");
                    this.zoneTableData[hz, vz].SetData("style", "border-spacing", borderSpacing.ToString() + "px");
                    stringBuilder.Append(this.zoneTableData[hz, vz].GetStartTag() + NLINE);

                    // colタグ
                    for (int col = colOffset; col < colOffset + colSpan; col++)
                    {
                        // A colgroup opens at the zone's first column or where the group changes,
                        // and closes at the zone's last column or before the next group. With
                        // spans {3} and leftCols 2, the left table wraps cols 0 to 1 and the
                        // center table reopens the same group around col 2. A group split by a
                        // zone boundary is thus emitted once per zone.
                        int g = GetColGroupIndex(col);
                        if (g >= 0 && (col == colOffset || GetColGroupIndex(col - 1) != g))
                            stringBuilder.Append(this.colGroupData[g, vz].GetStartTag());
                        stringBuilder.Append(this.colData[col, vz].GetStartTag());
                        if (g >= 0 && (col == colOffset + colSpan - 1 || GetColGroupIndex(col + 1) != g))
                            stringBuilder.Append(this.colGroupData[g, vz].GetEndTag());
                    }
                    stringBuilder.Append(NLINE);

                    // trタグ
                    for (int row = rowOffset; row < rowOffset + rowSpan; row++)
                    {
                        // rowData[hz, row] gives each horizontal band its own tr for the same
                        // logical row.
                        stringBuilder.Append(this.rowData[hz, row].GetStartTag());
                        for (int col = colOffset; col < colOffset + colSpan; col++)
                            if (this.cellData[col, row] != null)
                            {
                                // Null entries are cells absorbed by a merge, and the anchor's
                                // span fills their space. Cell text is appended verbatim, whereas
                                // attribute values are HTML-encoded by TagAttr.
                                stringBuilder.Append(this.cellData[col, row].GetStartTag());
                                stringBuilder.Append(this.cellData[col, row].Text);
                                stringBuilder.Append("</td>");
                            }
                        stringBuilder.Append("</tr>" + NLINE);
                    }
                    stringBuilder.Append("</table>" + NLINE);

                    // IMG挿入
                    int zoneIndex = vz * 3 + hz;
                    // Images tied to this zone go after its table inside the zone div. They carry
                    // only data-adv-position, with no left or top.
                    foreach (Image image in this.imageList)
                    {
                        if (image.ZoneIndex == zoneIndex)
                            stringBuilder.Append(image.GetTag() + NLINE);
                    }

                    // divタグ終了
                    stringBuilder.Append("</div>" + NLINE);
                }
            }

            // IMG挿入
            foreach (Image image in this.imageList)
            {
                // Zone-free images (index -1) come last, directly inside the outer div, with left
                // and top pixel offsets.
                if (image.ZoneIndex == -1) stringBuilder.Append(image.GetTag() + NLINE);
            }

            // Tableタグ終了
            stringBuilder.Append("</div>" + NLINE);

            return stringBuilder.ToString();
        }

        // [スタイル属性編集メソッド]
        // テーブルタグを「DIV>TABLE>COL,TR>TD」の要素に分割して、指定先のタグに属性を設定します
        // 「DIV>TABLE」要素をベースとして各要素に、指定方式SelectMethod、
        // 対象ゾーンTableZone、位置（COL_GROUP_INDEX, COL_INDEX, ROW_INDEX）を設定します

        // [メソッド] セル値設定
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、値
        // 　戻値：なし
        public void SetCellValue(SelectMethod method, TableZone zone,
                                 int colGroup, int col, int row,
                                 string value)
        {
            // A null attribute name makes TagData store the value as element text. With method
            // cell only that cell changes. With col, row or colGroup the value goes into every
            // non-null cell of that column, row or group inside the zone; e.g. col 3 with zone top
            // fills column index 3 of the top rows.
            SetData(method, zone, colGroup, col, row, null, null, value, true);
        }

        // [メソッド] 型設定
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、値型
        // 　戻値：なし
        public void SetValueType(SelectMethod method, TableZone zone,
                                 int colGroup, int col, int row,
                                 ValueType valueType)
        {
            // The value goes to the structural tag (zone table, col, colgroup or tr), except with
            // method cell, because SetData ignores the toCell flag for cell.
            SetData(method, zone, colGroup, col, row, "data-adv-type", null, valueType.ToString(), false);

        }

        // [メソッド] 型設定削除
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、値型
        // 　戻値：なし
        public void DeleteValueType(SelectMethod method, TableZone zone,
                                    int colGroup, int col, int row,
                                    ValueType valueType)
        {
            // valueType is passed along, but only the attribute name is used for matching, so
            // data-adv-type is removed whatever its current value.
            DeleteData(method, zone, colGroup, col, row, "data-adv-type", null, valueType.ToString(), false);

        }

        // [メソッド] 書式設定
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、書式
        // 　戻値：なし
        public void SetFormat(SelectMethod method, TableZone zone,
                              int colGroup, int col, int row,
                              string format)
        {
            // A non-empty format is stored with a leading asterisk, so "#,##0" becomes "*#,##0",
            // and a null format becomes "*". An empty format stays empty, and TagAttr writes
            // nothing for an empty value, so the attribute drops out of the output while its entry
            // remains.
            SetData(method, zone, colGroup, col, row, "data-adv-format", null, format == string.Empty ? format : "*" + format, false);
        }

        // [メソッド] 数式設定
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、数式
        // 　戻値：なし
        public void SetFormula(SelectMethod method, TableZone zone,
                               int colGroup, int col, int row,
                               string formula)
        {
            // The formula text is stored unaltered; encoding happens only when the tag is written.
            SetData(method, zone, colGroup, col, row, "data-adv-formula", null, formula, false);
        }

        // [メソッド] 検証設定
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、検証名
        // 　戻値：なし
        public void SetVerify(SelectMethod method, TableZone zone,
                              int colGroup, int col, int row,
                              string verify)
        {
            // The verification name is stored as data-adv-verify on the structural tag, or on the
            // cell when method is cell.
            SetData(method, zone, colGroup, col, row, "data-adv-verify", null, verify, false);
        }

        // [メソッド] クラス編集
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、クラス名、セルに設定するか
        // 　戻値：なし
        public void SetClass(SelectMethod method, TableZone zone,
                             int colGroup, int col, int row,
                             string className, bool toCell)
        {
            // Class values accumulate: TagData appends to an existing class attribute with a
            // space. SetClass "a" then "b" yields "a b", and setting "a" twice yields "a a".
            SetData(method, zone, colGroup, col, row, "class", null, className, toCell);
        }

        // [メソッド] 属性編集
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、属性名、属性値、セルに設定するか
        // 　戻値：なし
        public void SetAttr(SelectMethod method, TableZone zone,
                             int colGroup, int col, int row,
                             string attrName, string attrValue, bool toCell)
        {
            // TagData lowercases attrName. Passing "style" throws, because no style name is
            // supplied on this path.
            SetData(method, zone, colGroup, col, row, attrName, null, attrValue, toCell);
        }

        // [メソッド] クラス削除
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、クラス名、セルから削除するか
        // 　戻値：なし
        public void DeleteClass(SelectMethod method, TableZone zone,
                             int colGroup, int col, int row,
                             string className, bool toCell)
        {
            // Only that class name is removed; the class attribute itself disappears once no names
            // remain.
            DeleteData(method, zone, colGroup, col, row, "class", null, className, toCell);
        }

        // [メソッド] 属性削除
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、属性名、属性値、セルから削除するか
        // 　戻値：なし
        public void DeleteAttr(SelectMethod method, TableZone zone,
                               int colGroup, int col, int row,
                               string attrName, string attrValue, bool toCell)
        {
            // For attributes other than class, attrValue is ignored and the whole attribute is
            // removed. The name must be lowercase to match what SetData stored.
            DeleteData(method, zone, colGroup, col, row, attrName, null, attrValue, toCell);
        }

        // [メソッド] フォント設定
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、フォントスタイル、バリエーション、フォントの太さ、サイズ、行高さ、フォントの種類
        // 　戻値：なし
        public void SetFont(SelectMethod method, TableZone zone,
                            int colGroup, int col, int row,
                            FontStyle? fontstyle, FontVariant? fontVariant, FontWeight? fontWeight,
                            string fontSize, string lineHeight, string fontFamily)
        {
            // Builds the CSS font shorthand: optional style, variant and weight, then the required
            // size with an optional /line-height, then the quoted family. Weight bold, size
            // "12px", line height "1.5" and family "My Font" give " bold 12px/1.5 'My Font'".
            // NormalizeStyleValue lowercases only outside the quotes, so the family keeps its
            // case.
            string value = "";

            if (fontstyle.HasValue) value += " " + fontstyle.ToString();
            if (fontVariant.HasValue) value += " " + fontVariant.ToString();
            if (fontWeight.HasValue) value += " " + fontWeight.ToString();

            if (fontSize == null || fontSize == string.Empty) throw new TableCreatorException("SetFontメソッドのフォントサイズは省略できません");
            value += " " + fontSize;

            if (lineHeight != null && lineHeight != string.Empty) value += "/" + lineHeight;

            if (fontFamily == null || fontFamily == string.Empty) throw new TableCreatorException("SetFontメソッドのフォントの種類は省略できません");
            value += " '" + fontFamily + "'";

            // col and colgroup tags honour only a few CSS properties (width, background, border,
            // visibility). So for colGroup or col the font goes into the cells, while zone and row
            // write to the zone table or tr.
            SetData(method, zone, colGroup, col, row, "style", "font", value, method == SelectMethod.colGroup || method == SelectMethod.col);
        }

        // [メソッド] テキスト横寄せ設定
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、横寄せ
        // 　戻値：なし
        public void SetTextAlign(SelectMethod method, TableZone zone,
                              int colGroup, int col, int row,
                              TextAlign textAlign)
        {
            // text-align goes to cells except for zone, where it lands on the zone tables, and
            // cell, where the flag is ignored anyway.
            SetData(method, zone, colGroup, col, row, "style", "text-align", textAlign.ToString(),
                method != SelectMethod.zone && method != SelectMethod.cell);
        }

        // [メソッド] テキスト縦寄せ設定
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、縦寄せ
        // 　戻値：なし
        public void SetVerticalAlign(SelectMethod method, TableZone zone,
                                     int colGroup, int col, int row,
                                     VerticalAlign verticalAlign)
        {
            // For a zone, vertical-align becomes a style-sheet rule on the zone's td elements
            // rather than an attribute on each cell. Zone top_left with id t gives the selector
            // "#t_topleft td".
            if (method != SelectMethod.zone)
            {
                SetData(method, zone, colGroup, col, row, "style", "vertical-align", verticalAlign.ToString(), true);
            }
            else
            {
                AddStyleSheet("#" + GetZoneID(zone) + " td", "vertical-align", verticalAlign.ToString());
            }
        }

        // [メソッド] 文字色設定
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、色
        // 　戻値：なし
        public void SetColor(SelectMethod method, TableZone zone,
                             int colGroup, int col, int row,
                             string color)
        {
            // As with font, color for colGroup or col is written into the cells rather than onto
            // the col tags.
            SetData(method, zone, colGroup, col, row, "style", "color", color, method == SelectMethod.colGroup || method == SelectMethod.col);
        }

        // [メソッド] 背景色設定
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、背景色
        // 　戻値：なし
        public void SetBackGroundColor(SelectMethod method, TableZone zone,
                                       int colGroup, int col, int row,
                                       string color)
        {
            // Background works on col and colgroup, so it stays on the structural tag. A cell's
            // own background is drawn above any row or column background.
            SetData(method, zone, colGroup, col, row, "style", "background-color", color, false);
        }

        // [メソッド] 背景色設定削除
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、背景色
        // 　戻値：なし
        public void DeleteBackGroundColor(SelectMethod method, TableZone zone,
                                          int colGroup, int col, int row,
                                          string color)
        {
            // Matching is by property name only; the color argument need not equal the stored
            // value.
            DeleteData(method, zone, colGroup, col, row, "style", "background-color", color, false);
        }

        // [メソッド] 背景画像設定
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、画像URI、繰返し、　位置、縦横固定
        // 　戻値：なし
        public void SetBackGroundImage(SelectMethod method, TableZone zone,
                                       int colGroup, int col, int row,
                                       string image, BackgroundRepeat repeat, BackgroundPosition position, BackgroundAttachment attachment)
        {
            // The value becomes "url(...)" followed by the three enum names. NormalizeStyleValue
            // then lowercases those names and turns underscores into hyphens, while the text
            // inside url(...) is left as written.
            string value = string.Format("url({0}) {1} {2} {3}",
                image, repeat.ToString(), position.ToString(), attachment.ToString());
            SetData(method, zone, colGroup, col, row, "style", "background", value, false);
        }

        // [メソッド] 列幅設定
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、横幅
        // 　戻値：なし
        public void SetColWidth(SelectMethod method, TableZone zone,
                                int colGroup, int col, int row,
                                string width)
        {
            // row and cell are rejected because width applies per column. For a zone the width
            // becomes a "#<zone> col" rule: for zone all it replaces the default 100px rule in
            // place. For other zones it is appended after that rule and so wins by order or by
            // higher specificity.
            if (method == SelectMethod.row || method == SelectMethod.cell)
                throw new TableCreatorException("SetColWidthメソッドでは SelectMethod " + method.ToString() + " は指定できません");

            if (method != SelectMethod.zone)
            {
                SetData(method, zone, colGroup, col, row, "style", "width", width, false);
            }
            else
            {
                AddStyleSheet("#" + GetZoneID(zone) + " col", "width", width);
            }
        }

        // [メソッド] 行高さ設定
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、高さ
        // 　戻値：なし
        public void SetRowHeight(SelectMethod method, TableZone zone,
                                 int colGroup, int col, int row,
                                 string height)
        {
            // Heights are allowed only per zone or per row. With method row and zone all, the
            // row's tr in every horizontal band receives the height.
            if (!(method == SelectMethod.zone || method == SelectMethod.row))
                throw new TableCreatorException("SetColWidthメソッドでは SelectMethod " + method.ToString() + " は指定できません");

            if (method != SelectMethod.zone)
            {
                SetData(method, zone, colGroup, col, row, "style", "height", height, false);
            }
            else
            {
                // For zone all the selector is "#t tr", identical to the default rule's, so the
                // 0px default is replaced in place.
                AddStyleSheet("#" + GetZoneID(zone) + " tr", "height", height);
            }
        }

        // [メソッド] 全輪郭線設定
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、横幅、色、線スタイル
        // 　戻値：なし
        public void SetBorder(SelectMethod method, TableZone zone,
                              int colGroup, int col, int row,
                              string width, string color, BorderStyle style)
        {
            this.SetBorder(method, zone, colGroup, col, row, width, color, 0, style);
        }

        // [メソッド] 上輪郭線設定
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、横幅、色、線スタイル
        // 　戻値：なし
        public void SetBorderTop(SelectMethod method, TableZone zone,
                                 int colGroup, int col, int row,
                                 string width, string color, BorderStyle style)
        {
            this.SetBorder(method, zone, colGroup, col, row, width, color, 1, style);
        }

        // [メソッド] 下輪郭線設定
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、横幅、色、線スタイル
        // 　戻値：なし
        public void SetBorderBottom(SelectMethod method, TableZone zone,
                                    int colGroup, int col, int row,
                                    string width, string color, BorderStyle style)
        {
            this.SetBorder(method, zone, colGroup, col, row, width, color, 2, style);
        }

        // [メソッド] 左輪郭線設定
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、横幅、色、線スタイル
        // 　戻値：なし
        public void SetBorderLeft(SelectMethod method, TableZone zone,
                                  int colGroup, int col, int row,
                                  string width, string color, BorderStyle style)
        {
            this.SetBorder(method, zone, colGroup, col, row, width, color, 3, style);
        }

        // [メソッド] 右輪郭線設定
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、横幅、色、線スタイル
        // 　戻値：なし
        public void SetBorderRight(SelectMethod method, TableZone zone,
                                   int colGroup, int col, int row,
                                   string width, string color, BorderStyle style)
        {
            this.SetBorder(method, zone, colGroup, col, row, width, color, 4, style);
        }

        // [メソッド] 輪郭線設定
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、横幅、色、ブロック、線スタイル
        // 　戻値：なし
        private void SetBorder(SelectMethod method, TableZone zone,
                               int colGroup, int col, int row,
                               string width, string color, int side, BorderStyle style)
        {
            // side 0 to 4 selects border, border-top, border-bottom, border-left or border-right.
            // The value is width, color and style name, e.g. "1px #000 solid". For a zone it
            // becomes a td rule in the style sheet; for every other method it is written on cells.
            string attrName = new string[] { "border", "border-top", "border-bottom", "border-left", "border-right" }[side];
            string value = string.Format("{0} {1} {2}", width, color, style.ToString());
            if (method != SelectMethod.zone)
                this.SetData(method, zone, colGroup, col, row, "style", attrName, value, true);
            else
                AddStyleSheet("#" + GetZoneID(zone) + " td", attrName, value);
        }

        // [メソッド] 全輪郭線削除
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標
        // 　戻値：なし
        public void DeleteBorder(SelectMethod method, TableZone zone, int colGroup, int col, int row)
        {
            this.DeleteBorder(method, zone, colGroup, col, row, 0);
        }

        // [メソッド] 上輪郭線削除
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標
        // 　戻値：なし
        public void DeleteBorderTop(SelectMethod method, TableZone zone, int colGroup, int col, int row)
        {
            this.DeleteBorder(method, zone, colGroup, col, row, 1);
        }

        // [メソッド] 下輪郭線削除
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標
        // 　戻値：なし
        public void DeleteBorderBottom(SelectMethod method, TableZone zone, int colGroup, int col, int row)
        {
            this.DeleteBorder(method, zone, colGroup, col, row, 2);
        }

        // [メソッド] 左輪郭線削除
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標
        // 　戻値：なし
        public void DeleteBorderLeft(SelectMethod method, TableZone zone, int colGroup, int col, int row)
        {
            this.DeleteBorder(method, zone, colGroup, col, row, 3);
        }

        // [メソッド] 右輪郭線削除
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標
        // 　戻値：なし
        public void DeleteBorderRight(SelectMethod method, TableZone zone, int colGroup, int col, int row)
        {
            this.DeleteBorder(method, zone, colGroup, col, row, 4);
        }

        // [メソッド] 輪郭線削除
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、ブロック
        // 　戻値：なし
        private void DeleteBorder(SelectMethod method, TableZone zone, int colGroup, int col, int row, int side)
        {
            // Only the chosen property is removed: deleting "border" leaves a separate
            // "border-top" entry in place. For a zone, the matching td rule is removed from the
            // style sheet instead.
            string attrName = new string[] { "border", "border-top", "border-bottom", "border-left", "border-right" }[side];
            if (method != SelectMethod.zone)
                this.DeleteData(method, zone, colGroup, col, row, "style", attrName, "", true);
            else
                this.DeleteStyleSheet("#" + GetZoneID(zone) + " td", attrName, "");
        }

        // [メソッド] スタイルプロパティ設定
        // 　引数：指定方式、対象ゾーン、列グループ指標、列指標、行指標、属性名、属性値
        // 　戻値：なし
        public void SetStyle(SelectMethod method, TableZone zone,
                             int colGroup, int col, int row,
                             string styleName, string styleValue, bool tocell)
        {
            // This is the generic style writer; toCell chooses between the structural tag and its
            // cells, as in SetData.
            SetData(method, zone, colGroup, col, row, "style", styleName, styleValue, tocell);
        }

        // [メソッド] スタイルシートに属性値を設定
        // 　引数：セレクタ、プロパティ名、属性値
        // 　戻値：なし
        public void AddStyleSheet(string selector, string styleName, string styleValue)
        {
            // Each selector and property pair has one entry. A match is replaced in place, keeping
            // its position in the output order; otherwise the rule is appended. Selectors are
            // compared by exact string equality.
            StyleSheet newSytyleSheet = new StyleSheet(selector, styleName, styleValue);
            for (int i = 0; i < styleSheetList.Count; i++)
                if (styleSheetList[i].Selector == selector && styleSheetList[i].StyleName == styleName)
                {
                    styleSheetList[i] = newSytyleSheet;
                    return;
                }
            styleSheetList.Add(newSytyleSheet);
        }

        // [メソッド] スタイルシートの属性値を削除
        // 　引数：セレクタ、プロパティ名、属性値
        // 　戻値：なし
        public void DeleteStyleSheet(string selector, string styleName, string styleValue)
        {
            StyleSheet newSytyleSheet = new StyleSheet(selector, styleName, styleValue);
            // Only the first match is removed. Returning right after Remove stops the enumeration
            // over the modified list, which would otherwise throw on the next step.
            foreach (StyleSheet styleSheet in styleSheetList)
                if (styleSheet.Selector == selector && styleSheet.StyleName == styleName)
                {
                    styleSheetList.Remove(styleSheet);
                    return;
                }
        }

        /// <summary>
        /// This is the central writer behind the setters. colGroup and col accept only the zones
        /// all, top, middle or bottom; row accepts only all, left, center or right; zone and cell
        /// accept any zone. With cell, that single record is written and toCell is ignored.
        /// Otherwise, toCell false writes the structural records covered by the zone's 3x3 range.
        /// toCell true writes every non-null cell in the zone's cell rectangle, narrowed to the
        /// chosen group, column or row.
        /// </summary>
        private void SetData(SelectMethod method, TableZone zone,
                            int colGroup, int col, int row,
                            string attrName, string styleName, string value, bool tocell)
        {
            // 引数チェック
            if ((method == SelectMethod.colGroup || method == SelectMethod.col) && !(zone == TableZone.all || zone == TableZone.top || zone == TableZone.middle || zone == TableZone.bottom))
                throw new TableCreatorException("SelectMethod.colGroup または SelectMethod.colでは TableZone " + zone.ToString() + " は指定できません");
            if (method == SelectMethod.row && !(zone == TableZone.all || zone == TableZone.left || zone == TableZone.center || zone == TableZone.right))
                throw new TableCreatorException("SelectMethod.row では TableZone " + zone.ToString() + " は指定できません");
            if (method == SelectMethod.colGroup && (colGroup < 0 || colGroup >= this.colSpans.Length)) throw new TableCreatorException("列グループ指標が範囲外です");
            if ((method == SelectMethod.col || method == SelectMethod.cell) && (col < 0 || col >= this.tableCols)) throw new TableCreatorException("列指標が範囲外です");
            if ((method == SelectMethod.row || method == SelectMethod.cell) && (row < 0 || row >= this.tableRows)) throw new TableCreatorException("行指標が範囲外です");

            // 要素取得
            if (method == SelectMethod.cell)
            {
                if (this.cellData[col, row] != null)
                    this.cellData[col, row].SetData(attrName, styleName, value);
            }
            else
                if (!tocell)
                {
                    // tableRange is in zone-grid units from 0 to 3. Zone top gives X 0 to 3 and Y
                    // 0 to 1, so a col setting reaches only colData[col, 0].
                    Rectangle tableRange = this.GetTableRange(zone);
                    switch (method)
                    {
                        case SelectMethod.zone:
                            for (int vz = tableRange.Top; vz < tableRange.Bottom; vz++)
                                for (int hz = tableRange.Left; hz < tableRange.Right; hz++)
                                    this.zoneTableData[hz, vz].SetData(attrName, styleName, value);
                            break;
                        case SelectMethod.colGroup:
                            for (int vz = tableRange.Top; vz < tableRange.Bottom; vz++)
                                this.colGroupData[colGroup, vz].SetData(attrName, styleName, value);
                            break;
                        case SelectMethod.col:
                            for (int vz = tableRange.Top; vz < tableRange.Bottom; vz++)
                                this.colData[col, vz].SetData(attrName, styleName, value);
                            break;
                        case SelectMethod.row:
                            for (int hz = tableRange.Left; hz < tableRange.Right; hz++)
                                this.rowData[hz, row].SetData(attrName, styleName, value);
                            break;
                    }
                }
                else
                {
                    // cellRange starts as the whole zone, which is what method zone writes, and is
                    // then narrowed. With spans {2, 3}, colGroup 1 gives X 2 and Width 3; col 4
                    // gives X 4 and Width 1; row 7 gives Y 7 and Height 1. The zones allowed for
                    // each method keep the other axis inside the zone's band.
                    Rectangle cellRange = this.GetCellRange(zone);
                    switch (method)
                    {
                        case SelectMethod.colGroup:
                            cellRange.X = 0;
                            for (int i = 0; i < colGroup; i++)
                                cellRange.X += this.colSpans[i];
                            cellRange.Width = this.colSpans[colGroup];
                            break;
                        case SelectMethod.col:
                            cellRange.X = col;
                            cellRange.Width = 1;
                            break;
                        case SelectMethod.row:
                            cellRange.Y = row;
                            cellRange.Height = 1;
                            break;
                    }
                    for (int r = cellRange.Top; r < cellRange.Bottom; r++)
                        for (int c = cellRange.Left; c < cellRange.Right; c++)
                            if (this.cellData[c, r] != null)
                                this.cellData[c, r].SetData(attrName, styleName, value);
                }
        }

        /// <summary>
        /// Mirrors SetData with the same checks and target selection, calling TagData.DeleteData on
        /// each target instead.
        /// </summary>
        private void DeleteData(SelectMethod method, TableZone zone,
            int colGroup, int col, int row,
        string attrName, string styleName, string value, bool tocell)
        {
            // 引数チェック
            if ((method == SelectMethod.colGroup || method == SelectMethod.col) && !(zone == TableZone.all || zone == TableZone.top || zone == TableZone.middle || zone == TableZone.bottom))
                throw new TableCreatorException("SelectMethod.colGroup または SelectMethod.colでは TableZone " + zone.ToString() + " は指定できません");
            if (method == SelectMethod.row && !(zone == TableZone.all || zone == TableZone.left || zone == TableZone.center || zone == TableZone.right))
                throw new TableCreatorException("SelectMethod.row では TableZone " + zone.ToString() + " は指定できません");
            if (method == SelectMethod.colGroup && (colGroup < 0 || colGroup >= this.colSpans.Length)) throw new TableCreatorException("列グループ指標が範囲外です");
            if ((method == SelectMethod.col || method == SelectMethod.cell) && (col < 0 || col >= this.tableCols)) throw new TableCreatorException("列指標が範囲外です");
            if ((method == SelectMethod.row || method == SelectMethod.cell) && (row < 0 || row >= this.tableRows)) throw new TableCreatorException("行指標が範囲外です");

            // 要素取得
            if (method == SelectMethod.cell)
            {
                if (this.cellData[col, row] != null)
                    this.cellData[col, row].DeleteData(attrName, styleName, value);
            }
            else
                if (!tocell)
                {
                    Rectangle tableRange = this.GetTableRange(zone);
                    switch (method)
                    {
                        case SelectMethod.zone:
                            for (int vz = tableRange.Top; vz < tableRange.Bottom; vz++)
                                for (int hz = tableRange.Left; hz < tableRange.Right; hz++)
                                    this.zoneTableData[hz, vz].DeleteData(attrName, styleName, value);
                            break;
                        case SelectMethod.colGroup:
                            for (int vz = tableRange.Top; vz < tableRange.Bottom; vz++)
                                this.colGroupData[colGroup, vz].DeleteData(attrName, styleName, value);
                            break;
                        case SelectMethod.col:
                            for (int vz = tableRange.Top; vz < tableRange.Bottom; vz++)
                                this.colData[col, vz].DeleteData(attrName, styleName, value);
                            break;
                        case SelectMethod.row:
                            for (int hz = tableRange.Left; hz < tableRange.Right; hz++)
                                this.rowData[hz, row].DeleteData(attrName, styleName, value);
                            break;
                    }
                }
                else
                {
                    Rectangle cellRange = this.GetCellRange(zone);
                    switch (method)
                    {
                        case SelectMethod.colGroup:
                            cellRange.X = 0;
                            for (int i = 0; i < colGroup; i++)
                                cellRange.X += this.colSpans[i];
                            cellRange.Width = this.colSpans[colGroup];
                            break;
                        case SelectMethod.col:
                            cellRange.X = col;
                            cellRange.Width = 1;
                            break;
                        case SelectMethod.row:
                            cellRange.Y = row;
                            cellRange.Height = 1;
                            break;
                    }
                    for (int r = cellRange.Top; r < cellRange.Bottom; r++)
                        for (int c = cellRange.Left; c < cellRange.Right; c++)
                            if (this.cellData[c, r] != null)
                                this.cellData[c, r].DeleteData(attrName, styleName, value);
                }
        }

        /// <summary>
        /// Maps a zone to cells of the 3x3 zone grid. left, center and right fix the column band;
        /// top, middle and bottom fix the row band; combined names fix both. all, or any name not
        /// listed, leaves the full 3x3. middle_right gives X 2 and Y 1 with size 1 by 1, and left
        /// gives X 0, width 1, and Y 0 to 3.
        /// </summary>
        private Rectangle GetTableRange(TableZone zone)
        {
            Rectangle tableRange = new Rectangle(0, 0, 3, 3);
            switch (zone)
            {
                case TableZone.left: case TableZone.top_left: case TableZone.middle_left: case TableZone.bottom_left:
                    tableRange.X = 0; tableRange.Width = 1;
                    break;
                case TableZone.center: case TableZone.top_center: case TableZone.middle_center: case TableZone.bottom_center:
                    tableRange.X = 1; tableRange.Width = 1;
                    break;
                case TableZone.right: case TableZone.top_right: case TableZone.middle_right: case TableZone.bottom_right:
                    tableRange.X = 2; tableRange.Width = 1;
                    break;
            }
            switch (zone)
            {
                case TableZone.top: case TableZone.top_left: case TableZone.top_center: case TableZone.top_right:
                    tableRange.Y = 0; tableRange.Height = 1;
                    break;
                case TableZone.middle: case TableZone.middle_left: case TableZone.middle_center: case TableZone.middle_right:
                    tableRange.Y = 1; tableRange.Height = 1;
                    break;
                case TableZone.bottom: case TableZone.bottom_left: case TableZone.bottom_center: case TableZone.bottom_right:
                    tableRange.Y = 2; tableRange.Height = 1;
                    break;
            }
            return tableRange;
        }

        /// <summary>
        /// Converts zone-grid edges to cell edges. With 10 columns, leftCols 2 and rightCols 1, the
        /// column edges are {0, 2, 9, 10}, so center covers X 2 with width 7 and all covers 0 to
        /// 10.
        /// </summary>
        private Rectangle GetCellRange(TableZone zone)
        {
            Rectangle tableRange = GetTableRange(zone);
            int[] hz = { 0, this.leftCols, this.tableCols - this.rightCols, this.tableCols };
            int[] vz = { 0, this.topRows, this.tableRows - this.bottomRows, this.tableRows };
            return new Rectangle()
            {
                X = hz[tableRange.Left],
                Width = hz[tableRange.Right] - hz[tableRange.Left],
                Y = vz[tableRange.Top],
                Height = vz[tableRange.Bottom] - vz[tableRange.Top]
            };
        }

        /// <summary>
        /// Returns a selector fragment without the leading '#', which callers add. With id t, all
        /// gives "t" and top_left gives "t_topleft", the zone div id. top gives "t [id^='t_top']",
        /// matching elements whose id starts with t_top, such as the top zone divs. left gives "t
        /// [id^='t_'][id$='left']", matching the left zone divs, the only generated ids that end in
        /// "left".
        /// </summary>
        private string GetZoneID(TableZone zone)
        {
            if (zone == TableZone.top || zone == TableZone.middle || zone == TableZone.bottom)
                return string.Format("{0} [id^='{0}_{1}']", tableID, zone.ToString());
            if (zone == TableZone.left || zone == TableZone.center || zone == TableZone.right)
                return string.Format("{0} [id^='{0}_'][id$='{1}']", tableID, zone.ToString());
            return zone == TableZone.all ? tableID : string.Format("{0}_{1}", tableID, zone.ToString().Replace("_", ""));
        }

        /// <summary>
        /// Walks the cumulative span ends: spans {2, 3} give ends 2 and 5. Cols 0 to 1 map to group
        /// 0, cols 2 to 4 to group 1, and col 5 or beyond to -1. With no groups, every column
        /// returns -1.
        /// </summary>
        private int GetColGroupIndex(int col)
        {
            for (int i = 0, end = 0; i < this.colSpans.Length; i++)
                if (col < (end += this.colSpans[i])) return i;
            return -1;
        }

        // ＨＴＭＬ属性
        class TagAttr
        {
            // 属性名
            string attrName;                            //[属性名]
            public string AttrName { get { return this.attrName; } }

            // 属性値
            string attrValue;                           //[属性値]
            public string AttrValue { get { return this.attrValue; } }

            // [コンストラクタ] ＨＴＭＬ属性名、ＨＴＭＬ属性値を指定してインスタンスを作成
            public TagAttr(string attrName, string attrValue)
            {
                this.attrName = attrName;
                this.attrValue = attrValue;
            }

            // [メソッド] 文字列表現
            // 　引数：なし
            // 　戻値：属性文字列
            public override string ToString()
            {
                // An empty value writes nothing, which is how SetFormat("") drops its attribute
                // from the output. Otherwise the value is HTML-encoded and written with a leading
                // space, e.g. class="a b".
                if (attrValue == string.Empty) return "";
                return string.Format(" {0}=\"{1}\"", attrName, WebUtility.HtmlEncode(attrValue));
            }
        }

        // スタイル属性
        class Style
        {
            // スタイル名
            string styleName;                           //[スタイル名]
            public string StyleName { get { return this.styleName; } }

            // 属性値
            string styleValue;                          //[スタイル値]

            // [コンストラクタ] スタイル名、スタイル値を指定してインスタンスを作成
            public Style(string styleName, string styleValue)
            {
                this.styleName = styleName;
                this.styleValue = styleValue;
            }

            // [メソッド] 文字列表現
            // 　引数：なし
            // 　戻値：属性文字列
            public override string ToString()
            {
                // Produces " name:value;" with a leading space, e.g. " width:100px;". TagData
                // concatenates these inside one style attribute, and StyleSheet wraps one in
                // braces.
                return string.Format(" {0}:{1};", styleName, styleValue);
            }
        }

        // スタイルシート
        class StyleSheet
        {
            // セレクタ
            string selector;                            //[名前]
            public string Selector { get { return this.selector; } }

            // スタイル
            Style style;                                //[スタイル]
            /// <summary>
            /// Each entry holds exactly one property. StyleName exposes it so AddStyleSheet and
            /// DeleteStyleSheet can match on selector plus property.
            /// </summary>
            public string StyleName { get { return this.style.StyleName; } }

            // [コンストラクタ] セレクタ、スタイル名、スタイル値を指定してインスタンスを作成
            public StyleSheet(string selector, string styleName, string styleValue)
            {
                this.selector = selector;
                this.style = new Style(styleName, styleValue);
            }

            // [メソッド] 文字列表現
            // 　引数：なし
            // 　戻値：属性文字列
            public override string ToString()
            {
                // Produces a rule such as "#t col {  width:100px; }". Several properties for one
                // selector come out as several separate rules.
                return this.selector + " { " + this.style.ToString() + " }";
            }
        }

        // ＨＴＭＬ編集タグデータ
        class TagData
        {
            // タグ名
            string tagName;                             //[名前]

            // タグＩＤ
            string tagID;                               //[名前]

            // タグ属性
            List<TagAttr> tagAttrs;                     //[属性...]

            // タグスタイル
            List<Style> styles;                         //[属性...]

            // テキスト
            string text;                                //[テキスト]
            /// <summary>
            /// This is the element content, empty by default. GetHTML writes it only for cell
            /// records.
            /// </summary>
            public string Text { get { return this.text; } }

            // [コンストラクタ] タグ名、タグIDを指定してインスタンスを作成
            public TagData(string tagName, string tagID)
            {
                this.tagName = tagName;
                this.tagID = tagID;
                this.tagAttrs = new List<TagAttr>();
                this.styles = new List<Style>();
                this.text = "";
            }

            // [メソッド] データ登録もしくは更新
            // 　引数：属性名（styleの場合もある）、スタイル名、属性値
            // 　戻値：なし
            public void SetData(string attrName, string styleName, string value)
            {
                // A null or empty attribute name stores the value as content; SetCellValue writes
                // cell text this way.
                if (attrName == null || attrName == string.Empty)
                {
                    this.text = value;
                }
                else
                {
                    attrName = attrName.ToLower();
                    // Styles are kept per property, with the name lowercased and the value
                    // normalised. A repeated property replaces the old entry in place, keeping the
                    // order of first appearance.
                    if (attrName == "style")
                    {
                        if (styleName == null) throw new TableCreatorException("スタイル名が指定されていません");
                        Style newStyle = new Style(styleName.ToLower(), NormalizeStyleValue(value));
                        for (int i = 0; i < this.styles.Count; i++)
                            if (this.styles[i].StyleName == newStyle.StyleName)
                            {
                                this.styles[i] = newStyle;
                                return;
                            }
                        this.styles.Add(newStyle);
                    }
                    else
                    {
                        TagAttr newTagAttr = new TagAttr(attrName, value);
                        for (int i = 0; i < this.tagAttrs.Count; i++)
                            if (this.tagAttrs[i].AttrName == newTagAttr.AttrName)
                            {
                                // For class, the new name is appended to the existing value after
                                // a space. Any other attribute is replaced outright.
                                if (attrName == "class")
                                    newTagAttr = new TagAttr(attrName, this.tagAttrs[i].AttrValue + " " + value);
                                this.tagAttrs[i] = newTagAttr;
                                return;
                            }
                        this.tagAttrs.Add(newTagAttr);
                    }
                }
            }

            /// <summary>
            /// Lowercases and turns '_' into '-' only outside quotes and parentheses, so enum names
            /// become CSS-ready while quoted font names and url(...) text stay as written. For
            /// example, "No_Repeat url(A_b.png) 'My Font'" becomes "no-repeat url(A_b.png) 'My
            /// Font'". Parentheses nest by depth, which never drops below zero. An unclosed quote
            /// preserves the rest of the string, and the value must not be null.
            /// </summary>
            private static string NormalizeStyleValue(string value)
            {
                StringBuilder sb = new StringBuilder();
                char quote = '\0';
                int depth = 0;
                foreach (char ch in value)
                {
                    if (quote != '\0') { if (ch == quote) quote = '\0'; sb.Append(ch); continue; }
                    if (ch == '\'' || ch == '"') quote = ch;
                    else if (ch == '(') depth++;
                    else if (ch == ')' && depth > 0) depth--;
                    sb.Append(depth > 0 || quote != '\0' ? ch : (ch == '_' ? '-' : char.ToLower(ch)));
                }
                return sb.ToString();
            }

            // [メソッド] データ削除
            // 　引数：属性名（styleの場合もある）、スタイル名、属性値
            // 　戻値：なし
            public void DeleteData(string attrName, string styleName, string value)
            {
                // Unlike SetData, the attribute name is not lowercased here. Style entries match
                // on property name only; the value is not compared.
                if (attrName == "style")
                {
                    if (styleName == null) throw new TableCreatorException("スタイル名が指定されていません");
                    Style newStyle = new Style(styleName.ToLower(), value.ToLower().Replace('_', '-'));
                    foreach (Style style in this.styles)
                        if (style.StyleName == newStyle.StyleName)
                        {
                            this.styles.Remove(style);
                            return;
                        }
                }
                else
                {
                    TagAttr newTagAttr = new TagAttr(attrName, value);
                    for (int i = 0; i < this.tagAttrs.Count; i++)
                        if (this.tagAttrs[i].AttrName == newTagAttr.AttrName)
                        {
                            if (attrName == "class")
                            {
                                // Splits the class list, drops empty pieces and every exact copy
                                // of value, and rejoins: "a b a" minus "a" leaves "b". If nothing
                                // remains, the attribute is removed below. Non-class attributes
                                // are removed regardless of value.
                                newTagAttr = new TagAttr(attrName, string.Join(" ", Array.FindAll(this.tagAttrs[i].AttrValue.Split(' '), c => c != "" && c != value)));
                                if (newTagAttr.AttrValue.Trim() != "")
                                {
                                    this.tagAttrs[i] = newTagAttr;
                                    return;
                                }
                            }
                            this.tagAttrs.RemoveAt(i);
                            return;
                        }
                }
            }

            // [メソッド] 開始タグ文字列取得
            // 　引数：なし
            // 　戻値：開始タグ文字列
            public string GetStartTag()
            {
                // Writes id first, then attributes in insertion order, then every style in a
                // single style attribute. col is self-closed; other tags end with " >" and are
                // closed by GetHTML, e.g. <td id="t_R1C1" colspan="2" style=" color:red;" >.
                string resultValue = string.Format("<{0} id=\"{1}\"", this.tagName, this.tagID);
                foreach (TagAttr attr in this.tagAttrs)
                    resultValue += attr.ToString();
                if (this.styles.Count > 0)
                {
                    resultValue += " style=\"";
                    foreach (Style style in this.styles)
                        resultValue += WebUtility.HtmlEncode(style.ToString());
                    resultValue += "\"";
                }
                resultValue += this.tagName == "col" ? " />" : " >";
                return resultValue;
            }

            // [メソッド] 終了タグ文字列取得
            // 　引数：なし
            // 　戻値：終了タグ文字列
            public string GetEndTag()
            {
                // In GetHTML only colgroup closes through this method; the td, tr, table and div
                // closers there are literal strings.
                return string.Format("</{0}>", this.tagName);
            }
        }

        // 画像タグ
        class Image
        {
            /// <summary>
            /// -1 marks a zone-free image; 0 to 8 is vz * 3 + hz as computed in AddImage.
            /// </summary>
            int zoneIndex;
            public int ZoneIndex { get { return this.zoneIndex; } }
            int col;
            int row;
            int x;
            int y;
            string width;
            string height;
            string url;
            string alt;

            public Image(int zoneIndex, int col, int row, int x, int y, string width, string height, string url, string alt)
            {
                this.zoneIndex = zoneIndex;
                this.col = col;
                this.row = row;
                this.x = x;
                this.y = y;
                this.width = width;
                this.height = height;
                this.url = url;
                this.alt = alt;
            }

            /// <summary>
            /// Zone-free images get absolute left and top from x and y. Zone images carry
            /// data-adv-position as 1-based column, 1-based row, x and y, with no coordinates in
            /// the style; col 4, row 0, x 3, y 5 gives "5,1,3,5". Attribute values are HTML-encoded
            /// and single-quoted.
            /// </summary>
            public string GetTag()
            {
                string encodedUrl = WebUtility.HtmlEncode(this.url);
                string encodedAlt = WebUtility.HtmlEncode(this.alt);
                string encodedWidth = WebUtility.HtmlEncode(this.width);
                string encodedHeight = WebUtility.HtmlEncode(this.height);
                if (this.zoneIndex == -1)
                    return string.Format("<img src='{0}' alt='{1}' width='{2}' height='{3}' style='position:absolute; left:{4}px; top:{5}px' />", encodedUrl, encodedAlt, encodedWidth, encodedHeight, this.x, this.y);
                else
                    return string.Format("<img src='{0}' alt='{1}' width='{2}' height='{3}' data-adv-position='{4},{5},{6},{7}' style='position:absolute;' />", encodedUrl, encodedAlt, encodedWidth, encodedHeight, this.col + 1, this.row + 1, this.x, this.y);
            }
        }
    }
}
