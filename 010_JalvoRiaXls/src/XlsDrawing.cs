namespace JalvoRia.Xls
{
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Data;
    using System.Drawing;
    using System.Drawing.Text;
    using System.Text;

    /**
	 *  Microsoft Office Drawing Record.  Currently this record behaves as
	 *  a wrapper for the record header.
	 */
    internal class MSOFBH : XlsBase
    {
        /**
         * base record size is 8 bytes
         * when record is complete it becomes
         * a new data size
         */
        internal const byte RECORD_SIZE = 8;

        /**
         * normally always 0xF or 15 the maximum value allowable
         */
        internal uint ver;

        /**
         * For opt and clientAnchor records - 12 bits, user unique value.
         * For rgfb records - 12 bit number.Specifies the recordinstance
         * and containing the count of RGFB pairs (Both ContainerRecords).
         */
        internal uint inst;

        /**
         * FBT's determine the data format of the record
         * @Link XlsRecords Class
         */
        internal uint fbt;

        /**
         * size of the record content that follows this lenght
         * this does not factor in the parent/sibling container
         */
        internal uint cbLength;

        /**
		 * Default constructor
		 */
        public MSOFBH() { }

        /**
         * Require Record
         * @param bytes - record content
         */
        public MSOFBH(byte[] bytes)
        {
            SetBytes(bytes);
        }

        /**  
         * Require Record
         * @param bytes - record content
         * @param index - array offset
         */
        public MSOFBH(byte[] bytes, int index)
        {
            SetBytes(bytes, index);
        }

        /**
		 * Sets the individual bits in the flag
		 * @param value - binary flag 
		 */
        internal void SetData(ushort value)
        {
            // The low 4 bits are ver and the remaining 12 bits are inst; fbt and cbLength are left
            // as they were and must be set separately.
            ver = (uint)(value & (0x00F));
            inst = (uint)(value >> 4);
        }

        /**
		 * Returns all the bytes in the record
		 * @return byte[] - entire record content
		 */
        internal override byte[] GetBytes()
        {
            using (MemoryStream stream = new System.IO.MemoryStream(RECORD_SIZE + (data == null ? 0 : data.Length)))
            {
                try
                {
                    // Header word layout: bits 0-3 ver, bits 4-15 inst, bits 16-31 fbt. Example:
                    // ver 0xF, inst 3, fbt 0xF007 gives 0xF007003F. Only the low 4 bytes of the
                    // long are written.
                    long value = (uint)((ver & (0xF)) | ((inst & 0xFFF) << 4) | (fbt << 16));
                    stream.Write(BitConverter.GetBytes(value), 0, 4);
                    stream.Write(BitConverter.GetBytes(cbLength), 0, 4);
                    if (data != null)
                        stream.Write(data, 8, data.Length - 8);
                    return stream.ToArray();
                }
                catch
                {
                    return null;
                }
            }
        }

        /**
         * Returns only the bytes of the header
		 * @return byte[] - only write the header of the record
		 */
        internal byte[] GetHeaderBytes()
        {
            using (MemoryStream stream = new System.IO.MemoryStream(RECORD_SIZE))
            {
                try
                {
                    // Same packing as GetBytes, but the content is never appended, so the result
                    // is always 8 bytes.
                    long value = (uint)((ver & (0xF)) | ((inst & 0xFFF) << 4) | (fbt << 16));
                    stream.Write(BitConverter.GetBytes(value), 0, 4);
                    stream.Write(BitConverter.GetBytes(cbLength), 0, 4);
                    return stream.ToArray();
                }
                catch
                {
                    return null; 
                }
            }
        }

        //only updates the header section of the dataBuffer
        internal void Update() 
        {
            if (data == null)
                return;
            // Writes at this record's offset inside the shared buffer, so the record must have
            // been read with SetBytes on that buffer first.
            int index = this.index;
            long value = (uint)((ver & (0xF)) | ((inst & 0xFFF) << 4) | (fbt << 16));
            Array.Copy(BitConverter.GetBytes(value), 0, data, index, 4);
            index+=4;
            Array.Copy(BitConverter.GetBytes(cbLength), 0, data, index, 4);
        }

        /**
         * sets individual bits on a record
         * @param bytes - bits
         * @return bool - success or fail
         */
        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        /**
         * sets individual bits starting on an index with a record
         * @param bytes - bits
         * @param index - array offset
         * @return bool - success or fail
         */
        internal override bool SetBytes(byte[] bytes, int index)
        {
            // The base call runs before the try, so any exception it throws is not turned into a
            // false return.
            base.SetBytes(bytes, index);
            try
            {
                // The first 32-bit word holds ver, inst and fbt; the next holds cbLength. Any read
                // past the end of the array is caught and reported as false.
                uint value = XlsBitConverter.ToUInt32(bytes, index);
                ver = (value & (0xF));
                inst = (uint)((value & (0xFFF0)) >> 4);
                fbt = (uint)(value >> 16);
                index+=4;
                cbLength = XlsBitConverter.ToUInt32(bytes, index);
                return true;
            }
            catch
            {
                return false;
            }
        }
    }

    /** 
	 *  The FDGG and FIDCL records form a Drawing Group Record (DGR). 
	 *  The FDGG contains information about the whole drawing group. 
	 *  The FIDCL describes a drawing.
	 */
    internal class FDGG : XlsBase
    {
        /**
		 * record size documented
		 */
        internal const byte RECORD_SIZE = 16;

        /**
		 * The number of the next shape to be allocated plus 
		 * one. If fOPT is clear this value will be 0.
		 */
        internal uint spidMax;

        /**
		 * The number of clusters + 1. Can be 0 if fOPT is not clear.
		 */
        internal uint cidcl;

        /**
		 * The total number of shapes in this file for
		 * all drawings. Can be 0 if fOPT is not set.
		 */
        internal uint cspSaved;

        /**
		 * The total number of drawing group records 
		 * (DGRs) in this file. Can be 0 if fOPT is not set.
		 */
        internal uint cdgSaved;

        /**
		 * Default constructor
		 */
        public FDGG() { }

        /**
         * Require Record
         * @param bytes - record content
         */
        public FDGG(byte[] bytes)
        {
            SetBytes(bytes);
        }

        /**  
         * Require Record
         * @param bytes - record content
         * @param index - array offset
         */
        public FDGG(byte[] bytes, int index)
        {
            SetBytes(bytes, index);
        }

        /**
         * Returns all the bytes in the record
		 * @return byte[] - entire record content
		 */
        internal override byte[] GetBytes()
        {
            using (MemoryStream stream = new System.IO.MemoryStream(RECORD_SIZE))
            {
                try
                {
                    stream.Write(BitConverter.GetBytes(spidMax), 0, 4);
                    stream.Write(BitConverter.GetBytes(cidcl), 0, 4);
                    stream.Write(BitConverter.GetBytes(cspSaved), 0, 4);
                    stream.Write(BitConverter.GetBytes(cdgSaved), 0, 4);
                    return stream.ToArray();
                }
                catch
                {
                    return null;
                }
            }
        }

        //updates the entire contents of the record in the dataBuffer
        internal void Update() 
        {
            if (data == null) 
                return;
            // Rewrites all four fields at the recorded offset, in the same order SetBytes reads
            // them.
            int i = index;
            Array.Copy(BitConverter.GetBytes(spidMax), 0,data, i,4);
            i += 4;
            Array.Copy(BitConverter.GetBytes(cidcl), 0,data, i,4);
            i += 4;
            Array.Copy(BitConverter.GetBytes(cspSaved), 0,data, i,4);
            i += 4;
            Array.Copy(BitConverter.GetBytes(cdgSaved), 0,data, i,4);
        }

        /**
         * sets individual bits on a record
         * @param bytes - bits
         * @return bool - success or fail
         */
        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        /**
         * sets individual bits starting on an index with a record
         * @param bytes - bits
         * @param index - array offset
         * @return bool - success or fail
         */
        internal override bool SetBytes(byte[] bytes, int index)
        {
            base.SetBytes(bytes, index);
            try
            {
                spidMax = XlsBitConverter.ToUInt32(bytes, index);
                index+=4;
                cidcl = XlsBitConverter.ToUInt32(bytes, index);
                index+=4;
                cspSaved = XlsBitConverter.ToUInt32(bytes, index);
                index+=4;
                cdgSaved = XlsBitConverter.ToUInt32(bytes, index);
                return true;
            }
            catch
            {
                return false;
            }
        }
    }

    /**
	 *  The FDGG and FIDCL records form a Drawing Group Record (DGR). 
	 *  The FDGG contains information about the whole drawing group. 
	 *  The FIDCL describes a drawing.
	 */
    internal class FIDCL : XlsBase
    {
        /**
		 * record size documented
		 */
        internal const byte RECORD_SIZE = 8;

        /**
		 * The drawing number.
		 */
        internal uint dgid;

        /**
		 * The number of shape identifiers that have been used in this 
		 * drawing, plus one. This must be advanced on each drawing object 
		 * that is saved in this file. The highest value is 0x00FFFFFF (16 Mo)
		 */
        internal uint cspidCur;

        /**
		 * Default constructor
		 */
        public FIDCL() { }

        /**
         * Require Record
         * @param bytes - record content
         */
        public FIDCL(byte[] bytes)
        {
            SetBytes(bytes);
        }

        /**  
         * Require Record
         * @param bytes - record content
         * @param index - array offset
         */
        public FIDCL(byte[] bytes, int index)
        {
            SetBytes(bytes, index);
        }

        /**
         * Returns all the bytes in the record
		 * @return byte[] - entire record content
		 */
        internal override byte[] GetBytes()
        {
            using (MemoryStream stream = new System.IO.MemoryStream(RECORD_SIZE))
            {
                try
                {
                    stream.Write(BitConverter.GetBytes(dgid), 0, 4);
                    stream.Write(BitConverter.GetBytes(cspidCur), 0, 4);
                    return stream.ToArray();
                }
                catch
                {
                    return null;
                }
            }
        }

        /**
         * sets individual bits on a record
         * @param bytes - bits
         * @return bool - success or fail
         */
        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        /**
         * sets individual bits starting on an index with a record
         * @param bytes - bits
         * @param index - array offset
         * @return bool - success or fail
         */
        internal override bool SetBytes(byte[] bytes, int index)
        {
            base.SetBytes(bytes, index);
            try
            {
                dgid = XlsBitConverter.ToUInt32(bytes, index);
                index+=4;
                cspidCur = XlsBitConverter.ToUInt32(bytes, index);
                return true;
            }
            catch
            {
                return false;
            }
        }
    }

    /**
	 *  The FDGG and FIDCL records form a Drawing Group Record (DGR). 
	 *  The FDGG contains information about the whole drawing group. 
	 *  The FIDCL describes a drawing.
	 */
    internal class DGR : XlsBase
    {
        /**
		 * record size documented
		 */
        internal const byte RECORD_SIZE = 24;

        /**
		 * DGR objects only contain FDGG and FIDCL records
		 */
        internal FDGG fdgg = new FDGG();

        /**
		 * DGR objects only contain FDGG and FIDCL records
		 */
        internal FIDCL fidcl = new FIDCL();

        /**
		 * Default constructor
		 */
        public DGR() { }

        /**
         * Require Record
         * @param bytes - record content
         */
        public DGR(byte[] bytes)
        {
            SetBytes(bytes);
        }

        /**  
         * Require Record
         * @param bytes - record content
         * @param index - array offset
         */
        public DGR(byte[] bytes, int index)
        {
            SetBytes(bytes, index);
        }

        /**
         * Returns all the bytes in the record
		 * @return byte[] - entire record content
		 */
        internal override byte[] GetBytes()
        {
            using (MemoryStream stream = new System.IO.MemoryStream(RECORD_SIZE))
            {
                try
                {
                    // Writes the same 16 bytes as FDGG.GetBytes followed by the 8 bytes of
                    // FIDCL.GetBytes, 24 bytes in all.
                    stream.Write(BitConverter.GetBytes(fdgg.spidMax), 0, 4);
                    stream.Write(BitConverter.GetBytes(fdgg.cidcl), 0, 4);
                    stream.Write(BitConverter.GetBytes(fdgg.cspSaved), 0, 4);
                    stream.Write(BitConverter.GetBytes(fdgg.cdgSaved), 0, 4);
                    stream.Write(BitConverter.GetBytes(fidcl.dgid), 0, 4);
                    stream.Write(BitConverter.GetBytes(fidcl.cspidCur), 0, 4);
                    return stream.ToArray();
                }
                catch
                {
                    return null;
                }
            }
        }

        /**
         * sets individual bits on a record
         * @param bytes - bits
         * @return bool - success or fail
         */
        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        /**
         * sets individual bits starting on an index with a record
         * @param bytes - bits
         * @param index - array offset
         * @return bool - success or fail
         */
        internal override bool SetBytes(byte[] bytes, int index)
        {
            base.SetBytes(bytes, index);
            try
            {
                // FIDCL is read directly after the 16 bytes of FDGG; neither part carries its own
                // header here.
                fdgg.SetBytes(bytes, index);
                index += FDGG.RECORD_SIZE;
                fidcl.SetBytes(bytes, index);
                return true;
            }
            catch
            {
                return false;
            }
        }
    }

    /**
	 *  Stores additional information about the image pointed to by the MSODRAWINGBLIP record. 
     *  This record is stored in the Drawing Group as an array of children in the fbseChildren 
     *  field of the groupContent.
	 */
    internal class FBSE : XlsBase
    {
        /**
		 * record size documented
		 */
        internal const byte RECORD_SIZE = 36;

        /**
         * The Win32 type of the metafile data, if cbName is greater than zero; 
         * else, an MSBLIPTYPE enumeration
         */
        internal byte btWin32;

        /**
         * The Mac OS type of the metafile data, if cbName is nonzero; 
         * else, an MSBLIPTYPE enumeration
         */
        internal byte btMacOS;

        /**
		 * The slot in the blip fill table where this blip is placed.
		 */
        internal ushort tag;

        /**
		 * The size of the metafile itself (on disk)
		 */
        internal uint size;

        /**
		 * Unknown
		 */
        internal uint cRef;

        /**
		 * Unknown
		 */
        internal uint foDelay;

        /**
		 * Unknown
		 */
        internal byte usage;

        /**
		 * Unknown
		 */
        internal byte cbName;

        /**
		 * Unknown
		 */
        internal byte unused2;

        /**
		 * Unknown
		 */
        internal byte unused3;

        /**
		 * uid associated with this image
		 */
        internal byte[] rgbUid = new byte[16];

        /**
		 * Default constructor
		 */
        public FBSE() { }

        /**
         * Require Record
         * @param bytes - record content
         */
        public FBSE(byte[] bytes)
        {
            SetBytes(bytes);
        }

        /**  
         * Require Record
         * @param bytes - record content
         * @param index - array offset
         */
        public FBSE(byte[] bytes, int index)
        {
            SetBytes(bytes, index);
        }

        /**
         * Returns all the bytes in the record
		 * @return byte[] - entire record content
		 */
        internal override byte[] GetBytes()
        {
            using (MemoryStream stream = new System.IO.MemoryStream(RECORD_SIZE))
            {
                try
                {
                    // Field order on write: two type bytes, 16-byte uid, tag, size, cRef, foDelay,
                    // then four single bytes, 36 bytes in all. SetBytes and Update must keep this
                    // order.
                    stream.WriteByte(btWin32);
                    stream.WriteByte(btMacOS);
                    stream.Write(rgbUid, 0, rgbUid.Length);
                    stream.Write(BitConverter.GetBytes(tag), 0, 2);
                    stream.Write(BitConverter.GetBytes(size), 0, 4);
                    stream.Write(BitConverter.GetBytes(cRef), 0, 4);
                    stream.Write(BitConverter.GetBytes(foDelay), 0, 4);
                    stream.WriteByte(usage);
                    stream.WriteByte(cbName);
                    stream.WriteByte(unused2);
                    stream.WriteByte(unused3);
                    return stream.ToArray();
                }
                catch
                {
                    return null;
                }
            }
        }

        //updates the entire contents of the record in the dataBuffer
        internal void Update() 
        {
            if (data == null)
                return;
            // The same 36-byte layout as GetBytes, copied at this record's offset inside the
            // shared buffer.
            int index = this.index;
            data[index++] = btWin32;
            data[index++] = btMacOS;
            Array.Copy(rgbUid,0, data, index,rgbUid.Length);
            index += rgbUid.Length;
            Array.Copy(BitConverter.GetBytes(tag),0, data, index,2);
            index += 2;
            Array.Copy(BitConverter.GetBytes(size),0, data, index,4);
            index += 4;
            Array.Copy(BitConverter.GetBytes(cRef),0, data, index,4);
            index += 4;
            Array.Copy(BitConverter.GetBytes(foDelay),0, data, index,4);
            index += 4;
            data[index++] = usage;
            data[index++] = cbName;
            data[index++] = unused2;
            data[index++] = unused3;
        }

        /**
         * sets individual bits on a record
         * @param bytes - bits
         * @return bool - success or fail
         */
        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        /**
         * sets individual bits starting on an index with a record
         * @param bytes - bits
         * @param index - array offset
         * @return bool - success or fail
         */
        internal override bool SetBytes(byte[] bytes, int index)
        {
            base.SetBytes(bytes, index);
            try
            {
                btWin32 = bytes[index++];
                btMacOS = bytes[index++];
                // The uid is copied into the existing 16-byte array rather than replacing it.
                Array.Copy(bytes, index, rgbUid, 0, rgbUid.Length);
                index += rgbUid.Length;
                tag = XlsBitConverter.ToUInt16(bytes, index);
                index += 2;
                size = XlsBitConverter.ToUInt32(bytes, index);
                index += 4;
                cRef = XlsBitConverter.ToUInt32(bytes, index);
                index += 4;
                foDelay = XlsBitConverter.ToUInt32(bytes, index);
                index += 4;
                usage = bytes[index++];
                cbName = bytes[index++];
                unused2 = bytes[index++];
                unused3 = bytes[index];
                return true;
            }
            catch
            {
                return false;
            }
        }
    }

    /**
	 *  If the fFBSE bit is set, then the remainder of the record consists of a JPEGFBSERecord. 
     *  If the fFBSE bit is clear, then the remainder of the record consists of a MetafileBlip 
     *  structure. This record is stored in the Drawing Group as an array of children in the 
     *  fbseChildren field of the groupContent.This record is stored in the Workbook Globals 
     *  substream as an array of children in the fbseChildren field of the containerDrawing
	 */
    internal class IMAGE : XlsBase
    {
        /**
         * arbitrary sized file
         */
        internal byte[] img;

        /**
         * required container for EMF images
         */
        internal EMF_HEADER emfHeader;

        /**
         * record used as a part of a container
         */
        internal FBSE fbse = new FBSE();

        /**
         * general header type, only stores header part
         */
        internal MSOFBH blipHdr = new MSOFBH();

        /**
         * believe it or not this is rgbUid element
         */
        internal ImageFileID blipID = new ImageFileID();

        /**
		 * Default constructor
		 */
        public IMAGE() { }

        /**
         * Require Record
         * @param bytes - record content
         */
        public IMAGE(byte[] bytes)
        {
            SetBytes(bytes);
        }

        /**  
         * Require Record
         * @param bytes - record content
         * @param index - array offset
         */
        public IMAGE(byte[] bytes, int index)
        {
            SetBytes(bytes, index);
        }

        /**
         * Returns all the bytes in the record
		 * @return byte[] - entire record content
		 */
        internal override byte[] GetBytes()
        {
            int size = 0;

            // For EMF the size is only an initial capacity hint for the stream. It does not limit
            // what is written.
            if (fbse.btWin32 == (byte)LibConstants.MSBIPTYPE.TYPE_EMF)
                size = 97 + emfHeader.pvBits.Length - 2;
            else
                size = FBSE.RECORD_SIZE + MSOFBH.RECORD_SIZE + ImageFileID.RECORD_SIZE + img.Length;

            using (MemoryStream stream = new System.IO.MemoryStream(size))
            {
                try
                {
                    byte[] data = fbse.GetBytes();
                    stream.Write(data, 0, FBSE.RECORD_SIZE);
                    data = blipHdr.GetHeaderBytes();
                    stream.Write(data, 0, MSOFBH.RECORD_SIZE);
                    data = blipID.GetBytes();
                    stream.Write(data, 0, ImageFileID.RECORD_SIZE);
                    if (fbse.btWin32 == (byte)LibConstants.MSBIPTYPE.TYPE_EMF)
                    {
                        // For EMF the last byte of the image id (xtag) is overwritten, because the
                        // EMF header starts one byte earlier. SetBytes makes the same one-byte
                        // step back.
                        stream.Seek(-1, System.IO.SeekOrigin.Current);
                        data = emfHeader.GetBytes();
                        stream.Write(data, 0, data.Length);
                    }
                    else
                        stream.Write(img, 0, img.Length);
                    return stream.ToArray();
                }
                catch
                {
                    return null;
                }
            }
        }

        //updates only variable contents
        internal void Update()
        {
            if (data == null)
                return;
            int index = this.index;
            // Each part rewrites its own region through its own index, so all three must have been
            // read from the same buffer as this record.
            fbse.Update();
            blipHdr.Update();
            blipID.Update();

            // EMF content is not rewritten here; only non-EMF image bytes are copied back after
            // the 61 fixed bytes.
            if (fbse.btWin32 != (byte)LibConstants.MSBIPTYPE.TYPE_EMF)
            {
                // The img length must not grow beyond what was read, or the copy runs past the
                // buffer.
                Array.Copy(img, 0, data, (FBSE.RECORD_SIZE + MSOFBH.RECORD_SIZE + ImageFileID.RECORD_SIZE) + index, img.Length);
            }
        }

        /**
         * sets individual bits on a record
         * @param bytes - bits
         * @return bool - success or fail
         */
        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        /**
         * sets individual bits starting on an index with a record
         * @param bytes - bits
         * @param index - array offset
         * @return bool - success or fail
         */
        internal override bool SetBytes(byte[] bytes, int index)
        {
            base.SetBytes(bytes, index);
            try
            {
                // Layout: FBSE 36 bytes, blip header 8 bytes, image id 17 bytes, then the image
                // data.
                fbse.SetBytes(bytes, index);
                index += FBSE.RECORD_SIZE;
                blipHdr.SetBytes(bytes, index);
                index += MSOFBH.RECORD_SIZE;
                blipID.SetBytes(bytes, index);
                index += ImageFileID.RECORD_SIZE;
                if (fbse.btWin32 == (byte)LibConstants.MSBIPTYPE.TYPE_EMF)
                {
                    // Steps back over xtag to match the one-byte overlap used when writing EMF
                    // data.
                    index--;
                    emfHeader.SetBytes(bytes, index);
                }
                else
                {
                    // All remaining bytes up to the end of the array are taken as image data, so
                    // the array must end where this record ends.
                    img = new byte[bytes.Length - index];
                    Array.Copy(bytes, index, img, 0, (bytes.Length - index));
                }
                return true;
            }
            catch
            {
                return false;
            }
        }
    }

    /**
	 *  A property entry of a shape's property table.
	 */
    internal class FOPTE : XlsBase
    {
        /**
         * While this is formatted in a slightly strange way, it is 6 bytes in length.
         */
        internal const byte RECORD_SIZE = 6;

        /// <summary>A 14-bit identifier of the property.</summary>
        internal ushort pid;

        /// <summary>For simple properties, a Boolean value.</summary>
        internal ushort fBid;

        /// <summary>For complex properties, a Boolean value that specifies whether the value can be treated as an integer.</summary>
        internal ushort fComplex;

        /// <summary>For simple properties, specifies whether the property takes a simple value or is undefined.</summary>
        internal uint op;

        /// <summary>
        /// Default constructor.
        /// </summary>
        public FOPTE() { }

        /// <summary>
        /// Initializes a new FOPTE record with the specified values.
        /// </summary>
        /// <param name="pid">A 14-bit identifier of the property.</param>
        /// <param name="fBid">For simple properties, a Boolean value.</param>
        /// <param name="fComplex">For complex properties, a Boolean value that specifies whether the value can be treated as an integer.</param>
        /// <param name="op">For simple properties, specifies whether the property takes a simple value or is undefined.</param>
        public FOPTE(ushort pid, ushort fBid, ushort fComplex, uint op)
        {
            this.pid = pid;
            this.fBid = fBid;
            this.fComplex = fComplex;
            this.op = op;
        }

        /// <summary>
        /// Initializes a new FOPTE with the given byte array.
        /// </summary>
        /// <param name="bytes">The byte array to populate the record's fields.</param>
        public FOPTE(byte[] bytes)
        {
            SetBytes(bytes);
        }

        /// <summary>
        /// Initializes a new FOPTE with the given byte array, starting at a specified index.
        /// </summary>
        /// <param name="bytes">The byte array to populate the record's fields.</param>
        /// <param name="index">The array offset at which to start reading.</param>
        public FOPTE(byte[] bytes, int index)
        {
            SetBytes(bytes, index);
        }

        /// <summary>
        /// Sets the individual bits in the flag.
        /// </summary>
        /// <param name="value">Binary flag.</param>
        internal void SetData(ushort value)
        {
            pid = (ushort)(value & (0x3FFF));
            fBid = (ushort)((value >> 14) & (0x1));
            fComplex = (ushort)(value >> 15);
        }

        /// <summary>
        /// Returns all the bytes in the record.
        /// </summary>
        /// <returns>Byte array containing entire record content.</returns>
        internal override byte[] GetBytes()
        {
            using (MemoryStream stream = new System.IO.MemoryStream(RECORD_SIZE + (data == null ? 0 : data.Length)))
            {
                try
                {
                    // Packs pid into bits 0-13, fBid into bit 14 and fComplex into bit 15.
                    // Example: pid 260 with fBid 1 gives 0x4104.
                    ushort value = (ushort)(pid & (0x3FFF) | ((fBid & (0x1)) << 14) | (fComplex << 15));
                    stream.Write(BitConverter.GetBytes(value), 0, 2);
                    stream.Write(BitConverter.GetBytes(op), 0, 4);
                    if (data != null)
                        stream.Write(data, 6, data.Length - 6);
                    return stream.ToArray();
                }
                catch
                {
                    return null;
                }
            }
        }

        /// <summary>
        /// Sets individual bits on a record.
        /// </summary>
        /// <param name="bytes">Bits to set.</param>
        /// <returns>True for success.</returns>
        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        /// <summary>
        /// Sets individual bits starting on an index within a record.
        /// </summary>
        /// <param name="bytes">Bits to set.</param>
        /// <param name="index">The array offset to start at.</param>
        /// <returns>True for success.</returns>
        internal override bool SetBytes(byte[] bytes, int index)
        {
            base.SetBytes(bytes, index);
            try
            {
                // The 16-bit word is split the same way SetData splits it, and op follows as a
                // 32-bit value.
                ushort value = XlsBitConverter.ToUInt16(bytes, index);
                index += 2;
                pid = (ushort)(value & (0x3FFF));
                fBid = (ushort)((value >> 14) & (0x1));
                fComplex = (ushort)(value >> 15);
                op = XlsBitConverter.ToUInt32(bytes, index);
                return true;
            }
            catch
            {
                return false;
            }
        }
    }

    /**
     *  Identifier of an image: its uid followed by a tag byte.
	 */
    internal class ImageFileID : XlsBase
    {
        /**
         * record size documented
         */
        internal const byte RECORD_SIZE = 17;

        /**
         * documented
         */
        internal byte xtag;

        /**
         * uid associated with the image
         */
        internal byte[] rgbUid = new byte[16];

        /**
		 * Default constructor
		 */
        public ImageFileID() { }

        /**
         * Require Record
         * @param bytes - record content
         */
        public ImageFileID(byte[] bytes)
        {
            SetBytes(bytes);
        }

        /**  
         * Require Record
         * @param bytes - record content
         * @param index - array offset
         */
        public ImageFileID(byte[] bytes, int index)
        {
            SetBytes(bytes, index);
        }

        /**
         * Returns all the bytes in the record
		 * @return byte[] - entire record content
		 */
        internal override byte[] GetBytes()
        {
            using (MemoryStream stream = new System.IO.MemoryStream(RECORD_SIZE))
            {
                try
                {
                    // The uid comes before xtag, 17 bytes in all.
                    stream.Write(rgbUid, 0, rgbUid.Length);
                    stream.WriteByte(xtag);
                    return stream.ToArray();
                }
                catch
                {
                    return null;
                }
            }
        }

        internal void Update()
        {
            if (data == null)
                return;
            int index = this.index;
            Array.Copy(rgbUid, 0,data, index, rgbUid.Length);
            index += rgbUid.Length;
            data[index] = xtag;
        }

        /**
         * sets individual bits on a record
         * @param bytes - bits
         * @return bool - success or fail
         */
        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        /**
         * sets individual bits starting on an index with a record
         * @param bytes - bits
         * @param index - array offset
         * @return bool - success or fail
         */
        internal override bool SetBytes(byte[] bytes, int index)
        {
            base.SetBytes(bytes, index);
            try
            {
                Array.Copy(bytes, index, rgbUid, 0, rgbUid.Length);
                index += rgbUid.Length;
                xtag = bytes[index];
                return true;
            }
            catch 
            {
                return false; 
            }
        }
    }

    /**
	 *  Specifies the last shape identifier assigned to a shape in this drawing
     *  (after 1024 figures, the 1025th will get this value)
	 */
    internal class FDG : XlsBase
    {
        /**
         * documented size
         */
        internal const byte RECORD_SIZE = 8;

        /**
         * The number of shape identifiers that have been used in this drawing, plus one. This value MUST be advanced on each drawing object that is saved in this file.
         */
        internal uint csp;

        /**
         *  The last shape identifier assigned to a shape in this drawing.
         */
        internal uint spidCur;

        /**
		 * Default constructor
		 */
        public FDG() { }

        /**
         * Require Record
         * @param bytes - record content
         */
        public FDG(byte[] bytes)
        {
            SetBytes(bytes);
        }

        /**  
         * Require Record
         * @param bytes - record content
         * @param index - array offset
         */
        public FDG(byte[] bytes, int index)
        {
            SetBytes(bytes, index);
        }

        /**
         * Returns all the bytes in the record
		 * @return byte[] - entire record content
		 */
        internal override byte[] GetBytes()
        {
            using (MemoryStream stream = new System.IO.MemoryStream(RECORD_SIZE))
            {
                try
                {
                    stream.Write(BitConverter.GetBytes(csp), 0, 4);
                    stream.Write(BitConverter.GetBytes(spidCur), 0, 4);
                    return stream.ToArray();
                }
                catch
                {
                    return null;
                }
            }
        }

        internal void Update()
        {
            if (data == null)
                return;
            int index = this.index;
            Array.Copy(BitConverter.GetBytes(csp), 0, data, index, 4);
            index += 4;
            Array.Copy(BitConverter.GetBytes(spidCur), 0, data, index, 4);
        }

        /**
         * sets individual bits on a record
         * @param bytes - bits
         * @return bool - success or fail
         */
        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        /**
         * sets individual bits starting on an index with a record
         * @param bytes - bits
         * @param index - array offset
         * @return bool - success or fail
         */
        internal override bool SetBytes(byte[] bytes, int index)
        {
            base.SetBytes(bytes, index);
            try
            {
                csp = XlsBitConverter.ToUInt32(bytes, index);
                index += 4;
                spidCur = XlsBitConverter.ToUInt32(bytes, index);
                return true;
            }
            catch { return false; }
        }
    }

    /**
	 *  The the coordinate space of the shapes in this group. The ShapeGroup record specifies 
	 *  the coordinate space of the shapes directly contained in this group
	 */
    internal class FSPGR : XlsBase
    {
        /**
         * documented
         */
        internal const byte RECORD_SIZE = 16;

        /**
         * Specifies the boundary of the coordinate space of the shapes in this group.
         */
        internal System.Drawing.Rectangle rcgBounds;

        /**
		 * Default constructor
		 */
        public FSPGR() { }

        /**
         * Require Record
         * @param bytes - record content
         */
        public FSPGR(byte[] bytes)
        {
            SetBytes(bytes);
        }

        /**  
         * Require Record
         * @param bytes - record content
         * @param index - array offset
         */
        public FSPGR(byte[] bytes, int index)
        {
            SetBytes(bytes, index);
        }

        /**
         * Returns all the bytes in the record
		 * @return byte[] - entire record content
		 */
        internal override byte[] GetBytes()
        {
            using (MemoryStream stream = new System.IO.MemoryStream(RECORD_SIZE))
            {
                try
                {
                    // Stored as left, top, right, bottom rather than x, y, width and height;
                    // SetBytes rebuilds the rectangle with FromLTRB.
                    stream.Write(BitConverter.GetBytes(rcgBounds.Left), 0, 4);
                    stream.Write(BitConverter.GetBytes(rcgBounds.Top), 0, 4);
                    stream.Write(BitConverter.GetBytes(rcgBounds.Right), 0, 4);
                    stream.Write(BitConverter.GetBytes(rcgBounds.Bottom), 0, 4);
                    return stream.ToArray();
                }
                catch
                {
                    return null;
                }
            }
        }

        /**
         * sets individual bits on a record
         * @param bytes - bits
         * @return bool - success or fail
         */
        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        /**
         * sets individual bits starting on an index with a record
         * @param bytes - bits
         * @param index - array offset
         * @return bool - success or fail
         */
        internal override bool SetBytes(byte[] bytes, int index)
        {
            base.SetBytes(bytes, index);
            try
            {
                int left = XlsBitConverter.ToInt32(bytes, index);
                index += 4;
                int top = XlsBitConverter.ToInt32(bytes, index);
                index += 4;
                int right = XlsBitConverter.ToInt32(bytes, index);
                index += 4;
                int bottom = XlsBitConverter.ToInt32(bytes, index);
                // FromLTRB turns right and bottom back into width and height, so Right and Bottom
                // round-trip unchanged.
                rcgBounds = Rectangle.FromLTRB(left, top, right, bottom);
                return true;
            }
            catch { return false; }
        }
    }

    /**
	 *  An association between a shape, its containing Drawing, and the connectors attached to it.
	 */
    internal class FSP : XlsBase
    {
        /**
         * documented
         */
        internal const byte RECORD_SIZE = 8;
 
        /**
         * The shape identifier
         */
	    internal uint spid;
 
        /**
         * Flags that can be changed by the host program
         */
	    internal uint grfPersistent;

        /**
		 * Default constructor
		 */
        public FSP() { }

        /**
         * Require Record
         * @param bytes - record content
         */
        public FSP(byte[] bytes)
        {
            SetBytes(bytes);
        }

        /**  
         * Require Record
         * @param bytes - record content
         * @param index - array offset
         */
        public FSP(byte[] bytes, int index)
        {
            SetBytes(bytes, index);
        }
        
        /**
         * Returns all the bytes in the record
		 * @return byte[] - entire record content
		 */
        internal override byte[] GetBytes()
        {
            using (MemoryStream stream = new System.IO.MemoryStream(RECORD_SIZE))
            {
                try
                {
                    stream.Write(BitConverter.GetBytes(spid), 0, 4);
                    stream.Write(BitConverter.GetBytes(grfPersistent), 0, 4);
                    return stream.ToArray();
                }
                catch
                {
                    return null;
                }
            }
        }

        internal void Update()
        {
            if (data == null)
                return;
            int index = this.index;
            Array.Copy(BitConverter.GetBytes(spid), 0, data, index, 4);
            index += 4;
            Array.Copy(BitConverter.GetBytes(grfPersistent), 0, data, index, 4);
        }

        /**
         * sets individual bits on a record
         * @param bytes - bits
         * @return bool - success or fail
         */
        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        /**
         * sets individual bits starting on an index with a record
         * @param bytes - bits
         * @param index - array offset
         * @return bool - success or fail
         */
        internal override bool SetBytes(byte[] bytes, int index)
        {
            base.SetBytes(bytes, index);
            try
            {
                spid = XlsBitConverter.ToUInt32(bytes, index);
                index += 4;
                grfPersistent = XlsBitConverter.ToUInt32(bytes, index);
                return true;
            }
            catch { return false; }
        }
    }

    /**
     *  This class collects the drawing records of a container and builds
     *  them into one block; this is used primarily in the drawing section of a worksheet.
	 */
    internal class XlsListImage : XlsList
    {
        /// <summary>
        /// Property ids used for the pid of FOPTE entries written through DrawShapeFmtWrite.
        /// </summary>
        internal const int SHAPE_PID_rotation = 4;
        internal const int SHAPE_PID_fLockAgainstGrouping = 127;
        internal const int SHAPE_PID_fFitTextToShape = 191;
        internal const int SHAPE_PID_pib = 260;
        internal const int SHAPE_PID_pibName = 261;
        internal const int SHAPE_PID_fillColor = 385;
        internal const int SHAPE_PID_NoFill = 447;
        internal const int SHAPE_PID_lineColor = 448;
        internal const int SHAPE_PID_lineStyle = 461;
        internal const int SHAPE_PID_lineDashing = 462;
        internal const int SHAPE_PID_lineWidth = 459;
        internal const int SHAPE_PID_lineDashStyle = 463;
        internal const int SHAPE_PID_lineStartArrowhead = 464;
        internal const int SHAPE_PID_lineEndArrowhead = 465;
        internal const int SHAPE_PID_lineStartArrowWidth = 466;
        internal const int SHAPE_PID_lineStartArrowLength = 467;
        internal const int SHAPE_PID_lineEndArrowWidth = 468;
        internal const int SHAPE_PID_lineEndArrowLength = 469;
        internal const int SHAPE_PID_lineJoinStyle = 470;
        internal const int SHAPE_PID_lineEndCapStyle = 471;

        /**
         * buffer containing one mass block of images in raw format
         */
        internal byte[] blockBuffer;

        /**
         * length of the buffer and all image records in the container
         */
        internal int blockSize;

        /// <summary>
        /// Records of type 0xF007 are kept here rather than in the node list. GetBlockData splices
        /// them in after the 0xF001 container header.
        /// </summary>
        internal List<byte[]> blip = new List<byte[]>();

        /**
         * Default Constructor
         */
        public XlsListImage()
        {
        }

        internal override void Clear()
        {
            base.Clear();
            blockBuffer = null;
            blockSize = 0;
            // A new list is created instead of clearing the old one, so any references held
            // elsewhere keep the old entries.
            blip = new List<byte[]>();
        }

        /// <summary>
        /// Builds one buffer from all nodes in list order, inserting the stored blips right after
        /// the container header whose fbt is 0xF001.
        /// </summary>
        internal byte[] GetBlockData()
        {
            blockBuffer = null;
            // An empty list gives null rather than an empty array.
            if (dataSize <= 0)
                return null;
            // The buffer is sized from blockSize, which DrawFmtWrite and the other writers keep in
            // step with every header, content and blip they add.
            blockBuffer = new byte[blockSize];
            short id = -1;
            short len = -1;
            byte[] data = null;
            int offset = 0;
            MSOFBH msofbh = new MSOFBH();

            Top();
            while (Read(ref id, ref len, ref data) == 0)
            {
                Array.Copy(data, 0, blockBuffer, offset, len);
                offset += len;
                uint value = XlsBitConverter.ToUInt32(data, 0);
                // The top 16 bits of the first word are the fbt. Example: 0xF001000F gives 0xF001.
                if ((value >> 16) == 0xF001)
                {
                    msofbh.SetBytes(data);
                    int imgNum = blip.Count;
                    for (int i = 0; i < imgNum; i++)
                    {
                        msofbh.SetBytes(blip[i]);
                        // Each blip holds its 8-byte header plus cbLength bytes of content, so
                        // both are copied.
                        Array.Copy(blip[i], 0, blockBuffer, offset, msofbh.cbLength + MSOFBH.RECORD_SIZE);
                        offset += (int)msofbh.cbLength + MSOFBH.RECORD_SIZE;
                    }
                }
            }
            return blockBuffer;
        }

        internal int GetDataLength()
        {
            return blockSize;
        }

        internal void Append(short id, short len, ushort data)
        {
            Append(id, len, BitConverter.GetBytes(data));
        }

        /// <summary>
        /// Inserts before the current node. If the cursor is at the first node, the new node
        /// becomes the new head.
        /// </summary>
        protected int Insert(short id, short len, byte[] data)
        {
            XlsListNode newNode = new XlsListNode(data, 0, len);
            if (prevNode == null)
            {
                Append(id, len, data);
                return 0;
            }
            XlsListNode tmpNode = prevNode.nextNode;
            bool isfirst = (nowNode == firstNode);
            if (isfirst)
            {
                tmpNode = firstNode;
                prevNode = firstNode = newNode;
            }
            else
            {
                prevNode.nextNode = newNode;
                if (appendNode == prevNode)
                    appendNode.nextNode = newNode;
            }
            nowNode = newNode;
            nowNode.nextNode = tmpNode;
            nowNode.id = id;
            nowNode.len = len;
            if (firstNode == null)
            {
                firstNode = nextNode = nowNode;
            }
            // Each node counts its length plus 4, matching the size used by the base list.
            dataSize += len + 4;
            dataCount++;
            return 0;
        }
    
        internal bool DrawFmtWrite(ushort type, ushort verInst, uint param, byte[] data, bool isInsert)
        {
            MSOFBH msofbh = new MSOFBH();
            msofbh.fbt = type;
            msofbh.SetData(verInst);
            msofbh.cbLength = param;
            return DrawFmtWrite(msofbh, data, isInsert);
        }

        internal bool DrawFmtWrite(MSOFBH msofbh, byte[] data, bool isInsert)
        {
            return DrawFmtWrite(msofbh, data, 0, isInsert);
        }

        /// <summary>
        /// Every record adds its 8-byte header to blockSize. Content is counted only when data is
        /// given and the header is not a container (ver 0xF).
        /// </summary>
        internal bool DrawFmtWrite(MSOFBH msofbh, byte[] data, int index, bool isInsert)
        {
            blockSize += MSOFBH.RECORD_SIZE;
            // A container, or a record given no data, is stored as an 8-byte header only; its
            // children are written as separate records.
            if (msofbh.ver == 0xf || data == null) 
            {
                if (isInsert)
                    Insert((short)0, MSOFBH.RECORD_SIZE, msofbh.GetHeaderBytes());
                else
                    Append((short)0, (short)MSOFBH.RECORD_SIZE, msofbh.GetHeaderBytes());
                    
                return true;
            }
            blockSize += (int)msofbh.cbLength;
            byte[] tmp = new byte[msofbh.cbLength + MSOFBH.RECORD_SIZE];
            Array.Copy(msofbh.GetHeaderBytes(), tmp, MSOFBH.RECORD_SIZE);
            // cbLength bytes must be available in data starting at index, or the copy throws.
            Array.Copy(data, index, tmp, MSOFBH.RECORD_SIZE, msofbh.cbLength);
            // Picture entries (0xF007) are counted in blockSize but kept out of the node list
            // until GetBlockData.
            if (msofbh.fbt == 0xF007)
            {
                blip.Add(tmp);
                return true;
            }
            if (isInsert)
                Insert((short)0, (short)(msofbh.cbLength + MSOFBH.RECORD_SIZE), tmp);
            else
                Append((short)0, (short)(msofbh.cbLength + MSOFBH.RECORD_SIZE), tmp);

            return true;
        }

        /// <summary>
        /// Property entries are kept sorted by pid among the leading nodes with id 0xFF. A pid
        /// already present is overwritten in place, and a smaller pid is inserted before the first
        /// larger one.
        /// </summary>
        internal bool DrawShapeFmtWrite(ushort fid, bool fBid, bool fComplex, uint value)
        {
            FOPTE fopte = new FOPTE();
            fopte.pid = fid;
            fopte.fBid = (ushort)(fBid ? 1 : 0);
            fopte.fComplex = (ushort)(fComplex ? 1 : 0);
            fopte.op = value;

            short len = 0;
            short id = 0;
            byte[] data = null;
            FOPTE opte = new FOPTE();
            Top();
            while (Read(ref id, ref len, ref data) == 0)
            {
                // The scan stops at the first node that is not a property entry, so entries are
                // only looked for in the leading run of 0xFF nodes.
                if (id != 0xFF)
                    break;
                opte.SetBytes(data);
                if (fid < opte.pid)
                {
                    blockSize += FOPTE.RECORD_SIZE;
                    Insert((short)0xFF, (short)FOPTE.RECORD_SIZE, fopte.GetBytes());
                    return true;
                }
                else if (fid == opte.pid)
                {
                    // Overwrites the node's bytes in place, so blockSize and the node count stay
                    // the same.
                    Array.Copy(fopte.GetBytes(), 0, data, 0, data.Length);
                    return true;
                }
            }
            // If no larger pid is found, the entry goes at the end of the list. Callers relying on
            // the ordering should add properties before other records.
            blockSize += FOPTE.RECORD_SIZE;
            Append((short)0xFF, (short)FOPTE.RECORD_SIZE, fopte.GetBytes());
            return true;
        }

        internal bool DrawBlockWrite(uint len, byte[] data)
        {
            // The length is cast to short for the node; values above 32767 would not fit.
            blockSize += (int)len;
            Append((short)0, (short)len, data);
            return true;
        }
    }
}
