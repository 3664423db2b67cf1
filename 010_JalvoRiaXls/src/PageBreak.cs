/*
 * Holds one block of page break positions as a list of ushort values. It offers index-based get,
 * set, insert and remove, and a binary search that reports where a missing value would be
 * inserted. Search gives correct positions only while the list is kept in ascending order.
 */
using System;
using System.Collections.Generic;

namespace JalvoRia.Xls
{
	/// <summary>
	/// ページ改行に関するクラス
	/// </summary>
	internal class PageBreak : XlsDisposable
	{
		/// <summary>
		/// ページ改行１ブロック分
		/// </summary>
		internal List<ushort> pageBreakList = new List<ushort>();

		public PageBreak()
		{
		}

		// IDisposable
        protected override void Dispose(bool disposing)
        {
            if(!this.disposed)
            {
                if(disposing)
                {
                    this.pageBreakList.Clear();
                    this.pageBreakList = null;
                }
                this.disposed = true;
            }
        }


		/// <summary>
		/// 全体のコピー
		/// </summary>
		/// <param name="destination"></param>
		internal void CopyTo(ref PageBreak destination)
		{
			// Values are appended, so anything already in destination stays in front of them.
			if(destination == null)
				return;
			if(destination.pageBreakList == null)
				destination.pageBreakList = new List<ushort>();

			for(int i=0; i<this.pageBreakList.Count; i++)
				destination.pageBreakList.Add(this.pageBreakList[i]);
		}


		/// <summary>
		/// ページ改行リストの現在数を返す
		/// </summary>
		internal int Count
		{
			get { return pageBreakList.Count; }
		}


		/// <summary>
		/// データをセットする
		/// </summary>
		/// <param name="index">指定したインデックス番目に</param>
		/// <param name="data">このdataをセットする</param>
		internal void SetData(int index , ushort data)
		{
			// An index at or past the end appends instead of failing, so the value lands at Count,
			// not necessarily at index.
			if( index >= pageBreakList.Count )
			{
				pageBreakList.Add(data);
				return;
			}

			pageBreakList[index] = data;
		}


		/// <summary>
		///データを取得する
		/// </summary>
		/// <param name="index">指定したインデックス番目を</param>
		/// <returns>この値を返す(65535はエラー値)</returns>
		internal ushort GetData(int index)
		{
			// 0xffff marks an index past the end.
			if( index >= pageBreakList.Count )
				return 0xffff;

			return pageBreakList[index];
		}


		/// <summary>
		/// データを挿入する
		/// </summary>
		/// <param name="index">指定した位置に</param>
		/// <param name="data">このdataを挿入する</param>
		internal void Insert(int index , ushort data)
		{
			pageBreakList.Insert(index , data);
		}


		/// <summary>
		/// データを削除する
		/// </summary>
		/// <param name="index">指定した位置のdataを</param>
		internal void RemoveAt(int index)
		{
			pageBreakList.RemoveAt(index);
		}


		/// <summary>
		/// データを検索する
		/// </summary>
		/// <param name="data">このdataを</param>
		/// <param name="index">ここで</param>
		/// <returns>有効無効を返す</returns>
		internal bool Search(ushort data , ref int index)
		{
			// Returns true with index at the match, or false with index at the insertion position;
			// an empty list gives false with index 0. Example: for [2, 5, 9] and 6, index goes 1,
			// 2, 1, stops where it equals left, and is raised to 2.
			int left = 0;
			int right = pageBreakList.Count;

			index = (right+left)/2;
			if( pageBreakList.Count == 0 )
			{
				return false;
			}

			while( index != left )	/* 完了するまで */
			{
				if( pageBreakList[index] < data )
					left = index;
				else if( pageBreakList[index] > data )
					right = index;
				else
					return true;

				index = (right+left)/2;	/* 中点を再計算する */
			}

			if( pageBreakList[index] == data )
			{
				return true;
			}
			else if( pageBreakList[index] < data )
				index++;

			return false;
		}
	}
}
