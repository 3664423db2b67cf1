/*
 * Holds ten before/after string pairs for rewriting sentences, and gives three ways to fill them:
 * fixed defaults, a ComTeacher.TC_PRINT_DEFAULT record, or the values edited on a FarPoint Spread
 * SheetView. absWordChangedDto has the twenty string properties, the header-row offset and the
 * three abstract builders. SidoWordChangedDto and TuchiWordChangedDto differ only in their fixed
 * defaults and in the type they create. Each builder ignores the instance it is called on and
 * returns a new object, so callers must use the return value. Slot n maps to record fields S(n)
 * and S(n+10), and to sheet row HEDER_ROW + n - 1.
 */
using FarPoint.Win.Spread;
using Microsoft.VisualBasic.CompilerServices;

namespace PRJ_Sido
{
    /// <summary>
    /// Dto出力用
    /// </summary>
    public abstract class absWordChangedDto
    {

        /// <summary>
        /// ヘッダー行
        /// </summary>
        protected const int HEDER_ROW = 1;

        /// <summary>
        /// 変更前単語1
        /// </summary>
        private string _BEFORE_CHANGED_1;
        /// <summary>
        /// BEFORE_CHANGED_1 to BEFORE_CHANGED_10 hold the search strings. Slot n pairs with
        /// AFTER_CHANGED_n: both come from the same sheet row in setChangedDto and from matched
        /// literals in setInitDto.
        /// </summary>
        public string BEFORE_CHANGED_1
        {
            get { return _BEFORE_CHANGED_1; }
            set { _BEFORE_CHANGED_1 = value; }
        }

        /// <summary>
        /// 変更前単語2
        /// </summary>
        private string _BEFORE_CHANGED_2;
        public string BEFORE_CHANGED_2
        {
            get { return _BEFORE_CHANGED_2; }
            set { _BEFORE_CHANGED_2 = value; }
        }
        /// <summary>
        /// 変更前単語3
        /// </summary>
        private string _BEFORE_CHANGED_3;
        public string BEFORE_CHANGED_3
        {
            get { return _BEFORE_CHANGED_3; }
            set { _BEFORE_CHANGED_3 = value; }
        }
        /// <summary>
        /// 変更前単語4
        /// </summary>
        private string _BEFORE_CHANGED_4;
        public string BEFORE_CHANGED_4
        {
            get { return _BEFORE_CHANGED_4; }
            set { _BEFORE_CHANGED_4 = value; }
        }

        /// <summary>
        /// 変更前単語5
        /// </summary>
        private string _BEFORE_CHANGED_5;
        public string BEFORE_CHANGED_5
        {
            get { return _BEFORE_CHANGED_5; }
            set { _BEFORE_CHANGED_5 = value; }
        }

        /// <summary>
        /// 変更前単語6
        /// </summary>
        private string _BEFORE_CHANGED_6;
        public string BEFORE_CHANGED_6
        {
            get { return _BEFORE_CHANGED_6; }
            set { _BEFORE_CHANGED_6 = value; }
        }

        /// <summary>
        /// 変更前単語7
        /// </summary>
        private string _BEFORE_CHANGED_7;
        public string BEFORE_CHANGED_7
        {
            get { return _BEFORE_CHANGED_7; }
            set { _BEFORE_CHANGED_7 = value; }
        }
        /// <summary>
        /// 変更前単語8
        /// </summary>
        private string _BEFORE_CHANGED_8;
        public string BEFORE_CHANGED_8
        {
            get { return _BEFORE_CHANGED_8; }
            set { _BEFORE_CHANGED_8 = value; }
        }
        /// <summary>
        /// 変更前単語9
        /// </summary>
        private string _BEFORE_CHANGED_9;
        public string BEFORE_CHANGED_9
        {
            get { return _BEFORE_CHANGED_9; }
            set { _BEFORE_CHANGED_9 = value; }
        }
        /// <summary>
        /// 変更前単語10
        /// </summary>
        private string _BEFORE_CHANGED_10;
        public string BEFORE_CHANGED_10
        {
            get { return _BEFORE_CHANGED_10; }
            set { _BEFORE_CHANGED_10 = value; }
        }


        /// <summary>
        /// 変更後単語1
        /// </summary>
        private string _AFTER_CHANGED_1;
        /// <summary>
        /// AFTER_CHANGED_1 to AFTER_CHANGED_10 hold the replacement strings. They are read from
        /// sheet column 1 and from record fields S11 to S20.
        /// </summary>
        public string AFTER_CHANGED_1
        {
            get { return _AFTER_CHANGED_1; }
            set { _AFTER_CHANGED_1 = value; }
        }

        /// <summary>
        /// 変更後単語2
        /// </summary>
        private string _AFTER_CHANGED_2;
        public string AFTER_CHANGED_2
        {
            get { return _AFTER_CHANGED_2; }
            set { _AFTER_CHANGED_2 = value; }
        }
        /// <summary>
        /// 変更後単語3
        /// </summary>
        private string _AFTER_CHANGED_3;
        public string AFTER_CHANGED_3
        {
            get { return _AFTER_CHANGED_3; }
            set { _AFTER_CHANGED_3 = value; }
        }
        /// <summary>
        /// 変更後単語4
        /// </summary>
        private string _AFTER_CHANGED_4;
        public string AFTER_CHANGED_4
        {
            get { return _AFTER_CHANGED_4; }
            set { _AFTER_CHANGED_4 = value; }
        }

        /// <summary>
        /// 変更後単語5
        /// </summary>
        private string _AFTER_CHANGED_5;
        public string AFTER_CHANGED_5
        {
            get { return _AFTER_CHANGED_5; }
            set { _AFTER_CHANGED_5 = value; }
        }

        /// <summary>
        /// 変更後単語6
        /// </summary>
        private string _AFTER_CHANGED_6;
        public string AFTER_CHANGED_6
        {
            get { return _AFTER_CHANGED_6; }
            set { _AFTER_CHANGED_6 = value; }
        }

        /// <summary>
        /// 変更後単語7
        /// </summary>
        private string _AFTER_CHANGED_7;
        public string AFTER_CHANGED_7
        {
            get { return _AFTER_CHANGED_7; }
            set { _AFTER_CHANGED_7 = value; }
        }
        /// <summary>
        /// 変更後単語8
        /// </summary>
        private string _AFTER_CHANGED_8;
        public string AFTER_CHANGED_8
        {
            get { return _AFTER_CHANGED_8; }
            set { _AFTER_CHANGED_8 = value; }
        }
        /// <summary>
        /// 変更後単語9
        /// </summary>
        private string _AFTER_CHANGED_9;
        public string AFTER_CHANGED_9
        {
            get { return _AFTER_CHANGED_9; }
            set { _AFTER_CHANGED_9 = value; }
        }
        /// <summary>
        /// 変更後単語10
        /// </summary>
        private string _AFTER_CHANGED_10;
        public string AFTER_CHANGED_10
        {
            get { return _AFTER_CHANGED_10; }
            set { _AFTER_CHANGED_10 = value; }
        }

        /// <summary>
        /// 出力用のDtoを返す(固定パターン)
        /// </summary>
        /// <returns></returns>
        public abstract absWordChangedDto setInitDto();

        /// <summary>
        /// 出力用のDtoを返す(ﾃﾞｰﾀﾍﾞｰｽをもとに)
        /// </summary>
        /// <returns></returns>
        public abstract absWordChangedDto setDto(ComTeacher.TC_PRINT_DEFAULT TC_PRINT_DEFAULT);

        /// <summary>
        /// 出力用のDtoを返す(変更した値をもとに)
        /// </summary>
        /// <returns></returns>
        public abstract absWordChangedDto setChangedDto(SheetView sheet);

    }



    /// <summary>
    /// Dto出力用
    /// </summary>
    public class SidoWordChangedDto : absWordChangedDto
    {

        /// <summary>
        /// 固定パターンを返す
        /// </summary>
        /// <returns></returns>
        public override absWordChangedDto setInitDto()
        {

            // A fresh object is built and returned. The instance this is called on is neither read
            // nor changed, so its own slots keep whatever they held.
            var dtoInit = new SidoWordChangedDto();

            // Each fixed before-word ends with the full stop 。, so only a sentence-final ending
            // matches. For example, "練習に取り組みました。" becomes "練習に取り組んだ。", while "取り組みました" in the
            // middle of a clause, with no 。 after it, stays as it is.
            dtoInit.BEFORE_CHANGED_1 = "できました。";
            dtoInit.BEFORE_CHANGED_2 = "なりました。";
            dtoInit.BEFORE_CHANGED_3 = "ありました。";
            // Slot 4 (います。) and slot 8 (です。) are separate literals with different endings, so
            // neither one matches the other's text. Their place in the order does not change the
            // result for these two.
            dtoInit.BEFORE_CHANGED_4 = "います。";
            dtoInit.BEFORE_CHANGED_5 = "でした。";
            dtoInit.BEFORE_CHANGED_6 = "しました。";
            dtoInit.BEFORE_CHANGED_7 = "取り組みました。";
            dtoInit.BEFORE_CHANGED_8 = "です。";
            // Unused slots are set to empty strings rather than left null. getEndWordChanged skips
            // empty before-words, so these slots have no effect on a sentence.
            dtoInit.BEFORE_CHANGED_9 = "";
            dtoInit.BEFORE_CHANGED_10 = "";

            // Replacement n goes with before-word n. For example, slot 5 turns でした。 into だった。 and
            // slot 8 turns です。 into である。.
            dtoInit.AFTER_CHANGED_1 = "できた。";
            dtoInit.AFTER_CHANGED_2 = "なった。";
            dtoInit.AFTER_CHANGED_3 = "あった。";
            dtoInit.AFTER_CHANGED_4 = "いる。";
            dtoInit.AFTER_CHANGED_5 = "だった。";
            dtoInit.AFTER_CHANGED_6 = "した。";
            dtoInit.AFTER_CHANGED_7 = "取り組んだ。";
            dtoInit.AFTER_CHANGED_8 = "である。";
            dtoInit.AFTER_CHANGED_9 = "";
            dtoInit.AFTER_CHANGED_10 = "";

            return dtoInit;

        }

        /// <summary>
        /// ﾃﾞｰﾀﾍﾞｰｽからDtoを返す
        /// </summary>
        /// <returns></returns>
        public override absWordChangedDto setDto(ComTeacher.TC_PRINT_DEFAULT TC_PRINT_DEFAULT)
        {

            // The record is mapped field by field with no trimming or defaulting. S01 to S10 fill
            // before slots 1 to 10, and S11 to S20 fill after slots 1 to 10, so S01 pairs with
            // S11, S02 with S12, and S10 with S20.
            var dto = new SidoWordChangedDto();

            dto.BEFORE_CHANGED_1 = TC_PRINT_DEFAULT.S01;
            dto.BEFORE_CHANGED_2 = TC_PRINT_DEFAULT.S02;
            dto.BEFORE_CHANGED_3 = TC_PRINT_DEFAULT.S03;
            dto.BEFORE_CHANGED_4 = TC_PRINT_DEFAULT.S04;
            dto.BEFORE_CHANGED_5 = TC_PRINT_DEFAULT.S05;
            dto.BEFORE_CHANGED_6 = TC_PRINT_DEFAULT.S06;
            dto.BEFORE_CHANGED_7 = TC_PRINT_DEFAULT.S07;
            dto.BEFORE_CHANGED_8 = TC_PRINT_DEFAULT.S08;
            dto.BEFORE_CHANGED_9 = TC_PRINT_DEFAULT.S09;
            dto.BEFORE_CHANGED_10 = TC_PRINT_DEFAULT.S10;

            // The after half starts at S11. Moving a field here breaks the pairing with the before
            // slot of the same number.
            dto.AFTER_CHANGED_1 = TC_PRINT_DEFAULT.S11;
            dto.AFTER_CHANGED_2 = TC_PRINT_DEFAULT.S12;
            dto.AFTER_CHANGED_3 = TC_PRINT_DEFAULT.S13;
            dto.AFTER_CHANGED_4 = TC_PRINT_DEFAULT.S14;
            dto.AFTER_CHANGED_5 = TC_PRINT_DEFAULT.S15;
            dto.AFTER_CHANGED_6 = TC_PRINT_DEFAULT.S16;
            dto.AFTER_CHANGED_7 = TC_PRINT_DEFAULT.S17;
            dto.AFTER_CHANGED_8 = TC_PRINT_DEFAULT.S18;
            dto.AFTER_CHANGED_9 = TC_PRINT_DEFAULT.S19;
            dto.AFTER_CHANGED_10 = TC_PRINT_DEFAULT.S20;

            return dto;
        }

        /// <summary>
        /// 変更した値を返す
        /// </summary>
        /// <returns></returns>
        public override absWordChangedDto setChangedDto(SheetView sheet)
        {

            // The edited pairs are read back from the sheet with one pair per row: column 0 holds
            // the before-word and column 1 the after-word. The sheet must have at least HEDER_ROW
            // + 10 rows and two columns.
            var dto = new SidoWordChangedDto();

            // The data start at row index HEDER_ROW (1) and run for ten rows. BEFORE_CHANGED_1
            // comes from row 1 and BEFORE_CHANGED_10 from row 10, and row index 0 is never read.
            // Each cell's Value, whatever its type, is converted with Conversions.ToString.
            dto.BEFORE_CHANGED_1 = Conversions.ToString(sheet.Cells[HEDER_ROW + 0, 0].Value);
            dto.BEFORE_CHANGED_2 = Conversions.ToString(sheet.Cells[HEDER_ROW + 1, 0].Value);
            dto.BEFORE_CHANGED_3 = Conversions.ToString(sheet.Cells[HEDER_ROW + 2, 0].Value);
            dto.BEFORE_CHANGED_4 = Conversions.ToString(sheet.Cells[HEDER_ROW + 3, 0].Value);
            dto.BEFORE_CHANGED_5 = Conversions.ToString(sheet.Cells[HEDER_ROW + 4, 0].Value);
            dto.BEFORE_CHANGED_6 = Conversions.ToString(sheet.Cells[HEDER_ROW + 5, 0].Value);
            dto.BEFORE_CHANGED_7 = Conversions.ToString(sheet.Cells[HEDER_ROW + 6, 0].Value);
            dto.BEFORE_CHANGED_8 = Conversions.ToString(sheet.Cells[HEDER_ROW + 7, 0].Value);
            dto.BEFORE_CHANGED_9 = Conversions.ToString(sheet.Cells[HEDER_ROW + 8, 0].Value);
            dto.BEFORE_CHANGED_10 = Conversions.ToString(sheet.Cells[HEDER_ROW + 9, 0].Value);

            // After-words come from column 1 of the same rows, so the two cells of a row form one
            // pair. Reordering rows on the sheet reorders the pairs.
            dto.AFTER_CHANGED_1 = Conversions.ToString(sheet.Cells[HEDER_ROW + 0, 1].Value);
            dto.AFTER_CHANGED_2 = Conversions.ToString(sheet.Cells[HEDER_ROW + 1, 1].Value);
            dto.AFTER_CHANGED_3 = Conversions.ToString(sheet.Cells[HEDER_ROW + 2, 1].Value);
            dto.AFTER_CHANGED_4 = Conversions.ToString(sheet.Cells[HEDER_ROW + 3, 1].Value);
            dto.AFTER_CHANGED_5 = Conversions.ToString(sheet.Cells[HEDER_ROW + 4, 1].Value);
            dto.AFTER_CHANGED_6 = Conversions.ToString(sheet.Cells[HEDER_ROW + 5, 1].Value);
            dto.AFTER_CHANGED_7 = Conversions.ToString(sheet.Cells[HEDER_ROW + 6, 1].Value);
            dto.AFTER_CHANGED_8 = Conversions.ToString(sheet.Cells[HEDER_ROW + 7, 1].Value);
            dto.AFTER_CHANGED_9 = Conversions.ToString(sheet.Cells[HEDER_ROW + 8, 1].Value);
            dto.AFTER_CHANGED_10 = Conversions.ToString(sheet.Cells[HEDER_ROW + 9, 1].Value);

            return dto;
        }
    }

    /// <summary>
    /// Dto出力用
    /// </summary>
    public class TuchiWordChangedDto : absWordChangedDto
    {
        /// <summary>
        /// 固定パターンを返す
        /// </summary>
        /// <returns></returns>
        public override absWordChangedDto setInitDto()
        {

            // Only slot 1 is set: the ideographic comma 、 is mapped to an ASCII comma. For
            // example, "はい、そうです" becomes "はい,そうです". The other nine slots in both halves are empty
            // strings, which the rewrite skips.
            var dtoInit = new TuchiWordChangedDto();

            dtoInit.BEFORE_CHANGED_1 = "、";
            dtoInit.BEFORE_CHANGED_2 = "";
            dtoInit.BEFORE_CHANGED_3 = "";
            dtoInit.BEFORE_CHANGED_4 = "";
            dtoInit.BEFORE_CHANGED_5 = "";
            dtoInit.BEFORE_CHANGED_6 = "";
            dtoInit.BEFORE_CHANGED_7 = "";
            dtoInit.BEFORE_CHANGED_8 = "";
            dtoInit.BEFORE_CHANGED_9 = "";
            dtoInit.BEFORE_CHANGED_10 = "";

            dtoInit.AFTER_CHANGED_1 = ",";
            dtoInit.AFTER_CHANGED_2 = "";
            dtoInit.AFTER_CHANGED_3 = "";
            dtoInit.AFTER_CHANGED_4 = "";
            dtoInit.AFTER_CHANGED_5 = "";
            dtoInit.AFTER_CHANGED_6 = "";
            dtoInit.AFTER_CHANGED_7 = "";
            dtoInit.AFTER_CHANGED_8 = "";
            dtoInit.AFTER_CHANGED_9 = "";
            dtoInit.AFTER_CHANGED_10 = "";

            return dtoInit;
        }

        /// <summary>
        /// ﾃﾞｰﾀﾍﾞｰｽからDtoを返す
        /// </summary>
        /// <returns></returns>
        public override absWordChangedDto setDto(ComTeacher.TC_PRINT_DEFAULT TC_PRINT_DEFAULT)
        {
            // Uses the same S01–S20 mapping as SidoWordChangedDto.setDto. Only the concrete type
            // of the returned object differs.
            var dto = new TuchiWordChangedDto();

            dto.BEFORE_CHANGED_1 = TC_PRINT_DEFAULT.S01;
            dto.BEFORE_CHANGED_2 = TC_PRINT_DEFAULT.S02;
            dto.BEFORE_CHANGED_3 = TC_PRINT_DEFAULT.S03;
            dto.BEFORE_CHANGED_4 = TC_PRINT_DEFAULT.S04;
            dto.BEFORE_CHANGED_5 = TC_PRINT_DEFAULT.S05;
            dto.BEFORE_CHANGED_6 = TC_PRINT_DEFAULT.S06;
            dto.BEFORE_CHANGED_7 = TC_PRINT_DEFAULT.S07;
            dto.BEFORE_CHANGED_8 = TC_PRINT_DEFAULT.S08;
            dto.BEFORE_CHANGED_9 = TC_PRINT_DEFAULT.S09;
            dto.BEFORE_CHANGED_10 = TC_PRINT_DEFAULT.S10;

            dto.AFTER_CHANGED_1 = TC_PRINT_DEFAULT.S11;
            dto.AFTER_CHANGED_2 = TC_PRINT_DEFAULT.S12;
            dto.AFTER_CHANGED_3 = TC_PRINT_DEFAULT.S13;
            dto.AFTER_CHANGED_4 = TC_PRINT_DEFAULT.S14;
            dto.AFTER_CHANGED_5 = TC_PRINT_DEFAULT.S15;
            dto.AFTER_CHANGED_6 = TC_PRINT_DEFAULT.S16;
            dto.AFTER_CHANGED_7 = TC_PRINT_DEFAULT.S17;
            dto.AFTER_CHANGED_8 = TC_PRINT_DEFAULT.S18;
            dto.AFTER_CHANGED_9 = TC_PRINT_DEFAULT.S19;
            dto.AFTER_CHANGED_10 = TC_PRINT_DEFAULT.S20;

            return dto;
        }

        /// <summary>
        /// 変更した値を返す
        /// </summary>
        /// <returns></returns>
        public override absWordChangedDto setChangedDto(SheetView sheet)
        {

            // Uses the same row and column layout as SidoWordChangedDto.setChangedDto, starting at
            // HEDER_ROW in column 0 for before-words and column 1 for after-words. It returns a
            // TuchiWordChangedDto.
            var dto = new TuchiWordChangedDto();

            dto.BEFORE_CHANGED_1 = Conversions.ToString(sheet.Cells[HEDER_ROW + 0, 0].Value);
            dto.BEFORE_CHANGED_2 = Conversions.ToString(sheet.Cells[HEDER_ROW + 1, 0].Value);
            dto.BEFORE_CHANGED_3 = Conversions.ToString(sheet.Cells[HEDER_ROW + 2, 0].Value);
            dto.BEFORE_CHANGED_4 = Conversions.ToString(sheet.Cells[HEDER_ROW + 3, 0].Value);
            dto.BEFORE_CHANGED_5 = Conversions.ToString(sheet.Cells[HEDER_ROW + 4, 0].Value);
            dto.BEFORE_CHANGED_6 = Conversions.ToString(sheet.Cells[HEDER_ROW + 5, 0].Value);
            dto.BEFORE_CHANGED_7 = Conversions.ToString(sheet.Cells[HEDER_ROW + 6, 0].Value);
            dto.BEFORE_CHANGED_8 = Conversions.ToString(sheet.Cells[HEDER_ROW + 7, 0].Value);
            dto.BEFORE_CHANGED_9 = Conversions.ToString(sheet.Cells[HEDER_ROW + 8, 0].Value);
            dto.BEFORE_CHANGED_10 = Conversions.ToString(sheet.Cells[HEDER_ROW + 9, 0].Value);

            dto.AFTER_CHANGED_1 = Conversions.ToString(sheet.Cells[HEDER_ROW + 0, 1].Value);
            dto.AFTER_CHANGED_2 = Conversions.ToString(sheet.Cells[HEDER_ROW + 1, 1].Value);
            dto.AFTER_CHANGED_3 = Conversions.ToString(sheet.Cells[HEDER_ROW + 2, 1].Value);
            dto.AFTER_CHANGED_4 = Conversions.ToString(sheet.Cells[HEDER_ROW + 3, 1].Value);
            dto.AFTER_CHANGED_5 = Conversions.ToString(sheet.Cells[HEDER_ROW + 4, 1].Value);
            dto.AFTER_CHANGED_6 = Conversions.ToString(sheet.Cells[HEDER_ROW + 5, 1].Value);
            dto.AFTER_CHANGED_7 = Conversions.ToString(sheet.Cells[HEDER_ROW + 6, 1].Value);
            dto.AFTER_CHANGED_8 = Conversions.ToString(sheet.Cells[HEDER_ROW + 7, 1].Value);
            dto.AFTER_CHANGED_9 = Conversions.ToString(sheet.Cells[HEDER_ROW + 8, 1].Value);
            dto.AFTER_CHANGED_10 = Conversions.ToString(sheet.Cells[HEDER_ROW + 9, 1].Value);

            return dto;
        }
    }

}
