/*
 * Reads a sheet's drawing-shape records and looks up a printer's paper number. GetShapeData
 * searches a shape's byte block for the SHAPE_CONTAINER marker and takes the figure number after
 * it. It then walks an ascending list of 6-byte property entries into a SHAPEDATA, using the
 * book's pattern and texture tables and the palette. GetShapePos reads the anchor from the end of
 * the block. Inside a group it rescales child anchors through column and row sizes that the
 * group's first shape stores in the static col and row arrays, so a group's first shape must be
 * handled before its children. GetPaperNumber queries the printer driver through
 * DeviceCapabilities, and small bit and index helpers follow.
 */
using System;
using System.Drawing;
using System.Text;
using System.Runtime.InteropServices;

namespace JalvoRia.Xls
{
	/// <summary>
	///	Sheet情報リード処理クラス
	/// </summary>
	internal partial class XlsSheetData:XlsDisposable
	{
        #region Printer
        /// <summary>
        /// ペーパー番号を返す
        /// </summary>
        /// <param name="paperName">ペーパー名</param>
        /// <param name="printerName">プリンタ名</param>
        /// <returns>ペーパー番号</returns>
        private int GetPaperNumber(string paperName, string printerName)
        {
            // -1 is returned when the driver reports no paper names or when no name matches.
            int paperNumber = -1;

            //プリンタードライバー情報検索
            int number = DeviceCapabilities(printerName, "", DC_PAPERNAMES, IntPtr.Zero, IntPtr.Zero);
            if (number <= 0)
            {
                return paperNumber;
            }

            //ペーパー名リスト
            IntPtr buffer = Marshal.AllocHGlobal(number * 64);
            DeviceCapabilities(printerName, "", DC_PAPERNAMES, buffer, IntPtr.Zero);

            Int64 ptr = buffer.ToInt64();
            int i;
            for (i = 0; i < number; ++i)
            {
                string name = Marshal.PtrToStringAnsi(new IntPtr(ptr + i * 64));
                // Case-sensitive prefix match over paperName's length: with paperName "A4", a
                // driver entry "A4 Extra" matches if it comes first. The loop stops at the first
                // hit and leaves i as its index.
                if (string.Compare(name, 0, paperName, 0, paperName.Length, false) == 0)
                {
                    break;
                }
            }
            Marshal.FreeHGlobal(buffer);

            // i reaching number means no entry matched.
            if (i == number)
            {
                return paperNumber;
            }

            //ペーパー番号リスト
            IntPtr bufferN = Marshal.AllocHGlobal(number * 2);
            DeviceCapabilities(printerName, "", DC_PAPERS, bufferN, IntPtr.Zero);

            ptr = bufferN.ToInt64();
            paperNumber = Marshal.ReadInt16(new IntPtr(ptr + i * 2));
            Marshal.FreeHGlobal(bufferN);

            return paperNumber;
        }
        #endregion

		/// <summary>
		/// 図形情報取得
		/// </summary>
		/// <param name="bytes">図形位置BYTE配列</param>
		/// <param name="len">長さ</param>
		/// <param name="shapeData">図形情報</param>
		private void GetShapeData(byte[] bytes, 
			int len,
			ref SHAPEDATA shapeData)
		{
			// The marker is searched for byte by byte. GROUPSHAPE is compared with the 16-bit
			// value 8 bytes after it.
			const UInt32 SHAPE_CONTAINER = 0xF004000F;
			const UInt16 GROUPSHAPE = (UInt16)0x0001;

			// ns collects bits from properties 0x018D–0x0190 and is read only by the From Center
			// gradation mapping after the loop.
			byte ns = 0;
			byte flgdrt = 0;

			int number = 0;
			int isSheetDetal = 0;

			byte stype;
			uint unum;
			UInt16 ftype, value1, value2;
			Int16 angle;

			// Arrow widths and lengths default to 1 when their entries are absent; they feed
			// arrowSizeS and arrowSizeE at the end.
			int det = 1, wid = 1, dtb = 1, wib = 1;

			int tptr = 0;

			bool isBlipWithPattern = false;

			#region 

			//Shapeタイプ
			stype = bytes[2];
			// For stype 2 the scan starts 80 bytes in, and group containers are skipped below.
			if (stype == 2)
			{
				number += 80;
			}

			while (true)
			{
				// Returns with nothing filled when the marker is not found before the last 8
				// bytes, since the reads reach number + 8 and beyond.
				if (number < 0 || number > len - 8)
				{
					return;
				}

				unum = XlsBitConverter.ToUInt32(bytes, number);

				if (unum == SHAPE_CONTAINER)
				{
					if (stype == 2)
					{
						tptr = XlsBitConverter.ToUInt16(bytes, number + 8);
						// A group marker makes the scan jump over the whole container: its 32-bit
						// length at number + 4 plus 8 header bytes. For example, length 100 moves
						// number forward by 108.
						if (tptr == GROUPSHAPE)
						{
							unum = XlsBitConverter.ToUInt32(bytes, number + 4);
							number += (int)unum + 8;

							continue;
						}
					}

					// The figure number 8 bytes after the marker picks default adjustment points.
					// Explicit 0x0147/0x0148 entries read later in the property loop override
					// them.
					shapeData.figureNo = XlsBitConverter.ToInt16(bytes, number + 8);

					SetYellowPoint((Int16)shapeData.figureNo, ref shapeData.yellowPoint1, ref shapeData.yellowPoint2);

					break;
				}
				else
				{
					number++;
				}

				if (number > len - 8)
				{
					return;
				}
			}

			// Skips 16 bytes to reach the flag byte; its top two bits become arrowDirect, e.g.
			// flag 0xC0 gives 3.
			number += 16;
			flgdrt = bytes[number + 4];
			shapeData.arrowDirect = (byte)((flgdrt >> 6) & 3);

            bool isFillEffectTypeCheck = true;
			bool isBlipWithNoLine = false;

			ftype = 0;
			UInt16 ftypeBefore = 0;

			// Each property entry is 6 bytes: a 16-bit id at number and a 32-bit value at number +
			// 2. The walk also stops 34 bytes before len.
			number += 16;
			for (; number < len - 34 ; number += 6)
			{
				if (isBlipWithPattern)
				{
					break;
				}

				// Only the low 14 bits of ids are compared, so 0x4186 and 0xC187 rank as 0x0186
				// and 0x0187. The first id that does not rise ends the walk. This ascending order
				// means fill style (0x0180) is known before colors, pattern and file name are
				// routed by it.
				ftypeBefore = (UInt16)(ftype & 16383);
				ftype = XlsBitConverter.ToUInt16(bytes, number);

				//処理済みの場合は終了
				if ((ftype & 16383) <= ftypeBefore)
				{
					break;
				}

				switch (ftype)
				{
					#region 座標

					// The low word (value1) and the signed high word (angle) are read separately.
					// angle is kept unless either word equals 8, and a low word of 32767 or more
					// adds 1. For example, low 40000 with high 30 gives 31.
					case 0x0004:	//角度
						value1 = XlsBitConverter.ToUInt16(bytes, number + 2);
						angle = XlsBitConverter.ToInt16(bytes, number + 4);
						if (value1 != 8 && angle != 8)
						{
							shapeData.angle = angle;
						}
						if (value1 >= 32767)
						{
							shapeData.angle++;
						}
						break;
					case 0x0147:	//修正ポイント１
						// The value is taken only when bit 31 is clear; otherwise the default from
						// SetYellowPoint stays.
						unum = XlsBitConverter.ToUInt32(bytes, number + 2);
						if ((unum >> 31 & 1) == 0)
						{
							shapeData.yellowPoint1 = (Int32)unum;
						}
						break;
					case 0x0148:	//修正ポイント２
						unum = XlsBitConverter.ToUInt32(bytes, number + 2);
						if ((unum >> 31 & 1) == 0)
						{
							shapeData.yellowPoint2 = (Int32)unum;
						}
						break;

					#endregion

					#region 矢印

					case 0x01D0:	//矢印始点
						shapeData.arrowStyleS = XlsBitConverter.ToUInt16(bytes, number + 2);
						break;
					case 0x01D1:	//矢印終点
						shapeData.arrowStyleE = XlsBitConverter.ToUInt16(bytes, number + 2);
						break;
					case 0x01D2:	//矢印始点幅
						wid = XlsBitConverter.ToUInt16(bytes, number + 2);
						break;
					case 0x01D3:	//矢印始点長さ
						det = XlsBitConverter.ToUInt16(bytes, number + 2);
						break;
					case 0x01D4:	//矢印終点幅
						wib = XlsBitConverter.ToUInt16(bytes, number + 2);
						break;
					case 0x01D5:	//矢印終点長さ
						dtb = XlsBitConverter.ToUInt16(bytes, number + 2);
						break;

					#endregion

					// Only the first 0x01BF entry is examined. If its first value byte is 0, a set
					// bit 4 in the byte at number + 4 means no fill. Otherwise a clear bit 4 in
					// the first byte means no fill.
					case 0x01BF:	//プロパティ調査
						if (!isFillEffectTypeCheck)		continue;
						isFillEffectTypeCheck = false;
						stype = bytes[number + 2];
						if (stype == 0)
						{
							stype = bytes[number + 4];
							if ((stype >> 4 & 1) == 1)
							{
								shapeData.isNoFill = true;
							}
						}
						else
						{
							if ((stype >> 4 & 1) == 0)
							{
								shapeData.isNoFill = true;
							}
						}
						break;
					case 0xC197:	//グラデーション色判定用
						shapeData.colorType = 0x03;
						break;
					// This length is used by the following 0x03BF entry to read the file name.
					case 0xC187:	//ファイル名長さ
						isSheetDetal = XlsBitConverter.ToUInt16(bytes, number + 2);
						break;
					case 0x03BF:	//ファイル名
						// With fill effect 3, the name is decoded with Encoding.Default when it
						// fits within the array, and its bytes are stepped over. Any 0x03BF entry
						// ends the walk on the next pass through isBlipWithPattern.
						if (shapeData.fillEffect == 3)
						{
							if (number + 6 + isSheetDetal <= bytes.Length)
							{
                                shapeData.fileName = Encoding.Default.GetString(bytes, number + 6, isSheetDetal);
							}
							number += isSheetDetal;
						}
						isBlipWithPattern = true;
						break;
					case 0x4104:	//画像番号
						shapeData.blipNo = XlsBitConverter.ToInt32(bytes, number + 2);
						break;

					#region Pattern

					// The stored index is 1-based, so tptr 1 selects element 0. A value of 0 or an
					// out-of-range value leaves patternNo or textureNo unchanged. Fill effects
					// other than 1 and 2 ignore it.
					case 0x4186:	//パターンorテクスチャ
						tptr = XlsBitConverter.ToUInt16(bytes, number + 2);
						switch (shapeData.fillEffect)
						{
							case 0x01:	//パターン
								if (IsValidIndex(xlsBookData.msoDrawingGroup.pattern, tptr - 1))
								{
									shapeData.patternNo = xlsBookData.msoDrawingGroup.pattern[tptr - 1];
								}
								break;
							case 0x02:	//テクスチャ
								if (IsValidIndex(xlsBookData.msoDrawingGroup.txture, tptr - 1))
								{
									shapeData.textureNo = xlsBookData.msoDrawingGroup.txture[tptr - 1];
								}
								break;
						}
						break;
					case 0x01FF:	//線なし
						// Skipped when an earlier 0x01C0 line color had bit 27 clear. Values 8 and
						// 24 set both line colors from fixed palette entries. Other unequal pairs
						// set lineColor to 0xFFFFFFFF, and equal pairs change nothing.
						if (isBlipWithNoLine)
						{
							break;
						}
						value1 = XlsBitConverter.ToUInt16(bytes, number + 2);
						value2 = XlsBitConverter.ToUInt16(bytes, number + 4);
						if (value1 == 8 && value2 == 24)
						{
							shapeData.lineColor = XlsShared.GetPaletteRGB(0x8000041);
							shapeData.lineForeColor = XlsShared.GetPaletteRGB(0x8000040);
						}
						else if (value1 != value2)
						{
							shapeData.lineColor = 0xFFFFFFFF;
						}
						break;

					#endregion

					// Line and fore colors both come from this palette value. A clear bit 27 also
					// makes a later 0x01FF entry be ignored.
					case 0x01C0:	//線の色
						unum = XlsBitConverter.ToUInt32(bytes, number + 2);
					    shapeData.lineColor = XlsShared.GetPaletteRGB(unum);
					    shapeData.lineForeColor = XlsShared.GetPaletteRGB(unum);
                        if ((unum & (1 << 27)) == 0) //27bit = Custom Color Flag
					    {
						    isBlipWithNoLine = true;
					    }
						break;
					case 0x01C2:	//線の背景色
						unum = XlsBitConverter.ToUInt32(bytes, number + 2);
						shapeData.lineBackColor = XlsShared.GetPaletteRGB(unum);
						break;
					case 0x01CE:	//線の点線
						shapeData.lineDash = XlsBitConverter.ToUInt16(bytes, number + 2);
						break;
					case 0x01D7:	//誤変換
						shapeData.lineDash = 0x0003;
						break;
					case 0x01CD:	//線のスタイル
						shapeData.lineStyle = XlsBitConverter.ToUInt16(bytes, number + 2);
						break;
					case 0x01CB:	//線の幅
						shapeData.lineWidth = XlsBitConverter.ToInt32(bytes, number + 2);
						break;
					case 0x41C5:	//線のパターン
						tptr = XlsBitConverter.ToUInt16(bytes, number + 2);
						if (IsValidIndex(xlsBookData.msoDrawingGroup.pattern, tptr - 1))
						{
							shapeData.linePattern = xlsBookData.msoDrawingGroup.pattern[tptr - 1];
						}
						break;

					case 0x0182:
						value1 = XlsBitConverter.ToUInt16(bytes, number + 2);
						if (((value1 >> 15) & 1) == 1)
						{
							shapeData.isHalfCls = true;
						}
						break;
					case 0x0180:	//Fill:Style
						// Styles 5 and above are folded into effect 4 with colorType 2. gradation
						// keeps the raw style; a later 0x018B entry can replace it only if it is
						// 7, and the switch after the loop maps it to a direction code.
						shapeData.fillEffect = XlsBitConverter.ToUInt16(bytes, number + 2);
						if (shapeData.fillEffect >= 5)
						{
							shapeData.fillEffect = 4;
							shapeData.colorType = 0x02;
						}
						shapeData.gradation = XlsBitConverter.ToUInt16(bytes, number + 2);
						break;
					case 0x0181:	//Fill:Color
						unum = XlsBitConverter.ToUInt32(bytes, number + 2);
						// Routed by fillEffect from an earlier 0x0180 entry. Effects 2 and 3 drop
						// the color and 1 sets foreColor. Effect 4 sets gradForeColor and, unless
						// that is one of three listed values, resets gradBackColor from a fixed
						// palette entry. Any other effect sets fillColor.
						switch (shapeData.fillEffect)
						{
							case 0x02:
							case 0x03:
                                break;
							case 0x01:
								shapeData.foreColor = XlsShared.GetPaletteRGB(unum);
								break;
							case 0x04:
								shapeData.gradForeColor = XlsShared.GetPaletteRGB(unum);
								if (shapeData.gradForeColor != 0x1000041 && shapeData.gradForeColor != 0x1000009
									&& shapeData.gradForeColor != 0x0FFFFFF)
								{
									shapeData.gradBackColor = XlsShared.GetPaletteRGB(0x8000041);
								}
								break;
							default:
								shapeData.fillColor = XlsShared.GetPaletteRGB(unum);
								break;
						}
						break;
					case 0x0183:	//Fill:BackColor
						unum = XlsBitConverter.ToUInt32(bytes, number + 2);
						switch (shapeData.fillEffect)
						{
							case 0x01:
								shapeData.backColor = XlsShared.GetPaletteRGB(unum);
								break;
							case 0x04:
								shapeData.gradBackColor = XlsShared.GetPaletteRGB(unum);
                                // For gradients, a high word of 0x0800 marks colorType 2.
                                value2 = XlsBitConverter.ToUInt16(bytes, number + 4);
								if (value2 == 0x0800)
								{
									shapeData.colorType = 0x02;
								}
								break;
						}
						break;
					case 0x018B:	//Gradation
						if (shapeData.gradation != 0x07)	break;
						shapeData.gradation = XlsBitConverter.ToUInt16(bytes, number + 4);
						break;
					case 0x018C:	//Lightness(※非表示)
						shapeData.variation = XlsBitConverter.ToUInt16(bytes, number + 2);
						break;
					case 0x0196:	//塗りつぶし(Type)
						shapeData.fixedType = XlsBitConverter.ToUInt16(bytes, number + 2);
						break;
					case 0x019C:	//グラデーション色判定用
						unum = XlsBitConverter.ToUInt32(bytes, number + 2);
						if (unum == 0x00)	break;
						shapeData.colorType = 0x01;
						break;
					case 0x0080:	//Text Flag
						shapeData.isTextBox = true;
						break;
					case 0x0081:	//Text Left
						unum = XlsBitConverter.ToUInt32(bytes, number + 2);
						// Scaled by 100/360000 with integer truncation, e.g. 91440 gives 25.
						shapeData.textMargin.X = (int)(unum * 100 / 360000);
						break;
					case 0x0082:	//Text Top
						unum = XlsBitConverter.ToUInt32(bytes, number + 2);
						shapeData.textMargin.Y = (int)(unum * 100 / 360000);
						break;
					case 0x0083:	//Text Right
						unum = XlsBitConverter.ToUInt32(bytes, number + 2);
						shapeData.textMargin.Width = (int)(unum * 100 / 360000);
						break;
					case 0x0084:	//Text Bottom
						unum = XlsBitConverter.ToUInt32(bytes, number + 2);
						shapeData.textMargin.Height = (int)(unum * 100 / 360000);
						break;
					case 0x010B:	//LockFlag
						shapeData.isOle = true;
						break;
					// Entries 0x018D–0x0190 each OR a masked, shifted copy of their high word into
					// ns.
					case 0x018D:
						value1 = XlsBitConverter.ToUInt16(bytes, number + 4);
						ns |= (byte)value1;
						break;
					case 0x018E:
						value1 = XlsBitConverter.ToUInt16(bytes, number + 4);
						ns |= (byte)((value1 << 1) & 3);
						break;
					case 0x018F:
						value1 = XlsBitConverter.ToUInt16(bytes, number + 4);
						ns |= (byte)((value1 << 2) & 7);
						break;
					case 0x0190:
						value1 = XlsBitConverter.ToUInt16(bytes, number + 4);
						ns |= (byte)((value1 << 3) & 15);
						break;

					default:
						// Entries with bit 15 of the id set carry a byte length in their value. If
						// the next entry's id is 0x03BF, the text starts 6 bytes further on.
						// Length minus 2 bytes are decoded as UTF-16 into name when they fit, and
						// number then skips the length.
						if ((ftype & 0x8000) != 0)
						{
							value1 = XlsBitConverter.ToUInt16(bytes, number + 2);
							ftypeBefore = XlsBitConverter.ToUInt16(bytes, number + 6);
                            int nameOffset = (ftypeBefore == 0x03BF) ? number + 12 : number + 6;
                            if (value1 >= 2 && nameOffset + value1 - 2 <= bytes.Length)
                                shapeData.name = Encoding.Unicode.GetString(bytes, nameOffset, value1 - 2);
						
							number += value1;
						}
						break;
				}

			}

			// Maps raw gradation codes to 1–6 and anything else to 0. For example, fill style 7
			// with no 0x018B entry stays 7 and becomes 1. Style 5 becomes 5, with variation 0, 50
			// or -50 when ns is 5, 10 or 15, and 100 otherwise.
			switch (shapeData.gradation)
			{
				case 0x0007:		//Top Bottom
					shapeData.gradation = 0x01;
					break;
				case 0xFFA6:		//Bottom Top
					shapeData.gradation = 0x02;
					break;
				case 0xFF79:		//Left Right
					shapeData.gradation = 0x03;
					break;
				case 0xFFD3:		//Right Left
					shapeData.gradation = 0x04;
					break;
				case 0x0005:		//From Center
					{
						shapeData.gradation = 0x05;
						switch (ns)
						{
							case 5:	//上全般
								shapeData.variation = 0;
								break;
							case 10://下全般
								shapeData.variation = 50;
								break;
							case 15://左右全般
								shapeData.variation = -50;
								break;
							default:
								shapeData.variation = 100;
								break;
						}
					}
					break;
				case 0x0006:		//From Corner
					shapeData.gradation = 0x06;
					break;
				default:
					shapeData.gradation = 0x00;
					break;
			}

			// Size is width × 3 + length, e.g. width 2 and length 1 give 7, and the defaults give
			// 4. It is set only when an arrow style was read.
			if (shapeData.arrowStyleS > 0)
			{
				shapeData.arrowSizeS = (wid * 3) + det;
			}

			if (shapeData.arrowStyleE > 0)
			{
				shapeData.arrowSizeE = (wib * 3) + dtb;
			}

			#endregion
		}

        /// <summary>
        /// 修正ポイント
        /// </summary>
        /// <param name="id">Shape ID</param>
        /// <param name="value1">修正ポイント１</param>
        /// <param name="value2">修正ポイント２</param>        
        private void SetYellowPoint(Int16 id, ref Int32 value1, ref Int32 value2)
        {
            // Sets adjustment-point defaults for listed figure numbers. Unlisted numbers leave
            // both values untouched, and cases that set only value1 keep value2 as passed in.
            switch (id)
            {
                case 114:
                case 130:
                case 146:
                case 178:
                case 258:
                case 354:
                case 370:
                case 2930:
                    value1 = 5400;
                    break;

                case 34:
                case 338:
                case 2962:
                    value1 = 3600;
                    break;
                case 162:
                    value1 = 6326;
                    break;
                case 82:
                case 2946:
                    value1 = 10800;
                    break;
                case 1042:
                    value1 = 18900;
                    break;
                case 1538:
                    value1 = 17520;
                    break;
                case 914:
                case 1346:
                    value1 = 2700;
                    break;
                case 1362:
                case 1378:
                case 2978:
                    value1 = 1800;
                    break;
                case 1394:
                case 1410:
                    value1 = 1800;
                    value2 = 10800;
                    break;
                case 210:
                    value1 = 16200;
                    value2 = 5400;
                    break;
                case 1058:
                case 1090:
                    value1 = 5400;
                    value2 = 5400;
                    break;
                case 1074:
                    value1 = 18495;
                    value2 = 5400;
                    break;
            }
        }

		/// <summary>
		/// 図形位置情報取得
		/// </summary>
		/// <param name="bytes">図形位置BYTE配列</param>
		/// <param name="len">長さ</param>
		/// <param name="shapePosition">図形位置情報</param>	
		private void GetShapePos(byte[] bytes, 
			int len,
			ref SHAPEPOSITION shapePosition,
			int orientation,
			ref SHAPEGROUP shapeGroup)
		{
			UInt16 valueSXH, valueSYY, valueSYH;

			// Every field is read at a fixed distance back from len, so len must mark the end of
			// the anchor data. idfirst, 30 bytes from the end, is compared with 0xF00F below.
			UInt16 idfirst = XlsBitConverter.ToUInt16(bytes, len - 30);

			shapePosition.sx = XlsBitConverter.ToUInt16(bytes, len - 24);
			shapePosition.sxh = XlsBitConverter.ToUInt16(bytes, len - 22);
			shapePosition.sy = XlsBitConverter.ToUInt16(bytes, len - 20);
			shapePosition.syv = XlsBitConverter.ToUInt16(bytes, len - 18);
			shapePosition.ex = XlsBitConverter.ToUInt16(bytes, len - 16);
			shapePosition.exh = XlsBitConverter.ToUInt16(bytes, len - 14);
			shapePosition.ey = XlsBitConverter.ToUInt16(bytes, len - 12);
			shapePosition.eyv = XlsBitConverter.ToUInt16(bytes, len - 10);

			// Offsets within a cell are capped at 1024 horizontally and 255 vertically. These
			// match the units used later when composing cell × 1024 + offset and cell × 256 +
			// offset.
			if (shapePosition.sxh > 1024)	shapePosition.sxh = 1024;
			if (shapePosition.syv > 255	)	shapePosition.syv = 255;
			if (shapePosition.exh > 1024)	shapePosition.exh = 1024;
			if (shapePosition.eyv > 255	)	shapePosition.eyv = 255;
	
			if (shapeGroup.isGroup)
			{
				// Child shapes are first shifted by the group origin sx/sy whenever that origin is
				// non-zero.
				if (idfirst == 0xF00F && !shapeGroup.isGroupFirst)
				{
					if (shapeGroup.sx != 0)
					{
						shapePosition.sx = (UInt16)(shapePosition.sx - shapeGroup.sx);
						shapePosition.ex = (UInt16)(shapePosition.ex - shapeGroup.sx);
					}

					if (shapeGroup.sy != 0)
					{
						shapePosition.sy = (UInt16)(shapePosition.sy - shapeGroup.sy);
						shapePosition.ey = (UInt16)(shapePosition.ey - shapeGroup.sy);
					}
				}

				// The group's first shape measures the group. It fills the static col and row
				// arrays with the sizes of the cells it spans and sums their covered parts into
				// width and height, which later child calls read.
				if (shapeGroup.isGroupFirst)
				{
					GetColWidth(-1);

					// An end offset of 0 excludes the end column from the loop; a non-zero offset
					// includes it.
					int sxecur = shapePosition.exh == 0? shapePosition.ex : shapePosition.ex + 1;

					int tmp;
					int j = 0;
					for (int i = shapePosition.sx; i < sxecur && j < col.Length; i++, j++)
					{
						tmp = -1;
						col[j] = GetColWidth(i);
						// Partial first and last columns count only their covered share. A width
						// of 100 with sxh 256 counts 75 (100 × 768/1024 + 0.5, truncated), and exh
						// 512 on the last column counts 50. When start and end coincide, the share
						// is exh − sxh.
						if (i == shapePosition.sx && shapePosition.sxh > 0)
						{
							tmp = (int)(col[j] * ((double)(1024 - shapePosition.sxh) / 1024) + 0.5);
						}
						if (i == shapePosition.ex && shapePosition.exh > 0)
						{
							tmp = (int)(col[j] * ((double)(shapePosition.exh - (i == shapePosition.sx ? shapePosition.sxh : 0)) / 1024) + 0.5);
						}
						if (tmp < 0)
						{
							tmp = col[j];
						}
			
						shapeGroup.width += tmp;
					}
		
					// maxX and maxY record how many col and row entries are valid, at most 256.
					shapeGroup.maxX = (short)j;

					GetRowHeight(-1);

					int syecur = shapePosition.eyv == 0? shapePosition.ey : shapePosition.ey + 1;

					j = 0;
					for (int i = shapePosition.sy; i < syecur && j < row.Length; i++, j++)
					{
						tmp = -1;
						// Row heights are scaled by 20 before use. Partial rows work as columns
						// do, but in 256ths.
						row[j] = (int)((GetRowHeight(i)) * 20);
						if (i == shapePosition.sy && shapePosition.syv > 0)
						{
							tmp = (int)(row[j] * ((double)(256 - shapePosition.syv) / 256) + 0.5);
						}
						if (i == shapePosition.ey && shapePosition.eyv > 0)
						{
							tmp = (int)(row[j] * ((double)(shapePosition.eyv - (i == shapePosition.sy ? shapePosition.syv : 0)) / 256) + 0.5);
						}
						if (tmp < 0)
						{
							tmp = row[j];
						}

						shapeGroup.height += tmp;
					}

					shapeGroup.maxY = (short)j;

					// Group corners are stored as combined positions: cell × 1024 + offset
					// horizontally and cell × 256 + offset vertically. For example, column 2 with
					// offset 512 gives 2560.
					shapeGroup.wsx = (UInt32)(shapePosition.sx * 1024 + shapePosition.sxh);
					shapeGroup.wsy = (UInt32)(shapePosition.sy * 256 + shapePosition.syv);

					shapeGroup.wex = (UInt32)(shapePosition.ex * 1024 + shapePosition.exh);
					shapeGroup.wey = (UInt32)(shapePosition.ey * 256 + shapePosition.eyv);

					shapeGroup.isGroupFirst = false;

					// The first shape's own position is then set to 65535 in every field.
					int valueSE = (UInt16)(65535);
					shapePosition.sx = shapePosition.sy = shapePosition.ex = shapePosition.ey = (UInt16)valueSE;

					valueSE = (UInt16)(65535);
					shapePosition.sxh = shapePosition.exh = shapePosition.syv = shapePosition.eyv = (UInt16)valueSE;
				}

				if (idfirst == 0xF00F && !shapeGroup.isGroupFirst)
				{
					// Each child coordinate becomes a fraction of the group extent ex/ey, scaled
					// to the group width or height, then walked through col or row to find its
					// cell and offset. Example: width 300 and sxd 0.5 give 150. With col
					// 100,100,100, the walk passes column 0 and leaves 50 in column 1, i.e. offset
					// 512. With wsx 2048 this yields sx 3, sxh 512.
					double sxd = (double)shapePosition.sx / shapeGroup.ex;
					double syd = (double)shapePosition.sy / shapeGroup.ey;
					double exd = (double)shapePosition.ex / shapeGroup.ex;
					double eyd = (double)shapePosition.ey / shapeGroup.ey;

					int tmpSX = (int)(shapeGroup.width * sxd);
					int k = 0;
					for (k = 0; k < shapeGroup.maxX; k++)
					{
						if (col[k] >= tmpSX)
						{
							break;
						}
						tmpSX -= col[k];
					}
					if (k < shapeGroup.maxX)
					{
						tmpSX = (int)(((double)tmpSX / col[k]) * 1024);
					}
					UInt32 swx = (UInt32)(shapeGroup.wsx + (tmpSX + (1024 * k)));
					shapePosition.sx = (UInt16)(swx / 1024);
					shapePosition.sxh = (UInt16)(swx % 1024);

					int tmpSY = (int)(shapeGroup.height * syd);
					k = 0;
					for (k = 0; k < shapeGroup.maxY; k++)
					{
						if (row[k] >= tmpSY)
						{
							break;
						}
						tmpSY -= row[k];
					}

					if (k < shapeGroup.maxY)
					{
						tmpSY = (int)(((double)tmpSY / row[k]) * 256);
					}
					UInt32 swy = (UInt32)(shapeGroup.wsy + (tmpSY + (256 * k)));

					shapePosition.sy = (UInt16)(swy / 256);
					shapePosition.syv = (UInt16)(swy % 256);

					int tmpEX = (int)(shapeGroup.width * exd);
					k = 0;
					for (k = 0; k < shapeGroup.maxX; k++)
					{
						if (col[k] >= tmpEX)
						{
							break;
						}
						tmpEX -= col[k];
					}
					if (k < shapeGroup.maxX)
					{
						tmpEX = (int)(((double)tmpEX / col[k]) * 1024);
					}
					UInt32 ewx = (UInt32)(shapeGroup.wsx + (tmpEX + (1024 * k)));
					shapePosition.ex = (UInt16)(ewx / 1024);
					shapePosition.exh = (UInt16)(ewx % 1024);

					int tmpEY = (int)(shapeGroup.height * eyd);
					k = 0;
					for (k = 0; k < shapeGroup.maxY; k++)
					{
						if (row[k] >= tmpEY)
						{
							break;
						}
						tmpEY -= row[k];
					}

					if (k < shapeGroup.maxY)
					{
						tmpEY = (int)(((double)tmpEY / row[k])*256);
					}
					UInt32 ewy = (UInt32)(shapeGroup.wsy + (tmpEY + (256*k)));
					shapePosition.ey = (UInt16)(ewy / 256);
					shapePosition.eyv = (UInt16)(ewy % 256);
				}
			}
			else if (idfirst == 0xF00F)   //確認
			{
				// Outside a group, an 0xF00F record gets cell 0 with offset 1 for every corner.
				shapePosition.sx = (UInt16)0;
				shapePosition.sxh = (UInt16)1;
				shapePosition.sy = (UInt16)0;
				shapePosition.syv = (UInt16)1;
				shapePosition.ex = (UInt16)0;
				shapePosition.exh = (UInt16)1;
				shapePosition.ey = (UInt16)0;
				shapePosition.eyv = (UInt16)1;
			}
			
			UInt16 tmpfr;

			// Orientation 1 swaps start and end columns with their offsets, 2 swaps rows, and 3
			// does both. Any other value leaves the position as is.
			switch (orientation)
			{
				case 0:
					break;
				case 1:
					//左右反転
					tmpfr = shapePosition.sx;
					valueSXH = shapePosition.sxh;
					shapePosition.sx = shapePosition.ex;
					shapePosition.sxh = shapePosition.exh;
					shapePosition.ex = tmpfr;
					shapePosition.exh = valueSXH;
					break;
				case 2:
					//上下反転
					valueSYY = shapePosition.sy;
					valueSYH = shapePosition.syv;
					shapePosition.sy = shapePosition.ey;
					shapePosition.syv = shapePosition.eyv;
					shapePosition.ey = valueSYY;
					shapePosition.eyv = valueSYH;
					break;
				case 3:
					//左右反転
					tmpfr = shapePosition.sx;
					valueSXH = shapePosition.sxh;
					shapePosition.sx = shapePosition.ex;
					shapePosition.sxh = shapePosition.exh;
					shapePosition.ex = tmpfr;
					shapePosition.exh = valueSXH;
					//上下反転
					valueSYY = shapePosition.sy;
					valueSYH = shapePosition.syv;
					shapePosition.sy = shapePosition.ey;
					shapePosition.syv = shapePosition.eyv;
					shapePosition.ey = valueSYY;
					shapePosition.eyv = valueSYH;
					break;
				default:
					break;
			}
				
			return;
		}

		/// <summary>
		/// ビットが立っているか調べる。
		/// </summary>
		/// <param name="bytes">byte配列</param>
		/// <param name="index">位置</param>
		/// <returns>ビット値</returns>
		private int IsBitOn(byte[] bytes, int index)
		{
			// Returns the masked byte rather than 0 or 1, so the result is non-zero exactly when
			// the bit is set. Index 10 tests bit 2 of bytes[1] and yields 4 when set.
			return (bytes[index / 8] & (1 << (index % 8)));
		}

		/// <summary>
		/// ビットを立てる。
		/// </summary>
		/// <param name="bytes">byte配列</param>
		/// <param name="index">位置</param>
		private void BitSet(ref byte[] bytes, int index)
		{
			// index / 8 picks the byte and index % 8 the bit, least significant first; e.g. index
			// 10 ORs 4 into bytes[1].
			bytes[index / 8] = (byte)(bytes[index / 8] | (1 << (index % 8)));
		}

		/// <summary>
		/// ビットを下げる。
		/// </summary>
		/// <param name="bytes">byte配列</param>
		/// <param name="index">位置</param>
		private void BitClear(ref byte[] bytes, int index)
		{
			// 255 XOR the mask keeps every other bit; e.g. index 10 ANDs bytes[1] with 251.
			bytes[index / 8] = (byte)(bytes[index / 8] & (255 ^ (1 << (index % 8))));
		}

		/// <summary>
		/// インデックスが範囲内か調べる。
		/// </summary>
		/// <param name="list">リスト</param>
		/// <param name="index">位置</param>
		/// <returns>範囲内の場合true</returns>
		private static bool IsValidIndex(System.Collections.ICollection list, int index)
		{
			// Null lists and negative indexes give false, so callers can pass a 1-based value
			// minus one directly.
			return list != null && index >= 0 && index < list.Count;
		}
        /// <summary>
        /// Static arrays of 256 cell sizes shared by every instance. A group's first shape fills
        /// them and its children read them back, and the fill loops stop at their length.
        /// </summary>
        private static int[] col = new int[256];
		private static int[] row = new int[256];
	}
}
