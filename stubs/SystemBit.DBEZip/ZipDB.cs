// Stand-in for SystemBit.DBEZip.ZipDB, the licensed zip-code database component that 033's CZipCode opens.
// The component checks its licence in Open(); no licence is to be had here, so Open() answers the licence
// refusal (-2) every time and no search ever reaches data. No key exists and nothing passes this check.
namespace SystemBit.DBEZip
{
    /// <summary>Zip-code / address database (licence refused: it never opens).</summary>
    public class ZipDB
    {
        /// <summary>Result of Open(): 0 opened, -1 the database failed to open, -2 the licence was refused.</summary>
        public const int LicenceRefused = -2;

        private bool _opened;

        /// <summary>Opens the database after the licence check; here the check always refuses (-2).</summary>
        public int Open()
        {
            _opened = false;
            return LicenceRefused;
        }

        /// <summary>Closes the database.</summary>
        public void Close() { _opened = false; }

        /// <summary>Searches addresses by zip code; nothing is found while the database is not open.</summary>
        public int FindAddr(string zipCode) { return _opened ? 0 : -1; }

        /// <summary>Common part (prefecture, city, town) of the last address search.</summary>
        public void CommonAddrGetInfo(out string ken, out string kenRead, out string city, out string cityRead, out string town, out string townRead)
        {
            ken = kenRead = city = cityRead = town = townRead = null;
        }

        /// <summary>Entry n of the last address search.</summary>
        public void AddrGetInfo2(int index, out string ken, out string kenRead, out string city, out string cityRead, out string town, out string townRead,
                                 out string area, out string areaRead, out string details, out string detailsRead, out string zipCode)
        {
            ken = kenRead = city = cityRead = town = townRead = area = areaRead = details = detailsRead = zipCode = null;
        }

        /// <summary>Searches cities by phone number within a prefecture.</summary>
        public int FindCity(string phoneNumber, bool flag1, string prefectureCode, bool flag2) { return _opened ? 0 : -1; }

        /// <summary>Entry n of the last city search.</summary>
        public void CityGetInfo(int index, out string jisCode, out string name, out string read) { jisCode = name = read = null; }

        /// <summary>Searches a city by its JIS code.</summary>
        public int FindJISCity(string cityCode) { return _opened ? 0 : -1; }

        /// <summary>Entry n of the last JIS city search.</summary>
        public void JisCityGetInfo(int index, out string jisCode, out string name, out string read) { jisCode = name = read = null; }

        /// <summary>Finds a prefecture by its JIS code (0 none, -1 error).</summary>
        public int FindJISKen(string jisCode, out string name, out string read) { name = read = null; return -1; }

        /// <summary>Searches prefectures by phone number.</summary>
        public int FindKen(string phoneNumber, bool flag1, bool flag2) { return _opened ? 0 : -1; }

        /// <summary>Entry n of the last prefecture search.</summary>
        public void KenGetInfo(int index, out string jisCode, out string name, out string read) { jisCode = name = read = null; }

        /// <summary>Searches towns by phone number within a city.</summary>
        public int FindTown(string phoneNumber, bool flag1, string cityCode, bool flag2) { return _opened ? 0 : -1; }

        /// <summary>Entry n of the last town search.</summary>
        public void TownGetInfo(int index, out string zipCode, out string name, out string read, out string details, out string detailsRead)
        {
            zipCode = name = read = details = detailsRead = null;
        }
    }
}
