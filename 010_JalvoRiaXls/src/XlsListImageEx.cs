/*
 * Builds and rewrites drawing data for a workbook: the drawing-group stream that stores pictures
 * as blip entries, and the per-sheet records that place a picture or shape together with its OBJ
 * record and optional text. AppendImage and AppendShape build the drawing-group skeleton when
 * nothing has been recorded yet (blockSize 0), or otherwise raise the shape counters. They then
 * call CreateChartData to write the new shape into the sheet list. ImageLoad joins a list's 0xEB
 * and 0x3C records and passes every header to DrawFmtWrite. ImageSave and ImageEditedSave cut the
 * buffer back into records of at most 8224 bytes.
 */
using System;
using System.Text;
using System.Collections.Generic;
using System.IO;
using JalvoRia.Compression.Libs.zlib;

namespace JalvoRia.Xls
{

    /// <summary>
    /// <c>XlsListImageEx</c> クラスは、画像または図形情報を保持するためのクラスです.
    /// <c><see cref="XlsListImage" /></c> クラスから派生します。
    /// </summary>
    internal class XlsListImageEx : XlsListImage
    {
        /// <summary>
        /// Set by ImageLoad when it meets a 0xF001 record. While it is false, ImageAppend first
        /// inserts an empty 0xF001 container into the drawing group.
        /// </summary>
        internal bool isBlipData;

        /// <summary>
        /// Image taken from AppendImage's bytes or from LoadImageDataFile; ImageAppend fills in its
        /// FBSE and blip header and writes it out.
        /// </summary>
        private IMAGE image;
        /// <summary>
        /// Length of the image data; in metafile mode (wmfMode 1) it is the compressed length plus
        /// 34.
        /// </summary>
        private int imageDataFileSize;
        /// <summary>
        /// Shared by all instances and raised once per appended blip, so two blips made within the
        /// same clock tick still get different identifiers.
        /// </summary>
        private static int counter = 0;

        #region 画像データの記録

        public XlsListImageEx()
            : base() { }


        /// <summary>
        /// drawImageNo 0 appends a new blip from bytes or fileName. A positive value is the 1-based
        /// number of an existing blip, and a negative value counts back from the last one. Returns
        /// false on missing data, a failed load or a number out of range.
        /// </summary>
        internal bool AppendImage(XlsList listEB, XlsList listEC, int drawImageNo, IMAGEPROPERTIES prop, string fileName, byte[] bytes)
        {
            #region 画像データファイルのロード
            // Given bytes are copied into a new IMAGE and fileName is ignored. With bytes and a
            // nonzero drawImageNo, the copy is made but no blip is appended.
            if (bytes != null)
            {
                imageDataFileSize = bytes.Length;
                image = new IMAGE();
                image.img = new byte[bytes.Length];
                Array.Copy(bytes, image.img, bytes.Length);
            }
            else if (drawImageNo == 0)
            {
                if (string.IsNullOrEmpty(fileName))
                {
                    return false;
                }
                if (!(LoadImageDataFile(fileName, prop)))
                {
                    return false;
                }
            }
            #endregion
            #region BlipStoreイメージ
            // True when nothing has been recorded yet. ImageCreate then builds the skeleton, whose
            // counters already start at 3, and Incrementcsp below is skipped.
            bool isExist = (blockSize == 0);
            if (isExist)
            {
                ImageCreate();
            }
            // Counted before ImageAppend, so after the increment it is the 1-based number of the
            // blip just added; for example, 2 existing blips give 3.
            int blipCount = blip.Count;
            if (drawImageNo == 0) //Blipの拡張
            {
                ImageAppend(prop);
                blipCount++;
            }
            if (drawImageNo > 0) //Blipの参照No.を直接指定
            {
                // A number past the last blip fails here, although ImageCreate may already have
                // run.
                if (drawImageNo > blipCount)
                {
                    return false;
                }
                blipCount = drawImageNo;
            }
            if (drawImageNo < 0) //Blipの参照No.を末尾から指定
            {
                // Counting from the end with 3 blips: -1 gives 3-1+1 = 3 (the last) and -3 gives
                // 1; -4 gives 0 and fails.
                blipCount = blipCount + drawImageNo;
                blipCount++;
                if (blipCount <= 0)
                {
                    return false;
                }
            }
            if (!isExist)
            {
                Incrementcsp();
            }
            MSOFBH hdr = new MSOFBH(blip[blipCount - 1]);//テンポラリー扱い
            IMAGE blipImage = new IMAGE(blip[blipCount - 1], 8);
            blipImage.fbse.cRef++;
            blipImage.Update();
            CreateChartData(true, blipCount, listEC, prop);
            #endregion
            return true;
        }

        #endregion

        #region 図形データの記録

        /// <summary>
        /// Records a shape of the given type in listEC without touching the blips. Unlike
        /// AppendImage, it raises the counters whenever the drawing group already exists. Always
        /// returns true, even when prop is null and nothing is written.
        /// </summary>
        internal bool AppendShape(XlsList listEB, XlsList listEC, int shapeType, IMAGEPROPERTIES prop)
        {
            #region BlipStoreイメージ
            if (blockSize == 0)
            {
                ImageCreate();
            }
            else
            {
                Incrementcsp();
            }
            CreateChartData(false, shapeType, listEC, prop);
            return true;
            #endregion
        }

        #endregion

        #region 描画オブジェクト管理セクションの再構成 for 記録時

        /// <summary>
        /// Finds the first record whose data holds an FDGG (GetFDGG returns its offset) and raises
        /// cspSaved and cspidCur together by one. The re-serialized DGR is copied back into the
        /// record data at the same offset.
        /// </summary>
        internal void Incrementcsp()
        {
            byte[] data = null;
            short id = -1;
            short size = -1;

            DGR dgr = new DGR();
            Top();
            while (Read(ref id, ref size, ref data) == 0)
            {
                int iW = XlsBookData.GetFDGG(data, size);
                if (iW >= 0)
                {
                    dgr.SetBytes(data, iW);
                    // A counter at UInt32.MaxValue would wrap to 0 on increment, so if either one
                    // is at that maximum, both are left unchanged.
                    if (dgr.fdgg.cspSaved == UInt32.MaxValue)
                    {
                        break;
                    }
                    if (dgr.fidcl.cspidCur == UInt32.MaxValue)
                    {
                        return;
                    }
                    dgr.fdgg.cspSaved += 1;
                    dgr.fidcl.cspidCur += 1;
                    Array.Copy(dgr.GetBytes(), 0, data, iW, dgr.GetBytes().Length);
                    return;
                }
            }
        }

        #endregion

        #region 画像の取り出し

        /// <summary>
        /// 指定インデックスから<see cref="IMAGE">IMAGE</see>クラスのデータを
        /// マネージ型配列に取り出します。
        /// </summary>
        /// <param name="index">0-based</param>
        internal byte[] GetBlipData(int index)
        {
            if ((index < 0) || (index >= blip.Count))
            {
                return null;
            }
            return blip[index];
        }

        internal int GetBlipCount()
        {
            return blip.Count;
        }

        #endregion

        #region 図形/画像の編集
        #region 図形/画像の読み込み

        /// <summary>
        /// 内部の配列 to マネージ型配列オブジェクトに
        /// BLIPストアを展開するメソッドです。
        /// </summary>
        internal void ImageLoad(XlsList list)
        {
            // Clear is called before any check, so it runs even when the method returns early.
            Clear();
            bool wkBlipDataSizeError = false;

            #region ワークバッファおよびデータバッファの構築
            // The payload size is dataSize less 4 bytes for each of the dataCount records. Fewer
            // than 8 bytes cannot hold even one 8-byte drawing header.
            uint wkBufferSize = (uint)(list.dataSize - (list.dataCount * 4));
            if (wkBufferSize < 8)
            {
                return;
            }
            byte[] wkBuffer = new byte[wkBufferSize];
            int wkBufferCount = 0;

            short id = -1;
            short size = -1;
            byte[] data = null;

            list.Top();
            // Joins the payloads of consecutive 0xEB and 0x3C records in order; the first record
            // with any other id ends the join.
            while (list.Read(ref id, ref size, ref data) == 0)
            {
                if ((id != 0xEB) && (id != 0x3C))
                {
                    break;
                }
                Array.Copy(data, 0, wkBuffer, wkBufferCount, (int)size);
                wkBufferCount += size;
            }
            #endregion
            #region DDF領域サイズ検証

            MSOFBH hdr = new MSOFBH(wkBuffer);

            // The outermost header's length plus its own 8 bytes must equal the whole buffer; for
            // example, cbLength 100 needs 108 bytes. Otherwise no header is recorded.
            if ((wkBufferSize) != (hdr.cbLength + 8))
            {
                wkBlipDataSizeError = true;
            }

            #endregion
            #region 描画オブジェクト情報の解析

            wkBufferCount = 0;
            // Containers (ver 0x0F) are entered by stepping only over their 8-byte header, while
            // atoms are skipped together with their body. A container at 0 leads to 8, and an atom
            // there with cbLength 24 leads to 40.
            while (!wkBlipDataSizeError)
            {
                if (wkBufferCount >= wkBufferSize)
                {
                    break;
                }
                if ((uint)wkBufferCount + 8 > wkBufferSize)
                {
                    break;
                }
                hdr.SetBytes(wkBuffer, wkBufferCount);
                // An atom whose body would run past the buffer ends the walk; container lengths
                // are not checked here.
                if ((hdr.ver != 0x0F) && (hdr.cbLength > wkBufferSize - (uint)wkBufferCount - 8))
                {
                    break;
                }

                if (hdr.fbt == 0xF001)
                {
                    isBlipData = true;
                }
                DrawFmtWrite(hdr, wkBuffer, wkBufferCount + 8, false);
                if (hdr.ver != 0x0F)
                {
                    wkBufferCount += (int)(hdr.cbLength);
                }
                wkBufferCount += 8;
            }
            wkBuffer = null;
            #endregion
        }

        #endregion
        #region 図形/画像の保存

        /// <summary>
        /// Writes this object's data into list as records of at most 8224 bytes, the first with id
        /// 0xEB and the rest 0x3C; 20000 bytes give 8224, 8224 and 3552. The local blockSize is the
        /// size of one piece, and the loop bound is the field. With no data the list is only
        /// cleared.
        /// </summary>
        internal void ImageSave(XlsList list)
        {
            list.Clear();

            byte[] wkBuffer = GetBlockData();
            uint blockSize = 0;
            uint currentPosition = 0;
            while (currentPosition < this.blockSize)
            {
                blockSize = Math.Min((uint)(this.blockSize - currentPosition), (uint)8224);
                list.Append(currentPosition == 0 ? (short)0xeb : (short)0x3c, (short)blockSize, wkBuffer, (int)currentPosition);
                currentPosition += blockSize;
            }

        }


        /// <summary>
        /// Same splitting as ImageSave, but it takes blockBuffer as it stands instead of calling
        /// GetBlockData.
        /// </summary>
        internal void ImageEditedSave(XlsList list)
        {
            list.Clear();

            byte[] wkBuffer = blockBuffer;
            uint blockSize = 0;
            uint currentPosition = 0;
            while (currentPosition < this.blockSize)
            {
                blockSize = Math.Min((uint)(this.blockSize - currentPosition), (uint)8224);
                list.Append(currentPosition == 0 ? (short)0xeb : (short)0x3c, (short)blockSize, wkBuffer, (int)currentPosition);
                currentPosition += blockSize;
            }

        }

        #endregion
        #endregion

        #region プライベート関数

        #region 画像データファイルのロード

        /// <summary>
        /// Loads fileName into image and sets imageDataFileSize. In metafile mode the file is
        /// zlib-compressed into an EMF_HEADER rather than kept as is. Returns false when the name
        /// or prop is missing, the file cannot be read, or the result is empty.
        /// </summary>
        private bool LoadImageDataFile(string fileName, IMAGEPROPERTIES prop)
        {
            if (string.IsNullOrEmpty(fileName) || (prop == null))
            {
                return false;
            }

            image = null;
            imageDataFileSize = 0;

            if (prop.wmfMode == 1)
            {
                MemoryStream gzipStream = new MemoryStream();
                // Level -1 is zlib's default compression level.
                ZOutputStream zOut = new ZOutputStream(gzipStream, -1);
                FileStream fs = new FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
                int wmfFileSize = (int)fs.Length;
                try
                {
                    byte[] buffer = (new byte[2000]);
                    int size;
                    // Compresses in 2000-byte pieces. Any exception while reading or compressing
                    // is swallowed, and whatever was compressed so far is kept.
                    while ((size = fs.Read(buffer, 0, 2000)) > 0)
                    {
                        zOut.Write(buffer, 0, size);
                    }
                    zOut.Flush();
                }
                catch
                { }
                // Closing finishes the compressed stream, so the bytes are taken from gzipStream
                // only afterwards.
                zOut.Close();
                byte[] bytes = gzipStream.ToArray();
                fs.Close();
                gzipStream.Close();

                imageDataFileSize = bytes.Length;
                image = new IMAGE();
                image.emfHeader = new EMF_HEADER();
                image.emfHeader.cb = wmfFileSize;
                image.emfHeader.cbSave = imageDataFileSize;
                image.emfHeader.fCompression = (byte)0;
                image.emfHeader.fFilter = (byte)0xFE;
                image.emfHeader.pvBits = new byte[image.emfHeader.cbSave];
                image.emfHeader.ptSize = prop.wmfSize;
                image.emfHeader.rcBounds = prop.wmfBounds;
                Array.Copy(bytes, 0, image.emfHeader.pvBits, 0, bytes.Length);
                // The size recorded for the blip is the compressed length plus 8*4+1+1 = 34; for
                // example, 500 compressed bytes give 534.
                imageDataFileSize += (8 * 4) + 1 + 1;
            }
            else
            {
                try
                {
                    using (FileStream fss = new FileStream(
                        fileName,
                        FileMode.Open,
                        FileAccess.Read, FileShare.ReadWrite))
                    {
                        imageDataFileSize = (int)fss.Length;
                        image = new IMAGE();
                        image.img = new byte[imageDataFileSize];
                        // The whole file is read with one Read call. A shorter read sets the size
                        // to 0, so the method returns false, although image stays allocated.
                        int bytes = fss.Read(image.img, 0, imageDataFileSize);
                        if (bytes != imageDataFileSize)
                        {
                            imageDataFileSize = 0;
                        }
                    }
                }
                catch
                {
                    imageDataFileSize = 0;
                    return false;
                }
            }
            if (imageDataFileSize == 0)
            {
                return false;
            }
            return true;
        }
        #endregion

        #region 図形/画像の記録

        /// <summary>
        /// Builds the drawing-group skeleton: a 0xF000 container, a 0xF006 atom with the DGR
        /// counters, a 0xF00B table of three default properties, and a 0xF11E atom of four 4-byte
        /// values. The container length 82 must equal the children's bytes. 8+24 for 0xF006 and
        /// 8+16 for 0xF11E make 56, which leaves 26 for the table.
        /// </summary>
        private void ImageCreate()
        {
            // BlibStore情報の初期化
            DGR dgr = new DGR();
            // cspSaved and cspidCur start equal at 3; Incrementcsp later raises both by one per
            // shape.
            dgr.fdgg.spidMax = 0x401;
            dgr.fdgg.cidcl = 0x2;
            dgr.fdgg.cspSaved = 0x3;
            dgr.fdgg.cdgSaved = 0x1;
            dgr.fidcl.dgid = 0x1;
            dgr.fidcl.cspidCur = 0x3;
            // Drawing Group Container
            DrawFmtWrite(0xf000, 0xf, 82, null, false);
            // Drawing Group
            DrawFmtWrite(0xf006, 0x0, 24, dgr.GetBytes(), false);
            // Default Properties
            XlsListImage wkDrawObj = new XlsListImage();
            wkDrawObj.DrawShapeFmtWrite(0xBF, false, false, 0x80008); // No ProtectionBooleans
            wkDrawObj.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_fillColor, false, false, 0x8000041);    // fillColor
            wkDrawObj.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_lineColor, false, false, 0x8000040);    // lineColor
            byte[] wkBuffer = wkDrawObj.GetBlockData();
            uint wkBufferSize = (uint)wkDrawObj.GetDataLength();
            uint wkcProperties = (uint)wkDrawObj.dataCount;
            // The instance field holds the property count above version 3; for example, 3
            // properties give (3<<4)|3 = 0x33.
            DrawFmtWrite(0xf00b, (ushort)(wkcProperties << 4 | 3), wkBufferSize, wkBuffer, false);
            // SplitMenuColors
            UInt32[] ms = new UInt32[] { 0x0800000D, 0x0800000C, 0x08000017, 0x100000F7 };
            wkBuffer = new byte[ms.Length * 4];
            int wkBufferCount = 0;
            foreach (UInt32 id in ms)
            {
                Array.Copy(BitConverter.GetBytes(id), 0, wkBuffer, wkBufferCount, 4);
                wkBufferCount += 4;
            }
            // 0x40 is the count of 4 values shifted left by 4, with version 0.
            DrawFmtWrite(0xf11e, 0x40, (uint)wkBuffer.Length, wkBuffer, false);
        }

        /// <summary>
        /// Writes a new 0xF007 entry for image into the drawing group and grows the enclosing
        /// container lengths to match. Nothing happens when prop is null.
        /// </summary>
        private void ImageAppend(IMAGEPROPERTIES prop)
        {
            if (prop == null)
            {
                return;
            }
            // Body length of the new entry: the data size plus 36 + 17 + 8 = 61, so a 1000-byte
            // JPEG gives 1061; metafile mode takes one byte off.
            int fileSizeSum = this.imageDataFileSize + 36 + 17 + 8;
            if ((prop.wmfMode == 1) && (fileSizeSum > 0))
            {
                fileSizeSum -= 1;
            }
            short id = -1;
            short size = -1;
            byte[] data = null;
            MSOFBH mso = new MSOFBH();
            // When there is no 0xF001 container yet, the 0xF000 container grows by 8 for an empty
            // 0xF001 header. That header is written when the scan reaches the 0xF00B record.
            if (!isBlipData)
            {
                Top();
                while (Read(ref id, ref size, ref data) == 0)
                {
                    mso.SetBytes(data);

                    if (mso.fbt == 0xF000)
                    {
                        mso.cbLength += 8;
                        mso.Update();
                    }

                    if (mso.fbt == 0xF00B)
                    {
                        DrawFmtWrite(0xf001, 0x1f, 0, null, true);
                        break;
                    }
                }
            }
            // Second pass over all records: both the 0xF000 and the 0xF001 container grow by the
            // new entry's body plus its 8-byte header, for example 1061 + 8 = 1069.
            Top();
            while (Read(ref id, ref size, ref data) == 0)
            {
                mso.SetBytes(data);
                switch (mso.fbt)
                {
                    case 0xF000:
                        mso.cbLength += (uint)(fileSizeSum + 8);
                        mso.Update();
                        break;
                    case 0xF001:
                        mso.cbLength += (uint)(fileSizeSum + 8);
                        mso.Update();
                        break;
                }
            }

            // All 16 bytes are overwritten below with four 4-byte values, so the initial contents
            // never reach the output.
            byte[] bUid = new byte[]{
                                        0xA3, 0xC0, 0xBA, 0x53, 
                                        0x80, 0x39, 
                                        0x80, 0x5F, 
                                        0x3D, 0xF8, 
                                        0x0A, 0xF3, 
                                        0x02, 0x70, 0x20, 0x3E
                                    };
            int import_time, import_time_tick;
            int j = 0;
            //一応、ユニーク（のはず）にしておく
            import_time = (int)DateTime.Now.ToOADate();
            // ToOADate is cut to whole days and Ticks is cut to int. Together with the static
            // counter and the product of the two, they fill the identifier. The product may
            // overflow and wrap in an unchecked context.
            import_time_tick = (int)DateTime.Now.Ticks;
            Array.Copy(BitConverter.GetBytes(import_time), 0, bUid, j, 4);
            j += 4;
            Array.Copy(BitConverter.GetBytes(import_time_tick), 0, bUid, j, 4);
            j += 4;
            Array.Copy(BitConverter.GetBytes(counter++), 0, bUid, j, 4);
            j += 4;
            Array.Copy(BitConverter.GetBytes(import_time * import_time_tick), 0, bUid, j, 4);

            // Defaults to JPEG with record type 0xF01D. In the non-metafile branch, any data that
            // does not start with the PNG signature stays JPEG.
            MSOBLIPTYPE bliptype = MSOBLIPTYPE.msoblipJPEG;
            MSOBI filetype = MSOBI.msobiJPEG;
            int rechd = 0xF01D;

            if (prop.wmfMode == 1)
            {
                bliptype = MSOBLIPTYPE.msoblipEMF;
                filetype = MSOBI.msobiEMF;
                rechd = 0xF01A;
                //FBSE initialize(ver012～010)
                image.fbse = new FBSE();
                byte wkb1 = (byte)bliptype;
                image.fbse.btWin32 = wkb1;
                image.fbse.btMacOS = (byte)(int)4;
                Array.Copy(bUid, image.fbse.rgbUid, bUid.Length);
                image.fbse.tag = 0x00ff;
                image.fbse.size = (uint)(imageDataFileSize + 1 + 8 * 2 + 8);
                image.fbse.cRef = 0x0;
                //Blip initialize(ver000～009)
                image.blipHdr.fbt = (uint)rechd;
                image.blipHdr.inst = (uint)filetype;
                image.blipHdr.ver = 0x0;
                //子オブジェクトのヘッダの8+ヘッダの8＋データ(ヘッダの頭から)  BliP（Fblip）のみ（WMFCWPOL）
                image.blipHdr.cbLength = (uint)(imageDataFileSize + 1 + 8 * 2);
                Array.Copy(bUid, image.blipID.rgbUid, bUid.Length);
                // In metafile mode both sizes lose one byte. With a data size of 534, fbse.size
                // becomes 534+1+16+8-1 = 558 and blipHdr.cbLength becomes 534+1+16-1 = 550.
                image.fbse.size -= 1;
                image.blipHdr.cbLength -= 1;
                image.blipID.xtag = 0x00ff;

                // The record's instance carries the blip type above version 2, and its declared
                // length is fileSizeSum.
                DrawFmtWrite(0xf007, (ushort)(((int)bliptype << 4) | 0x2), (uint)(fileSizeSum), image.GetBytes(), false);
            }
            else
            {
                // Checks the four-byte PNG signature (0x89 'P' 'N' 'G'); image.img must hold at
                // least four bytes or this read throws.
                if ((image.img[0] == 0x89) && (image.img[1] == 0x50) && (image.img[2] == 0x4e) && (image.img[3] == 0x47))
                {
                    bliptype = MSOBLIPTYPE.msoblipPNG;
                    filetype = MSOBI.msobiPNG;
                    rechd = 0xF01E;
                }
                //FBSE initialize(ver012～010)
                image.fbse = new FBSE();
                byte wkb2 = (byte)bliptype;
                image.fbse.btWin32 = wkb2;
                image.fbse.btMacOS = wkb2;
                Array.Copy(bUid, image.fbse.rgbUid, bUid.Length);
                image.fbse.tag = 0x00ff;
                image.fbse.size = (uint)(imageDataFileSize + 1 + 8 * 2 + 8);
                image.fbse.cRef = 0x0;
                //Blip initialize(ver000～009)
                image.blipHdr.fbt = (uint)rechd;
                image.blipHdr.inst = (uint)filetype;
                image.blipHdr.ver = 0x0;
                //子オブジェクトのヘッダの8+ヘッダの8＋データ(ヘッダの頭から)   FDG-FSPGR-FSPA
                image.blipHdr.cbLength = (uint)(imageDataFileSize + 1 + 8 * 2);
                Array.Copy(bUid, image.blipID.rgbUid, bUid.Length);
                image.blipID.xtag = 0x00ff;
                DrawFmtWrite(0xf007, (ushort)(((int)bliptype << 4) | 0x2), (uint)(fileSizeSum), image.GetBytes(), false);
            }

        }
        #endregion

        /// <summary>
        /// Builds one shape container (0xF004) with an FSP, a property table, the position and an
        /// end record. It then walks list to patch or create the enclosing containers and counters.
        /// Finally it appends the container, an OBJ record (0x5D), text records when prop has text,
        /// and any trailing drawing data it removed. In file mode blipNo is a blip number;
        /// otherwise it is a shape type.
        /// </summary>
        private void CreateChartData(bool isFileMode, int blipNo, XlsList list, IMAGEPROPERTIES prop)
        {
            // With no prop nothing is written, and both callers still return true.
            if (prop == null)
            {
                return;
            }
            XlsListImage wkBlockData = new XlsListImage();
            int wkTextLength = (string.IsNullOrEmpty(prop.textBoxStr)) ? 0 : prop.textBoxStr.Length;
            // Default shape id and shape count, replaced by the sheet's counters when list already
            // has a 0xF008 record.
            int wkSpid = 1025;
            int wkNumOfShapes = 1;
            // Largest object number seen in existing OBJ records; the new OBJ gets one more.
            ushort wkMaxID = 0;
            MSOFBH wkHDSpgrcontainer = null;
            MSOFBH wkHDShapecontainer = null;
            MSOFBH wkHDSpidcontainer = null;
            MSOFBH wkHDSppropcontainer = null;
            MSOFBH wkHDSpcontainer = null;
            MSOFBH wkHDSpgrheader = null;
            MSOFBH wkHDSpheader = null;
            XlsListImage wkHDSpgrcontainerBuffer = new XlsListImage();
            XlsListImage wkHDSpgr = new XlsListImage();
            XlsListImage wkHDSp = new XlsListImage();
            XlsListImage wkHDSppropcontainerBuffer = new XlsListImage();
            FSP fsp = new FSP();

            #region 図形レコード
            fsp.spid = (uint)wkSpid;
            fsp.grfPersistent = (uint)0xA00;
            fsp.grfPersistent |= prop.grfPersistent;
            // Opening header with length 0; the real length is set on wkHDSpcontainer once the
            // container is complete.
            wkHDSpgrcontainerBuffer.DrawFmtWrite(0xF004, 0xF, 0x0, null, false);
            string txt;
            #region OfficeArt プロパティテーブル

            if (isFileMode)
            {
                // Only angles from 1 to 359 are written, placed in the upper 16 bits: 90 becomes
                // 0x5A0000.
                if ((prop.angle > 0) && (prop.angle < 360))
                {
                    wkHDSppropcontainerBuffer.DrawShapeFmtWrite(4, false, false, (uint)prop.angle << 16);
                }
                if ((prop.lineStyle > 0) && (prop.lineStyle < 11))//1～4
                {
                    wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_lineStyle, false, false, prop.lineStyle);
                }
                if (prop.lineDash > 0)
                {
                    // A dash value of 3 is written as 2 and also adds an end-cap property further
                    // down; other values pass through unchanged.
                    wkHDSppropcontainerBuffer.DrawShapeFmtWrite((ushort)XlsListImage.SHAPE_PID_lineDashing, false, false,
                    (uint)(prop.lineDash != 3 ? prop.lineDash : (prop.lineDash - 1)));
                }
                // A width of 0 or 9525 writes no width property.
                if ((prop.lineWidth > 0) && (prop.lineWidth != 9525))//
                {
                    wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_lineWidth, false, false, prop.lineWidth);
                }
                if (prop.lineForeColor > 0)
                {
                    wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_lineColor, false, false, prop.lineForeColor);
                }
                if (prop.foreColor > 0)
                {
                    wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_fillColor, false, false, prop.foreColor);
                }

                if (prop.lineDash == 3)
                {
                    wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_lineEndCapStyle, false, false, 0x00000000);
                }
                // Blip 7 gives "ImageData00007" plus a terminating zero: 15 characters, or 30
                // UTF-16 bytes. That is the length given to the pibName property, whose bytes
                // follow as a block.
                txt = string.Format("ImageData{0:D5}", blipNo) + new String((char)0, 1);
                wkHDSpgrcontainerBuffer.DrawFmtWrite(0xF00A, 0x04B2, 8, fsp.GetBytes(), false);
                wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_pib, true, false, (uint)blipNo);
                wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_pibName, true, true, (uint)txt.Length * 2);
                wkHDSppropcontainerBuffer.DrawBlockWrite((uint)(txt.Length * 2), Encoding.Unicode.GetBytes(txt));
            }
            else
            {
                // Here blipNo is a shape type. It is moved into the instance above version 2
                // unless its low nibble is already 2: 1 becomes 0x12, while 0x12 stays as it is.
                int wkShapeType = blipNo;
                if ((wkShapeType & 0x00F) != 0x2)
                {
                    wkShapeType = wkShapeType << 4 | 0x2;
                }
                wkHDSpgrcontainerBuffer.DrawFmtWrite(0xF00A, (ushort)wkShapeType, 0x8, fsp.GetBytes(), false);

                if (wkTextLength > 0)
                {
                    ushort hmCrtInsetPen = 128;//テキストFlag
                    ushort hmCpropFHR = 139;/// Flag

                    wkHDSppropcontainerBuffer.DrawShapeFmtWrite(hmCrtInsetPen, false, false, 0x2662320);
                    wkHDSppropcontainerBuffer.DrawShapeFmtWrite(hmCpropFHR, false, false, 0x2);
                }

                wkHDSppropcontainerBuffer.DrawShapeFmtWrite(0xBF, false, false, 0x80008); // No ProtectionBooleans
                wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_fillColor, false, false, 0x8000041);   // fillColor
                wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_lineColor, false, false, 0x8000040);  // lineColor
                // lineStyle 0 with lineDash 255 writes property 511 and sets the caller's
                // prop.lineDash to 0, so no dashing property is written below.
                if ((prop.lineStyle == 0) && (prop.lineDash == 255))
                {
                    wkHDSppropcontainerBuffer.DrawShapeFmtWrite(511, false, false, 0x180010);
                    prop.lineDash = 0;
                }
                if (prop.arrowStyleS > 0)
                {
                    wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_lineStartArrowhead, false, false, prop.arrowStyleS);
                }
                if (prop.arrowStyleE > 0)
                {
                    wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_lineEndArrowhead, false, false, prop.arrowStyleE);
                }
                // Each arrow size is one number split into width n%3 and length n/3; for example,
                // 5 gives width 2 and length 1.
                wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_lineStartArrowWidth, false, false, (uint)(prop.arrowSizeS % 3));
                wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_lineStartArrowLength, false, false, (uint)(prop.arrowSizeS / 3));
                wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_lineEndArrowWidth, false, false, (uint)(prop.arrowSizeE % 3));
                wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_lineEndArrowLength, false, false, (uint)(prop.arrowSizeE / 3));

                if ((prop.angle > 0) && (prop.angle < 360))
                {
                    wkHDSppropcontainerBuffer.DrawShapeFmtWrite(4, false, false, (uint)prop.angle << 16);
                }
                if ((prop.lineStyle > 0) && (prop.lineStyle < 11))//1～4
                {
                    wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_lineStyle, false, false, prop.lineStyle);
                }
                if (prop.lineDash > 0)
                {
                    wkHDSppropcontainerBuffer.DrawShapeFmtWrite((ushort)XlsListImage.SHAPE_PID_lineDashing, false, false,
                    (uint)(prop.lineDash != 3 ? prop.lineDash : (prop.lineDash - 1)));
                }
                if ((prop.lineWidth > 0) && (prop.lineWidth != 9525))//
                {
                    wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_lineWidth, false, false, prop.lineWidth);
                }
                if (prop.lineForeColor > 0)
                {
                    wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_lineColor, false, false, prop.lineForeColor);
                }
                if (prop.foreColor > 0)
                {
                    wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_fillColor, false, false, prop.foreColor);
                }
                if (prop.isNoFill)
                {
                    wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_NoFill, false, false, 0x100000);
                }
                if (prop.lineDash == 3)
                {
                    wkHDSppropcontainerBuffer.DrawShapeFmtWrite(XlsListImage.SHAPE_PID_lineEndCapStyle, false, false, 0x00000000);
                }
            }
            #endregion
            // The property table is built apart from the container, so its length and count are
            // known before its 0xF00B header is written.
            byte[] wkBuffer = wkHDSppropcontainerBuffer.GetBlockData();
            uint wkBufferLength = (uint)wkHDSppropcontainerBuffer.GetDataLength();
            uint wkNumOfProperty = (uint)wkHDSppropcontainerBuffer.dataCount;
            if (isFileMode)
            {
                // In file mode, the name bytes added with DrawBlockWrite follow the properties in
                // the same buffer. One is taken off dataCount before it becomes the count in the
                // 0xF00B instance.
                wkNumOfProperty -= 1;
            }
            wkHDSpgrcontainerBuffer.DrawFmtWrite(0xF00B, (ushort)((wkNumOfProperty << 4) | 0x3), wkBufferLength, wkBuffer, false);

            // Copies the caller's position, so setting wRsv1 to 2 leaves prop.pos unchanged; the
            // atom is 0x12 = 18 bytes.
            IMAGEPOSITION pos = new IMAGEPOSITION();
            prop.pos.CopyTo(ref pos);
            pos.wRsv1 = 0x0002;
            wkHDSpgrcontainerBuffer.DrawFmtWrite(0xF010, 0x0, 0x12, pos.GetBytes(), false); // IMAGEPOSITION
            wkHDSpgrcontainerBuffer.DrawFmtWrite(0xF011, 0x00, 0, null, false); // *c_END_OBJ

            // The header at the start of the built buffer gets the buffer's whole length, less 8
            // when there is no text. With text the 8 bytes stay, matching the empty 0xF00D header
            // appended later for this shape.
            wkHDSpcontainer = new MSOFBH(wkHDSpgrcontainerBuffer.GetBlockData());    // BlocK全体を取り出し
            wkHDSpcontainer.cbLength = (uint)wkHDSpgrcontainerBuffer.GetDataLength();
            if (wkTextLength <= 0)
            {
                wkHDSpcontainer.cbLength -= 8;
            }
            wkHDSpcontainer.Update();

            int i = 0;
            short wkId = -1;
            short wkSize = -1;
            byte[] wkData = null;

            short lastContinueFlag = -1;
            bool wkContinueFlag = false;
            MSOFBH wkMso = new MSOFBH();
            // SortedRead visits list's records in order. The code after the loop uses wkId, wkSize
            // and wkData as the last read left them.
            list.Top();
            // 図形のヘッダを作る前に、Pictureを挿入したあと、その他の図形を作る。
            //しかし、ドキュメント構造上は、前依存性が強いので、元のオブジェクトから初めて
            //後ろからそれを挿入していく。
            while (list.SortedRead(ref wkId, ref wkSize, ref wkData, 0) == 0)
            {
                // A 0x3C record counts as continuing when the record before it was shorter than
                // 8224 bytes.
                if (wkId == 0x3C)
                {
                    wkContinueFlag = (lastContinueFlag < 8224);
                }
                else
                {
                    wkContinueFlag = false;
                }
                if (wkId == 0x5D)
                {
                    // Offset 6 is where an OBJ stores its object number, just as the new OBJ below
                    // does in a[3].
                    ushort idShape = XlsBitConverter.ToUInt16(wkData, 6);
                    if (idShape > wkMaxID)
                    {
                        wkMaxID = idShape;
                    }
                }
                // 0xED records are removed. appendNode moves to the following node when it pointed
                // at the removed one, and the first node is removed with no previous node.
                if (wkId == 0xED)
                {
                    XlsListNode wkNode = list.nowNode;
                    XlsListNode wkNextNode = list.nextNode;
                    XlsListNode wkFirstNode = list.firstNode;
                    list.DeleteRecord(list.nowNode, (wkFirstNode == wkNode) ? null : list.prevNode);
                    if (list.appendNode == wkNode)
                    {
                        list.appendNode = wkNextNode;
                    }
                }
                else if (wkId == 0xEC)
                {
                    // Walks the headers inside this drawing record the same way ImageLoad does,
                    // and only the first header of each type is patched.
                    i = 0;
                    while (i < wkSize)
                    {
                        wkMso.SetBytes(wkData, i);
                        switch (wkMso.fbt)
                        {
                            // wkHDSpgrcontainer and the others below all point at the one wkMso
                            // reused for every header, so after the loop only whether they are
                            // null matters.
                            case 0xF002:  //msofbtDgContainer
                                if (wkHDSpgrcontainer == null)
                                {
                                    wkHDSpgrcontainer = wkMso;
                                    // The container grows by the new shape container's length plus
                                    // its 8-byte header.
                                    wkMso.cbLength += wkHDSpcontainer.cbLength + 8;
                                    wkMso.Update();
                                }
                                break;
                            case 0xF008:  //msofbtDg
                                if (wkHDShapecontainer == null)
                                {
                                    wkHDShapecontainer = wkMso;
                                    // The sheet's shape count and current shape id each rise by
                                    // one. The new id is set on an FSP read at offset 16 of the
                                    // built buffer, just past the 0xF004 and 0xF00A headers.
                                    FDG fdg = new FDG(wkData, (i + 8));
                                    fdg.csp++;          // spのイン
                                    fdg.spidCur++;      // Spidのイン
                                    fdg.Update();
                                    wkNumOfShapes = (int)fdg.csp;
                                    wkSpid = (int)fdg.spidCur;
                                    FSP wkFSPdgg = new FSP();
                                    byte[] wkA = wkHDSpgrcontainerBuffer.GetBlockData();
                                    wkFSPdgg.SetBytes(wkA, 16);
                                    wkFSPdgg.spid = (uint)wkSpid;
                                    wkFSPdgg.Update();
                                }
                                break;
                            case 0xF003:  //msfofbtSpgrContainer
                                if (wkHDSpidcontainer == null)
                                {
                                    wkHDSpidcontainer = wkMso;
                                    wkMso.cbLength += wkHDSpcontainer.cbLength + 8;
                                    wkMso.Update();
                                }
                                break;
                            case 0xF004:  //msofbtSpContainer
                                if (wkHDSppropcontainer == null)
                                {
                                    wkHDSppropcontainer = wkMso;
                                }
                                break;
                        }
                        if (wkMso.ver != 0x0F)
                        {
                            i += (int)wkMso.cbLength;
                        }
                        i += 8;
                    }
                }
                lastContinueFlag = wkSize;
            }

            #region 複数図形処理の必要性あり LibOffice#1048592 コントロールのみ
            byte[] wkSpgrContainer = null;
            uint wkHead;
            // A continuing last record is kept only if its first four bytes, masked with
            // 0xFFFF000F, equal 0xF005000F. The mask keeps the record type and the low 4-bit
            // version, so the data must begin with a 0xF005 container header.
            if (wkContinueFlag)
            {
                wkContinueFlag = false;
                if (wkSize >= 4)
                {
                    wkHead = (XlsBitConverter.ToUInt32(wkData, 0) & 0xFFFF000F);

                    if (wkHead == 0xF005000F)
                    {
                        wkContinueFlag = true;
                    }
                }
            }
            // The last record is copied, removed from list, and re-appended after the new OBJ and
            // text records.
            if ((wkId == 0xEC) || wkContinueFlag)
            {
                wkSpgrContainer = new byte[wkSize];
                Array.Copy(wkData, wkSpgrContainer, wkSize);
                XlsListNode wkNode = list.nowNode;
                XlsListNode wkNextNode = list.nextNode;
                XlsListNode wkFirstNode = list.firstNode;
                list.DeleteRecord(list.nowNode, (wkFirstNode == wkNode) ? null : list.prevNode);
                if (list.appendNode == wkNode)
                {
                    list.appendNode = wkNextNode;
                }
            }
            #endregion
            // With no 0xF004 in list, a group is built first: 0xF003 and 0xF004 headers, a 16-byte
            // FSPGR, and a group FSP with the id just before the new shape's and flags 5. The
            // shape count rises by one for this group shape.
            if (wkHDSppropcontainer == null)
            {
                wkHDSpgr.DrawFmtWrite(0xF003, 0xF, 0x0, null, false);     // SpgrContainer
                wkHDSpgr.DrawFmtWrite(0xF004, 0xF, 0x0, null, false);     // SpContainer
                wkNumOfShapes++;
                FSPGR fspgr = new FSPGR();
                wkHDSpgr.DrawFmtWrite(0xF009, 0x1, 0x10, fspgr.GetBytes(), false);
                FSP fspGroup = new FSP();
                fspGroup.spid = (uint)(wkSpid - 1);
                fspGroup.grfPersistent = (uint)0x5;
                wkHDSpgr.DrawFmtWrite(0xF00A, 0x2, 0x8, fspGroup.GetBytes(), false);
                // The 0xF004 header at offset 8 gets the bytes after both headers: the
                // 8+8+8+16+8+8 = 56 bytes written here give 40.
                wkHDSpgrheader = new MSOFBH(wkHDSpgr.GetBlockData(), 8);
                wkHDSpgrheader.SetBytes(wkHDSpgr.GetBlockData(), 8);
                wkHDSpgrheader.cbLength = (uint)(wkHDSpgr.GetDataLength() - 16);
                wkHDSpgrheader.Update();
                wkHDSpgrheader.SetBytes(wkHDSpgrheader.data);
                // The header is reloaded from its data and given the whole group buffer plus the
                // new shape container's length, for example 56 + cbLength.
                wkHDSpgrheader.cbLength = (uint)(wkHDSpgr.GetDataLength() + wkHDSpcontainer.cbLength);
                wkHDSpgrheader.Update();
            }
            // With no 0xF002 in list, a 0xF002 header and a 0xF008 atom with the shape count and
            // id go ahead of the group. The 0xF002 length is these 24 bytes plus the group's
            // length.
            if (wkHDSpgrcontainer == null)
            {
                wkHDSp.DrawFmtWrite(0xF002, 0xF, 0x0, null, false);     // DgContainer
                FDG fdg = new FDG();
                fdg.csp = (uint)wkNumOfShapes;
                fdg.spidCur = (uint)wkSpid;
                wkHDSp.DrawFmtWrite(0xF008, 0x10, 0x08, fdg.GetBytes(), false);           // Dg
                wkHDSpheader = new MSOFBH();
                wkHDSpheader.SetBytes(wkHDSp.GetBlockData());
                wkHDSpheader.cbLength = (uint)(wkHDSp.GetDataLength() + wkHDSpgrheader.cbLength);
                wkHDSpheader.Update();
                wkBlockData.DrawBlockWrite((uint)wkHDSp.GetDataLength(), wkHDSpheader.GetBytes());
                wkBlockData.DrawBlockWrite((uint)wkHDSpgr.GetDataLength(), wkHDSpgrheader.GetBytes());
            }
            wkBlockData.DrawBlockWrite((uint)wkHDSpgrcontainerBuffer.GetDataLength(), wkHDSpcontainer.GetBytes());
            // The new drawing record uses id 0x3C when the last record scanned was 0x3C, otherwise
            // 0xEC.
            short wkFirstID1 = (wkId == 0x3C) ? wkId : (short)0xec;
            list.SortedAppend(wkFirstID1, (short)wkBlockData.GetDataLength(), wkBlockData.GetBlockData(), (ushort)0, (short)0, (short)0, 1, -1);

            ushort[] a;
            byte[] b;
            ushort[] txoA;
            byte[] txoB;
            TXO wkTXO;
            ushort[] ionA;

            if (isFileMode)
            {
                //OBJ
                a = new ushort[] { 
											0x15,    // id
											18,      // size
											0x08,    // ot(Picture)
											0,
											0x6011,  // grbit
											0,0,0,0,0,0,
											0x07,    // unknown
											0x02,    // unknown
											0xFFFF,  // id of macro in external referenced book(0xffffffff is NOT reference)
											0x08,    // unknown
											0x02,    // unknown
											0x00,    // unknown
											0x00,    // unknown
											0x00 };  // unknown
                // The object number is one more than the largest found in list; the picture OBJ is
                // 19 values, or 38 bytes, each written with BitConverter in the machine's byte
                // order.
                a[3] = (ushort)(wkMaxID + 1);
                b = new byte[2 * a.Length];
                i = 0;
                foreach (ushort id in a)
                {
                    Array.Copy(BitConverter.GetBytes(id), 0, b, i, 2);
                    i += 2;
                }
                list.SortedAppend(0x5D, (short)(2 * a.Length), b, (ushort)0, (short)0, (short)0, 1, -1);
            }
            else
            {
                //OBJ
                a = new ushort[] { 
											0x15,    // id
											18,      // size
											0x1e,    // ot
											0,
											0x6011,      // grbit
											0,0,0,0,0,0 ,0,0 };
                // The shape OBJ is 13 values, or 26 bytes, and follows the same numbering rule.
                a[3] = (ushort)(wkMaxID + 1);
                txoA = a;
                txoB = new byte[2 * txoA.Length];
                i = 0;
                foreach (ushort id in txoA)
                {
                    Array.Copy(BitConverter.GetBytes(id), 0, txoB, i, 2);
                    i += 2;
                }
                list.SortedAppend(0x5D, (short)(2 * txoA.Length), txoB, (ushort)0, (short)0, (short)0, 1, -1);
            }
            // Text adds an empty 0xF00D record in its own drawing record, then a TXO record
            // (0x1B6), the text itself, and the formatting runs.
            if (wkTextLength > 0)
            {
                wkBlockData = new XlsListImage();
                wkHDSpgrcontainerBuffer = new XlsListImage();
                wkHDSpgr = new XlsListImage();
                wkHDSp = new XlsListImage();
                wkHDSppropcontainerBuffer = new XlsListImage();
                fsp.spid = (uint)wkSpid;
                fsp.grfPersistent = (uint)0x00000A00;
                wkHDSpgrcontainerBuffer.DrawFmtWrite(0xF00D, 0x0, 0x0, null, false);
                wkHDSpcontainer = new MSOFBH(wkHDSpgrcontainerBuffer.GetBlockData());
                wkBlockData.DrawBlockWrite((uint)wkHDSpgrcontainerBuffer.GetDataLength(), wkHDSpcontainer.GetBytes());
                wkFirstID1 = (wkId == 0x3C) ? wkId : (short)0xEC;
                list.SortedAppend(wkFirstID1, (short)wkBlockData.GetDataLength(), wkBlockData.GetBlockData(), (ushort)0, (short)0, (short)0, 1, -1);

                wkTXO = new TXO();
                wkTXO.grbit = (ushort)((prop.textGrbit != 0) ? prop.textGrbit : 0x212);
                wkTXO.rot = (short)prop.text_rot;
                wkTXO.cchText = (short)wkTextLength;
                // 0x10 = 16 bytes, the size of the two 8-byte runs written at the end.
                wkTXO.cbRuns = 0x0010;
                // A leading byte of 1 followed by UTF-16 text, so "Hi" becomes 01 48 00 69 00 (5
                // bytes). string.Length counts UTF-16 units, which matches the byte count.
                wkData = new byte[wkTextLength * 2 + 1];
                wkData[0] = 0x01;
                Array.Copy(Encoding.Unicode.GetBytes(prop.textBoxStr), 0, wkData, 1, wkTextLength * 2);

                ionA = new ushort[] { 
											0,                // ich
											0,                // iFnt(Font)
											0,                // reserved
											0,                // reserved
											(ushort)wkTextLength,   // ich
											0,                // iFnt(Font)
											0,                // reserved
											0                 // reserved
										    };
                // The first run starts at character 0 with prop.textFontNo; the second starts at
                // the text length with font 0.
                ionA[1] = prop.textFontNo;
                list.SortedAppend(0x01B6, (short)18, wkTXO.GetBytes(), (ushort)0, (short)0, (short)0, 1, -1);
                list.SortedAppend(0x3C, (short)wkData.Length, wkData, (ushort)0, (short)0, (short)0, 1, -1);

                wkData = new byte[2 * ionA.Length];
                i = 0;
                foreach (ushort id in ionA)
                {
                    Array.Copy(BitConverter.GetBytes(id), 0, wkData, i, 2);
                    i += 2;
                }
                list.SortedAppend(0x3C, (short)wkData.Length, wkData, (ushort)0, (short)0, (short)0, 1, -1);
            }
            if (wkSpgrContainer != null)
            {// 余剰データが合った場合はOBJレコード挿入後に挿入
                // The removed trailing record goes back as 0xEC with its original size.
                list.SortedAppend(0x00EC, wkSize, wkSpgrContainer, (ushort)0, (short)0, (short)0, 1, -1);
            }
            #endregion
        }

        #endregion
    }

}
