/*
 * Writes a tree of cell definitions into a workbook through XlsCreator, filling values from a
 * DataSet. Run walks record indexes and calls SetCellInfo, which recurses into child definitions
 * and repeats each one by shifting a Point offset. For definitions of InfoKind 2 it resolves the
 * target cell, writes the value with SetCellValue and the formatting with SetCellAttr. Run's loop
 * index travels by reference down the recursion, so records already written by repeats are
 * skipped. Failures surface through the creator's ErrorNo, which Run checks after each pass.
 */
namespace JalvoRia.ExcelCreator
{
	using System;
	using System.Data;
	using System.Drawing;
	using System.Globalization;
	using System.Threading;
	using JalvoRia.ExcelCreator;
	using JalvoRia.ExcelCreator.Design;
	using JalvoRia.ExcelCreator.Xls;

	internal class CellManager
	{
		public CellManager(XlsCreator creator)
		{
			this.creator = creator;
		}

		/// <summary>
		/// Returns ExcelCreatorNullCellInfo for a null definition or when there is nothing to walk,
		/// Internal if any exception escapes, and otherwise the creator's error state.
		/// </summary>
		internal ErrorNo Run(CellInfo cellInfo)
		{
			if (cellInfo == null)
			{
				return ErrorNo.ExcelCreatorNullCellInfo;
			}
			ErrorNo errorNo = 0;
			DataSet dataSource = (DataSet)cellInfo.CellValue.DataSource;
			// With a 5-row first table breakPoint is 4 and the loop visits i = 0..4; with no
			// DataSet and 3 children it is 2. No rows or no children gives -1 and the early
			// return.
			int breakPoint = (dataSource != null && dataSource.Tables.Count > 0) ? (dataSource.Tables[0].Rows.Count - 1) : (cellInfo.CellInfoes.Count - 1);
			if (breakPoint < 0)
			{
				return ErrorNo.ExcelCreatorNullCellInfo;
			}
			int lastIndex = breakPoint;
			for (int i = 0; i <= lastIndex; i++)
			{
				breakPoint = lastIndex;
				try
				{
					// i is passed as maxIndex: SetCellValue raises it to the highest record it
					// wrote. So when a bound definition repeats 3 times from record 0, i becomes 2
					// and the next pass starts at record 3.
					errorNo = this.SetCellInfo(cellInfo, i, dataSource, new Point(0, 0), breakPoint, ref i);
				}
				catch
				{
					// Any exception ends the run and is reported as an internal error, never as
					// success.
					return ErrorNo.Internal;
				}
				// The returned code is replaced by the creator's error state, which the Cell and
				// CellAttr wrappers update through SetError after each core call.
				if ((errorNo = this.creator.ErrorNo) != 0)
				{
					return errorNo;
				}
				if (i % 100 != 0)
				{
					Thread.Sleep(1);
				}
			}
			return errorNo;
		}

		/// <summary>
		/// Each repetition i first recurses into every child with record recordIndex + i, then
		/// writes this definition's own cell, then shifts the offset by RepeatLength. offset is a
		/// Point struct copied per call, so shifts reach this definition's children in later
		/// repetitions but never the caller. Example: HorizontalRepeat, RepeatLength 2, three
		/// repetitions from record 5 use records 5, 6, 7 at column offsets 0, 2, 4.
		/// </summary>
		private ErrorNo SetCellInfo(CellInfo cellInfo, int recordIndex, DataSet dataSet, Point offset, int breakPoint, ref int maxIndex)
		{
			ErrorNo errorNo = 0;
			int currentRecord = recordIndex;
			// A repeating definition with RepeatCondition DataRecord needs a DataSet with a table
			// here; otherwise the exception reaches Run, which returns Internal.
			int repeatCount = this.GetRepeatCount(cellInfo, 1, dataSet);
			for (int i = 0; i < repeatCount; i++)
			{
				foreach (CellInfo cellInfo2 in cellInfo.CellInfoes)
				{
					currentRecord = recordIndex + i;
					errorNo = this.SetCellInfo(cellInfo2, currentRecord, dataSet, offset, breakPoint, ref maxIndex);
					if (errorNo != 0)
					{
						return errorNo;
					}
				}
				currentRecord = recordIndex + i;
				switch (cellInfo.InfoKind)
				{
					case 2:
					{
						Xls.Cell xlsCell;
						switch (cellInfo.CellType)
						{
							case CellType.RowCol:
								xlsCell = this.creator.Cell(cellInfo.CellPosition.ToString(), offset.X, offset.Y);
								break;
							case CellType.StartEndPosition:
								// A StartEndPosition range has all four corners shifted by the
								// offset; the other types pass the offset to Cell alongside the
								// address.
								xlsCell = this.creator.Pos(cellInfo.CellPosition.StartColumnIndex + offset.X, cellInfo.CellPosition.StartRowIndex + offset.Y, cellInfo.CellPosition.EndColumnIndex + offset.X, cellInfo.CellPosition.EndRowIndex + offset.Y);
								break;
							default:
								xlsCell = this.creator.Cell(cellInfo.ID, offset.X, offset.Y);
								break;
						}
						this.SetCellValue(dataSet, cellInfo, xlsCell, currentRecord, breakPoint, ref maxIndex);
						this.SetCellAttr(xlsCell, cellInfo);
						break;
					}
				}
				if (cellInfo.RepeatInfo.RepeatType == RepeatType.HorizontalRepeat)
				{
					offset.X += cellInfo.RepeatInfo.RepeatLength;
				}
				else if (cellInfo.RepeatInfo.RepeatType == RepeatType.VerticalRepeat)
				{
					offset.Y += cellInfo.RepeatInfo.RepeatLength;
				}
			}
			return errorNo;
		}

		/// <summary>
		/// Returns the text after the last dot ("Orders.Amount" gives "Amount"); text without a dot
		/// comes back as is. On any exception, such as for null or ".", the input is returned.
		/// </summary>
		internal string GetFieldName(string fieldString)
		{
			string result = fieldString;
			try
			{
				if (fieldString.IndexOf(".") != -1)
				{
					string[] parts = fieldString.Split(new string[]
					{
						"."
					}, StringSplitOptions.RemoveEmptyEntries);
					result = parts[parts.Length - 1];
				}
			}
			catch
			{
				result = fieldString;
			}
			return result;
		}

		/// <summary>
		/// With more than two non-empty segments it keeps the last two ("db.Orders.Amount" gives
		/// "Orders.Amount"); with one or two it matches GetFieldName.
		/// </summary>
		internal string GetLongFieldName(string fieldString)
		{
			string result = fieldString;
			try
			{
				if (fieldString.IndexOf(".") != -1)
				{
					string[] parts = fieldString.Split(new string[]
					{
						"."
					}, StringSplitOptions.RemoveEmptyEntries);
					if (parts.Length > 2)
					{
						result = parts[parts.Length - 2];
						result = result + "." + parts[parts.Length - 1];
					}
					else
					{
						result = parts[parts.Length - 1];
					}
				}
			}
			catch
			{
				result = fieldString;
			}
			return result;
		}

		/// <summary>
		/// NumberStyles.Any with the current culture accepts thousands separators, currency symbols
		/// and parentheses, which Convert.ToInt32 may then reject; the catch in SetCellValue turns
		/// that into null.
		/// </summary>
		private static bool IsNumeric(string str)
		{
			int parsed;
			return int.TryParse(str, NumberStyles.Any, null, out parsed);
		}

		private static bool IsNumeric(object obj)
		{
			return CellManager.IsNumeric(obj.ToString());
		}

		private static bool IsDouble(string str)
		{
			double parsed;
			return double.TryParse(str, NumberStyles.Any, null, out parsed);
		}

		private static bool IsDouble(object obj)
		{
			return CellManager.IsDouble(obj.ToString());
		}

		/// <summary>
		/// Bound values are written only when DisplayMember is set, the type is not Comment, and
		/// the DataSet has a table; records past breakPoint are skipped. A value that cannot be
		/// found or converted leaves the cell untouched.
		/// </summary>
		private void SetCellValue(DataSet dataSet, CellInfo cellInfo, Xls.Cell cell, int index, int breakPoint, ref int maxIndex)
		{
			if (cellInfo.CellValue.DisplayMember.Length != 0 && cellInfo.CellValue.DataType != DataType.Comment && dataSet != null && dataSet.Tables.Count != 0)
			{
				if (breakPoint < index)
				{
					return;
				}
				if (maxIndex < index)
				{
					maxIndex = index;
				}
				object value = null;
				try
				{
					value = dataSet.Tables[0].Rows[index][this.GetFieldName(cellInfo.CellValue.DisplayMember)];
				}
				catch (Exception)
				{
					// These fallbacks run after the plain column lookup fails. With two or more
					// dots, the last two segments name a column of the first table ("a.b.c" tries
					// "c", then "b.c"). With one dot, the prefix names the table ("Orders.Amount"
					// reads column Amount of table Orders).
					if (cellInfo.CellValue.DisplayMember.IndexOf(".") != cellInfo.CellValue.DisplayMember.LastIndexOf("."))
					{
						try
						{
							value = dataSet.Tables[0].Rows[index][this.GetLongFieldName(cellInfo.CellValue.DisplayMember)];
						}
						catch
						{
							value = null;
						}
					}
					else if (cellInfo.CellValue.DisplayMember.Contains("."))
					{
						try
						{
							int dotIndex = cellInfo.CellValue.DisplayMember.IndexOf(".");
							string tableName = cellInfo.CellValue.DisplayMember.Substring(0, dotIndex);
							value = dataSet.Tables[tableName].Rows[index][this.GetFieldName(cellInfo.CellValue.DisplayMember)];
						}
						catch
						{
							value = null;
						}
					}
					else
					{
						value = null;
					}
				}
				if (value != null)
				{
					try
					{
						// DATE becomes an OLE Automation serial number. DBNull becomes an empty
						// string for STRING and is dropped for DOUBLE, INTEGER and DATE; unlisted
						// types keep the raw value.
						switch (cellInfo.CellValue.DataType)
						{
							case DataType.STRING:
								value = value.ToString();
								break;
							case DataType.DOUBLE:
								if (CellManager.IsDouble(value))
								{
									value = Convert.ToDouble(value);
								}
								else
								{
									value = null;
								}
								break;
							case DataType.INTEGER:
								if (CellManager.IsNumeric(value))
								{
									value = Convert.ToInt32(value);
								}
								else
								{
									value = null;
								}
								break;
							case DataType.DATE:
								value = Convert.ToDateTime(value).ToOADate();
								break;
						}
					}
					catch
					{
						value = null;
					}
				}
				if (value != null)
				{
					cell.Value = value;
				}
			}
			// Comment text that parses as a number is stored as a double: "12" becomes int 12,
			// then passes IsDouble and ends as 12.0, while "abc" stays a string.
			if (cellInfo.CellValue.DataType == DataType.Comment)
			{
				object comment = cellInfo.CellValue.Comment;
				if (comment != null && comment.ToString().Length > 0)
				{
					if (CellManager.IsNumeric(comment))
					{
						comment = Convert.ToInt32(comment);
					}
					if (CellManager.IsDouble(comment))
					{
						comment = Convert.ToDouble(comment);
					}
					cell.Value = comment;
				}
			}
		}

		/// <summary>
		/// Only settings that differ from their defaults are written, so the cell's other
		/// attributes stay as they were. Design enums are cast to Xls enums by numeric value, so
		/// both must keep matching values. A pattern or border whose style equals int.MaxValue is
		/// skipped. A border whose color Name is "0" or blank is skipped too, while for a pattern
		/// only that color is left out.
		/// </summary>
		private void SetCellAttr(Xls.Cell cell, CellInfo cellInfo)
		{
			if (cellInfo.Format.Length != 0)
			{
				cell.Attr.Format = cellInfo.Format;
			}
			if (cellInfo.FontInfo.Apply)
			{
				cell.Attr.FontName = cellInfo.FontInfo.Font.Name;
				cell.Attr.FontPoint = cellInfo.FontInfo.Font.Size;
				if (cellInfo.FontInfo.FontStyle != Design.FontStyle.DefaultStyle)
				{
					cell.Attr.FontStyle = (FontStyle)cellInfo.FontInfo.FontStyle;
				}
				if (cellInfo.FontInfo.FontULine != Design.FontULine.None)
				{
					cell.Attr.FontULine = (FontULine)cellInfo.FontInfo.FontULine;
				}
			}
			if ((int)cellInfo.PatternInfo.PatternStyle != 2147483647)
			{
				cell.Attr.Pattern = (Pattern)cellInfo.PatternInfo.PatternStyle;
				if (cellInfo.PatternInfo.ForeColor.Name != "0" && cellInfo.PatternInfo.ForeColor.Name.Trim() != "")
				{
					cell.Attr.ForeColor = cellInfo.PatternInfo.FixedForeColor;
				}
				if (cellInfo.PatternInfo.BackColor.Name != "0" && cellInfo.PatternInfo.BackColor.Name.Trim() != "")
				{
					cell.Attr.BackColor = cellInfo.PatternInfo.FixedBackColor;
				}
			}
			if ((int)((BorderInfo)cellInfo.BoxInfo).BorderStyle != 2147483647 && ((BorderInfo)cellInfo.BoxInfo).BorderColor.Name != "0" && ((BorderInfo)cellInfo.BoxInfo).BorderColor.Name.Trim() != "")
			{
				cell.Attr.Box(cellInfo.BoxInfo.BoxType, ((BorderInfo)cellInfo.BoxInfo).BorderStyle, ((BorderInfo)cellInfo.BoxInfo).FixedBorderColor);
			}
			if ((int)cellInfo.LineLeft.BorderStyle != 2147483647 && cellInfo.LineLeft.BorderColor.Name != "0" && cellInfo.LineLeft.BorderColor.Name.Trim() != "")
			{
				cell.Attr.LineLeft(cellInfo.LineLeft.BorderStyle, cellInfo.LineLeft.FixedBorderColor);
			}
			if ((int)cellInfo.LineTop.BorderStyle != 2147483647 && cellInfo.LineTop.BorderColor.Name != "0" && cellInfo.LineTop.BorderColor.Name.Trim() != "")
			{
				cell.Attr.LineTop(cellInfo.LineTop.BorderStyle, cellInfo.LineTop.FixedBorderColor);
			}
			if ((int)cellInfo.LineRight.BorderStyle != 2147483647 && cellInfo.LineRight.BorderColor.Name != "0" && cellInfo.LineRight.BorderColor.Name.Trim() != "")
			{
				cell.Attr.LineRight(cellInfo.LineRight.BorderStyle, cellInfo.LineRight.FixedBorderColor);
			}
			if ((int)cellInfo.LineBottom.BorderStyle != 2147483647 && cellInfo.LineBottom.BorderColor.Name != "0" && cellInfo.LineBottom.BorderColor.Name.Trim() != "")
			{
				cell.Attr.LineBottom(cellInfo.LineBottom.BorderStyle, cellInfo.LineBottom.FixedBorderColor);
			}
			if ((int)cellInfo.LineLeftUp.BorderStyle != 2147483647 && cellInfo.LineLeftUp.BorderColor.Name != "0" && cellInfo.LineLeftUp.BorderColor.Name.Trim() != "")
			{
				cell.Attr.LineLeftUp(cellInfo.LineLeftUp.BorderStyle, cellInfo.LineLeftUp.FixedBorderColor);
			}
			if ((int)cellInfo.LineRightUp.BorderStyle != 2147483647 && cellInfo.LineRightUp.BorderColor.Name != "0" && cellInfo.LineRightUp.BorderColor.Name.Trim() != "")
			{
				cell.Attr.LineRightUp(cellInfo.LineRightUp.BorderStyle, cellInfo.LineRightUp.FixedBorderColor);
			}
			if (cellInfo.HorizontalAlignment != Design.HorizontalAlignment.DefaultHorAlignment)
			{
				cell.Attr.HorizontalAlignment = (HorizontalAlignment)cellInfo.HorizontalAlignment;
			}
			if (cellInfo.VerticalAlignment != Design.VerticalAlignment.DefaultVerAlignment)
			{
				cell.Attr.VerticalAlignment = (VerticalAlignment)cellInfo.VerticalAlignment;
			}
			if (cellInfo.Orientation != Design.Orientation.DefaultOrientation)
			{
				cell.Attr.Orientation = (Orientation)cellInfo.Orientation;
			}
			if (cellInfo.WrapText)
			{
				cell.Attr.WrapText = true;
			}
			if (cellInfo.ShrinkToFit)
			{
				cell.Attr.ShrinkToFit = true;
			}
			if (cellInfo.MergeCells)
			{
				cell.Attr.MergeCells = true;
			}
		}

		/// <summary>
		/// Returns RepeatTimes cast to int, or the first table's row count when RepeatCondition is
		/// DataRecord. With repeatType other than 0, a NoneRepeat definition returns 1 first;
		/// repeatType 0 ignores RepeatType.
		/// </summary>
		internal int GetRepeatCount(CellInfo cellInfo, int repeatType, DataSet dataSet)
		{
			if (repeatType == 0)
			{
				if (cellInfo.RepeatInfo.RepeatCondition != RepeatCondition.DataRecord)
				{
					return (int)cellInfo.RepeatInfo.RepeatTimes;
				}
				return dataSet.Tables[0].Rows.Count;
			}
			else
			{
				if (cellInfo.RepeatInfo.RepeatType == RepeatType.NoneRepeat)
				{
					return 1;
				}
				if (cellInfo.RepeatInfo.RepeatCondition != RepeatCondition.DataRecord)
				{
					return (int)cellInfo.RepeatInfo.RepeatTimes;
				}
				return dataSet.Tables[0].Rows.Count;
			}
		}

		private XlsCreator creator;
	}
}
