/*
 * Translates spreadsheet formulas between display text and a binary token stream in which operands
 * come before the operators and function calls that use them. FormulaToString walks a stream one
 * token byte at a time. It pushes operand text on a stack, folds it into operator and call text,
 * and returns "" for rejected bytes or any exception. StringToFormula scans text character by
 * character, and CheckData closes each token, classifies it and reorders operators through the
 * operatorData stack into postfix entries in formulaDataList. Later passes set reference classes,
 * normalise ranges, find empty arguments and write the bytes into buffer, with array-constant
 * values appended after the tokens. Each StringToFormula call resets and reuses the instance
 * fields, so one instance handles one conversion at a time, while the lookup tables at the end are
 * static.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace JalvoRia.Xls
{
    /*
     * Excel 形式の数式を解析
     */
    internal class ParseFormula
    {
        #region --- Constants ---
        // Error 一覧
        internal const int ERROR_FORMULA = -100;
        /// <summary>
        /// These negative codes, starting at ERROR_FORMULA, are what the error field holds when
        /// StringToFormula returns -1 or CheckData returns null. The uses are:
        /// ERROR_FORMULAPARAMOVER for empty or over-long input, ERROR_FORMULABRACKETS for an
        /// unbalanced '(' or '{', and ERROR_FORMULAPARAM for an argument count outside a function's
        /// min..max. ERROR_FORMULANOFORMULA marks a comma outside a call, ERROR_FORMULASTROVER a
        /// literal over 255 characters, and ERROR_FORMULADATAOVER a result larger than allowed.
        /// ERROR_FORMULAUNKNOWN covers every text that cannot be classified.
        /// </summary>
        internal const int ERROR_FORMULAMEMALLOC = -101;
        internal const int ERROR_FORMULAPARAMOVER = -102;
        internal const int ERROR_FORMULAFUNCKAKKO = -103;
        internal const int ERROR_FORMULAUNKNOWN = -104;
        internal const int ERROR_FORMULABRACKETS = -105;
        internal const int ERROR_FORMULAPARAM = -106;
        internal const int ERROR_FORMULANOFORMULA = -107;
        internal const int ERROR_FORMULADATAOVER = -108;
        internal const int ERROR_FORMULASTROVER = -109;

        internal const int REFSHEETNAME_LENGTH = 31; // refSheets, 長さ

        /// <summary>
        /// Upper bound on the whole encoded result in bytes, with the array-constant data included.
        /// StringToFormula fails with ERROR_FORMULADATAOVER above it even when the caller's size
        /// would allow more.
        /// </summary>
        internal const int MAX_FORMULACODE = 1399; // 数式コードの最大長

        /// <summary>
        /// Length of buffer, which receives the encoded bytes, and of the char array every new
        /// token in CheckData accumulates into. Neither array is grown, so these are hard caps.
        /// </summary>
        internal const int _MAX_PARAMSTRING = 4096;
        /// <summary>
        /// Used three ways: as the longest string literal in characters, as the highest column
        /// number GetAreaX accepts, and as the last column given to a whole-row range such as 3:5.
        /// </summary>
        internal const int _MAX_FORMULASTRING = 0xff;
        internal const int _MAX_FORMULALENGTH = 0x400; // 入力文字列の最大長 1024
        internal const int _MAX_DATALIST = 256; // dataList の Max

        /// <summary>
        /// Token codes come in classes. The reference class is the base value, adding 0x20 gives
        /// the value class and adding 0x40 the array class, as ptgRef 0x24, ptgRefV 0x44 and
        /// ptgRefA 0x64 show. FormulaToString subtracts these offsets before dispatching, and the
        /// encoder adds them when it chooses a class.
        /// </summary>
        internal const int ptgAdd = 0x3;       // Addition operator                                  
        internal const int ptgSub = 0x4;       // Subtraction
        internal const int ptgMul = 0x5;       // Multiplication operator                            
        internal const int ptgDiv = 0x6;       // Division operator
        internal const int ptgPower = 0x7;       // '^' operator
        internal const int ptgConcat = 0x8;       // '&' operator
        internal const int ptgLT = 0x9;       // '<' operator
        internal const int ptgLE = 0x0a;      // '<=' operator
        internal const int ptgEQ = 0x0b;      // '=' operator
        internal const int ptgGE = 0x0c;      // '>=' operator
        internal const int ptgGT = 0x0d;      // '>' operator
        internal const int ptgNE = 0x0e;      // '<>' operator
        internal const int ptgUplus = 0x12;      // Unary plus                                         
        internal const int ptgUminus = 0x13;      // Unary minus 
        internal const int ptgPercent = 0x14;      // '%' postfix operator
        internal const int ptgParen = 0x15;      // Parenthesis token.
        /// <summary>
        /// Written for an empty function argument. Its value 0x16 also serves as the start index
        /// passed by the shortest FormulaToString overload.
        /// </summary>
        internal const int ptgMissArg = 0x16;      // Missing fn arg
        internal const int ptgStr = 0x17;      // Text constant token.
        internal const int ptgAttr = 0x19;      // Special attribute
        internal const int ptgErr = 0x1c;      // Indicates an error.
        /// <summary>
        /// 0x1D equals 29, INDEX's number in formulaList. CheckData compares function numbers
        /// against this constant, so it stands for INDEX there as well as for boolean tokens.
        /// </summary>
        internal const int ptgBool = 0x1d;      // Indicates a boolean value.
        internal const int ptgInt = 0x1e;      // 16-bit unsigned integer constant token.
        internal const int ptgNum = 0x1f;      // floating point number
        internal const int ptgArray = 0x20;      // Array constant
        internal const int ptgFunc = 0x21;      // fn with fixed number of args
        internal const int ptgFuncVar = 0x22;      // fn with variable number of args
        internal const int ptgName = 0x23;      // name token
        internal const int ptgRef = 0x24;      // encoded cell reference 
        internal const int ptgArea = 0x25;      // area reference
        internal const int ptgRef3d = 0x3a;      // 3D cell reference
        internal const int ptgArea3d = 0x3b;      // 3D area reference
        internal const int ptgFuncV = 0x41;      // fn with VALUE type return value
        internal const int ptgFuncVarV = 0x42;      // Function with variable number of arguments
        internal const int ptgAreaV = 0x45;      // area reference (VALUE)
        internal const int ptgRefV = 0x44;      // cell reference (VALUE)
        internal const int ptgRefErrV = 0x4a;      // return invalid cell reference
        internal const int ptgRef3dV = 0x5a;      // 3D cell reference (VALUE)
        /// <summary>
        /// Besides being the array token, this is the code the scanner gives '}'. The entry that
        /// closes an array constant keeps it, with the column and row counts stored in x1 and y1.
        /// </summary>
        internal const int ptgArrayA = 0x60;      // Array constant (ARRAY)
        internal const int ptgAreaA = 0x65;      // area reference (ARRAY)
        internal const int ptgRefA = 0x64;      // cell reference (ARRAY)
        internal const int ptgArea3dA = 0x7b;      // 3D area reference (ARRAY)
        #endregion

        // Members
        // 式
        internal List<FORMULADATA>     formulaDataList = new List<FORMULADATA>(ParseFormula._MAX_DATALIST);       // 数式の data List
        /// <summary>
        /// Both lists are pre-filled by InitDataList so that formulaDataList[formulaCount] and
        /// tableDataList[tableCount] can be indexed directly. The fill count of 256 is also the
        /// most token entries and array values one formula can use.
        /// </summary>
        internal List<TABLEDATA>       tableDataList = new List<TABLEDATA>(ParseFormula._MAX_DATALIST);          // 一次元列, TABLE 配列の data List
        /// <summary>
        /// Index of the entry CheckData is currently building. Entries below it are finished and in
        /// postfix order, and every later pass walks 0 to formulaCount - 1.
        /// </summary>
        internal int formulaCount;                   // 数式 data の product数
        /// <summary>
        /// Depth of the operatorData stack while scanning. The sizing pass resets it to 0 and
        /// reuses it as the depth of open function calls.
        /// </summary>
        internal int operatorCount;	                 // 演算子の product数
        internal int operatorMax;                    // 演算子の product数の Max値
        /// <summary>
        /// Next free slot in tableDataList. Array-constant values go there instead of into
        /// formulaDataList, and the encoder reads them back in the same order.
        /// </summary>
        internal int tableCount;	                 // 論理値,数値,文字列の数          
        /// <summary>
        /// CheckData compares tableCount with this value before storing each array value; a larger
        /// tableCount ends the parse with ERROR_FORMULAMEMALLOC.
        /// </summary>
        internal int tableMax;                       // 論理値,数値,文字列の Max値          
        /// <summary>
        /// Counts both plain and call parentheses. A nonzero value after the scan fails with
        /// ERROR_FORMULABRACKETS, and commaCount only counts commas seen at depth 1.
        /// </summary>
        internal int bracketsCount;                  // 括弧が発生したら +1  終了したら -1
        /// <summary>
        /// tableX is the number of columns of an array constant, counted from its first row only.
        /// tableY starts at 1 and grows at each ';', and tableC counts every value so that short
        /// rows can be padded out to tableX.
        /// </summary>
        internal int tableX;                         // 配列の X座標の値
        internal int tableY;	                     // 配列の Y座標の値
        internal int tableC;                         // 配列の 要素の数
        /// <summary>
        /// During the scan this is the operator stack. It holds operator codes with their sign
        /// bits, function markers (number | 0x100000 | sign) and the 0x40000 argument marker pushed
        /// above each function. The sizing pass reuses the low slots as byte totals of open calls.
        /// </summary>
        internal uint[] operatorData = new uint[ParseFormula._MAX_DATALIST];  // 演算子の data
        /// <summary>
        /// Set right after a function's '(' has been handled. The next CheckData call, unless it
        /// brings ')', marks that call as having one argument.
        /// </summary>
        internal bool isParam;                       // 関数の引数判定
        internal bool isTable;                       // TABLE 配列判定
        internal bool isString;                      // 文字列判定
        /// <summary>
        /// Argument count for the function whose marker sits at the same index in operatorData. It
        /// is set to 0 when the call opens, to 1 when any token but ')' follows, and raised by each
        /// comma, so SUM(A1,B1) ends at 2 and PI() at 0. The count becomes the dataCount of the
        /// emitted call entry.
        /// </summary>
        internal ushort[] commaData = new ushort[ParseFormula._MAX_DATALIST]; // 関数の要素の数
        /// <summary>
        /// Per-marker value added to a nested call's token byte. It is 224 for OFFSET, INDEX and
        /// INDIRECT, and 0x20 for SUBTOTAL, COUNTIF, ROW and COLUMN, when another function encloses
        /// them.
        /// </summary>
        internal byte[] inFormula = new byte[ParseFormula._MAX_DATALIST];     // 関数の中の関数の種別
        /// <summary>
        /// Workbook sheet names, searched without regard to case by GetSheetNo. Position + 1 is the
        /// sheet number, and 0 means not found.
        /// </summary>
        internal string[] sheetNameTable;            // シート名の　配列
        /// <summary>
        /// True once the function at index 1 of formulaList, IF, has been opened during this parse.
        /// </summary>
        internal bool isIFFormula;                   // IF関数 使用判定
        internal int commaCount;                     // 関数のカンマの数
        /// <summary>
        /// Sheet names separated by '/', read by GetRefSheetNo. Each name must be 1 to 31
        /// characters.
        /// </summary>
        internal String sheetRefTable;               // 参照シート名の　配列
        /// <summary>
        /// Cleared to 0 at the start of StringToFormula; holds one of the ERROR_ codes after a
        /// failed call.
        /// </summary>
        internal int error;                          // エラー
        /// <summary>
        /// StringToFormula replaces this with the caller's list. GetRefSheetNo appends newly
        /// matched names, so the list grows across calls that share it.
        /// </summary>
        internal List<String> refSheetTableList = new List<String>(); // 参照シート名　の　List
        /// <summary>
        /// Size of the token stream alone, without the array-constant data that StringToFormula
        /// appends after it; the return value includes that data.
        /// </summary>
        internal int formulaSize;                    // 式のサイズ
        /// <summary>
        /// Scratch text for CheckData. StringToFormula declares a local of the same name, which
        /// hides this field inside that method.
        /// </summary>
        internal String workString;                  // 文字列バッファ
        /// <summary>
        /// Allocated anew by each StringToFormula call. After a successful call it holds the
        /// encoded bytes from index 0.
        /// </summary>
        internal byte[] buffer;                      // 式のバッファ

        public ParseFormula()
        {
            // Fills both data lists so that CheckData's direct indexing works even before the
            // first reset.
            InitDataList(ParseFormula._MAX_DATALIST);
        }

        /// <summary>
        /// 式を文字列にして返す。
        /// </summary>
        /// <param name="id"></param>
        /// <param name="bytes"></param>
        /// <param name="bookData"></param>
        /// <returns></returns>
        internal static string FormulaToString(short id, byte[] bytes, XlsBookData bookData)
        {
            // Starts at index 0x16, the value of ptgMissArg, and passes length -1 so that the
            // token length is taken from formula.cce. No offset is applied to relative references.
            return FormulaToString(id, bytes, ParseFormula.ptgMissArg, -1, bookData, 0, 0);
        }

        /// <summary>
        /// 式を文字列にして返す。
        /// </summary>
        /// <param name="id"></param>
        /// <param name="bytes"></param>
        /// <param name="index"></param>
        /// <param name="len"></param>
        /// <param name="bookData"></param>
        /// <returns></returns>
        internal static string FormulaToString(short id, byte[] bytes, int index, int len, XlsBookData bookData)
        {
            // Same decoding with a caller-given start and length, and dx and dy of 0.
            return FormulaToString(id, bytes, index, len, bookData, 0, 0);
        }

        /// <summary>
        /// 式を文字列にして返す。
        /// </summary>
        /// <param name="id"></param>
        /// <param name="bytes"></param>
        /// <param name="index"></param>
        /// <param name="len"></param>
        /// <param name="bookData"></param>
        /// <param name="dx"></param>
        /// <param name="dy"></param>
        /// <returns></returns>
        internal static string FormulaToString(short id, byte[] bytes, int index, int len, XlsBookData bookData, int dx, int dy)
        {
            // Operands are decoded to text and pushed. Each operator or call pops its operands and
            // pushes the combined text, so after the last token the top of the stack is the whole
            // formula. Tokens that yield no text leave the stack as it is.
            Stack<string> stack = new Stack<string>();
            FormulateXY ft; // ポインターの形式は考えない。
            FormulateXYW ftw; // ポインターの形式は考えない。
            FORMULALIST _formulaList;
            String ss = "";
            String qq = "";
            int sheetNo = -1;

            // FORMULA情報
            FORMULA formula;
            // FORMULA is built from bytes whatever the id; its cce is only used when the caller
            // passed -1 as the length.
            formula = new FORMULA(bytes);
            if (len == -1)
            {
                len = formula.cce;
            }

            // For three ids the length and the start are read from fixed places in bytes,
            // overriding the arguments. 0x04BC reads the length at offset 8 and starts at 0,
            // 0x0221 reads it at offset 12 and starts at 0, and 0x1051 reads it at offset 6 and
            // starts at 8.
            switch (id)
            {
                case 0x04BC:
                    len = XlsBitConverter.ToInt16(bytes, 8);
                    index = 0;
                    break;
                case 0x0221:
                    len = XlsBitConverter.ToInt16(bytes, 12);
                    index = 0;
                    break;
                case 0x1051:
                    len = XlsBitConverter.ToInt16(bytes, 6);
                    index = 8;
                    break;
                default:
                    break;
            }

            int counter = 0;
            int i = 0;
            // i counts bytes from index. Each pass reads one token byte, reads its payload at
            // index + i and then skips addCount bytes, so a wrong addCount misplaces every later
            // token.
            while (i < len)
            {
                byte datatype = bytes[index + (i++)];

                // These raw token bytes end decoding at once with an empty result, before any
                // class offset is removed.
                switch (datatype)
                {
                    case 0x01:
                    case 0x02:
                    case 0x2c:
                    case 0x4a:
                    case 0x4d:
                    case 0x6a:
                        // Formula the error
                        return "";
                }

                // Class offsets are removed: bytes 0x60 and up lose 0x40, and bytes 0x40–0x5F lose
                // 0x20, so 0x44 and 0x64 both decode as ptgRef 0x24. A remaining value of 0x40 or
                // more, which comes from a byte of 0x80 or above, is rejected.
                int param = 0;
                if (datatype >= ParseFormula.ptgArrayA)
                {
                    param = 0x40;
                }
                else if (datatype >= 0x40 && datatype <= 0x5F)
                {
                    param = 0x20;
                }

                int baseToken = datatype - param;
                if (baseToken >= 0x40)
                {
                    // Formula the error
                    return "";
                }

                // FormulaParam, indexed by the base token, supplies a kind code in divide and, in
                // addSize, the payload byte count skipped after the token.
                byte paramType = XlsListEx.FormulaParam[baseToken].divide;
                int addCount = XlsListEx.FormulaParam[baseToken].addSize;

                // For kind 5 the payload length varies. The byte at the payload start is added to
                // addCount, doubled when the low bit of the following byte is set, so a count of 3
                // with that bit set adds 6.
                if (paramType == 5)     // 可変関数
                {
                    ushort addData;
                    addData = bytes[index + i];

                    if (index + i + 1 < bytes.Length && (bytes[index + i + 1] & 0x1) != 0)
                    {
                        addData *= 2;
                    }
                    addCount += addData;
                }

                // Any exception inside the token handling, such as Pop on an empty stack or a read
                // past the end of bytes, turns the whole result into "".
                try
                {
                    bool isOperator = false;
                    switch (baseToken)
                    {
                        case ParseFormula.ptgBool:
                            // One payload byte: 0 prints FALSE and any other value prints TRUE.
                            ss = (bytes[index + i] == 0) ? "FALSE" : "TRUE";
                            stack.Push(ss);
                            break;

                        // The first payload byte is a character count, doubled when the low bit of
                        // the next byte is set. The text is read by XlsShared.GetString from the
                        // position of that flag byte, then quoted with inner quotes doubled, so
                        // the text He said "hi" becomes "He said ""hi""".
                        case ParseFormula.ptgStr:
                            ushort cch;
                            cch = bytes[index + i];

                            if ((bytes[index + i + 1] & 0x1) != 0)
                            {
                                cch *= 2;
                            }
                            String strTemp = XlsShared.GetString(bytes, index + i + 1, cch, true);
                            ss = "\"" + strTemp.Replace("\"", "\"\"") + "\"";
                            stack.Push(ss);
                            break;

                        // Two payload bytes read as an unsigned 16-bit value, so 0 to 65535.
                        case ParseFormula.ptgInt:
                            ss = XlsBitConverter.ToUInt16(bytes, index + i).ToString();
                            stack.Push(ss);
                            break;


                        // Eight payload bytes read as a double and printed with ToString.
                        case ParseFormula.ptgNum:
                            ss = BitConverter.ToDouble(bytes, index + i).ToString();
                            stack.Push(ss);
                            break;

                        // Only an attribute byte of 0x10 produces text. It wraps the top operand
                        // in a call to function number 4, SUM in formulaList, so A1:A3 becomes
                        // SUM(A1:A3). Other attribute bytes are skipped along with their payload.
                        case ParseFormula.ptgAttr:
                            if (bytes[index + i] == 0x10)
                            {
                                _formulaList = GetFormulaList(0x04);
                                if (_formulaList == null)
                                {
                                    break;
                                }
                                qq = "(" + stack.Pop() + ")";
                                stack.Push(_formulaList.name + qq);
                            }
                            break;

                        // Only the 7 header bytes are skipped and no text is pushed, so an array
                        // constant does not appear in the result.
                        case ParseFormula.ptgArray:
                            addCount = 7;
                            counter++;
                            break;

                        // The function number is the 2-byte payload and the argument count is the
                        // entry's max. Arguments are popped last first and joined, so with A1 and
                        // 2 on the stack ROUND gives ROUND(A1,2). An unknown number pops and
                        // pushes nothing.
                        case ParseFormula.ptgFunc:
                            _formulaList = GetFormulaList(XlsBitConverter.ToInt16(bytes, index + i));
                            if (_formulaList == null)
                            {
                                break;
                            }

                            qq = _formulaList.max > 0 ? stack.Pop() : "";

                            for (int j = 0; j < _formulaList.max - 1; j++)
                            {
                                qq = stack.Pop() + "," + qq;
                            }
                            qq = "(" + qq + ")";
                            stack.Push(_formulaList.name + qq);
                            break;

                        // The first payload byte is the argument count and the next two bytes are
                        // the function number. Number 0 is looked up as COUNT, and a count of 0
                        // gives an empty list such as PI().
                        case ParseFormula.ptgFuncVar:
                            byte k;
                            k = bytes[index + i];
                            _formulaList = GetFormulaList(XlsBitConverter.ToInt16(bytes, index + i + 1));
                            if (_formulaList == null)
                            {
                                break;
                            }
                            qq = k > 0 ? stack.Pop() : "";
                            for (int j = 0; j < k - 1; j++)
                            {
                                qq = stack.Pop() + "," + qq;
                            }
                            qq = "(" + qq + ")";
                            stack.Push(_formulaList.name + qq);
                            break;

                        // Two payload bytes give the name number, which bookData turns into text.
                        // Without bookData the token adds nothing.
                        case ParseFormula.ptgName:
                            if (bookData == null)
                            {
                                break;
                            }
                            int offsetNo;
                            offsetNo = XlsBitConverter.ToInt16(bytes, index + i);
                            ss = bookData.GetName(offsetNo);
                            stack.Push(ss);
                            break;

                        // FormulateXY reads the coordinates and flag bits at the payload. The
                        // flags shifted right by 6 go to Cells together with column x and row y to
                        // form the cell name.
                        case ParseFormula.ptgRef:
                            ft = new FormulateXY(bytes, index + i);
                            ss = new XlsShared.Cells((int)ft.x, (int)ft.y, (ft.abs >> 6)).GetName();
                            stack.Push(ss);
                            break;

                        // Reached from bytes 0x4C and 0x6C after the class offset is removed. The
                        // row is a 2-byte value and the column a single byte, and dy and dx are
                        // added before naming the cell. Row 4 and column 1 with dx = 2 and dy = 3
                        // therefore name column 3, row 7.
                        case 0x2c:
                            ushort y;
                            byte abs;
                            y = XlsBitConverter.ToUInt16(bytes, index + i);
                            abs = bytes[index + i + 2];
                            ss = new XlsShared.Cells(abs + dx, y + dy).GetName();
                            stack.Push(ss);
                            break;

                        // A row span from 0 to 0xffff prints as a whole-column range of two column
                        // names. Columns 0 to 0xff print the two stored row numbers joined by ':'.
                        // Anything else prints as two cell names.
                        case ParseFormula.ptgArea:
                            ftw = new FormulateXYW(bytes, index + i);
                            if (ftw.y1 == 0 && ftw.y2 == 0xffff)
                            {
                                ss = $"{XlsShared.GetColumnName(ftw.x1)}:{XlsShared.GetColumnName(ftw.x2)}";
                            }
                            else if (ftw.x1 == 0 && ftw.x2 == ParseFormula._MAX_FORMULASTRING)
                            {
                                ss = $"{ftw.y1.ToString()}:{ftw.y2.ToString()}";
                            }
                            else
                            {
                                ss = string.Format("{0}:{1}",
                                new XlsShared.Cells((int)ftw.x1, (int)ftw.y1, ftw.abs1 >> 6).GetName(),
                                new XlsShared.Cells((int)ftw.x2, (int)ftw.y2, ftw.abs2 >> 6).GetName());
                            }
                            stack.Push(ss);
                            break;

                        // Same three forms as ptgArea for the 0x4D/0x6D variant. The columns here
                        // are single bytes, and dx and dy shift every printed coordinate, although
                        // the whole-row and whole-column tests look at the unshifted values.
                        case 0x2d:
                            UInt16 y1, y2;
                            byte abs1, abs2;

                            y1 = XlsBitConverter.ToUInt16(bytes, index + i);
                            y2 = XlsBitConverter.ToUInt16(bytes, index + i + 2);
                            abs1 = bytes[index + i + 4];
                            abs2 = bytes[index + i + 6];
                            if (y1 == 0 && y2 == 0xffff)
                            {
                                ss = $"{XlsShared.GetColumnName((byte)(abs1 + dx))}:{XlsShared.GetColumnName((byte)(abs2 + dx))}";
                            }
                            else if (abs1 == 0 && abs2 == ParseFormula._MAX_FORMULASTRING)
                            {
                                ss = $"{(y1 + dy).ToString()}:{(y2 + dy).ToString()}";
                            }
                            else
                            {
                                ss = string.Format("{0}:{1}",
                                new XlsShared.Cells(abs1 + dx, y1 + dy).GetName(),
                                new XlsShared.Cells(abs2 + dx, y2 + dy).GetName());
                            }
                            stack.Push(ss);
                            break;

                        // Prints #REF! directly followed by the cell name read from the payload.
                        case 0x2a:
                            ft = new FormulateXY(bytes, index + i);
                            ss = string.Format("#REF!{0}",
                                new XlsShared.Cells((int)ft.x, (int)ft.y, ft.abs >> 6).GetName());
                            stack.Push(ss);
                            break;

                        // A 2-byte sheet index comes before the cell, and the sheet name is always
                        // quoted, as in 'Sheet1'!B2. Without bookData nothing is pushed.
                        case ParseFormula.ptgRef3d:
                            if (bookData == null)
                            {
                                break;
                            }

                            sheetNo = XlsBitConverter.ToInt16(bytes, index + i);
                            ft = new FormulateXY(bytes, index + i + 2);
                            sheetNo = XlsBitConverter.ToInt16(bytes, index + i);
                            ss = string.Format("'{0}'!{1}",
                                bookData.GetSheetNameFromIndex(sheetNo),
                                new XlsShared.Cells((int)ft.x, (int)ft.y, ft.abs >> 6).GetName());

                            stack.Push(ss);
                            break;

                        // Same as ptgRef3d, with both corners printed after the quoted sheet name.
                        case ParseFormula.ptgArea3d:
                            if (bookData == null)
                            {
                                break;
                            }

                            sheetNo = XlsBitConverter.ToInt16(bytes, index + i);
                            ftw = new FormulateXYW(bytes, index + i + 2);
                            ss = string.Format("'{0}'!{1}:{2}",
                                bookData.GetSheetNameFromIndex(sheetNo),
                                new XlsShared.Cells((int)ftw.x1, (int)ftw.y1, ftw.abs1 >> 6).GetName(),
                                new XlsShared.Cells((int)ftw.x2, (int)ftw.y2, ftw.abs2 >> 6).GetName());
                            stack.Push(ss);
                            break;

                        // These tokens have no printable text; they are passed over, and only
                        // their payload is skipped.
                        case 0x01:
                        case 0x02:
                        case ParseFormula.ptgErr:
                        case 0x28:
                        case 0x29:
                            break;

                        // Every base token without a case of its own is treated as an operator.
                        default:
                            isOperator = true;
                            break;
                    }


                    if (isOperator)
                    {
                        // Operator kinds 6 and 7 cannot be printed, and the whole result becomes
                        // "".
                        if (paramType == 6 || paramType == 7)
                        {
                            return "";
                        }

                        String rightOperand = "";
                        // A parenthesis token wraps the top operand again. Any other operator pops
                        // its right operand, then a left one if the stack still has one, and joins
                        // them around the symbol in s. So 1, 2 and ptgAdd give 1+2, and a single
                        // operand gives the symbol followed by that operand.
                        if (XlsListEx.FormulaParam[baseToken].token == ParseFormula.ptgParen)
                        {
                            qq = "(" + stack.Pop() + ")";
                        }
                        else
                        {
                            rightOperand = stack.Pop();
                            qq = stack.Count > 0 ? stack.Pop() : "";
                            qq += XlsListEx.FormulaParam[baseToken].s + rightOperand;
                        }
                        stack.Push(qq);
                    }
                    // addCount is added for every token, including those without a case of their
                    // own, which keeps i on the next token byte.
                    i += addCount;
                }
                catch
                {
                    return "";
                }
            }
            // With an empty stack the last text built in qq is returned, which is "" if nothing
            // was decoded. Otherwise only the top of the stack is returned.
            if (stack.Count == 0)
            {
                return qq;
            }
            else
            {
                return stack.Pop();
            }
        }

        /// <summary>
        /// 指定された番号に対応するFORMULALISTを返す。
        /// </summary>
        /// <param name="formulaNumber"></param>
        /// <returns></returns>
        private static FORMULALIST GetFormulaList(int formulaNumber)
        {
            // COUNT is stored in formulaList as 0xffff because IsFormula treats a function number
            // of 0 as "no function", so 0 is mapped to 0xffff before the linear search. A null
            // result means an unknown number, and the callers then push nothing.
            if (formulaNumber == 0)
            {
                formulaNumber = 0xffff;
            }
            foreach (var ret in ParseFormula.formulaList)
            {
                if (ret.cd == formulaNumber)
                {
                    return ret;
                }
            }
            return null;
        }

        /// <summary>
        /// 渡された文字列を解析して、式をByte配列に変換する
        /// </summary>
        /// <param name="formulaString"></param>
        /// <param name="data"></param>
        /// <param name="copyPos"></param>
        /// <param name="size"></param>
        /// <param name="refSheets"></param>
        /// <param name="sheetNameList"></param>
        /// <param name="ss"></param>
        /// <param name="es"></param>
        /// <param name="xtiCount"></param>
        /// <param name="xtiList"></param>
        /// <param name="rs"></param>
        /// <returns></returns>
        internal int StringToFormula(string formulaString, byte[] data, int copyPos, int size, string refSheets
            , string[] sheetNameList, ref int[] ss, ref int[] es, ref int xtiCount, XlsList xtiList, List<String> rs)
        {
            // Input must be 1 to 1024 characters. Anything else fails with ERROR_FORMULAPARAMOVER
            // before the scan state is reset.
            if (string.IsNullOrEmpty(formulaString) || formulaString.Length > ParseFormula._MAX_FORMULALENGTH)
            {
                error = ParseFormula.ERROR_FORMULAPARAMOVER;
                return -1;
            }
            // The sheet tables and the caller's list rs are kept by reference for GetSheetNo and
            // GetRefSheetNo, so names matched during this call are added to rs.
            sheetRefTable = refSheets;
            sheetNameTable = sheetNameList;
            isIFFormula = false;

            commaCount = 0;
            refSheetTableList = rs;

            // True while inside a quoted sheet name. Every character there is forced to the
            // plain-text type 0x80000, so spaces and operator characters stay part of the name.
            bool SHEETNAME_TRUE = false;
            // Code for the current character. It is 0x80000 for plain text, a ptg constant for an
            // operator, or a private code such as 0x10000 for '(' or 0x40000 for ','. CheckData
            // may rewrite it, which tells this loop whether to store the character.
            uint type;	// 変換データ
            FORMULADATA fdata = new FORMULADATA();
            error = 0;
            isParam = false;
            isTable = false;
            isString = false;

            // data List の初期化
            this.InitDataList(ParseFormula._MAX_DATALIST);

            // 個数を 0 にしておく
            formulaCount = 0;
            operatorCount = 0;
            bracketsCount = 0;
            tableCount = 0;
            formulaSize = 0;

            // 式を読み込みながら、チェックを加えて、 fdata に登録
            byte[] inByte = null;
            String workString = formulaString;
            // The body runs once: the inner while consumes the rest of the text, and the outer
            // increment then ends the loop.
            for (int i = 0; i < workString.Length; i++)
            {
                // 最初の空白をエスケープ
                for (; i < workString.Length; i++)
                {
                    if (workString[i] != ' ')
                    {
                        break;
                    }
                }
                // A single '=' after the leading spaces is skipped, so "=1+2" and "1+2" scan the
                // same.
                if (workString[i] == '=')
                {
                    i++;
                }

                while(i < workString.Length)
                {
                    // Every character starts as plain text; only the cases below change that.
                    type = 0x80000;
                    // An opening and a closing quote both report ptgStr, which CheckData uses to
                    // start or end the literal. Inside a literal, a doubled quote moves past the
                    // first quote and lets the second be stored as one character, so "a""b" stores
                    // a"b.
                    if (workString[i] == '"')
                    {
                        if (isString == true)
                        {
                            if (i + 1 < workString.Length && workString[i + 1] == '"')
                            {
                                i++;
                            }
                            else
                            {
                                isString = false;
                                type = ParseFormula.ptgStr;
                                if (SHEETNAME_TRUE)
                                {
                                    SHEETNAME_TRUE = false;
                                }
                            }
                        }
                        else
                        {
                            isString = true;
                            type = ParseFormula.ptgStr;
                        }
                    }

                    if (i < workString.Length)
                    {
                        // Digits, '$', '.', '"' and '|' keep the plain-text type so that they join
                        // the token being built; letters reach the default case with the same
                        // effect.
                        switch (workString[i])
                        {
                            case '"':
                            case '$':
                            case '.':
                            case '0':
                            case '1':
                            case '2':
                            case '3':
                            case '4':
                            case '5':
                            case '6':
                            case '7':
                            case '8':
                            case '9':
                            case '|':
                                break;
                            case '+':
                                type = ParseFormula.ptgAdd;
                                break;
                            case '-':
                                type = ParseFormula.ptgSub;
                                break;
                            case '*':
                                type = ParseFormula.ptgMul;
                                break;
                            case '/':
                                type = ParseFormula.ptgDiv;
                                break;
                            case '^':
                                type = ParseFormula.ptgPower;
                                break;
                            case '<':
                                type = ParseFormula.ptgLT;
                                break;
                            case '=':
                                type = ParseFormula.ptgEQ;
                                break;
                            case '>':
                                type = ParseFormula.ptgGT;
                                break;
                            case '%':
                                type = ParseFormula.ptgPercent;
                                break;
                            case '&':
                                type = ParseFormula.ptgConcat;
                                break;
                            // '(' gets 0x10000. CheckData decides from the text before it whether
                            // the parenthesis opens a function call or a plain group.
                            case '(':
                                type = 0x10000;
                                break;
                            case ')':
                                type = ParseFormula.ptgParen;
                                break;
                            case '{':
                                type = 0xA0000;
                                break;
                            case '}':
                                type = ParseFormula.ptgArrayA;
                                break;
                            case ',':
                                type = 0x40000;
                                break;
                            case ':':
                                type = 0x50000;
                                break;
                            case ';':
                                type = 0xC0000;
                                break;
                            // '!' ends a sheet name, '#' starts an error literal such as #N/A, and
                            // a space gets 0x30000. CheckData drops spaces outside string
                            // literals.
                            case '!':
                                type = 0x90000;
                                break;
                            case '#':
                                type = 0x70000;
                                break;
                            case ' ':
                                type = 0x30000;
                                break;
                            // Each apostrophe flips the quoted-sheet state. The apostrophe itself
                            // is not stored unless it is part of a doubled pair.
                            case '\'':
                                if (!SHEETNAME_TRUE)
                                {
                                    SHEETNAME_TRUE = true;
                                }
                                else
                                {
                                    SHEETNAME_TRUE = false;
                                }
                                break;
                            default:
                                break;
                        }
                    }
                    else
                    {
                        type = ParseFormula.ptgStr;
                    }

                    // Inside a quoted sheet name every character, operators included, is handed to
                    // CheckData as plain text.
                    if (SHEETNAME_TRUE)
                    {
                        type = 0x80000;
                    }

                    // CheckData closes or extends the current token and returns the entry this
                    // character belongs to. Null means it has recorded an error.
                    fdata = this.CheckData(ref type);
                    if (fdata == null)
                    {
                        return -1;
                    }
                    // The character is stored only when the resulting type keeps text: plain text,
                    // a string, an area, a 3D reference or an error literal. Operators, brackets
                    // and separators are represented by their type alone, and an apostrophe is
                    // stored only inside a string literal.
                    if ((i < workString.Length) &&
                        ((workString[i] != '\'') || ((workString[i] == '\'') && (type == ParseFormula.ptgStr))))
                    {
                        // 文字を data に追加
                        if (type == 0x80000 ||
                            type == ParseFormula.ptgStr ||
                            type == ParseFormula.ptgArea ||
                            type == ParseFormula.ptgRef3dV ||
                            type == ParseFormula.ptgRef3d ||
                            type == ParseFormula.ptgArea3d ||
                            type == 0x70000)
                        {
                            fdata.data[fdata.dataCount] = workString[i];
                            fdata.dataCount++;
                        }
                    }
                    // *** ’ ***
                    if ((i < workString.Length) && type != ParseFormula.ptgStr)
                    {
                        // Inside a quoted sheet name, two apostrophes in a row stand for one. The
                        // first one has just switched the quoted state off, so the state is set
                        // back on and one apostrophe is stored, turning 'It''s' into It's.
                        if (workString[i] == '\'')
                        {
                            if (i + 1 < workString.Length && workString[i + 1] == '\'')
                            {
                                SHEETNAME_TRUE = true;
                                i++;
                                fdata.data[fdata.dataCount] = workString[i];
                                fdata.dataCount++;
                            }
                        }
                    }
                    i++;
                }
            }
            // Every '(' needs its ')'. Only the count at the end is checked here; CheckData
            // rejects ')' directly after '('.
            if (this.bracketsCount != 0)
            {
                this.error = ParseFormula.ERROR_FORMULABRACKETS;
                return -1;
            }
            // A final call with type 0 closes the last token without opening a new one. An array
            // that is still open afterwards means a '{' without '}'.
            type = 0x00;
            fdata = this.CheckData(ref type);
            if (fdata == null)
            {
                return -1;
            }
            if (isTable)
            {
                error = ParseFormula.ERROR_FORMULABRACKETS;
                return -1;
            }

            // Operators left on the stack are appended in pop order, completing the postfix
            // sequence, and argument markers are dropped. For 1+2*3 the stack holds + then *, so *
            // is written before +. A function marker left over means its call never closed.
            for (int i = operatorCount - 1; i >= 0; i--)
            {
                if (IsFormula(operatorData[i]) != 0)
                {
                    error = ParseFormula.ERROR_FORMULAUNKNOWN;
                    return -1;
                }
                if (IsType(operatorData[i]) != 0x40000)
                {
                    fdata = formulaDataList[formulaCount];
                    if (fdata == null)
                    {
                        return -1;
                    }

                    fdata.type = operatorData[i] | 0x20000000;
                    fdata.data = null;
                    formulaCount++;
                }
            }

            int dummy_conv = 0;
            // Adjusts the class of references that form whole arguments of the functions in
            // formulaRefConvertList, before any coordinates are normalised.
            FormulaRefConvert(this.formulaDataList, 0, ref dummy_conv, formulaCount, 0, 0);

            // 参照範囲の正規化
            for (int i = 0; i < formulaCount; i++)
            {
                // Every reference or area entry is normalised. Afterwards x1 and x2 hold the
                // encoded column words and y1 and y2 plain row numbers.
                if (IsType(formulaDataList[i].type) == ParseFormula.ptgRef ||
                    IsType(formulaDataList[i].type) == ParseFormula.ptgRefV ||
                    IsType(formulaDataList[i].type) == ParseFormula.ptgRefA ||
                    IsType(formulaDataList[i].type) == ParseFormula.ptgRef3d ||
                    IsType(formulaDataList[i].type) == ParseFormula.ptgRef3dV ||
                    IsType(formulaDataList[i].type) == ParseFormula.ptgArea ||
                    IsType(formulaDataList[i].type) == ParseFormula.ptgAreaV ||
                    IsType(formulaDataList[i].type) == ParseFormula.ptgAreaA ||
                    IsType(formulaDataList[i].type) == ParseFormula.ptgArea3d)
                {
                    long y1, y2, x1, x2, t;

                    // The masks clear the no-row bit 0x800000 and the absolute-row bit 0x200000
                    // from rows, and the no-column bit 0x400000 and the absolute-column bit
                    // 0x100000 from columns. The unmasked values in the list are read again below
                    // for their flags.
                    y1 = formulaDataList[i].y1 & 0xFF5FFFFFL;
                    y2 = formulaDataList[i].y2 & 0xFF5FFFFFL;
                    x1 = formulaDataList[i].x1 & 0xFFAFFFFFL;
                    x2 = formulaDataList[i].x2 & 0xFFAFFFFFL;

                    // Corners are ordered so that the first is the smaller. B3:A1 swaps columns
                    // and then rows to become A1:B3. A missing second part, still holding its
                    // "absent" bit, is left unswapped, and the stored values move with the copies
                    // so their flags follow them.
                    if ((x1 > x2) && ((formulaDataList[i].x2 & 0x400000) == 0))
                    {
                        t = x2;
                        x2 = x1;
                        x1 = t;
                        t = formulaDataList[i].x2;
                        formulaDataList[i].x2 = formulaDataList[i].x1;
                        formulaDataList[i].x1 = (int)t;
                    }

                    if ((y1 > y2) && ((formulaDataList[i].y2 & 0x800000) == 0))
                    {
                        t = y2;
                        y2 = y1;
                        y1 = t;
                        t = formulaDataList[i].y2;
                        formulaDataList[i].y2 = formulaDataList[i].y1;
                        formulaDataList[i].y1 = (int)t;
                    }

                    // Both column words get 0x4000 and 0x8000. 0x4000 is cleared when that
                    // corner's column carried 0x100000, and 0x8000 when its row carried 0x200000.
                    x1 |= 0x0000c000;
                    x2 |= 0x0000c000;

                    if ((formulaDataList[i].x1 & 0x100000) != 0)
                    {
                        x1 &= ~0x4000L;
                    }
                    if ((formulaDataList[i].y1 & 0x200000) != 0)
                    {
                        x1 &= ~0x8000L;
                    }
                    if ((formulaDataList[i].x2 & 0x100000) != 0)
                    {
                        x2 &= ~0x4000L;
                    }
                    if ((formulaDataList[i].y2 & 0x200000) != 0)
                    {
                        x2 &= ~0x8000L;
                    }

                    // A range with no column letters, such as 3:5, is given columns 0 to 0xff.
                    if ((formulaDataList[i].x1 & 0x400000) != 0)
                    {
                        y1 &= ~0x4000L;
                        y2 &= ~0x4000L;
                        x1 = 0;
                        x2 = 0x000000ff;
                    }

                    // A range with no row digits, such as A:C, keeps row 0 at the start because
                    // the masked "absent" value is 0. The end row gets 0x3fff, so A:C spans rows 0
                    // to 16383.
                    if ((formulaDataList[i].y1 & 0x800000) != 0)
                    {
                        y1 &= ~0x8000L;
                        y2 &= ~0x8000L;
                        y2 |= 0x00003fff;
                    }
                    formulaDataList[i].y1 = (int)y1;
                    formulaDataList[i].y2 = (int)y2;
                    formulaDataList[i].x1 = (int)x1;
                    formulaDataList[i].x2 = (int)x2;

                }
            }

            // First pass: it computes each entry's encoded size and, inside a call, adds it to the
            // holder of the current argument. Only whether a holder ends at zero is used later, to
            // detect empty arguments.
            int totalSize = 0;
            int _formulaStackCount = 0;
            // 演算子の数を 0 に
            operatorCount = 0;
            FORMULADATA[] formulaStack = new FORMULADATA[ParseFormula._MAX_DATALIST];
            bool SECONDSTEP = false;
            for (int i = 0; i < formulaCount; i++)
            {
                // Dropped argument markers (0x40000) and cleared entries (0) produce no bytes in
                // any pass.
                if (IsType(formulaDataList[i].type) == 0x40000 || IsType(formulaDataList[i].type) == 0x00)
                {
                    continue;
                }
                int offsetRefPos = 0;

                // Entries with 0x200000 give the call structure: the opener, the separator
                // 0x20200000 and the closer 0x20260000. The opener is pushed as the holder of the
                // first argument, and each separator replaces the holder on top and holds the
                // argument after it.
                if (IsStep(formulaDataList[i].type) != 0)
                {
                    SECONDSTEP = true;
                    if ((_formulaStackCount != 0) && ((IsFormula(formulaDataList[i].type)) == 0))
                    {
                        _formulaStackCount--;
                    }
                    formulaDataList[i].dataCount = 0;
                    formulaStack[_formulaStackCount] = formulaDataList[i];
                    _formulaStackCount++;
                    // The closer removes its own holder and the call's total from operatorData and
                    // adds that total to the enclosing call's current argument. At the outermost
                    // level it ends the counting instead.
                    if ((IsType(formulaDataList[i].type)) == 0x260000)
                    {
                        _formulaStackCount--;
                        operatorCount--;
                        if (_formulaStackCount != 0)
                        {
                            formulaStack[_formulaStackCount - 1].dataCount += (int)operatorData[operatorCount];
                            operatorData[operatorCount - 1] += operatorData[operatorCount];
                        }
                        else
                        {
                            SECONDSTEP = false;
                        }
                    }
                    else if (IsFormula(formulaDataList[i].type) != 0)
                    {
                        operatorData[operatorCount] = 0;
                        operatorCount++;
                    }
                }
                else
                {
                    // A call is counted as 3 bytes when its function's max is 1 and as 4
                    // otherwise; every other entry counts 1 token byte plus the payload below.
                    if (IsFormula(formulaDataList[i].type) != 0)
                    {
                        int j = 0;
                        for (j = 0; j < formulaList.Length; j++)
                        {
                            if (formulaList[j].cd == IsFormula(formulaDataList[i].type))
                            {
                                break;
                            }
                        }
                        if (formulaList[j].max == 1)
                        {
                            offsetRefPos += 3;
                        }
                        else
                        {
                            offsetRefPos += 4;
                        }
                    }
                    else
                    {
                        offsetRefPos++;
                    }

                    switch (IsType(formulaDataList[i].type))
                    {
                        case ParseFormula.ptgStr:
                            // For strings, data is the 4096-char array opened in CheckData, so
                            // every literal counts 255 + 1 + 1 = 257 bytes here. This is enough
                            // for the zero test that uses these totals.
                            offsetRefPos += (byte)Math.Min(formulaDataList[i].data.Length, ParseFormula._MAX_FORMULASTRING) + 1 + 1;
                            break;
                        case ParseFormula.ptgInt:
                            offsetRefPos += 2;
                            break;
                        case ParseFormula.ptgNum:
                            offsetRefPos += 8;
                            break;
                        case ParseFormula.ptgErr:
                        case ParseFormula.ptgBool:
                        case ParseFormula.ptgArrayA:
                            offsetRefPos++;
                            break;
                        case ParseFormula.ptgRef:
                        case ParseFormula.ptgRefV:
                        case ParseFormula.ptgRefA:
                            offsetRefPos += 4;
                            break;
                        case ParseFormula.ptgArea:
                        case ParseFormula.ptgAreaV:
                        case ParseFormula.ptgAreaA:
                            offsetRefPos += 8;
                            break;
                        case ParseFormula.ptgRef3d:
                        case ParseFormula.ptgRef3dV:
                            offsetRefPos += 6;
                            break;
                        case ParseFormula.ptgArea3d:
                            offsetRefPos += 10;
                            break;
                        default:
                            break;
                    }
                    if (SECONDSTEP)
                    {
                        operatorData[operatorCount - 1] += (uint)offsetRefPos;
                        formulaStack[_formulaStackCount - 1].dataCount += offsetRefPos;
                    }
                }
            }

            // 関数の引数の参照の型を決める
            _formulaStackCount = 0;
            for (int i = 0; i < formulaCount; i++)
            {
                if (IsStep(formulaDataList[i].type) != 0)
                {
                    if (IsFormula(formulaDataList[i].type) != 0)
                    {
                        formulaStack[_formulaStackCount] = formulaDataList[i];
                        formulaDataList[i].x1 = 0;
                        _formulaStackCount++;
                    }
                    else if ((IsType(formulaDataList[i].type)) == 0x260000)
                    {
                        _formulaStackCount--;
                    }
                }
                else if (_formulaStackCount > 0)
                {
                    // The while runs at most once; it works as an if that can be left early with
                    // break.
                    int j = _formulaStackCount - 1;
                    while (IsType(formulaDataList[i].type) == ParseFormula.ptgRef ||
                        IsType(formulaDataList[i].type) == ParseFormula.ptgArea ||
                        IsType(formulaDataList[i].type) == ParseFormula.ptgArea3d)
                    {
                        int k = 0;
                        for (k = 0; k < formulaList.Length; k++)
                        {
                            if (formulaList[k].cd == IsFormula(formulaStack[j].type))
                            {
                                break;
                            }
                        }
                        // For a function whose entry has value 0, a reference stays as it is when
                        // it is the whole argument, that is, when the next entry is call
                        // structure. SUM(A1) keeps ptgRef. SUM(A1+1) has more entries before the
                        // separator, so every ptgRef in that run gets +0x20 and becomes ptgRefV
                        // 0x44.
                        if (formulaList[k].value == 0)
                        {
                            // 後ろに data が続かなければ変換しない
                            int count = 1;
                            for (int j1 = i + 1; j1 < formulaCount; j1++)
                            {
                                if ((formulaDataList[j1].type & 0x100000) != 0
                                    || (formulaDataList[j1].type & 0x200000) != 0
                                    || formulaDataList[j1].type == 0x20000011)
                                {
                                    break;
                                }
                                count++;
                            }
                            if (count <= 1)
                            {
                                break;
                            }
                            // 続く参照を変換
                            for (int j1 = i; j1 < formulaCount; j1++)
                            {
                                if ((formulaDataList[j1].type & 0x100000) != 0
                                    || (formulaDataList[j1].type & 0x200000) != 0)
                                {
                                    break;
                                }
                                if (IsType(formulaDataList[j1].type) == ParseFormula.ptgRef)
                                {
                                    formulaDataList[j1].type += 0x20;
                                }
                            }
                            break;
                        }
                        // A nonzero value is added to ptgRef, so 0x20 gives ptgRefV 0x44 and 0x40
                        // gives ptgRefA 0x64. SUMPRODUCT (228) also moves areas: 0x25 + 0x40 =
                        // 0x65 ptgAreaA, and 0x3B + 0x40 = 0x7B ptgArea3dA.
                        if (IsType(formulaDataList[i].type) == ParseFormula.ptgRef)
                        {
                            formulaDataList[i].type += formulaList[k].value;
                        }
                        if (formulaList[k].cd == 228 && IsType(formulaDataList[i].type) == ParseFormula.ptgArea)
                        {
                            formulaDataList[i].type += formulaList[k].value;
                        }
                        if (formulaList[k].cd == 228 && IsType(formulaDataList[i].type) == ParseFormula.ptgArea3d)
                        {
                            formulaDataList[i].type += formulaList[k].value;
                        }
                        break;
                    }
                }
            }

            // Third pass: writes the bytes into buffer in postfix order. totalSize counts the
            // bytes written so far.
            int iXtiTop = 0;
            int ixti = 0;
            short itabFirst, itabLast;
            buffer = new byte[ParseFormula._MAX_PARAMSTRING];
            int bufferpos = 0;
            short xtiId = 0;
            short xtiLength = 0;
            for (int i = 0; i < formulaCount; i++)
            {
                if (IsType(formulaDataList[i].type) == 0x40000 || IsType(formulaDataList[i].type) == 0x00)
                {
                    continue;
                }
                int offsetRefPos = 0;

                if (IsStep(formulaDataList[i].type) != 0)
                {
                    // An opener or separator whose argument counted zero bytes gets a ptgMissArg.
                    // IF(,1,2) therefore writes one before the 1. An opener directly followed by
                    // its closer, as in PI(), is a call with no arguments and gets none.
                    if ((IsType(formulaDataList[i].type) != 0x260000) &&
                        (formulaDataList[i].dataCount == 0) &&
                        (IsFormula(formulaDataList[i].type) == 0 || (IsType(formulaDataList[i + 1].type) != 0x260000)))
                    {
                        buffer[bufferpos] = ParseFormula.ptgMissArg;
                        bufferpos++;
                        totalSize++;
                    }
                }
                else
                {
                    if (IsFormula(formulaDataList[i].type) != 0)
                    {
                        int j = 0;
                        for (j = 0; j < formulaList.Length; j++)
                        {
                            if (formulaList[j].cd == IsFormula(formulaDataList[i].type))
                            {
                                break;
                            }
                        }
                        // A call entry's dataCount is its argument count from commaData. A count
                        // outside the function's min..max fails with ERROR_FORMULAPARAM, so
                        // ROUND(1) gives 1 against a minimum of 2.
                        if ((formulaList[j].min > formulaDataList[i].dataCount)
                            || (formulaList[j].max < formulaDataList[i].dataCount))
                        {
                            this.error = ERROR_FORMULAPARAM;
                            return -1;
                        }

                        // Functions whose max is not 1, and ROW (8), COLUMN (9) and COLUMNS (77),
                        // are written as ptgFuncVarV: the token, an argument-count byte and a
                        // 2-byte number. The others are written as ptgFuncV with the number only.
                        // COUNT's internal 0xffff goes out as 0.
                        if ((formulaList[j].max != 1) || (formulaList[j].cd == 9)
                            || (formulaList[j].cd == 77) || (formulaList[j].cd == 8))
                        {
                            buffer[bufferpos] = ParseFormula.ptgFuncVarV;
                            buffer[bufferpos + 1] = (byte)formulaDataList[i].dataCount;
                            Array.Copy(
                                BitConverter.GetBytes(IsFormula(formulaDataList[i].type)),
                                0, buffer, bufferpos + 2, 2);
                            offsetRefPos = 4;
                            if (IsFormula(formulaDataList[i].type) == 0xffff)
                            {                // COUNT の関数番号は 0
                                buffer[bufferpos + 2] = buffer[bufferpos + 3] = 0x00;
                            }
                        }
                        else
                        {
                            buffer[bufferpos] = ParseFormula.ptgFuncV;
                            Array.Copy(
                                BitConverter.GetBytes(IsFormula(formulaDataList[i].type)),
                                0, buffer, bufferpos + 1, 2);
                            offsetRefPos = 3;
                        }
                        // The nested-call value from inFormula is added to the token byte. 0x42 +
                        // 0x20 gives 0x62, while 0x42 + 224 wraps within the byte to 0x22
                        // (ptgFuncVar) and 0x41 + 224 wraps to 0x21 (ptgFunc).
                        if ((buffer[bufferpos] > ParseFormula.ptgArray) &&
                            (formulaDataList[i].infunc != 0))
                            buffer[bufferpos] += (byte)formulaDataList[i].infunc; // inFormula[]
                    }
                    else
                    {
                        // Operators and operands write the low byte of their type, so + writes
                        // 0x03 and a value-class reference writes 0x44.
                        buffer[bufferpos] = (byte)IsType(formulaDataList[i].type);
                        offsetRefPos = 1;
                    }

                    totalSize += offsetRefPos;
                    bufferpos += offsetRefPos;
                    offsetRefPos = 0;

                    switch (IsType(formulaDataList[i].type))
                    {
                        case ParseFormula.ptgStr:
                            int textLen;
                            byte[] strData;

                            // XlsShared.SetString converts the text and fills bf with a character
                            // count and an option byte. The payload is a length byte, that option
                            // byte and the converted bytes. When the option byte is 0 the length
                            // comes from dataCount instead of bf.cch.
                            BiffString bf = new BiffString();
                            strData = XlsShared.SetString(new string(formulaDataList[i].data, 0, formulaDataList[i].dataCount), ref bf);
                            textLen = bf.cch;
                            if (bf.grbit == 0)
                            {
                                textLen = formulaDataList[i].dataCount;
                            }

                            buffer[bufferpos] = (byte)Math.Min(textLen, 32767);
                            buffer[bufferpos + 1] = bf.grbit;
                            Array.Copy(strData, 0, buffer, bufferpos + 2, strData.Length);
                            offsetRefPos += strData.Length + 1 + 1;
                            break;
                        case ParseFormula.ptgInt:
                            // CheckData stored the parsed ushort as one char, which gives back its
                            // 2 bytes here.
                            Array.Copy(
                                ConvertCharsToBytes(formulaDataList[i].data),
                                0, buffer, bufferpos, 2);
                            offsetRefPos += 2;
                            break;
                        case ParseFormula.ptgNum:
                            // CheckData stored the parsed double as 4 chars, which give back its 8
                            // bytes.
                            Array.Copy(
                                ConvertCharsToBytes(formulaDataList[i].data),
                                0, buffer, bufferpos, 8);
                            offsetRefPos += 8;
                            break;
                        case ParseFormula.ptgBool:
                            // CheckData stored TRUE as char 1 and FALSE as char 0, written here as
                            // one byte.
                            buffer[bufferpos] = (byte)formulaDataList[i].data[0];
                            offsetRefPos = 1;
                            break;
                        case ParseFormula.ptgErr:
                            // 'J' is 0x4A, the code given to "#REF!" in errorList. That error is
                            // written as a 5-byte ptgRefErrV (the token and 4 zero bytes) instead of
                            // a 2-byte ptgErr, so the type byte already written is replaced.
                            if (formulaDataList[i].data[0] == 'J')
                            {        // #REF! -> #REF! にformat
                                buffer[bufferpos - 1] = ParseFormula.ptgRefErrV;
                                XlsShared.Fill<byte>(ref buffer, 0, bufferpos, 4);
                                offsetRefPos = 4;
                            }
                            else
                            {
                                // Other errors write the one-byte code CheckData took from
                                // errorList, such as 0x07 for #DIV/0!.
                                buffer[bufferpos] = (byte)formulaDataList[i].data[0];
                                offsetRefPos = 1;
                            }
                            break;
                        case ParseFormula.ptgRef:
                        case ParseFormula.ptgRefV:
                        case ParseFormula.ptgRefA:
                            // Two bytes of row are followed by the first two bytes of the column
                            // word, the one that carries the 0x4000/0x8000 bits set during
                            // normalisation.
                            Array.Copy(BitConverter.GetBytes(formulaDataList[i].y1), 0, buffer, bufferpos, 2);
                            Array.Copy(BitConverter.GetBytes(formulaDataList[i].x1), 0, buffer, bufferpos + 2, 2);
                            offsetRefPos = 4;
                            break;
                        case ParseFormula.ptgArea:
                        case ParseFormula.ptgAreaV:
                        case ParseFormula.ptgAreaA:
                            Array.Copy(BitConverter.GetBytes(formulaDataList[i].y1), 0, buffer, bufferpos, 2);
                            Array.Copy(BitConverter.GetBytes(formulaDataList[i].y2), 0, buffer, bufferpos + 2, 2);
                            Array.Copy(BitConverter.GetBytes(formulaDataList[i].x1), 0, buffer, bufferpos + 4, 2);
                            Array.Copy(BitConverter.GetBytes(formulaDataList[i].x2), 0, buffer, bufferpos + 6, 2);
                            offsetRefPos = 8;
                            break;
                        case ParseFormula.ptgRef3d:
                        case ParseFormula.ptgRef3dV:
                            {
                                // The sheet span ss..se is looked up among the existing xtiList
                                // entries. If no entry matches, iXtiTop keeps dataCount, the index
                                // the new entry will get.
                                iXtiTop = xtiList.dataCount;
                                ixti = 0;
                                inByte = null;
                                xtiList.Top();
                                while (xtiList.Read(ref xtiId, ref xtiLength, ref inByte) == 0)
                                {
                                    XTI xti = new XTI(inByte);
                                    itabFirst = (short)xti.itabFirst;
                                    itabLast = (short)xti.itabLast;
                                    if ((itabFirst == formulaDataList[i].ss) && (itabLast == formulaDataList[i].se))
                                    {
                                        iXtiTop = ixti;
                                        break;
                                    }
                                    ixti++;
                                }
                                Array.Copy(BitConverter.GetBytes((ushort)iXtiTop), 0, buffer, bufferpos, 2);
                                Array.Copy(BitConverter.GetBytes(formulaDataList[i].y1), 0, buffer, bufferpos + 2, 2);
                                Array.Copy(BitConverter.GetBytes(formulaDataList[i].x1), 0, buffer, bufferpos + 4, 2);
                                offsetRefPos = 6;

                                // ss and es record the span under that index. When the index is
                                // past xtiCount, xtiCount grows and an entry with iSUPBOOK 0 is
                                // appended, so a later reference to the same span finds it. With 2
                                // entries and no match, index 2 is written and the list grows to
                                // 3.
                                ss[iXtiTop] = (ushort)(formulaDataList[i].ss);
                                es[iXtiTop] = (ushort)(formulaDataList[i].se);
                                iXtiTop++;
                                if (xtiCount < iXtiTop)
                                {
                                    byte[] xtiBytes;
                                    xtiCount = iXtiTop;
                                    XTI newXti = new XTI();
                                    newXti.iSUPBOOK = 0;
                                    newXti.itabFirst = (UInt16)(ss[iXtiTop - 1]);
                                    newXti.itabLast = (UInt16)(es[iXtiTop - 1]);
                                    xtiBytes = newXti.GetBytes();
                                    xtiList.Append((short)ParseFormula.ptgStr, (short)xtiBytes.Length, xtiBytes);
                                }
                            }
                            break;
                        case ParseFormula.ptgArea3d:
                        case ParseFormula.ptgArea3dA:
                            {
                                // Same lookup as for a single 3D cell, followed by both rows and
                                // both columns, 10 payload bytes in all.
                                iXtiTop = xtiList.dataCount;
                                ixti = 0;
                                inByte = null;
                                xtiList.Top();
                                while (xtiList.Read(ref xtiId, ref xtiLength, ref inByte) == 0)
                                {
                                    XTI xti = new XTI(inByte);
                                    itabFirst = (short)xti.itabFirst;
                                    itabLast = (short)xti.itabLast;
                                    if ((itabFirst == formulaDataList[i].ss) && (itabLast == formulaDataList[i].se))
                                    {
                                        iXtiTop = ixti;
                                        break;
                                    }
                                    ixti++;
                                }
                                Array.Copy(BitConverter.GetBytes((ushort)iXtiTop), 0, buffer, bufferpos, 2);
                                Array.Copy(BitConverter.GetBytes(formulaDataList[i].y1), 0, buffer, bufferpos + 2, 2);
                                Array.Copy(BitConverter.GetBytes(formulaDataList[i].y2), 0, buffer, bufferpos + 4, 2);
                                Array.Copy(BitConverter.GetBytes(formulaDataList[i].x1), 0, buffer, bufferpos + 6, 2);
                                Array.Copy(BitConverter.GetBytes(formulaDataList[i].x2), 0, buffer, bufferpos + 8, 2);

                                ss[iXtiTop] = (ushort)(formulaDataList[i].ss);
                                es[iXtiTop] = (ushort)(formulaDataList[i].se);
                                offsetRefPos = 10;
                                iXtiTop++;
                                if (xtiCount < iXtiTop)
                                {
                                    byte[] xtiBytes;
                                    xtiCount = iXtiTop;
                                    XTI newXti = new XTI();
                                    newXti.iSUPBOOK = 0;
                                    newXti.itabFirst = (UInt16)(ss[iXtiTop - 1]);
                                    newXti.itabLast = (UInt16)(es[iXtiTop - 1]);
                                    xtiBytes = newXti.GetBytes();
                                    xtiList.Append((short)ParseFormula.ptgStr, (short)xtiBytes.Length, xtiBytes);
                                }
                            }
                            break;
                        case ParseFormula.ptgArrayA:
                            // The header stores the counts minus one: 1 column byte and 2 row
                            // bytes, then 4 zero bytes, 7 bytes in all. {1,2;3,4} writes 1 and 1.
                            // The counts are restored when the values are written.
                            formulaDataList[i].x1--;
                            formulaDataList[i].y1--;

                            buffer[bufferpos] = (byte)formulaDataList[i].x1;
                            Array.Copy(BitConverter.GetBytes(formulaDataList[i].y1), 0, buffer, bufferpos + 1, 2);
                            XlsShared.Fill<byte>(ref buffer, 0, bufferpos + 3, 4);
                            offsetRefPos = 7;
                            break;
                        case ParseFormula.ptgAttr:
                            // Writes the low byte of x1 and two bytes of dataCount after the
                            // attribute token.
                            buffer[bufferpos] = (byte)formulaDataList[i].x1;
                            Array.Copy(BitConverter.GetBytes(formulaDataList[i].dataCount), 0, buffer, bufferpos + 1, 2);
                            offsetRefPos = 3;
                            break;
                        default:
                            break;
                    }
                    totalSize += offsetRefPos;
                    bufferpos += offsetRefPos;
                }
            }
            // Fixed before the array values are appended, so it covers the token stream only.
            formulaSize = totalSize;

            tableCount = 0;
            // Array values follow the whole token stream, one block per ptgArrayA entry in order.
            // Each block starts with the same column and row header, and tableCount walks
            // tableDataList from 0 again.
            for (int i = 0; i < formulaCount; i++)
            {
                if (IsType(formulaDataList[i].type) == ParseFormula.ptgArrayA)
                {
                    buffer[bufferpos] = (byte)formulaDataList[i].x1;
                    Array.Copy(BitConverter.GetBytes(formulaDataList[i].y1), 0, buffer, bufferpos + 1, 2);
                    int offsetRefPos = 3;
                    totalSize += offsetRefPos;
                    bufferpos += offsetRefPos;

                    formulaDataList[i].x1++;
                    formulaDataList[i].y1++;
                    int j = 0;
                    // Visits columns × rows values. Each value writes a type byte and then
                    // offsetRefPos bytes of data, which the loop header adds at the end of the
                    // step. {1,2;3,4} gives 3 + 4 × 9 = 39 bytes.
                    for (j = 0; j < (formulaDataList[i].x1 * formulaDataList[i].y1); totalSize += offsetRefPos, bufferpos += offsetRefPos, j++, tableCount++)
                    {
                        buffer[bufferpos] = tableDataList[tableCount].type;
                        totalSize++;
                        bufferpos++;

                        switch ((TableType)tableDataList[tableCount].type)
                        {
                            // A number value is the 8 bytes of its double.
                            case TableType.Number:
                                Array.Copy(
                                    ConvertCharsToBytes(tableDataList[tableCount].data),
                                    0, buffer, bufferpos, 8);
                                offsetRefPos = 8;
                                break;
                            case TableType.String:
                                // A string value is a 2-byte character count, an option byte and
                                // the converted text.
                                BiffString bf = new BiffString();
                                byte[] tempBuffer = XlsShared.SetString(new string(tableDataList[tableCount].data), ref bf);
                                Array.Copy(BitConverter.GetBytes(bf.cch), 0, buffer, bufferpos, 2);
                                buffer[bufferpos + 2] = bf.grbit;
                                Array.Copy(tempBuffer, 0, buffer, bufferpos + 3, tempBuffer.Length);
                                offsetRefPos = tempBuffer.Length + 1 + 2;
                                break;
                            case TableType.Bool:
                                // A boolean value is one byte padded with 7 zeros to the same 8
                                // bytes as a number.
                                buffer[bufferpos] = (byte)tableDataList[tableCount].data[0];
                                XlsShared.Fill<byte>(ref buffer, 0, bufferpos + 1, 7);
                                offsetRefPos = 8;
                                break;
                            default:
                                break;
                        }
                    }
                }
            }

            // The result must fit both the caller's size and MAX_FORMULACODE, array data included.
            if (totalSize > size)
            {
                error = ParseFormula.ERROR_FORMULADATAOVER;
                return -1;
            }
            if (totalSize > ParseFormula.MAX_FORMULACODE)
            {
                error = ParseFormula.ERROR_FORMULADATAOVER;
                return -1;
            }
            // Bytes are copied only when data is given and has room from copyPos. With null data
            // the call still returns the needed size.
            if (data != null && data.Length - copyPos >= totalSize)
            {
                Array.Copy(buffer, 0, data, copyPos, totalSize);
            }
            return totalSize;
        }

        /// <summary>
        /// FORMULADATAのリストを初期化する。
        /// </summary>
        /// <param name="max"></param>
        private void InitDataList(int max)
        {
            // Replaces every entry with a new object, discarding anything left by an earlier
            // parse. max sets how many token entries and array values one parse can hold.
            this.formulaDataList.Clear();
            this.tableDataList.Clear();
            for (int i = 0; i < max; i++)
            {
                this.formulaDataList.Add(new FORMULADATA());
                this.tableDataList.Add(new TABLEDATA());
            }
        }

        /// <summary>
        /// 演算子の情報を fdata に登録する
        /// </summary>
        /// <param name="type"></param>
        /// <returns></returns>
        private FORMULADATA CheckData(ref uint type)
        {
            // formulaDataList[formulaCount] is the token being built, with phase 0x10000000, and
            // entries below it are finished, with phase 0x20000000. ss true means the incoming
            // character continues this token. Otherwise the token is closed and classified,
            // operators are moved through operatorData by priority, and a new entry is opened for
            // the incoming type. The returned entry is the one the caller stores the character in.
            int i;
            int offset = 0;
            string s;
            uint dummytype, firstType = 0x00, secondType = 0x00;

            // 数式のデータを、form に入れる
            FORMULADATA form = this.formulaDataList[formulaCount];
            if (form == null)
            {
                return null;
            }

            // isParam is set right after a call opens. Any token other than ')' means the call has
            // at least one argument. The call's marker sits two below the top because an argument
            // marker was pushed over it.
            if (isParam && IsType(type) != ParseFormula.ptgParen)
            {
                commaData[operatorCount - 2] = 1;
            }
            isParam = false;

            if (IsType(type) == 0x10000)
            {
                bracketsCount++;
            }
            if (IsType(type) == ParseFormula.ptgParen)
            {
                bracketsCount--;
            }
            if (IsType(type) == 0x40000 && bracketsCount == 1)
            {
                commaCount++;
            }

            // A space is dropped outside string literals. It neither ends the token in progress
            // nor starts one, so only literals keep spaces.
            if (IsType(type) == 0x30000)
            {
                if (IsPhase(form.type) == 0x10000000)
                {
                    if (IsType(form.type) != ParseFormula.ptgStr)
                    {
                        return form;
                    }
                }
                else
                {
                    return form;
                }
            }

            // Tokens are only closed or extended when one is in progress, or at the very first
            // call.
            if (IsPhase(form.type) == 0x10000000 || formulaCount == 0)
            {
                bool ss = false;
                // Inside a literal any character type except a quote or the final flush becomes
                // string text. A closing quote or the flush ends the literal, and more than 255
                // characters fail with ERROR_FORMULASTROVER.
                if (IsType(form.type) == ParseFormula.ptgStr)
                {
                    if (type != ParseFormula.ptgStr && type != 0x00)
                    {
                        type = (uint)ParseFormula.ptgStr;
                        ss = true;
                    }
                    else
                    {
                        form.data[form.dataCount] = '\0';
                        type = 0x00;
                        if (form.dataCount > ParseFormula._MAX_FORMULASTRING)
                        {
                            error = ParseFormula.ERROR_FORMULASTROVER;
                            return null;
                        }
                    }
                }

                // A formula may not begin with *, /, ^, =, > or <.
                if (formulaCount == 0 && form.type == 0)
                {
                    if (IsType(type) == ParseFormula.ptgMul || IsType(type) == ParseFormula.ptgDiv || IsType(type) == ParseFormula.ptgPower
                        || IsType(type) == ParseFormula.ptgEQ || IsType(type) == ParseFormula.ptgGT || IsType(type) == ParseFormula.ptgLT)
                    {
                        error = ParseFormula.ERROR_FORMULAUNKNOWN;
                        return null;
                    }
                }

                switch (IsType(type))
                {
                    case ParseFormula.ptgAdd:
                    case ParseFormula.ptgSub:
                        // 符号
                        if (IsType(form.type) == 0x10000
                            || IsType(form.type) == ParseFormula.ptgAdd
                            || IsType(form.type) == ParseFormula.ptgSub
                            || IsType(form.type) == ParseFormula.ptgMul
                            || IsType(form.type) == ParseFormula.ptgDiv
                            || IsType(form.type) == ParseFormula.ptgPower
                            || IsType(form.type) == ParseFormula.ptgConcat
                            || IsType(form.type) == ParseFormula.ptgEQ
                            || IsType(form.type) == ParseFormula.ptgLT
                            || IsType(form.type) == ParseFormula.ptgGT
                            || IsType(form.type) == 0x40000
                            || IsType(form.type) == 0x00
                            || IsStep(form.type) != 0)
                        {
                            type = 0x80000;
                        }
                        break;
                    case ParseFormula.ptgDiv:
                        // '/' after '#' continues an error literal such as #DIV/0!.
                        if (IsType(form.type) == 0x70000)
                        {
                            type = 0x70000;
                            ss = true;
                        }
                        break;
                    case ParseFormula.ptgEQ:
                        // '=' after '>' or '<' merges the pair into ptgGE or ptgLE, and type 0
                        // stops a separate '=' token from being opened.
                        if (IsType(form.type) == ParseFormula.ptgGT)
                        {
                            form.type = 0x10000000 | ParseFormula.ptgGE;
                            type = 0x00;
                        }
                        if (IsType(form.type) == ParseFormula.ptgLT)
                        {
                            form.type = 0x10000000 | ParseFormula.ptgLE;
                            type = 0x00;
                        }
                        break;
                    case ParseFormula.ptgGT:
                        // '>' after '<' merges into ptgNE; => is rejected.
                        if (IsType(form.type) == ParseFormula.ptgLT)
                        {
                            form.type = 0x10000000 | ParseFormula.ptgNE;
                            type = 0x00;
                        }
                        if (IsType(form.type) == ParseFormula.ptgEQ)
                        {
                            error = ParseFormula.ERROR_FORMULAUNKNOWN;
                            return null;
                        }
                        break;
                    case ParseFormula.ptgParen:
                        // Empty plain parentheses, (), are rejected. A call such as PI() never
                        // reaches this because the '(' became a call opener.
                        if (IsType(form.type) == 0x10000)
                        {
                            error = ParseFormula.ERROR_FORMULAUNKNOWN;
                            return null;
                        }
                        break;
                    case ParseFormula.ptgArrayA:
                        // {} and a ';' right after '{' are both rejected.
                        if (IsType(form.type) == 0xA0000)
                        {
                            error = ParseFormula.ERROR_FORMULAUNKNOWN;
                            return null;
                        }
                        break;
                    case 0xC0000:
                        if (IsType(form.type) == 0xA0000)
                        {
                            error = ParseFormula.ERROR_FORMULAUNKNOWN;
                            return null;
                        }
                        break;
                    case 0x90000:
                        // '!' after '#' continues an error literal such as #REF!.
                        if (IsType(form.type) == 0x70000)
                        {
                            type = 0x70000;
                            ss = true;
                        }
                        break;
                    case 0x10000:
                        // '(' right after an area such as A1:B2 is rejected.
                        if (IsType(form.type) == ParseFormula.ptgArea)
                        {
                            error = ParseFormula.ERROR_FORMULAUNKNOWN;
                            return null;
                        }
                        break;
                    case 0x30000:
                        if (IsType(form.type) == 0x30000)
                        {
                            ss = true;
                        }
                        break;
                    case 0x80000:
                        // Plain text continues plain text, an error literal, an area or a 3D
                        // reference: the characters after ':' or '!' are collected into the same
                        // entry.
                        if (IsType(form.type) == 0x70000)
                        {
                            type = 0x70000;
                            ss = true;
                        }
                        if (IsType(form.type) == 0x80000
                            || IsType(form.type) == ParseFormula.ptgArea
                            || IsType(form.type) == ParseFormula.ptgArea3d
                            || IsType(form.type) == ParseFormula.ptgRef3d
                            || IsType(form.type) == ParseFormula.ptgRef3dV)
                        {
                            ss = true;
                        }
                        break;
                    default:
                        break;
                }

                // An error literal that is not being continued is looked up in errorList without
                // regard to case. Its data becomes the one-character code, so #div/0! becomes
                // 0x07. An unknown literal fails.
                if (ss == false && IsType(form.type) == 0x70000)
                {
                    form.data[form.dataCount] = '\0';
                    s = new String(form.data, 0, form.dataCount);
                    s = s.ToUpper();
                    for (i = 0; i < errorList.Length; i++)
                    {
                        if (String.Compare(errorList[i].name, s) == 0)
                        {
                            break;
                        }
                    }
                    if (i < errorList.Length && !String.IsNullOrEmpty(errorList[i].name))
                    {
                        form.data = new char[1];
                        form.data[0] = (Char)errorList[i].cd;
                        form.type = 0x20000000 | ParseFormula.ptgErr;
                    }
                    else
                    {
                        error = ParseFormula.ERROR_FORMULAUNKNOWN;
                        return null;
                    }

                }

                if (ss == false && IsType(form.type) == 0x80000)
                {
                    form.data[form.dataCount] = '\0';
                    // A leading sign character is recorded in the sign bits, 0x1000000 for + and
                    // 0x2000000 for -, and skipped through offset when the text is read.
                    if (form.data[0] == '+')
                    {
                        form.type |= 0x1000000;
                    }
                    if (form.data[0] == '-')
                    {
                        form.type |= 0x2000000;
                    }
                    // Text followed by '!' must be a sheet name known to both GetSheetNo and
                    // GetRefSheetNo. The entry becomes a 3D reference in progress with ss = se =
                    // sheet number - 1 and xs = the reference-sheet number. Its text is emptied so
                    // the '!' and the cell text can follow.
                    if (IsType(type) == 0x90000)
                    {
                        int sheetNo;
                        int shtrefNo;
                        s = new String(form.data, 0, form.dataCount);
                        s = s.ToUpper();

                        if (IsSign(form.type) != 0)
                        {
                            offset++;
                        }
                        sheetNo = this.GetSheetNo(s.Substring(offset));
                        shtrefNo = this.GetRefSheetNo(s.Substring(offset));
                        if (sheetNo != 0 && shtrefNo != 0)
                        {
                            for (i = operatorCount - 1; i >= 0; i--)
                            {
                                if (IsFormula(operatorData[i]) != 0)
                                {
                                    break;
                                }
                            }
                            dummytype = ParseFormula.ptgRef3dV;
                            form.type = dummytype | 0x10000000 | IsSign(form.type);
                            type = dummytype;
                            ss = true;
                            form.ss = form.se = sheetNo - 1;
                            form.xs = shtrefNo;
                            form.dataCount = 0;
                        }
                        else
                        {
                            error = ParseFormula.ERROR_FORMULAUNKNOWN;
                            return null;
                        }
                    }
                    else if (IsType(type) == 0x10000)
                    {
                        // 関数
                        s = new String(form.data, 0, form.dataCount);
                        // Text followed by '(' is a function name, matched in upper case, with a
                        // leading '@' skipped.
                        s = s.ToUpper();

                        if (IsSign(form.type) != 0)
                        {
                            offset++;
                        }
                        if (s[offset] == '@')
                        {
                            offset++;
                        }
                        // With a sign in front, the '(' becomes a signed plain '(' rather than a
                        // call; the sign is carried in type.
                        if (IsSign(form.type) != 0 && offset <= s.Length)
                        {
                            type = IsSign(form.type) | 0x10000;
                            form.data = null;
                            form.type = 0;
                            ss = true;
                        }
                        else
                        {
                            for (i = 0; i < formulaList.Length; i++)
                            {
                                if (String.Compare(s.Substring(offset), formulaList[i].name) == 0)
                                {
                                    break;
                                }
                            }
                            if (i < formulaList.Length)
                            {
                                type = 0x00;
                                // A matched function pushes its marker (number | 0x100000 | sign)
                                // and an argument marker 0x40000. The entry becomes the call
                                // opener (number | 0x200000 | 0x100000) and stays in place as call
                                // structure.
                                operatorData[operatorCount] = (uint)formulaList[i].cd | 0x100000 | IsSign(form.type);
                                commaData[operatorCount] = 0;

                                if ((formulaList[i].cd == 78)
                                    || (formulaList[i].cd == ParseFormula.ptgBool)
                                    || (formulaList[i].cd == 148))
                                {
                                    // OFFSET, INDEX (the ptgBool value 29) and INDIRECT nested in
                                    // another call get 224 in inFormula, which later wraps the
                                    // emitted token byte down by 0x20.
                                    for (int j = operatorCount - 2; j >= 0; j--)
                                    {
                                        if ((operatorData[j] & 0x100000) != 0)
                                        {
                                            inFormula[operatorCount] = 224;
                                            break; // 外側が見つかったら終了
                                        }
                                    }
                                }

                                if ((formulaList[i].cd == 344)
                                    || (formulaList[i].cd == 346)
                                    || (formulaList[i].cd == 8)
                                    || (formulaList[i].cd == 9))
                                {
                                    // SUBTOTAL, COUNTIF, ROW and COLUMN nested in another call get
                                    // 0x20 in inFormula, which raises the emitted token byte by
                                    // 0x20.
                                    for (int j = operatorCount - 2; j >= 0; j--)
                                    {
                                        if ((operatorData[j] & 0x100000) != 0)
                                        {
                                            inFormula[operatorCount] = ParseFormula.ptgArray;
                                            break; // 外側が見つかったら終了
                                        }
                                    }
                                }

                                operatorCount++;
                                isParam = true;
                                operatorData[operatorCount] = 0x40000;
                                operatorCount++;

                                form.data = null;
                                form.type = (uint)formulaList[i].cd
                                    | 0x200000
                                    | 0x100000
                                    | 0x10000000;

                                ss = true;

                                if (i == 1)
                                {
                                    isIFFormula = true;
                                }

                            }
                            else
                            {
                                error = ParseFormula.ERROR_FORMULAUNKNOWN;
                                return null;
                            }
                        }
                    }
                    else
                    {
                        // セル参照, 数値, 論理値
                        s = new string(form.data, 0, form.dataCount);

                        // Any other text is a reference, a number or TRUE/FALSE. GetAreaX and
                        // GetAreaY read its column letters and row digits, and x2/y2 get their
                        // "absent" bits until a ':' supplies a second corner.
                        if (IsSign(form.type) != 0)
                        {
                            offset++;
                        }

                        form.x1 = GetAreaX(s.Substring(offset).TrimEnd('\0'));
                        form.y1 = GetAreaY(s.Substring(offset).TrimEnd('\0'));
                        form.x2 = 0x400000;
                        form.y2 = 0x800000;
                        // Text followed by ':' is a sheet name starting a sheet span, or the first
                        // corner of an area. A corner needs at least a column or a row, so A: and
                        // 3: both qualify.
                        if (IsType(type) == 0x50000)
                        {
                            int sheetNo;
                            int shtrefNo;

                            workString = s.ToUpper();
                            sheetNo = this.GetSheetNo(workString);
                            shtrefNo = this.GetRefSheetNo(workString);
                            if (sheetNo != 0 && shtrefNo != 0)
                            {
                                form.type = 0x10000000 | ParseFormula.ptgRef3d | IsSign(form.type);
                                type = ParseFormula.ptgRef3d;
                                ss = true;
                                form.ss = form.se = sheetNo - 1;
                                form.xs = shtrefNo;
                                form.dataCount = 0;
                            }
                            else if ((form.x1 & 0x400000) == 0
                                || (form.y1 & 0x800000) == 0)
                            {
                                form.type = 0x10000000 | ParseFormula.ptgArea | IsSign(form.type);
                                ss = true;
                                type = ParseFormula.ptgArea;
                                form.dataCount = 0;
                            }
                            else
                            {
                                error = ParseFormula.ERROR_FORMULAUNKNOWN;
                                return null;
                            }
                        }
                        else
                        {
                            // Text with both a column and a row is a cell reference. With no call
                            // open, or with a sign, it is value class ptgRefV; inside a call it
                            // stays ptgRef for the later passes to adjust.
                            if ((form.x1 & 0x400000) == 0
                                && (form.y1 & 0x800000) == 0)
                            {
                                form.data = null;
                                for (i = operatorCount - 1; i >= 0; i--)
                                {
                                    if (IsFormula(operatorData[i]) != 0)
                                    {
                                        break;
                                    }
                                }
                                if (i < 0 || IsSign(form.type) != 0)
                                {
                                    form.type = 0x20000000 | ParseFormula.ptgRefV | IsSign(form.type);
                                }
                                else
                                {
                                    form.type = 0x20000000 | ParseFormula.ptgRef | IsSign(form.type);
                                }
                            }
                            else
                            {
                                int j;
                                s = new String(form.data, 0, form.dataCount);
                                // Only digits and '+' with a value up to 0xffff give ptgInt, so
                                // 70000 falls through to ptgNum. Digits with '-', '.', 'e' or 'E',
                                // as in 1.5, -5 or 1e3, give ptgNum. Anything else must be TRUE or
                                // FALSE in any case.
                                for (j = 0; j < s.Length; j++)
                                {
                                    if ((s[j] < '0' || s[j] > '9') && s[j] != '+')
                                    {
                                        break;
                                    }
                                }
                                if (j >= s.Length && Convert.ToDouble(s) <= 0xffff)
                                {
                                    form.type = 0x10000000 | ParseFormula.ptgInt;
                                }
                                else
                                {
                                    s = new String(form.data, 0, form.dataCount);
                                    for (j = 0; j < s.Length; j++)
                                    {
                                        if ((s[j] < '0' || s[j] > '9')
                                            && (s[j] != '-' && s[j] != '+' && s[j] != 'e' && s[j] != '.' && s[j] != 'E'))
                                        {
                                            break;
                                        }
                                    }
                                    if (j >= s.Length)
                                    {
                                        form.type = 0x10000000 | ParseFormula.ptgNum;
                                    }
                                    else
                                    {
                                        workString = new String(form.data, 0, form.dataCount);
                                        workString = workString.ToUpper();
                                        if (String.Compare(workString, "TRUE") == 0)
                                        {
                                            s = workString;
                                            form.data = new char[1];
                                            form.data[0] = '\x0001';
                                            form.dataCount = 1;
                                            form.type = 0x20000000 | ParseFormula.ptgBool;
                                        }
                                        else if (String.Compare(workString, "FALSE") == 0)
                                        {
                                            s = workString;
                                            form.data = new char[1];
                                            form.data[0] = '\0';
                                            form.dataCount = 1;
                                            form.type = 0x20000000 | ParseFormula.ptgBool;
                                        }
                                        else
                                        {
                                            error = ParseFormula.ERROR_FORMULAUNKNOWN;
                                            return null;
                                        }
                                    }
                                }
                            }
                        }
                    }
                }

                if (!ss)
                {
                    switch (IsType(form.type))
                    {
                        // The number is parsed and its bytes are packed two to a char, so a ptgInt
                        // becomes 1 char and a ptgNum 4 chars, ready for ConvertCharsToBytes when
                        // the bytes are written.
                        case ParseFormula.ptgInt:
                            ushort intValue;
                            s = new String(form.data, 0, form.dataCount);
                            ushort.TryParse(s, out intValue);
                            form.data = ConvertBytesToChars(BitConverter.GetBytes(intValue));
                            form.type = IsType(form.type) | 0x20000000;
                            break;
                        case ParseFormula.ptgNum:
                            double numValue;
                            s = new String(form.data, 0, form.dataCount);
                            double.TryParse(s, out numValue);
                            form.data = ConvertBytesToChars(BitConverter.GetBytes(numValue));
                            form.type = IsType(form.type) | 0x20000000;
                            break;
                        case ParseFormula.ptgRef3d:
                        case ParseFormula.ptgRef3dV:
                            form.data[form.dataCount] = '\0';
                            // The first stored character is the ':' or '!' that led into this
                            // part, so it is removed. A further '!' ends a sheet span such as
                            // Sheet1:Sheet2!, whose last sheet sets se.
                            s = new String(form.data, 0, form.dataCount).Substring(1);
                            if (IsType(type) == 0x90000)
                            {
                                int sheetNo;
                                int shtrefNo;

                                s = s.ToUpper();
                                sheetNo = this.GetSheetNo(s);
                                shtrefNo = this.GetRefSheetNo(s);
                                if (sheetNo != 0 && shtrefNo != 0)
                                {
                                    type = ParseFormula.ptgRef3d;
                                    ss = true;
                                    form.se = sheetNo - 1;

                                    form.xs = shtrefNo;
                                    form.dataCount = 0;
                                }
                                else
                                {
                                    this.error = ParseFormula.ERROR_FORMULAUNKNOWN;
                                    return null;
                                }
                            }
                            else
                            {
                                // Otherwise the text is a cell. Another ':' turns it into a 3D
                                // area, which needs a column or a row; without one, a complete
                                // cell is required.
                                form.x1 = GetAreaX(s);
                                form.y1 = GetAreaY(s);
                                form.x2 = 0x400000;
                                form.y2 = 0x800000;
                                if (IsType(type) == 0x50000)
                                {
                                    if ((form.x1 & 0x400000) != 0
                                        && (form.y1 & 0x800000) != 0)
                                    {
                                        this.error = ParseFormula.ERROR_FORMULAUNKNOWN;
                                        return null;
                                    }
                                    form.type = 0x10000000 | ParseFormula.ptgArea3d | IsSign(form.type);
                                    type = ParseFormula.ptgArea3d;
                                    ss = true;
                                    form.dataCount = 0;

                                }
                                else
                                {
                                    form.data = null;
                                    if ((form.x1 & 0x400000) != 0
                                        || (form.y1 & 0x800000) != 0)
                                    {
                                        this.error = ParseFormula.ERROR_FORMULAUNKNOWN;
                                        return null;
                                    }
                                    form.type = IsType(form.type) | IsSign(form.type) | 0x20000000;
                                }
                            }
                            break;
                        case ParseFormula.ptgArea:
                        case ParseFormula.ptgArea3d:
                            form.data[form.dataCount] = '\0';
                            // The text after ':' is the second corner. The corners must agree:
                            // both whole columns, both whole rows, or both full cells. 3:C and
                            // A1:C are rejected, and so is an area followed by '!' or another ':'.
                            s = new String(form.data, 0, form.dataCount).Substring(1);
                            form.x2 = GetAreaX(s.TrimEnd('\0'));
                            form.y2 = GetAreaY(s.TrimEnd('\0'));

                            form.data = null;
                            if (((form.x2 & 0x400000) != 0
                                    && (form.y2 & 0x800000) != 0)
                                || (((form.x1 & 0x400000) != 0
                                    && (form.y2 & 0x800000) != 0)
                                    || ((form.y1 & 0x800000) != 0
                                        && (form.x2 & 0x400000) != 0)))
                            {
                                error = ParseFormula.ERROR_FORMULAUNKNOWN;
                                return null;
                            }
                            if ((form.x1 & 0x400000) == 0 && (form.y1 & 0x800000) == 0)
                            {
                                if ((form.x2 & 0x400000) != 0
                                    || (form.y2 & 0x800000) != 0)
                                {
                                    error = ParseFormula.ERROR_FORMULAUNKNOWN;
                                    return null;
                                }
                            }
                            if (IsType(type) == 0x90000 || IsType(type) == 0x50000)
                            {
                                error = ParseFormula.ERROR_FORMULAUNKNOWN;
                                return null;
                            }
                            break;
                        case 0xA0000:
                            // 配列の開始
                            form.data = null;
                            if (isTable)
                            {
                                error = ParseFormula.ERROR_FORMULAUNKNOWN;
                                return null;
                            }
                            isTable = true;
                            tableX = 0;
                            tableY = 1;
                            tableC = 0;
                            formulaCount--;
                            break;
                        case ParseFormula.ptgAdd:
                        case ParseFormula.ptgSub:
                        case ParseFormula.ptgMul:
                        case ParseFormula.ptgDiv:
                        case ParseFormula.ptgPower:
                        case ParseFormula.ptgConcat:
                        case ParseFormula.ptgLT:
                        case ParseFormula.ptgLE:
                        case ParseFormula.ptgEQ:
                        case ParseFormula.ptgGE:
                        case ParseFormula.ptgGT:
                        case ParseFormula.ptgNE:
                        case ParseFormula.ptgParen:
                        case 0x10000:
                        case 0x30000:
                        case 0x40000:
                        case 0x50000:
                            // Inside an array a comma only separates values, so its entry is
                            // dropped.
                            if (isTable && IsType(form.type) == 0x40000)
                            {
                                form.data = null;
                                formulaCount--;
                            }
                            else
                            {
                                // A comma directly inside a plain '(', as in (1,2), or with no
                                // call open at all, fails with ERROR_FORMULANOFORMULA.
                                if (operatorCount > 0 && IsType(operatorData[operatorCount - 1]) == 0x10000
                                    && IsType(form.type) == 0x40000)
                                {
                                    error = ParseFormula.ERROR_FORMULANOFORMULA;
                                    return null;
                                }
                                firstType = IsType(form.type);
                                // A ':' that did not join an area reference is handled as an
                                // operator and later written as token 0x11.
                                if (firstType == 0x50000)
                                {
                                    firstType = 0x11;
                                }
                                if (IsType(form.type) == 0x40000)
                                {
                                    // A comma raises the argument count of the innermost open
                                    // call.
                                    for (i = operatorCount - 1; i >= 0; i--)
                                    {
                                        if (IsFormula(operatorData[i]) != 0)
                                        {
                                            commaData[i]++;
                                            break;
                                        }
                                    }
                                    if (i < 0)
                                    {
                                        error = ParseFormula.ERROR_FORMULANOFORMULA;
                                        return null;
                                    }
                                }

                                if (operatorCount != 0)
                                {
                                    // The stack is scanned from the top. Each operator whose
                                    // priority is at least that of the incoming one is written as
                                    // a finished entry; the scan stops at a plain '(', at an
                                    // argument marker or, unless ')' is coming, at a function
                                    // marker.
                                    for (i = operatorCount - 1; i >= 0; i--)
                                    {
                                        secondType = IsType(operatorData[i]);
                                        if (IsFormula(secondType) != 0)
                                        {
                                            // ')' reaching a function marker writes the call entry
                                            // with its argument count and any inFormula value. A
                                            // sign on the marker writes ptgUplus or ptgUminus
                                            // after the call, so -SUM(A1) ends with ptgUminus.
                                            if (firstType != ParseFormula.ptgParen)
                                            {
                                                break;
                                            }
                                            form.type = secondType | 0x20000000;
                                            form.data = null;
                                            form.dataCount = commaData[i];
                                            operatorCount--;
                                            formulaCount++;
                                            form = this.formulaDataList[formulaCount];
                                            if (inFormula[i] != 0)
                                            {
                                                formulaDataList[formulaCount - 1].infunc = inFormula[i];
                                            }
                                            if (form == null)
                                            {
                                                return null;
                                            }

                                            dummytype = 0x00;
                                            if (IsSign(secondType) == 0x1000000)
                                            {
                                                dummytype = ParseFormula.ptgUplus;
                                            }
                                            if (IsSign(secondType) == 0x2000000)
                                            {
                                                dummytype = ParseFormula.ptgUminus;
                                            }
                                            if (dummytype == 0x00)
                                            {
                                                break;
                                            }
                                            form.type = dummytype | 0x20000000;
                                            formulaCount++;
                                            form = this.formulaDataList[formulaCount];
                                            if (form != null)
                                            {
                                                break;
                                            }
                                            return null;
                                        }
                                        if (secondType == 0x10000)
                                        {
                                            // ')' reaching a plain '(' pops it and keeps its sign
                                            // for the ptgParen written below; other operators just
                                            // stop here.
                                            if (firstType != ParseFormula.ptgParen)
                                            {
                                                break;
                                            }
                                            secondType |= IsSign(operatorData[i]);
                                            operatorCount--;
                                            break;
                                        }
                                        if (secondType == 0x40000)
                                        {
                                            // At an argument marker a comma writes a separator and
                                            // pops the marker, which is pushed again below. ')'
                                            // writes the closer and goes on down to the function
                                            // marker.
                                            if (firstType == 0x40000)
                                            {
                                                form.type = 0x20200000;
                                                formulaCount++;
                                                form = this.formulaDataList[formulaCount];
                                                if (form == null)
                                                {
                                                    return null;
                                                }
                                            }
                                            if (firstType == ParseFormula.ptgParen)
                                            {
                                                form.type = 0x20260000;
                                                formulaCount++;
                                                form = this.formulaDataList[formulaCount];
                                                if (form == null)
                                                {
                                                    return null;
                                                }
                                            }
                                            if (firstType == 0x40000)
                                            {
                                                operatorCount--;
                                            }
                                            if (firstType != ParseFormula.ptgParen)
                                            {
                                                break;
                                            }
                                        }

                                        // CheckPriority ≤ 0 means the stacked operator binds at
                                        // least as tightly, so it is written first. For 1-2-3 the
                                        // first '-' is written when the second arrives, giving
                                        // left-to-right order.
                                        if ((this.CheckPriority(firstType, secondType)) <= 0)
                                        {
                                            form.type = secondType | 0x20000000;
                                            form.data = null;
                                            operatorCount--;
                                            formulaCount++;
                                            form = formulaDataList[formulaCount];
                                            if (form == null)
                                            {
                                                return null;
                                            }
                                        }
                                    }
                                }

                                switch (firstType)
                                {
                                    // ')' closing a plain group writes ptgParen, then ptgUplus or
                                    // ptgUminus when the '(' was signed.
                                    case ParseFormula.ptgParen:
                                        if (IsFormula(secondType) == 0)
                                        {
                                            form.type = firstType | 0x20000000;
                                            form.data = null;
                                            formulaCount++;
                                            form = formulaDataList[formulaCount];
                                            if (form == null)
                                            {
                                                return null;
                                            }

                                            dummytype = 0x00;
                                            if (IsSign(secondType) == 0x1000000)
                                            {
                                                dummytype = ParseFormula.ptgUplus;
                                            }
                                            if (IsSign(secondType) == 0x2000000)
                                            {
                                                dummytype = ParseFormula.ptgUminus;
                                            }
                                            if (dummytype != 0x00)
                                            {
                                                form.type = dummytype | 0x20000000;
                                                formulaCount++;
                                                form = formulaDataList[formulaCount];
                                                if (form == null)
                                                {
                                                    return null;
                                                }
                                            }
                                        }
                                        break;
                                    default:
                                        // Any other incoming operator, '(' or comma is pushed with
                                        // its sign bits.
                                        operatorData[operatorCount] = firstType | IsSign(form.type);
                                        operatorCount++;
                                        break;
                                }

                                // Operator entries never stay in formulaDataList. The slot is
                                // cleared and reused, since the increment below undoes this
                                // decrement.
                                form.type = 0x00;
                                form.data = null;
                                formulaCount--;
                            }
                            break;
                        default:
                            break;
                    }
                    // A signed reference is followed by a ptgUplus or ptgUminus entry, so -A1
                    // encodes as A1 then ptgUminus.
                    if (IsType(form.type) == ParseFormula.ptgRef ||
                        IsType(form.type) == ParseFormula.ptgRefV ||
                        IsType(form.type) == ParseFormula.ptgRef3d ||
                        IsType(form.type) == ParseFormula.ptgRef3dV ||
                        IsType(form.type) == ParseFormula.ptgArea ||
                        IsType(form.type) == ParseFormula.ptgArea3d)
                    {
                        if ((IsSign(form.type) != 0) && (!ss))
                        {
                            if (IsSign(form.type) == 0x1000000)
                            {
                                dummytype = ParseFormula.ptgUplus;
                            }
                            else
                            {
                                dummytype = ParseFormula.ptgUminus;
                            }
                            formulaCount++;
                            form = this.formulaDataList[formulaCount];
                            if (form == null)
                            {
                                return null;
                            }

                            form.type = dummytype | 0x20000000;
                        }
                    }
                }
                if (!ss)
                {
                    // Inside an array each value moves to tableDataList and its entry is dropped.
                    // ';' starts a new row and '}' closes the array, keeping its entry for the
                    // encoder.
                    if (isTable)
                    {
                        bool bl1 = true;

                        if (tableCount > tableMax)
                        {
                            this.error = ParseFormula.ERROR_FORMULAMEMALLOC;
                            return null;
                        }

                        switch (IsType(form.type))
                        {
                            case ParseFormula.ptgInt:
                                this.tableDataList[this.tableCount].type = (byte)TableType.Number;
                                this.tableDataList[this.tableCount].data = form.data;
                                break;
                            case ParseFormula.ptgNum:
                                this.tableDataList[this.tableCount].type = (byte)TableType.Number;
                                this.tableDataList[this.tableCount].data = form.data;
                                break;
                            case ParseFormula.ptgStr:
                                this.tableDataList[this.tableCount].type = (byte)TableType.String;
                                this.tableDataList[this.tableCount].data = form.data;
                                break;
                            case ParseFormula.ptgBool:
                                this.tableDataList[this.tableCount].type = (byte)TableType.Bool;
                                this.tableDataList[this.tableCount].data = form.data;
                                break;
                            case 0x40000:
                            case 0xA0000:
                                bl1 = false;
                                form.type = 0x00;
                                break;
                            case ParseFormula.ptgArrayA:
                                this.isTable = false;
                                bl1 = false;
                                // A short last row is padded to tableX by skipping slots.
                                // {1,2,3;4} skips two slots after the 4.
                                if (this.tableC % this.tableX != 0)
                                {
                                    this.tableCount += this.tableX - this.tableC % this.tableX;
                                }
                                form.x1 = this.tableX;
                                form.y1 = this.tableY;
                                break;
                            case 0xC0000:
                                this.tableY++;
                                formulaCount--;
                                bl1 = false;
                                form.type = 0x00;
                                if (this.tableC % this.tableX != 0)
                                {
                                    this.tableCount += this.tableX - this.tableC % this.tableX;
                                }
                                break;
                            default:
                                this.error = ParseFormula.ERROR_FORMULAUNKNOWN;
                                return null;
                        }
                        form.data = null;
                        if (bl1)
                        {
                            // Only values in the first row count toward tableX, so the first row
                            // fixes the width.
                            if (this.tableY == 0x01)
                            {
                                this.tableX++;
                            }
                            this.tableC++;
                            this.tableCount++;
                            formulaCount--;
                            form.type = 0x00;
                        }
                    }

                    // A closed token that is kept moves formulaCount on, and the next entry
                    // becomes the current one.
                    this.formulaCount++;
                    form = this.formulaDataList[formulaCount];
                    if (form == null)
                    {
                        return null;
                    }
                }
            }

            // With no token in progress and a nonzero type, a new entry starts with a 4096-char
            // buffer, the in-progress phase and the sign bits. For ptgStr the type is set to 0 so
            // that the opening quote is not stored.
            if (IsPhase(form.type) == 0 && type != 0)
            {
                form.data = new char[ParseFormula._MAX_PARAMSTRING];
                form.dataCount = 0;
                form.type = IsType(type) | 0x10000000 | IsSign(type);
                if (IsType(type) == ParseFormula.ptgStr)
                {
                    type = 0x00;
                }
            }

            return form;
        }

        /// <summary>
        /// Byteの配列をcharの配列に変換する。
        /// </summary>
        /// <param name="bytes"></param>
        /// <returns></returns>
        private static char[] ConvertBytesToChars(byte[] bytes)
        {
            // Packs bytes two to a char, low byte first. An odd final byte gets a char of its own,
            // so { 0x34, 0x12, 0x56 } gives 0x1234 and 0x0056.
            int byteLength = bytes.Length;
            int charLength = byteLength / 2;
            if (byteLength % 2 == 1)
            {
                charLength++;
            }
            char[] chrs = new char[charLength];
            for (int i = 0; i < charLength; i++)
            {
                UInt16 unit = bytes[i * 2];
                if (i * 2 + 1 < byteLength)
                {
                    unit += (UInt16)(bytes[i * 2 + 1] << 8);
                }
                chrs[i] = (char)unit;
            }
            return chrs;
        }

        /// <summary>
        /// charの配列をbyteの配列に変換する。
        /// </summary>
        /// <param name="chrs"></param>
        /// <returns></returns>
        private static byte[] ConvertCharsToBytes(char[] chrs)
        {
            // Reverses ConvertBytesToChars, writing each char's low byte before its high byte; the
            // result always has twice as many bytes as chars.
            int max = chrs.Length;
            byte[] bytes = new byte[max * 2];

            for (int i = 0; i < max; i++)
            {
                UInt16 unit = chrs[i];
                bytes[i * 2] = (byte)(unit & 0x00ff);
                bytes[i * 2 + 1] = (byte)(unit >> 8);
            }

            return bytes;
        }

        // a + 10 - 20 の演算符号の 優先順位 add:3-sub:4
        private int CheckPriority(uint type1, uint type2)
        {
            // Ranks ')' 0, & 1, comparisons 2, + and - 3, * and / 4, ^ 5 and '(' 6. Codes not
            // listed, such as the comma, 0x11 and %, also get 0. The difference tells the caller
            // whether the stacked operator is written before the incoming one, so ('+', '*') gives
            // -1 and '*' is written.
            int priority1 = 0;
            int priority2 = 0;

            if (type1 == ParseFormula.ptgParen)
            {
                priority1 = 0;
            }

            if (type1 == ParseFormula.ptgConcat)
            {
                priority1 = 1;
            }

            if (type1 == ParseFormula.ptgEQ || type1 == ParseFormula.ptgLT || type1 == ParseFormula.ptgGT || type1 == ParseFormula.ptgGE || type1 == ParseFormula.ptgLE || type1 == ParseFormula.ptgNE)
            {
                priority1 = 2;
            }

            if ((type1 == ParseFormula.ptgAdd) || type1 == ParseFormula.ptgSub)
            {
                priority1 = 3;
            }

            if (type1 == ParseFormula.ptgMul || type1 == ParseFormula.ptgDiv)
            {
                priority1 = 4;
            }

            if (type1 == ParseFormula.ptgPower)
            {
                priority1 = 5;
            }

            if (type1 == 0x10000)
            {
                priority1 = 6;
            }
		
            if (type2 == ParseFormula.ptgParen)
            {
                priority2 = 0;
            }

            if (type2 == ParseFormula.ptgConcat)
            {
                priority2 = 1;
            }

            if (type2 == ParseFormula.ptgEQ || type2 == ParseFormula.ptgLT || type2 == ParseFormula.ptgGT || type2 == ParseFormula.ptgGE || type2 == ParseFormula.ptgLE || type2 == ParseFormula.ptgNE)
            {
                priority2 = 2;
            }

            if (type2 == ParseFormula.ptgAdd || type2 == ParseFormula.ptgSub)
            {
                priority2 = 3;
            }

            if (type2 == ParseFormula.ptgMul || type2 == ParseFormula.ptgDiv)
            {
                priority2 = 4;
            }

            if (type2 == ParseFormula.ptgPower)
            {
                priority2 = 5;
            }

            if (type2 == 0x10000)
            {
                priority2 = 6;
            }
            return priority1 - priority2;
        }

        /// <summary>
        /// シート名に対応するインデックスを返す。
        /// </summary>
        /// <param name="sheetName"></param>
        /// <returns></returns>
        private int GetRefSheetNo(String sheetName)
        {
            // Splits sheetRefTable at '/' and compares each name with sheetName without regard to
            // case. A match returns its 1-based position in refSheetTableList, appending the name
            // first if it is new. With "Data/Calc" and an empty list, "calc" is appended and 1 is
            // returned. An empty table, an empty name or no match gives 0.
            if (String.IsNullOrEmpty(this.sheetRefTable))
            {
                return 0;
            }

            char[] tempTable = new char[32];
            int counter = 0;

            for (int i = 0; i < this.sheetRefTable.Length; counter++)
            {
                int j = 0;
                while (this.sheetRefTable.Length > i)
                {
                    if (this.sheetRefTable[i] == '/')
                    {
                        i++;
                        break;
                    }
                    tempTable[j++] = sheetRefTable[i++];
                }
                if (j == 0 || j > 31)
                {
                    return 0;
                }

                String refSheetName = new String(tempTable, 0, j);
                if (string.Compare(refSheetName, sheetName, true) == 0)
                {
                    int k = 0;
                    for (; k < this.refSheetTableList.Count; k++)
                    {
                        if (String.Compare(sheetName, this.refSheetTableList[k], true) == 0)
                        {
                            return k + 1;
                        }
                    }
                    this.refSheetTableList.Add(sheetName);
                    return k + 1;
                }
            }
            return 0;
        }

        /// <summary>
        /// シート名に対応するインデックスを返す
        /// </summary>
        /// <param name="sheetName">シート名</param>
        /// <returns></returns>
        private int GetSheetNo(String sheetName)
        {
            // Returns the 1-based position of the first name matching without regard to case, or 0
            // when the table is empty or has no match.
            if(this.sheetNameTable == null || this.sheetNameTable.Length == 0)
            {
                return 0;
            }

            for(int i = 0; i < this.sheetNameTable.Length; i++)
            {
                if(string.Compare(this.sheetNameTable[i], sheetName, true) == 0)
                {
                    return i + 1;
                }
            }
            return 0;
        }

        /// <summary>
        /// 配列の引数のXpositionを返す
        /// </summary>
        /// <param name="col">引数の文字列</param>
        /// <returns></returns>
        private int GetAreaX(String col)
        {
            // Reads letters after an optional leading '$' up to the first non-letter. The second
            // letter adds 1 first, so A = 0, Z = 25, AB = (0 + 1) × 26 + 1 = 27 and IV = 9 × 26 +
            // 21 = 255. Any three letters exceed 255. No letters or a value over 255 return
            // 0x400000, and '$' adds 0x100000.
            int ret = 0;
            bool hasLetter = false;
            bool absSign = false;
            int start = 0;

            if (col[start] == '$')
            {
                absSign = true;
                start++;
            }

            int state = 0;
            while (start < col.Length)
            {
                char work = col[start];
                Char workOut = '\0';

                if (work >= 'a' && work <= 'z')
                {
                    workOut = (Char)(work - 'a' + 0x41);
                }
                if (work >= 'A' && work <= 'Z')
                {
                    workOut = work;
                }
                if (workOut == 0)
                {
                    break;
                }

                hasLetter = true;
                if (state == 1)
                {
                    ret++;
                }
                state++;

                ret *= 26;
                ret += (workOut - 0x41);
                start++;
            }

            if (!hasLetter)
            {
                return 0x400000;
            }
            if (ret > ParseFormula._MAX_FORMULASTRING)
            {
                return 0x400000;
            }
            if (absSign)
            {
                ret |= 0x00100000;
            }

            return ret;
        }

        /// <summary>
        /// 配列の引数のYpositionを返す
        /// </summary>
        private int GetAreaY(String row)
        {
            // Only a '$' at the very start of the text is checked. Everything up to the first
            // digit is skipped, the digits are read and 1 is subtracted, so B7 gives 6. No digits
            // or a value over 65536 return 0x800000, and that leading '$' adds 0x200000.
            int ret = 0;
            bool hasDigit = false;
            bool absSign = false;
            int start = 0;

            if (row[start] == '$')
            {
                absSign = true;
                start++;
            }

            while (start < row.Length)
            {
                if (row[start] >= '0' && row[start] <= '9')
                {
                    break;
                }
                start++;
            }

            while (start < row.Length)
            {
                char work = row[start];
                char workOut = '\0';

                if (work >= '0' && work <= '9')
                {
                    workOut = work;
                }
                if (workOut == 0)
                {
                    break;
                }

                hasDigit = true;
                ret *= 10;
                ret += (workOut - 0x30);
                start++;
            }

            if (!hasDigit)
            {
                return 0x800000;
            }
            if (ret > 65536)
            {
                return 0x800000;
            }

            ret--;
            if (absSign)
            {
                ret |= 0x20 << 16;
            }

            return ret;
        }

        // REF 記号の変換
        // lv lvCode, RF RF後方ポインタ, pL fdata上限, formulaCode formulaListだけ記号を変換
        private static int FormulaRefConvert(List<FORMULADATA> fd, int level, ref int pos,
            int limit, uint formulaCode, uint parentCode)
        {
            // Walks the postfix entries. A call opener (type >> 16 = 0x1030) recurses with its
            // function number, and the recursion returns at that call's entry (0x2010). sCount
            // numbers the arguments by counting separators (0x2020) until a closer (0x2026).
            uint t1, t2;
            int sCount = 0;
            uint cd;
            bool skipFlag = false;
            int formulaIndex = -1;

            // The search stops at the cd 0 entry that ends formulaRefConvertList, so an unlisted
            // function lands on that entry and changes nothing.
            if (formulaCode > 0)
            {
                formulaIndex = 0;
                for (; formulaRefConvertList[formulaIndex].cd != 0; formulaIndex++)
                {
                    if (formulaRefConvertList[formulaIndex].cd == formulaCode)
                    {
                        break;
                    }
                }
            }

            while (pos < limit)
            {
                t1 = fd[pos].type;
                cd = t1 >> 16; // code
                t2 = t1 & 0xff;  // type

                if (t2 == ParseFormula.ptgRef || t2 == ParseFormula.ptgArea)
                {
                    // A reference whose next entry is a separator or closer, or the end, is a
                    // whole argument. This only counts inside a call, at level > 0.
                    int pair = pos + 1;
                    bool viaSeperator = false;
                    uint code;

                    code = (pair < limit) ? (fd[pair].type >> 16) : 0x2020u;

                    if (level > 0)
                    {
                        if (code == 0x2020 || code == 0x2026)
                        {
                            viaSeperator = true;
                        }
                    }
                    if (viaSeperator && formulaIndex >= 0 && formulaRefConvertList[formulaIndex].cd > 0)
                    {
                        uint argPosMap = formulaRefConvertList[formulaIndex].argPosMap;
                        // The argument index selects a bit of argPosMap: argument 0 tests 0x1 and
                        // argument 1 tests 0x2. The area bits choose whether ptgRef (0x01) or
                        // ptgArea (0x02) gets append, with a further 0x20 when the enclosing call
                        // is SUMPRODUCT (228).
                        uint bitPlace = (uint)1 << sCount;
                        if ((argPosMap & bitPlace) != 0)
                        {
                            byte area = formulaRefConvertList[formulaIndex].area;
                            if ((t2 == ParseFormula.ptgRef && (area & 0x01) != 0) ||
                                (t2 == ParseFormula.ptgArea && (area & 0x02) != 0))
                            {
                                fd[pos].type += formulaRefConvertList[formulaIndex].append;
                                if (formulaRefConvertList[formulaIndex].append != 0
                                    && parentCode == 228)
                                {
                                    fd[pos].type += 0x20; // SUMPRODUCT の中
                                }
                            }
                        }
                    }
                }
                // For OFFSET's first argument a 3D value reference 0x5A goes back to ptgRef3d
                // 0x3A.
                if (formulaCode == 78
                    && sCount == 0 && t2 == ParseFormula.ptgRef3dV) // OFFSET の第1引数
                {
                    fd[pos].type -= 0x20;
                }

                if (cd == 0x1030)
                {
                    pos = pos + 1;
                    FormulaRefConvert(fd, level + 1, ref pos, limit, (t1 & 0x0000FFFF), formulaCode);
                }
                if (cd == 0x2010)
                {
                    break;
                }

                if (cd == 0x2026)
                {
                    skipFlag = true;
                }
                if (cd == 0x2020 && !skipFlag)
                {
                    sCount++;
                }

                pos = pos + 1;
            }

            return 0;
        }

        // op lv
        private static uint IsPhase(uint value)
        {
            // Keeps only the top nibble, which tells in-progress (0x10000000) from finished
            // (0x20000000) entries.
            return (value & 0xf0000000);
        }

        // op lv
        private static uint IsType(uint value)
        {
            // Keeps the low 24 bits, including the function flag 0x100000 and the structure flag
            // 0x200000 but not the sign bits or the phase, so 0x20260000 gives 0x260000.
            return (value & 0xffffff);
        }

        // fn lvDex
        private static uint IsFormula(uint value)
        {
            // Returns the function number only when 0x100000 is set. A SUM opener, 0x10300004,
            // gives 4, while a value with a zero number reads as "no function".
            if ((value & 0x100000) == 0)
            {
                return 0;
            }
            return (value & 0xffff);
        }

        // +1, -2
        private static uint IsSign(uint value)
        {
            // 0x1000000 is a leading '+' and 0x2000000 a leading '-'.
            return (value & 0x3000000);
        }

        // [*) --> *
        private static uint IsStep(uint value)
        {
            // Nonzero for call openers, separators and closers, which carry no bytes of their own.
            return (value & 0x200000);
        }

        private static int _ismbblead(uint c)
        {
            // Returns 1 for byte values 0x81–0x9F and 0xE0–0xFC, and 0 for all others.
            return ((c >= 0x81 && c <= 0x9F || c >= 0xE0 && c <= 0xFC) ? 1 : 0);
        }

        #region --- Array ---

        // エラーの一覧
        static private ERRORLIST[] errorList = new ERRORLIST[]
        {
            new ERRORLIST( "#DIV/0!",	0x07 ),
            new ERRORLIST( "#N/A",	0x2A ),
            new ERRORLIST( "#NAME?",	0x1D ),
            new ERRORLIST( "#NULL!",	0x00 ),
            new ERRORLIST( "#NUM!",	0x24 ),
            new ERRORLIST( "#REF!",	0x4A ),
            new ERRORLIST( "#VALUE!",	0x0F )
        };

        // 関数の一覧
        static private FORMULALIST[] formulaList = new FORMULALIST[]
        {
            new FORMULALIST("COUNT",		0xffff, 1, 30, 0, 0),	// 可変長関数
            new FORMULALIST("IF",		1, 2, 3, 0x20, 0x20),
            new FORMULALIST("ISNA",		2, 1, 1, 0x20, 0x20),
            new FORMULALIST("ISERROR",	3, 1, 1, 0x20, 0x20),
            new FORMULALIST("SUM",		4, 1, 30, 0, 0),		// 可変長関数
            new FORMULALIST("AVERAGE",	5, 1, 30, 0, 0),		// 可変長関数
            new FORMULALIST("MIN",		6, 1, 30, 0, 0),		// 可変長関数
            new FORMULALIST("MAX",		7, 1, 30, 0, 0),		// 可変長関数
            new FORMULALIST("ROW",		8, 0, 1, 0, 0),		// 可変長関数
            new FORMULALIST("COLUMN",		9, 0, 1, 0, 0),		// 可変長関数
            new FORMULALIST("NA",		10, 0, 0, 0, 0),
            new FORMULALIST("NPV",		11, 2, 30, 0, 0x20),	// 可変長関数
            new FORMULALIST("STDEV",	12, 1, 30, 0, 0),		// 可変長関数
            new FORMULALIST("YEN",		13, 1, 2, 0, 0x20),	// 可変長関数
            new FORMULALIST("FIXED",	14, 1, 3, 0, 0x20),	// 可変長関数
            new FORMULALIST("SIN",		15, 1, 1, 0, 0x20),
            new FORMULALIST("COS",		16, 1, 1, 0, 0x20),
            new FORMULALIST("TAN",		17, 1, 1, 0, 0x20),
            new FORMULALIST("ATAN",		18, 1, 1, 0, 0x20),
            new FORMULALIST("PI",		19, 0, 0, 0, 0),
            new FORMULALIST("SQRT",		20, 1, 1, 0, 0x20),
            new FORMULALIST("EXP",		21, 1, 1, 0, 0x20),
            new FORMULALIST("LN",		22, 1, 1, 0x20, 0x20),
            new FORMULALIST("LOG10",		23, 1, 2, 0, 0x20),
            new FORMULALIST("ABS",		24, 1, 1, 0, 0x20),
            new FORMULALIST("INT",		25, 1, 1, 0, 0x20),
            new FORMULALIST("SIGN",		26, 1, 1, 0, 0x20),
            new FORMULALIST("ROUND",		27, 2, 2, 0, 0x20),
            new FORMULALIST("LOOKUP",	28, 2, 3, 0, 0),	// 可変数関数
            new FORMULALIST("INDEX",		29, 2, 4, 0, 0),		// 可変数関数
            new FORMULALIST("REPT",		30, 2, 2, 0x20, 0x20),
            new FORMULALIST("MID",		31, 3, 3, 0x20, 0x20),
            new FORMULALIST("LEN",		32, 1, 1, 0x20, 0x20),
            new FORMULALIST("VALUE",		33, 1, 1, 0x20, 0x20),
            new FORMULALIST("TRUE",		34, 0, 0, 0x20, 0x20),
            new FORMULALIST("FALSE",		35, 0, 0, 0, 0),
            new FORMULALIST("AND",		36, 1, 30, 0, 0x20),	// 可変数関数
            new FORMULALIST("OR",		37, 1, 30, 0, 0),		// 可変数関数
            new FORMULALIST("NOT",		38, 1, 1, 0x20, 0x20),
            new FORMULALIST("MOD",		39, 2, 2, 0, 0x20),
            new FORMULALIST("DCOUNT",	40, 3, 3, 0, 0),
            new FORMULALIST("DSUM",		41, 3, 3, 0, 0),
            new FORMULALIST("DAVERAGE",	42, 3, 3, 0, 0),
            new FORMULALIST("DMIN",		43, 3, 3, 0, 0),
            new FORMULALIST("DMAX",		44, 3, 3, 0, 0),
            new FORMULALIST("DSTDEV",	45, 3, 3, 0, 0),
            new FORMULALIST("VAR",		46, 1, 30, 0, 0),		// 可変数関数
            new FORMULALIST("DVAR",		47, 3, 3, 0, 0),
            new FORMULALIST("TEXT",		48, 2, 2, 0, 0x20),
            new FORMULALIST("LINEST",	49, 1, 4, 0, 0),		// 可変数関数
            new FORMULALIST("TREND",		50, 1, 4, 0, 0),		// 可変数関数
            new FORMULALIST("LOGEST",	51, 1, 4, 0, 0),		// 可変数関数
            new FORMULALIST("GROWTH",	52, 1, 4, 0, 0),		// 可変数関数
            new FORMULALIST("PV",		56, 3, 5, 0, 0x20),	// 可変数関数
            new FORMULALIST("FV",		57, 3, 5, 0, 0x20),	// 可変数関数
            new FORMULALIST("NPER",		58, 3, 5, 0, 0x20),	// 可変数関数
            new FORMULALIST("PMT",		59, 3, 5, 0, 0x20),	// 可変数関数
            new FORMULALIST("RATE",		60, 3, 6, 0, 0x20),	// 可変数関数
            new FORMULALIST("MIRR",		61, 3, 3, 0, 0),
            new FORMULALIST("IRR",		62, 1, 2, 0, 0),		// 可変数関数
            new FORMULALIST("RAND",		63, 0, 0, 0, 0),
            new FORMULALIST("MATCH",		64, 2, 3, 0, 0x20),	// 可変数関数
            new FORMULALIST("DATE",		65, 3, 3, 0x20, 0x20),
            new FORMULALIST("TIME",		66, 3, 3, 0x20, 0x20),
            new FORMULALIST("DAY",		67, 1, 1, 0x20, 0x20),
            new FORMULALIST("MONTH",		68, 1, 1, 0x20, 0x20),
            new FORMULALIST("YEAR",		69, 1, 1, 0x20, 0x20),
            new FORMULALIST("WEEKDAY",	70, 1, 2, 0x20, 0x20),	// 可変数関数
            new FORMULALIST("HOUR",		71, 1, 1, 0x20, 0x20),
            new FORMULALIST("MINUTE",	72, 1, 1, 0x20, 0x20),
            new FORMULALIST("SECOND",	73, 1, 1, 0x20, 0x20),
            new FORMULALIST("NOW",		74, 0, 0, 0x20, 0x20),
            new FORMULALIST("AREAS",		75, 1, 1, 0, 0),
            new FORMULALIST("ROWS",		76, 1, 1, 0, 0),
            new FORMULALIST("COLUMNS",	77, 1, 1, 0, 0),
            new FORMULALIST("OFFSET",	78, 3, 5, 0, 0),		// 可変数関数
            new FORMULALIST("SEARCH",	82, 2, 3, 0x20, 0x20),
            new FORMULALIST("TRANSPOSE",	83, 1, 1, 0x20, 0x20),
            new FORMULALIST("TYPE",		86, 1, 1, 0x20, 0x20),
            new FORMULALIST("ATAN2",		97, 2, 2, 0, 0x20),
            new FORMULALIST("ASIN",		98, 1, 1, 0, 0x20),
            new FORMULALIST("ACOS",		99, 1, 1, 0, 0x20),
            new FORMULALIST("CHOOSE",	100, 2, 30, 0x20, 0x20),	// 可変長関数
            new FORMULALIST("HLOOKUP",	101, 3, 4, 0, 0x20),		// 可変数関数
            new FORMULALIST("VLOOKUP",	102, 3, 4, 0, 0x20),		// 可変数関数
            new FORMULALIST("ISREF",		105, 1, 1, 0, 0),
            new FORMULALIST("LOG",		109, 1, 2, 0, 0x20),		// 可変数関数
            new FORMULALIST("CHAR",		111, 1, 1, 0, 0x20),
            new FORMULALIST("LOWER",		112, 1, 1, 0x20, 0x20),
            new FORMULALIST("UPPER",		113, 1, 1, 0x20, 0x20),
            new FORMULALIST("PROPER",	114, 1, 1, 0x20, 0x20),
            new FORMULALIST("LEFT",		115, 1, 2, 0x20, 0x20),	// 可変数関数
            new FORMULALIST("RIGHT",		116, 1, 2, 0x20, 0x20),	// 可変数関数
            new FORMULALIST("EXACT",	117, 2, 2, 0x20, 0x20),
            new FORMULALIST("TRIM",		118, 1, 1, 0x20, 0x20),
            new FORMULALIST("REPLACE",	119, 4, 4, 0x20, 0x20),
            new FORMULALIST("SUBSTITUTE",120, 3, 4, 0x20, 0x20),	// 可変数関数
            new FORMULALIST("CODE",		121, 1, 1, 0x20, 0x20),
            new FORMULALIST("FIND",		124, 2, 3, 0x20, 0x20),	// 可変数関数
            new FORMULALIST("CELL",		125, 1, 2, 0, 0),		// 可変数関数
            new FORMULALIST("ISERR",		126, 1, 1, 0x20, 0x20),
            new FORMULALIST("ISTEXT",	127, 1, 1, 0x20, 0x20),
            new FORMULALIST("ISNUMBER",	128, 1, 1, 0x20, 0x20),
            new FORMULALIST("ISBLANK",	129, 1, 1, 0x20, 0x20),
            new FORMULALIST("T",			130, 1, 1, 0, 0),
            new FORMULALIST("N",			131, 1, 1, 0, 0),
            new FORMULALIST("DATEVALUE",	140, 1, 1, 0x20, 0x20),
            new FORMULALIST("TIMEVALUE",	141, 1, 2, 0x20, 0x20),	// 可変数関数
            new FORMULALIST("SLN",		142, 3, 3, 0, 0x20),
            new FORMULALIST("SYD",		143, 4, 4, 0, 0x20),
            new FORMULALIST("DDB",		144, 4, 5, 0, 0x20),		// 可変数関数
            new FORMULALIST("INDIRECT",	148, 1, 2, 0x20, 0x20),	// 可変数関数
            new FORMULALIST("CLEAN",		162, 1, 1, 0x20, 0x20),
            new FORMULALIST("MDETERM",	163, 1, 1, 0x40, 0x40),
            new FORMULALIST("MINVERSE",	164, 1, 1, 0x40, 0x40),
            new FORMULALIST("MMULT",		165, 2, 2, 0x40, 0x40),
            new FORMULALIST("IPMT",		167, 4, 6, 0, 0x20),		// 可変数関数
            new FORMULALIST("PPMT",		168, 4, 6, 0, 0x20),		// 可変数関数
            new FORMULALIST("COUNTA",	169, 1, 30, 0, 0),		// 可変長関数
            new FORMULALIST("PRODUCT",	183, 1, 30, 0, 0),		// 可変長関数
            new FORMULALIST("FACT",		184, 1, 1, 0, 0x20),
            new FORMULALIST("DPRODUCT",	189, 3, 3, 0, 0),
            new FORMULALIST("ISNONTEXT",	190, 1, 1, 0x20, 0x20),
            new FORMULALIST("STDEVP",	193, 1, 30, 0, 0),
            new FORMULALIST("VARP",		194, 1, 30, 0, 0),
            new FORMULALIST("DSTDEVP",	195, 3, 3, 0, 0),
            new FORMULALIST("DVARP",		196, 3, 3, 0, 0),
            new FORMULALIST("TRUNC",		197, 1, 2, 0x20, 0x20),		// 可変数関数
            new FORMULALIST("ISLOGICAL",	198, 1, 1, 0x20, 0x20),
            new FORMULALIST("DCOUNTA",	199, 3, 3, 0, 0),
            new FORMULALIST("DOLLAR",	204, 1, 2, 0, 0x20),		// 可変数関数
            new FORMULALIST("FINDB",		205, 2, 3, 0x20, 0x20),	// 可変数関数
            new FORMULALIST("SEARCHB",	206, 2, 3, 0x20, 0x20),	// 可変数関数
            new FORMULALIST("REPLACEB",	207, 4, 4, 0x20, 0x20),
            new FORMULALIST("LEFTB",		208, 1, 2, 0x20, 0x20),	// 可変数関数
            new FORMULALIST("RIGHTB",	209, 1, 2, 0x20, 0x20),	// 可変数関数
            new FORMULALIST("MIDB",		210, 3, 3, 0x20, 0x20),
            new FORMULALIST("LENB",		211, 1, 1, 0x20, 0x20),
            new FORMULALIST("ROUNDUP",	212, 2, 2, 0, 0x20),
            new FORMULALIST("ROUNDDOWN",	213, 2, 2, 0, 0x20),
            new FORMULALIST("ASC",		214, 1, 1, 0x20, 0x20),
            new FORMULALIST("JIS",		215, 1, 1, 0, 0x20),
            new FORMULALIST("RANK",		216, 2, 3, 0, 0x20),		// 可変数関数
            new FORMULALIST("ADDRESS",	219, 2, 5, 0, 0x20),		// 可変数関数
            new FORMULALIST("DAYS360",	220, 2, 3, 0x20, 0x20),	// 可変数関数
            new FORMULALIST("TODAY",		221, 0, 0, 0x20, 0x20),
            new FORMULALIST("VDB",		222, 5, 7, 0, 0x20),		// 可変数関数
            new FORMULALIST("MEDIAN",	227, 1, 30, 0, 0),		// 可変長関数
            new FORMULALIST("SUMPRODUCT",228, 1, 30, 0x40, 0x40),// 可変長関数
            new FORMULALIST("SINH",		229, 1, 1, 0, 0x20),
            new FORMULALIST("COSH",		230, 1, 1, 0, 0x20),
            new FORMULALIST("TANH",		231, 1, 1, 0, 0x20),
            new FORMULALIST("ASINH",		232, 1, 1, 0, 0x20),
            new FORMULALIST("ACOSH",		233, 1, 1, 0, 0x20),
            new FORMULALIST("ATANH",		234, 1, 1, 0, 0x20),
            new FORMULALIST("DGET",		235, 3, 3, 0, 0),
            new FORMULALIST("INFO",		244, 1, 1, 0x20, 0x20),
            new FORMULALIST("DB",		247, 4, 5, 0, 0x20),		// 可変数関数
            new FORMULALIST("FREQUENCY",	252, 2, 2, 0, 0),
            new FORMULALIST("ERROR.TYPE",261, 1, 1, 0x20, 0x20),
            new FORMULALIST("AVEDEV",	269, 1, 30, 0, 0),		// 可変数関数
            new FORMULALIST("BETADIST",	270, 3, 5, 0, 0x20),		// 可変数関数
            new FORMULALIST("GAMMALN",	271, 1, 1, 0, 0x20),
            new FORMULALIST("BETAINV",	272, 3, 5, 0, 0x20),		// 可変数関数
            new FORMULALIST("BINOMDIST",	273, 4, 4, 0, 0x20),
            new FORMULALIST("CHIDIST",	274, 2, 2, 0, 0x20),
            new FORMULALIST("CHIINV",	275, 2, 2, 0, 0x20),
            new FORMULALIST("COMBIN",	276, 2, 2, 0, 0x20),
            new FORMULALIST("CONFIDENCE",277, 3, 3, 0, 0x20),
            new FORMULALIST("CRITBINOM",	278, 3, 3, 0, 0x20),
            new FORMULALIST("EVEN",		279, 1, 1, 0, 0x20),
            new FORMULALIST("EXPONDIST",	280, 3, 3, 0, 0x20),
            new FORMULALIST("FDIST",		281, 3, 3, 0, 0x20),
            new FORMULALIST("FINV",		282, 3, 3, 0, 0x20),
            new FORMULALIST("FISHER",	283, 1, 1, 0, 0x20),
            new FORMULALIST("FISHERINV",	284, 1, 1, 0, 0x20),
            new FORMULALIST("FLOOR",		285, 2, 2, 0, 0x20),
            new FORMULALIST("GAMMADIST",	286, 4, 4, 0, 0x20),
            new FORMULALIST("GAMMAINV",	287, 3, 3, 0, 0x20),
            new FORMULALIST("CEILING",	288, 2, 2, 0, 0x20),
            new FORMULALIST("HYPGEOMDIST",289, 4, 4, 0, 0x20),
            new FORMULALIST("LOGNORMDIST",290, 3, 3, 0, 0x20),
            new FORMULALIST("LOGINV",	291, 3, 3, 0, 0x20),
            new FORMULALIST("NEGBINOMDIST",292, 3, 3, 0, 0x20),
            new FORMULALIST("NORMDIST",	293, 4, 4, 0, 0x20),
            new FORMULALIST("NORMSDIST",	294, 1, 1, 0, 0x20),
            new FORMULALIST("NORMINV",	295, 3, 3, 0, 0x20),
            new FORMULALIST("NORMSINV",	296, 1, 1, 0, 0x20),
            new FORMULALIST("STANDARDIZE",297, 3, 3, 0, 0x20),
            new FORMULALIST("ODD",		298, 1, 1, 0x20, 0x20),
            new FORMULALIST("PERMUT",	299, 2, 2, 0x20, 0x20),
            new FORMULALIST("POISSON",	300, 3, 3, 0, 0x20),
            new FORMULALIST("TDIST",		301, 3, 3, 0, 0x20),
            new FORMULALIST("WEIBULL",	302, 4, 4, 0, 0x20),
            new FORMULALIST("SUMXMY2",	303, 2, 2, 0x40, 0x40),
            new FORMULALIST("SUMX2MY2",	304, 2, 2, 0x40, 0x40),
            new FORMULALIST("SUMX2PY2",	305, 2, 2, 0x40, 0x40),
            new FORMULALIST("CHITEST",	306, 2, 2, 0x40, 0x40),
            new FORMULALIST("CORREL",	307, 2, 2, 0x40, 0x40),
            new FORMULALIST("COVAR",		308, 2, 2, 0x40, 0x40),
            new FORMULALIST("FORECAST",	309, 3, 3, 0x20, 0x20),
            new FORMULALIST("FTEST",		310, 2, 2, 0x40, 0x40),
            new FORMULALIST("INTERCEPT",	311, 2, 2, 0x40, 0x40),
            new FORMULALIST("PEARSON",	312, 2, 2, 0x40, 0x40),
            new FORMULALIST("RSQ",		313, 2, 2, 0x40, 0x40),
            new FORMULALIST("STEYX",		314, 2, 2, 0x40, 0x40),
            new FORMULALIST("SLOPE",		315, 2, 2, 0x40, 0x40),
            new FORMULALIST("TTEST",		316, 4, 4, 0x40, 0x40),
            new FORMULALIST("PROB",		317, 3, 4, 0x40, 0x40),
            new FORMULALIST("DEVSQ",		318, 1, 30, 0, 0),		// 可変数関数
            new FORMULALIST("GEOMEAN",	319, 1, 30, 0, 0),		// 可変数関数
            new FORMULALIST("HARMEAN",	320, 1, 30, 0, 0),		// 可変数関数
            new FORMULALIST("SUMSQ",		321, 1, 30, 0, 0),		// 可変数関数
            new FORMULALIST("KURT",		322, 1, 30, 0, 0),		// 可変数関数
            new FORMULALIST("SKEW",		323, 1, 30, 0, 0),		// 可変数関数
            new FORMULALIST("ZTEST",		324, 2, 3, 0, 0),
            new FORMULALIST("LARGE",		325, 2, 2, 0, 0),
            new FORMULALIST("SMALL",		326, 2, 2, 0, 0),
            new FORMULALIST("QUARTILE",	327, 2, 2, 0, 0),
            new FORMULALIST("PERCENTILE",328, 2, 2, 0, 0),
            new FORMULALIST("PERCENTRANK",329, 2, 3, 0, 0),
            new FORMULALIST("MODE",		330, 1, 30, 0x40, 0x40),// 可変数関数
            new FORMULALIST("TRIMMEAN",	331, 2, 2, 0, 0),
            new FORMULALIST("TINV",		332, 2, 2, 0, 0x20),
            new FORMULALIST("CONCATENATE",336, 1, 30, 0x20, 0x20),	//可変数関数
            new FORMULALIST("POWER",		337, 2, 2, 0, 0x20),
            new FORMULALIST("RADIANS",	342, 1, 1, 0, 0x20),
            new FORMULALIST("DEGREES",	343, 1, 1, 0, 0x20),
            new FORMULALIST("SUBTOTAL",	344, 2, 3, 0, 0),		// 可変数関数
            new FORMULALIST("SUMIF",		345, 2, 3, 0, 0),		// 可変数関数
            new FORMULALIST("COUNTIF",	346, 2, 2, 0, 0),
            new FORMULALIST("COUNTBLANK",347, 1, 1, 0, 0),
            new FORMULALIST("ISPMT",		350, 4, 4, 0, 0x20),
            new FORMULALIST("DATEDIF",	351, 3, 3, 0x20, 0x20),
            new FORMULALIST("DATESTRING",352, 1, 1, 0, 0x20),
            new FORMULALIST("NUMBERSTRING",353, 2, 2, 0, 0x20),
            new FORMULALIST("ROMAN",		354, 1, 2, 0, 0x20),		// 可変数関数
            new FORMULALIST("HYPERLINK",	359, 1, 2, 0, 0x20),		// 可変数関数
            new FORMULALIST("PHONETIC",	360, 1, 1, 0, 0),
            new FORMULALIST("AVERAGEA",	361, 1, 30, 0, 0),
            new FORMULALIST("MAXA",		362, 1, 30, 0, 0),		// 可変数関数
            new FORMULALIST("MINA",		363, 1, 30, 0, 0),		// 可変数関数
            new FORMULALIST("STDEVPA",	364, 1, 30, 0, 0),		// 可変数関数
            new FORMULALIST("VARPA",		365, 1, 30, 0, 0),		// 可変数関数
            new FORMULALIST("STDEVA",	366, 1, 30, 0, 0),		// 可変数関数
            new FORMULALIST("VARA",		367, 1, 30, 0, 0),		// 可変数関数
        };

        // 参照関数の一覧
        static private FORMULAREFCONVERTLIST[] formulaRefConvertList = new FORMULAREFCONVERTLIST[]
        {
            // SUMIF
            new FORMULAREFCONVERTLIST( 345, 0x03, 0x20, 0x02 ),
            // COUNTIF
            new FORMULAREFCONVERTLIST( 346, 0x03, 0x20, 0x02 ),
            // OFFSET
            new FORMULAREFCONVERTLIST( 78, 0x03, 0x20, 0x1e ),
            // List End
            new FORMULAREFCONVERTLIST( 0, 0, 0x00, 0 )
        };
        #endregion
    }
}
