/*
 * Converts between OLE Automation date values and calendar fields, and looks up the Japanese era
 * for a date. OLE date values count days from 30 December 1899, with the time of day as the
 * fraction. The double constructor and SetDate(double) run TmFromOleDate and copy the resulting tm
 * into the internal fields. The year/month/day constructors run OleDateFromTm and fill only date.
 * Every constructor first calls Init, which fills the shared static era table once.
 */
using System;

namespace JalvoRia.ExcelCreator
{
	/// <summary>
	/// One era: its start as an OLE date, plus its name as a letter, as one character and in full,
	/// chosen by GetNengo's length argument.
	/// </summary>
	internal struct Nengo{
		internal double date;
		internal string alpha;
		internal string shorten;
		internal string normal;
		public Nengo(double d, string a, string s, string n) {
			date = d;
			alpha = a;
			shorten = s;
			normal = n;
		}
	}

	/// <summary>
	/// 日時に関する共通処理を行う
	/// </summary>
	internal class FormatDateTime
	{

		/// <summary>
		/// By OleDateFromTm's formula, -657434 is 1 January of year 100 and 2958465 is 31 December
		/// 9999.
		/// </summary>
		private const int MIN_DATE = -657434;
		private const int MAX_DATE = 2958465;
		/// <summary>
		/// Half a second as a fraction of a day (0.5 / 86400), added before truncation so times
		/// round to the nearest second.
		/// </summary>
		private const double HALF_SECOND = 5.787037037037037037037037037037E-6;
		/// <summary>
		/// Days before each month in a non-leap year, with index 12 holding 365; neighbours give a
		/// month's length, e.g. 59 - 31 = 28 for February.
		/// </summary>
		internal static int[]	rgMonthDays =
			new int[] {0, 31, 59, 90, 120, 151, 181, 212, 243, 273, 304, 334, 365};
		internal static string[] veryShortMonth = new string[] { "J", "F", "M", "A", "M", "J", "J", "A", "S", "O", "N", "D" };
		internal static string[] shortMonth = new string[] { "Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec" };
		internal static string[] normalMonth = new string[] { "January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December" };

		/// <summary>
		/// Weekday names start at Saturday, so with tm_wday (1 for Sunday to 7 for Saturday) the
		/// index tm_wday % 7 picks the matching name.
		/// </summary>
		internal static string[] shortWeek = new string[]{"土", "日", "月", "火", "水", "木", "金"};
		internal static string[] longWeek = new string[]{"土曜日", "日曜日", "月曜日", "火曜日", "水曜日", "木曜日", "金曜日"};
		internal static string[] shortWeekAlpha = new string[]{"Sat", "Sun", "Mon", "Tue", "Wed", "Thu", "Fri"};
		internal static string[] longWeekAlpha = new string[]{"Saturday", "Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday"};
		/// <summary>
		/// Eras run newest first, and their start dates stay 0 until Init fills them; lookups walk
		/// forward until date is not before an entry's start.
		/// </summary>
		internal static Nengo[] Nengo = new Nengo[]{
			new Nengo(0, "H", "平", "平成"),
			new Nengo(0, "S", "昭", "昭和"),
			new Nengo(0, "T", "大", "大正"),
			new Nengo(0, "M", "明", "明治")};
		/// <summary>
		/// The internal* fields below are filled only by SetDate(double).
		/// </summary>
		internal double date;
		internal ushort internalYear;
		internal ushort internalMonth;
		internal ushort internalDay;
		internal ushort internalHour;
		internal ushort internalMinute;
		internal ushort internalSecond;

		/// <summary>
		/// デフォルトコンストラクタ
		/// 元号の初期化がコールされます
		/// </summary>
		public FormatDateTime() {
			Init();
		}

		/// <summary>
		/// コンストラクタ -- 元号の初期化がコールされる
		/// </summary>
		/// <param name="d">Oadate</param>
		public FormatDateTime(double d) {
			Init();
			SetDate(d);
		}

		/// <summary>
		/// コンストラクタ -- 元号の初期化がコールされる
		/// </summary>
		/// <param name="year">年</param>
		/// <param name="month">月</param>
		/// <param name="day">日</param>
		public FormatDateTime(ushort year, ushort month, ushort day) {
			Init();
			SetDate(year, month, day, 0, 0, 0);
		}

		/// <summary>
		/// コンストラクタ -- 元号の初期化がコールされる
		/// </summary>
		/// <param name="year">年</param>
		/// <param name="month">月</param>
		/// <param name="day">日</param>
		/// <param name="hour">時</param>
		/// <param name="minute">分</param>
		/// <param name="second">秒</param>
		public FormatDateTime(ushort year, ushort month, ushort day, ushort hour, ushort minute, ushort second) {
			Init();
			SetDate(year, month, day, hour, minute, second);
		}

		/// <summary>
		/// 日付を和暦の年で返します。
		/// たとえば昭和４２年１２月１３日なら42を返します
		/// </summary>
		/// <returns>和暦の年</returns>
		public ushort GetWareki() {
			// Finds the newest era starting on or before date, then counts from that era's first
			// calendar year: a 1967 date in the era starting 1926 gives 1967 - 1926 + 1 = 42.
			int nengoIndex = 0;
			while(date < Nengo[nengoIndex].date) nengoIndex++;
			if(Nengo[nengoIndex].normal == null) nengoIndex--;	// 明治は隙間埋めなので
			FormatDateTime fdt = new FormatDateTime(Nengo[nengoIndex].date);
			return (ushort)(internalYear - (fdt.internalYear) + 1);
		}

		/// <summary>
		/// 日付を和暦の元号で返します
		/// 
		/// </summary>
		/// <returns>元号</returns>
		public string GetNengo(int length) {
			int nengoIndex = 0;
			while(date < Nengo[nengoIndex].date) nengoIndex++;
			if(Nengo[nengoIndex].normal == null) nengoIndex--;	// 明治は隙間埋めなので
			// A length of 1 gives the letter, 2 gives the single character, and any other value
			// gives the full name.
			switch(length) {
				case 1: return Nengo[nengoIndex].alpha;
				case 2: return Nengo[nengoIndex].shorten;
				default: return Nengo[nengoIndex].normal;
			}
		}

		/// <summary>
		///	Oadateから日付をセットする
		/// </summary>
		/// <param name="d">Oadate</param>
		/// <returns>正しく日付に変換できたか否か</returns>
		public bool SetDate(double d) {
			date = d;
			// Values below 60, negatives included, move up one day, so 1 becomes 2, which is 1
			// January 1900 on the OLE scale; date keeps the shifted value.
			if(date < 60) date++;
			tm t = new tm();
			bool rc = TmFromOleDate(date, ref t);
			// These fields are copied whether or not the conversion succeeded; only rc reports
			// failure.
			internalYear = (ushort)t.tm_year;
			internalMonth = (ushort)t.tm_mon;
			internalDay = (ushort)t.tm_mday;
			internalHour = (ushort)t.tm_hour;
			internalMinute = (ushort)t.tm_min;
			internalSecond = (ushort)t.tm_sec;
			return rc;
		}

		/// <summary>
		/// 初期化ルーチン
		/// </summary>
		private void Init() {
			// 各和暦に対するOadateの初期化
			if(Nengo[0].date == 0) {
				// Setting 1 first makes the nested constructors' own Init calls skip this block,
				// since each re-enters Init before Nengo[0] holds its real value.
				Nengo[0].date = 1;
				Nengo[0].date = new FormatDateTime((ushort)1989, 1, 8).date;
				Nengo[1].date = new FormatDateTime((ushort)1926, 12, 25).date;
				Nengo[2].date = new FormatDateTime((ushort)1912, 7, 30).date;
				Nengo[3].date = new FormatDateTime((ushort)1868, 1, 1).date;
			}
		}

		private bool SetDate(ushort year, ushort month, ushort day, ushort hour, ushort minute, ushort second) {
			// Only date is written here; the internal* calendar fields are not touched.
			return OleDateFromTm(year, month, day, hour, minute, second, ref date);
		}

		/// <summary>
		/// 年月日と時分秒からOadateを計算します
		/// </summary>
		/// <param name="year">年</param>
		/// <param name="month">月</param>
		/// <param name="day">日</param>
		/// <param name="hour">時</param>
		/// <param name="minute">分</param>
		/// <param name="second">秒</param>
		/// <param name="dest">Oadate</param>
		/// <returns>正しく時刻に変換できたか否か</returns>
		private static bool OleDateFromTm(
			ushort year, ushort month, ushort day,
			ushort hour, ushort minute, ushort second,
			ref double dest) {

			int nDaysInMonth;
			long nDate;
			double nTime;
			bool isLeapYear;

			// 年月日のチェック
			if ((year > 9999) || (month < 1) || (month > 12)) return false;
			// Gregorian rule: 2000 is a leap year and 1900 is not.
			isLeapYear = (((year & 3) == 0) && ((year % 100) != 0 || (year % 400) == 0));
			// February gains a day only when day is 29 in a leap year, so 29 February passes the
			// check while later days still fail.
			nDaysInMonth =
				rgMonthDays[month] -
				rgMonthDays[month - 1] +
				((isLeapYear && day == 29 && month == 2) ? 1 : 0);

			// 時分秒のチェック
			if ((day < 1) || (day > nDaysInMonth) ||
				(hour > 23) || (minute > 59)||
				(second > 59)) return false;

			// Julian通し日の計算
			nDate = year * 365L + year / 4 - year / 100 + year / 400 + rgMonthDays[month - 1] + day;
			// January and February of a leap year come before its 29 February, so the leap day
			// counted above is taken back.
			if (month <= 2) {
				// 閏年
				if (isLeapYear) --nDate;
			}
			// 693959 is this formula's count for 30 December 1899: 1899*365 + 474 - 18 + 4 + 334 +
			// 30.
			nDate -= 693959L;				// Adjust to December 30, 1899 = 0.0

			// 時間の計算
			nTime = (double)((long)hour * 3600L + (long)minute * 60 + (long)second) / 86400;

			// Before the epoch the time is subtracted, so the fraction grows the magnitude: 06:00
			// on day -1 gives -1.25.
			dest = nDate + (nDate >= 0 ? nTime :  -nTime);
			return true;
		}

		/// <summary>
		/// Oadateからtmを取得する。
		/// </summary>
		/// <param name="sourceDate">日付</param>
		/// <param name="dest">生成するtm構造体</param>
		/// <returns>Trueで正常終了、Falseでエラー</returns>
		private static bool TmFromOleDate(double sourceDate, ref tm dest) {
			// tmに変換しようとする日付がサポート対象外
			if(sourceDate > MAX_DATE || sourceDate < MIN_DATE) {
				// Out-of-range input returns false with dest left unchanged.
				return false;
			}

			long nDays, nSecsInDay, nTimeInDay, n400Years, n100Years, n4Years, nYearsInDays, n1Year;
			bool bLeapYearException = true;

			// 日付(ソース)を半秒分丸める
			double sourceDateForSeconds = sourceDate;
			sourceDateForSeconds += (sourceDate > 0 ? HALF_SECOND : -HALF_SECOND);

			//Adjust to December 30, 1899 = 0.0
			nDays = (long)sourceDateForSeconds + 693959;

			// 年月日を取り出す。
			//算術結果の絶対値
			double nDaysAbsolute = Math.Abs(sourceDateForSeconds);
			// Seconds come from the fraction of the absolute value, matching the signed time
			// encoding that OleDateFromTm writes.
			nSecsInDay = (long)((nDaysAbsolute - Math.Floor(nDaysAbsolute)) * 86400.0);

			// 曜日計算
			dest.tm_wday = (int)((nDays - 1) % 7) + 1;

			// go to day-of-period
			//400年周期で日数取得
			n400Years = nDays / 146097L;
			// A 400-year cycle is 146097 days; the remainder is the day within the cycle.
			nDays = nDays % 146097L;

			//100年周期で日数取得
			n100Years = (nDays - 1L) / 36524L;
			if(n100Years != 0L) {
				nDays = (nDays - 1L) % 36524L;
				n4Years = (nDays + 1L) / 1461L;
				if(n4Years != 0L) {
					nYearsInDays = (nDays + 1L) % 1461L;
				} else {
					// The first four years of a later century have no leap day (e.g. 1900), so
					// years below are split as plain 365-day years.
					bLeapYearException = false;
					nYearsInDays = nDays;
				}
			} else {
				n4Years = nDays / 1461L;	//4年周期取得
				nYearsInDays = nDays % 1461L;
			}

			if(bLeapYearException) {
				// A block's first year is a leap year of 366 days, so one day is set aside before
				// dividing by 365.
				n1Year = (nYearsInDays - 1L) / 365L;
				if(n1Year != 0) {
					nYearsInDays = (nYearsInDays - 1) % 365L;
				}
			} else {
				n1Year = nYearsInDays / 365L;
				nYearsInDays = nYearsInDays % 365L;
			}

			// オンセット
			//get Year and get DayOfYear
			dest.tm_yday = (int)nYearsInDays + 1;
			dest.tm_year = (int)(n400Years * 400 + n100Years *100 +n4Years * 4 +n1Year);

			//Determine month and day
			if(n1Year == 0 && bLeapYearException && nYearsInDays == 59) {
				dest.tm_mon = 2;
				dest.tm_mday = 29;
			} else {
				if(n1Year == 0 && bLeapYearException && nYearsInDays >= 60)
					nYearsInDays -= 1;
				nYearsInDays += 1;

				// Dividing the 1-based day by 32 never overshoots the month, and the loop moves it
				// forward: day 45 gives month 2, and 45 - 31 = day 14.
				dest.tm_mon = (int)(nYearsInDays >> 5) + 1;
				while(nYearsInDays > rgMonthDays[dest.tm_mon]) dest.tm_mon = dest.tm_mon + 1;
				dest.tm_mday = (int)(nYearsInDays - rgMonthDays[dest.tm_mon - 1]);
			}

			//Determine the time
			if(nSecsInDay == 0) {
				dest.tm_hour = dest.tm_min = dest.tm_sec = 0;
			} else {
				// For example, 45296 seconds gives 56 seconds and 754 minutes, which is 12:34:56.
				dest.tm_sec = (int)(nSecsInDay % 60);
				nTimeInDay = nSecsInDay / 60;
				dest.tm_min = (int)(nTimeInDay % 60);
				dest.tm_hour = (int)(nTimeInDay / 60);
			}

			return true;
		}
	}
}
