/*
 * Per-sheet bookkeeping node that can be chained through next. It holds lbPlyPos, grbit and len
 * for the sheet entry, plus sheetName, isValidData and the running offsetPos.
 */
using System;

namespace JalvoRia.Xls
{
    class XLBOUNDSHEET
    {
        internal Int32 lbPlyPos = 0;		// 先頭からなどのオフセット位置
        internal ushort grbit = 0;
        internal byte len = 0;
        internal XLBOUNDSHEET next = null;
        // 独自に利用
        internal string sheetName = null;	// sheet name
        internal bool isValidData;	// まだ利用されているか?
        internal UInt32 offsetPos = 0;		// 現在のオフセット位置、最終的には　lbPlyPos　と同じ
        // Dimensions
        internal int sx = 0;
        internal int sy = 0;
        internal int ex = 0;
        internal int ey = 0;
    }
}
