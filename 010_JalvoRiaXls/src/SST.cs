/*
 * Provides two lookups for the shared-string code. sst maps each distinct string, compared
 * ordinally, to the order in which it was first added. isstinfs keeps position entries numbered in
 * insertion order. GetISSTINF finds an entry by its assigned number with a linear scan.
 */
using System;
using System.Collections.Generic;

namespace JalvoRia.Xls
{
    class SST : XlsDisposable
    {
        internal Dictionary<string, int> sst = new Dictionary<string, int>(StringComparer.Ordinal);
        internal List<ISSTINF> isstinfs = new List<ISSTINF>();

        public SST()
        {

        }
        protected override void Dispose(bool disposing)
        {
            if (!disposed)
            {
                if (disposing)
                {
                    sst.Clear();
                    sst = null;
                    isstinfs.Clear();
                    isstinfs = null;
                }
                disposed = true;
            }
        }
        // 文字列をSSTにセットする
        internal int SetString(string s)
        {
            if (sst.ContainsKey(s))
            {
                return sst[s];
            }

            // A new string is stored under number sst.Count but -1 is returned, so only a later
            // call with the same string returns that number.
            int index = sst.Count;
            sst.Add(s, index);
            return -1;
        }
        // ISSTINFをSSTにセットする
        internal int SetISSTINF(AppendMode appendMode, ISSTINF inf)
        {
            // Each entry gets its list position as its number, replacing any index it carried.
            inf.index = isstinfs.Count;
            isstinfs.Add(inf);

            return inf.index;
        }
        // ISSTINFをSSTから検索する
        internal ISSTINF GetISSTINF(int index)
        {
            if (index < 0 || index > isstinfs.Count)
            {
                return null;
            }

            for (int i = 0; i < isstinfs.Count; i++)
            {
                if (isstinfs[i].index == index)
                {
                    return isstinfs[i];
                }
            }

            return null;
        }
    }
}
