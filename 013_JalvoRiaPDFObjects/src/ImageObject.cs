namespace JalvoRia.PDF.Objects
{
	using System;
	using System.IO;
	using System.Drawing;
	using System.Drawing.Imaging;
	using System.IO.Compression;

	using JalvoRia.PDF.Exception;

	/// <summary>
	/// Represents an image embedded in a PDF document.
	/// </summary>
	public partial class ImageObject : StreamObject
	{
		#region Image Helpers

		/// <summary>
		/// This interface contains the method to help load an image stream.
		/// </summary>
		public interface IImageHelper
		{
			/// <summary>
			/// Method called to load data from the stream.
			/// </summary>
			/// <param name="istr">Stream to read data from.</param>
			/// <returns>An Image parameters object.</returns>
			ImageParameters LoadImageParameters(Stream istr);
		}

		/// <summary>
		/// This type contains all the parameters for the supported gif image.
		/// </summary>
		public class ImageParameters
		{
			/// <summary>
			/// Image width.
			/// </summary>
			public float width;

			/// <summary>
			/// Image height.
			/// </summary>
			public float height;

			/// <summary>
			/// Color space.
			/// </summary>
			public byte[] colorspace;

			/// <summary>
			/// Bit per component.
			/// </summary>
			public int bpc;
			
			/// <summary>
			/// image type.
			/// </summary>
			public ImageType type;

			/// <summary>
			/// number of pixels.
			/// </summary>
			public int streamLength;

			/// <summary>
			/// Image data.
			/// </summary>
			public byte[] data;

			/// <summary>
			/// Value used for transparent index.
			/// </summary>
			public int TransparentIndex = -1;
		}

		internal class JpegHelper : IImageHelper
		{
			static int NOT_A_MARKER = -1;
			static int VALID_MARKER = 0;
			static int[] VALID_MARKERS = {0xC0, 0xC1, 0xC2};
			static int UNSUPPORTED_MARKER = 1;
			static int[] UNSUPPORTED_MARKERS = {0xC3, 0xC5, 0xC6, 0xC7, 0xC8, 
												0xC9, 0xCA, 0xCB, 0xCD, 0xCE, 0xCF };
			static int NOPARAM_MARKER = 2;
			static int[] NOPARAM_MARKERS = {0xD0, 0xD1, 0xD2, 0xD3, 0xD4, 
											0xD5, 0xD6, 0xD7, 0xD8, 0x01 };
			static int M_APP0 = 0xe0;
			static int M_APPE = 0xee;
			static byte[] JFIF_ID = {0x4A, 0x46, 0x49, 0x46, 0x00};

			int getShort(Stream istr)
			{
				return (istr.ReadByte() << 8) + istr.ReadByte();
			}

			int markerType(int marker)
			{
				int i;
				for (i = 0; i<VALID_MARKERS.Length; ++i)
				{
					if (marker == VALID_MARKERS[i])
						return (VALID_MARKER);
				}
				for (i = 0; i<NOPARAM_MARKERS.Length; ++i)
				{
					if (marker == NOPARAM_MARKERS[i])
						return (NOPARAM_MARKER);
				}
				for (i = 0; i<UNSUPPORTED_MARKERS.Length; ++i)
				{
					if (marker == UNSUPPORTED_MARKERS[i])
						return (UNSUPPORTED_MARKER);
				}
				return (NOT_A_MARKER); //neither/irrelevant type
			}

			public ImageParameters LoadImageParameters(Stream istr)
			{
				bool firstPass = true;
				ImageParameters _parameters = new ImageParameters();
				_parameters.type = ImageType.JPEG;
				_parameters.bpc = 8;
				
				while (true)
				{
					int marker = istr.ReadByte();
					if (marker == 0xFF)
					{
						int marker1 = istr.ReadByte();
						
						if(firstPass && marker1 == M_APP0)
						{
							firstPass = false;
							int len = getShort(istr);
							if (len < 16) 
							{
								skip(istr, len - 2); continue;
							}

							// Let's check for the JFIF ID

							byte[] jfif_id = new byte[JFIF_ID.Length];
					
							int c = istr.Read(jfif_id, 0, jfif_id.Length);
							if(c != jfif_id.Length)
							{
								throw new ErrUnrecognizedImageFormat("Corrupted JFIF marker.");
							}

							bool jnfi_flg = true;
							for(int j = 0; j < jfif_id.Length; ++j)
							{
								if(jfif_id[j] != JFIF_ID[j])
								{
									jnfi_flg = false;
									break;
								}
							}
							if (!jnfi_flg)
							{
								skip(istr, len - 2 - jfif_id.Length); 
								continue;
							}
							skip(istr, 2);
							istr.ReadByte();
							getShort(istr);
							getShort(istr);
							skip(istr, len - 2 - jfif_id.Length - 7);
						}
						else
						{
							if(marker1 == M_APPE)
							{
								int len = getShort(istr);
								byte[] buf = new byte[len];
								for (int j = 0; j < len; j++)
								{
									buf[j] = (byte)istr.ReadByte();
								}
								if (buf.Length > 12)
								{
									string id = System.Text.Encoding.ASCII.GetString(buf, 0, 5);
									if (id.ToLower() == "adobe")
									{
										// Scan forward to the next frame marker.
										do
										{
											marker = istr.ReadByte();
											if (marker == 0xFF) 
											{
												marker1 = istr.ReadByte(); //get marker after 0xff
											}
										} while (markerType(marker1) != VALID_MARKER);
										firstPass = false;
									}
									else
										throw new ErrUnrecognizedImageFormat("Not a supported Jpeg File.");
								}
							}
							firstPass = false;

							int t = markerType(marker1);
							if (t == VALID_MARKER) {
								skip(istr, 2); //length
								if (istr.ReadByte() != 8)
									throw new ErrUnrecognizedImageFormat("Must have 8 bits per component.");
								_parameters.height = getShort(istr);
								_parameters.width = getShort(istr);
								_parameters.colorspace = new byte[1];
								_parameters.colorspace[0] = (byte)istr.ReadByte();
								break;
							}
							else if (t == UNSUPPORTED_MARKER)
								throw new ErrUnrecognizedImageFormat("Unsupported JPEG marker: " + marker1);
							else if (t != NOPARAM_MARKER) {
								skip(istr, getShort(istr) - 2); //length        
							}
						}
					}
				}
				_parameters.data = null;
				return (_parameters);
			}
		}

		internal class BMPHelper : IImageHelper
		{
			private ImageParameters _parameters = new ImageParameters();

			public ImageParameters LoadImageParameters(Stream istr)
			{
				#region Convert the data from the stream into bytes.

				Bitmap bitmap = new Bitmap(istr);

				PixelFormat format = bitmap.PixelFormat;
				int width = bitmap.Width;
				int height = bitmap.Height;

				byte[] bytes = new byte[width * height * 3];
				
				if(!bitmap.PixelFormat.Equals(PixelFormat.Format24bppRgb))
				{
					Image img = new Bitmap(bitmap.Width, bitmap.Height,PixelFormat.Format24bppRgb);
					Graphics g = Graphics.FromImage(img);

					g.PageUnit = GraphicsUnit.Pixel;
					g.DrawImage(bitmap,new Rectangle(0,0,bitmap.Width,bitmap.Height));

					g.Dispose();

					istr.SetLength(0);

					img.Save(istr, System.Drawing.Imaging.ImageFormat.Bmp);
					img.Dispose();

					GC.Collect();
				}
				bytes = GetColorData(istr, width, height);

				#endregion Convert the data from the stream into bytes.

				_parameters.width = width;
				_parameters.height = height;
				_parameters.colorspace = new byte[]{3};
				_parameters.bpc = 8;
				_parameters.data = bytes;

				return _parameters;
			}

			private byte[] GetColorData(Stream istr, int w, int h)
			{
				byte[] retbyte = new byte[w * h * 3];
				int line = 0, pixbyte = 3 * w, pixstart = 0;
				int fillspace = (4 - w * 3 % 4) % 4;
				int i = 0, n = 0, k = 0;
				byte[] data;

				istr.Seek(0, SeekOrigin.Begin);
				istr.Seek(10, SeekOrigin.Begin);
				uint data_start = ReadUSInt(istr);
				data = new byte[w * h * 3 + fillspace * h];

				istr.Seek(0, SeekOrigin.Begin);
				istr.Seek(data_start, SeekOrigin.Begin);
				istr.Read(data, 0, ((int)(istr.Length - data_start)));
				pixstart = ((int)(istr.Length - data_start - 1));
				i = pixstart;
				while (i >= 0)
				{
					if (k % (w * 3) == 0)
					{
						i -= fillspace;
						n++;
					}
					if (i < 0)
						break;
					if(k % pixbyte == 0)
						line++; 
					retbyte[line * pixbyte - 1 - k % pixbyte] = data[i - 2];
					k++;
					retbyte[line * pixbyte - 1 - k % pixbyte] = data[i - 1];
					k++;
					retbyte[line * pixbyte - 1 - k % pixbyte] = data[i];
					k++;
					i -= 3;
				}
				return (retbyte);
			}

			uint ReadUSInt(Stream istr)
			{
				byte a =(byte) istr.ReadByte();
				byte b =(byte) istr.ReadByte();
				byte c =(byte) istr.ReadByte();
				byte d =(byte) istr.ReadByte();
				return( (uint)d << 24 | (uint)c << 16 | (uint)b << 8 | (uint)a );
			}
		}

		internal partial class GifHelper : IImageHelper
		{
			protected static readonly int MaxStackSize = 4096;

			private int _bgIndex;
			private bool _gctFlag;
			private bool _lctFlag;
			private int _lctSize;
			private int _gbpc;
			private int _pixelAspect;
			private bool _interlace;

			protected byte[] m_out;
			protected byte[] block = new Byte[256];
			protected byte[] m_globalTable;
			
			private ImageParameters _parameters = new ImageParameters();

			public ImageParameters LoadImageParameters(Stream istr)
			{
				_parameters.type = ImageType.GIF;
				ReadHeader(istr);
				ReadContent(istr);
				return _parameters;
			}

			protected void ReadHeader(Stream istr)
			{
				string id = "";
				for(int i = 0; i < 6; ++i)
                    id += (char)(istr.ReadByte());
				if (!id.StartsWith("GIF8"))
					throw new ErrUnrecognizedImageFormat("Gif signature nor found.");
				
				ReadLSD(istr);

				if (_gctFlag)
				{
					m_globalTable = ReadColorTable(istr, _gbpc);
				}
			}

			protected void ReadLSD(Stream istr)
			{
				// logical screen size
				GetShort(istr);
				GetShort(istr);
				
				// packed fields
				int packed = istr.ReadByte();
				_gctFlag = (packed & 0x80) != 0;          	// 1   : global color table flag
				_gbpc = (packed & 7) + 1;    		// 2-4 : gct size
				
				// background color index
				_bgIndex = istr.ReadByte();

				// pixel aspect ratio
				_pixelAspect = istr.ReadByte();
			}

			protected void ReadContent(Stream istr)
			{
				bool done = false;
				while(!done)
				{
					int n = istr.ReadByte();
					switch(n)
					{
						case 0x2C:
							ReadImage(istr);
							break;
						case 0x21:
							switch(istr.ReadByte())
							{
								case 0xf9:
									ReadGraphicControlExt(istr);
									break;
								case 0xff:
									ReadBlock(istr);
									Skip(istr);
									break;
								default:
									Skip(istr); 
									break;
							}
							break;
						default:
							done = true;
							break;
					}
				}
			}

			protected void ReadImage(Stream istr) 
			{
				// get image position and size
				GetShort(istr);
				GetShort(istr);
				_parameters.width = GetShort(istr);
				_parameters.height = GetShort(istr);

				// packed field
				int packed = istr.ReadByte();
				_lctFlag   = (packed & 0x80) != 0; 	// true if lct present
				_interlace = (packed & 0x40) != 0; 	// true if image is interlaced
				_lctSize = 2 << (packed & 7);      	// 6-8 : lct size
				_parameters.bpc = newBpc(_gbpc);
				if (_lctFlag) 
				{
					_parameters.colorspace = ReadColorTable(istr, (packed & 7) + 1);
					_parameters.bpc = newBpc((packed & 7) + 1);
				}
				else _parameters.colorspace = m_globalTable;

				bool err = DecodeGifData(istr);
				if (!err) Skip(istr);

				_parameters.data = m_out;
			}

			/// <summary>
			/// DecodeGifData method call from ImageGifFileType.
			/// </summary>
			/// <param name="istr">Stream to read data from.</param>
			/// <returns>True if method completed with an error.</returns>
			protected bool DecodeGifData(Stream istr)
			{
                 // Decompress the GIF bitmap data.
				int nullCode = -1;
				int npix = (int)(_parameters.width * _parameters.height);
				bool clear = false;

				// Various state machine variables.
				int dataSize;
				int codeFirst;
				int endCode;
                int codeSize;
                int codeMask;
                int code;
                int interlaceIter = 1;
                int interlaceInc;
                int outIter;
                int count;
				int outSegment;
				int blockSize;
				int inIter;
                int bits;
				int datum;
                int first;
                int top;
                int oldCode;
                int inCode;
				int accumulator;
                
                // GIF array and stack variables.
                short[] prefix = null;
                byte[] stack = null;
				byte[] suffix = null;

				//for output
				int bytes_Per_line = (int)(_parameters.width * _parameters.bpc + 7) / 8;
            
				m_out = new byte[(int)(bytes_Per_line * _parameters.height)];
				outIter = 0;
				outSegment = 0;

				// Interlace incrementers.
				//
				// Every 8 bytes are offset by 4
				// Every 4 bytes are offset by 2
				// Every 2 bytes are offset by 1
				interlaceInc = _interlace ? 8 : 1;

				if (prefix == null)
				{
					prefix = new short[MaxStackSize];
				}
				if (suffix == null)
				{
					suffix = new byte[MaxStackSize];
				}
				if (stack == null)
				{
					stack = new byte[MaxStackSize + 1];
				}

				// Get initial code size in bits.
				dataSize = istr.ReadByte();

				// Create necesary tables.
				codeFirst = 1 << dataSize;
				endCode = codeFirst + 1;
				datum = codeFirst + 2;
				oldCode = nullCode;
				codeSize = dataSize + 1;
				codeMask = ((1 << codeSize) - 1);
                for (code = 0; code < codeFirst; ++code)
				{
					prefix[code] = 0;
					suffix[code] = (byte)code;
				}
	    
				#region Step 2 read and process packed byte data

				inIter = top = first = blockSize = bits = accumulator = 0;

                for (count = 0; count < npix; ) // until all pixels read from block or error
				{
					if (top == 0)
					{
						if (bits < codeSize)
						{
							// Load bytes until there are enough bits for a code
							if (blockSize == 0) 
							{
								// Out of bytes in current block:
								//    Read next bit block
								blockSize = ReadBlock(istr);
								if (blockSize <= 0)
								{
									clear = true;
									break;
								}
								inIter = 0;
							}
							accumulator += (((int)block[inIter]) & 0xff) << bits;
							bits += 8;
							inIter++;
							blockSize--;
							continue;
						}

						code = accumulator & codeMask; 	// Get the next code
						accumulator >>= codeSize;				// Next time get next code
						bits -= codeSize;

						// Interpret the code
						if (code > datum || code == endCode) 
						{
							// bad code, exit loop:
							break;
						}
						if (code == codeFirst) 
						{			
							// Restart - very similar to first time initialization
							codeSize = dataSize + 1;
							codeMask = (1 << codeSize) - 1;
							datum = codeFirst + 2;
							oldCode = nullCode;
							continue;
						}
						if (oldCode == nullCode) 
						{ 
							// No code read yet in this block
							stack[top++] = suffix[code];
							oldCode = code;
							first = code;
							continue;
						}
						inCode = code;
					    
						if (code == datum) 
						{
							// Special case for oldCode + 1 == code
							stack[top++] = (byte)first;
							code = oldCode;
						}
						while (code > codeFirst) // unwind the encoding
						{
							stack[top++] = suffix[code];
							code = prefix[code];
						}
						first = suffix[code] & 0xff;	// First pixel of this run
						// Save encoding
						if (datum >= MaxStackSize)
							break;
						stack[top++] = (byte)first;
						prefix[datum] = (short)oldCode;
						suffix[datum] = (byte)first;
						datum++;
						if ((datum & codeMask) == 0 && datum < MaxStackSize) 
						{
							codeSize++;
							codeMask += datum;
						}
						oldCode = inCode;
					}
					top--;
					count++;

					SetPixel(bytes_Per_line, outSegment, outIter, stack[top]);
					outSegment++;
					if (outSegment >= _parameters.width) 
					{
						outSegment = 0;
						outIter += interlaceInc;
						if (outIter >= _parameters.height) 
						{
							if (_interlace)
							{
								do
								{
									interlaceIter++;
									switch (interlaceIter)
									{
										case 2:
											outIter = 4;
											break;
										case 3:
											outIter = 2;
											interlaceInc = 4;
											break;
										case 4:
											outIter = 1;
											interlaceInc = 2;
											break;
										default:
											outIter = (int)_parameters.height - 1;
											interlaceInc = 0;
											break;
									}
								} while (outIter >= _parameters.height);
							} 
							else
							{
								outIter = (int)_parameters.height - 1;
								interlaceInc = 0;
							}
						}
					}
				}
				#endregion

				return clear;
			}

			protected void ReadGraphicControlExt(Stream istr)
			{
				istr.ReadByte();
				int packed = istr.ReadByte();
				GetShort(istr);
				int transIndex = istr.ReadByte();
				if ((packed & 1) != 0)
					_parameters.TransparentIndex = transIndex;
				istr.ReadByte();
			}
	
			protected int ReadBlock(Stream istr)
			{
				int datumSize = istr.ReadByte();
				if (datumSize <= 0)
				{
					datumSize = 0;
					return datumSize;
				}
				for (int i = 0; i < datumSize; ++i) 
				{
					int val = istr.ReadByte();
					if (val < 0) 
					{
						datumSize = i;
						break;
					}
					(block)[i] = (byte)val;
				}
				return datumSize;
			}

			protected void Skip(Stream istr)
			{
				int n;
				do 
				{
					n = ReadBlock(istr);
				} while (n > 0);
			}

			protected byte[] ReadColorTable(Stream istr, int bpc)
			{
				int n = 1 << bpc;
				int ncolors = 3 * n;
				bpc = newBpc(bpc);
				byte[] table = new byte[(1 << bpc) * 3];
				istr.Read(table, 0, ncolors);
				return table;
			}

			protected static int newBpc(int bpc)
			{
				switch(bpc)
				{
					case 3: 
						return 4;
					case 1:
					case 2:
					case 4:
						return bpc;
					default:
						return 8;
				}
			}

			private static int GetShort(Stream istr)
			{
				// intel byte order
				return istr.ReadByte() | (istr.ReadByte() << 8);
			}
		}

		#endregion Image Helpers
		/// <summary>
		/// Enumeration defining the different image types supported
		/// </summary>
		public enum ImageType
		{ 
			/// <summary>
			/// Jpeg image type.
			/// </summary>
			JPEG,

			/// <summary>
			/// GIF image type.
			/// </summary>
			GIF,

			/// <summary>
			/// BMP image type.
			/// </summary>
			BMP 
		};

		private string _name;
		private float _width;
		private float _height;
		private byte[] _colorspace;
		private int _bpc;
		private PDFObjectCollection _objs;
		private ImageType _embedFormat;
		private Image _baseImage;

		/// <summary>
		/// The name of the image.
		/// </summary>
		public string Name
		{
			get { return _name; }
			set { _name = value; }
		}

		/// <summary>
		/// The width of the image.
		/// </summary>
		public float Width
		{
			get { return _width; }
		}
        
		/// <summary>
		/// The height of the image.
		/// </summary>
		public float Height
		{
			get { return _height; }
		}
        
		/// <summary>
		/// The color space that the image is saved in.
		/// </summary>
		public byte[] ColorSpace
		{
			get { return (byte[])_colorspace.Clone(); }
		}

		/// <summary>
		/// The number of bits per colour that the image is saved in.
		/// </summary>
		public int BPC
		{
			get { return _bpc; }
		}

		/// <summary>
		/// The saved format of the image.
		/// </summary>
		public ImageType EmbedFormat
		{
			get { return _embedFormat; }
			set
			{
				if(_embedFormat.Equals(value))
				{
					return;
				}
				if(_embedFormat == ImageType.GIF)
				{
					_objs.Remove(((ReferenceObject)Dictionary["ColorSpace"]).Object);
					_objs.Numbering();
				}
				Dictionary["ColorSpace"] = null;

				_embedFormat = value;
				MemoryStream ms = new MemoryStream();
				Dictionary.Clear();
				ResaveImageMemory(_baseImage, ms, _embedFormat);
				this.UpdateImageData(ms);
			}
		}

		/// <summary>
		/// The Raw image, Used for comparison and copyies.
		/// </summary>
		public Image BaseImage
		{
			get { return (Image)_baseImage.Clone(); }
		}

		internal ImageObject() : base()
		{
			m_FilterType = enum_FilterType.Raw;
		}

		/// <summary>
		/// Creates a new instance of the Image object with the given image
		/// </summary>
		/// <param name="image">The image object</param>
		/// <param name="objs">PDFCollection object which holds or will hold this object</param>
		public ImageObject(Image image, PDFObjectCollection objs)
			: this()
		{
			MemoryStream obMem = new MemoryStream();
			_objs = objs;
			_baseImage = image;
			_embedFormat = GetFormat(image);
			ResaveImageMemory(image, obMem, _embedFormat);
			UpdateImageData(obMem);
		}
		
		/// <summary>
		/// A method used to compare this image against another object.
		/// </summary>
		/// <param name="obj">The image to compare too.</param>
		/// <returns>The reults of the comparison.</returns>
		public override bool Equals(object obj)
		{
			if(obj is Image)
			{
				return _baseImage.GetHashCode() == obj.GetHashCode();
			}
			return obj is ImageObject && _baseImage.Equals(((ImageObject)obj)._baseImage);
		}

		/// <summary>
		/// A hashcode used for comparison.
		/// </summary>
		/// <returns>The hashcode for the base image.</returns>
		public override int GetHashCode()
		{
			return base.GetHashCode ();
		}

		/// <summary>
		/// Determines the format of the input image.
		/// </summary>
		/// <param name="image">The image to check the format of.</param>
		/// <returns>The enumerated format of the image type.</returns>
		protected ImageType GetFormat(Image image)
		{
			if(image.RawFormat.Equals(ImageFormat.Bmp))
			{
				return ImageType.BMP;
			}
			if(image.RawFormat.Equals(ImageFormat.Gif))
			{
				return ImageType.GIF;
			}
			return ImageType.JPEG;
		}

		/// <summary>
		/// Resaves the input image to the output stream as a format recognized by the program.
		/// </summary>
		/// <param name="image">The image to be outputed.</param>
		/// <param name="ostr">The stream to output the image too.</param>
		/// <param name="format">The format from which to resave the image as.</param>
		protected void ResaveImageMemory(Image image, Stream ostr, ImageType format)
		{
			EncoderParameters eps = new EncoderParameters(1);
			eps.Param[0] = new EncoderParameter(Encoder.Quality, (long)90);
			if(format.Equals(ImageType.BMP))
			{
				ImageCodecInfo ici = GetEncoderInfo("image/bmp");
				image.Save(ostr, ici, eps);
			}
			else if(format.Equals(ImageType.GIF))
			{
				ImageCodecInfo ici = GetEncoderInfo("image/gif");
				image.Save(ostr, ici, eps);
			}
			else
			{
				_embedFormat = ImageType.JPEG;
				ImageCodecInfo ici = GetEncoderInfo("image/jpeg");
				image.Save(ostr, ici, eps);
			}
			ostr.Seek(0, SeekOrigin.Begin);
		}

		private static ImageCodecInfo GetEncoderInfo(string mimeType)
		{
			int j;
			ImageCodecInfo[] encoders = ImageCodecInfo.GetImageEncoders();
			for(j = 0; j < encoders.Length; ++j)
			{
				if(encoders[j].MimeType == mimeType)
				{
					return encoders[j];
				}
			}
			return null;
		}

		/// <summary>
		/// Loads and updates the information for the image based on the input stream.
		/// </summary>
		/// <param name="istr">The stream which contains the image data to load.</param>
		protected void UpdateImageData(Stream istr)
		{
			IImageHelper helper;
			ImageObject.ImageParameters parameters = new ImageObject.ImageParameters ();

			istr.Position = 0;
			Dictionary ["Type"] = "/XObject";
			Dictionary ["Subtype"] = "/Image";

			m_MemoryStream = new MemoryStream ();
			GC.Collect ();

			if (_embedFormat == ImageType.GIF)
			{// gif
				helper = new ImageObject.GifHelper ();
				parameters = helper.LoadImageParameters (istr);
				m_FilterType = enum_FilterType.Flate;

				BinaryStreamObject sobj = new BinaryStreamObject(parameters.colorspace);
				this._objs.Add(sobj);
				Dictionary["ColorSpace"] = new ReferenceObject(sobj);
				_colorspace = parameters.colorspace;
				
				if (parameters.TransparentIndex != -1)
				{
					object[] numbers = { parameters.TransparentIndex, parameters.TransparentIndex };

					ArrayObject mask = new ArrayObject (numbers);
					Dictionary ["Mask"] = mask;
				}

				m_MemoryStream.Write (parameters.data, 0, parameters.data.Length);
			}
			else if (_embedFormat == ImageType.JPEG)
			{
				m_FilterType = enum_FilterType.DCTDecode;
				Dictionary ["Filter"] = "/DCTDecode";
				helper = new ImageObject.JpegHelper ();
				parameters = helper.LoadImageParameters (istr);
				istr.Position = 0;
				
				m_MemoryStream = (MemoryStream)(istr);
			}
			else if (_embedFormat == ImageType.BMP)
			{
				m_FilterType = enum_FilterType.Flate;
				helper = new ImageObject.BMPHelper ();
				parameters = helper.LoadImageParameters (istr);
				m_MemoryStream.SetLength (0);
				m_MemoryStream.Write (parameters.data, 0, parameters.data.Length);
			}
			else
			{
				throw new ErrUnrecognizedImageFormat ("Not a recognized Image Format.");
			}

			Dictionary ["Width"] = _width = parameters.width;
			Dictionary ["Height"] = _height = parameters.height;
			Dictionary ["BitsPerComponent"] = _bpc = parameters.bpc;

			if (parameters.colorspace.Length == 1)
			{
				_colorspace = parameters.colorspace;
				if (parameters.colorspace[0] == 1)
					Dictionary ["ColorSpace"] = "/DeviceGray";
				else if (parameters.colorspace[0] == 3)
					Dictionary ["ColorSpace"] = "/DeviceRGB";
				else 
					Dictionary ["ColorSpace"] = "/DeviceCMYK";
			}
			Dictionary ["BitsPerComponent"] = _bpc = parameters.bpc;
		}

		private static void skip(Stream istr, int size)
		{
			while (size > 0)
			{
				byte[] skip = new byte[size];
				size -= istr.Read(skip, 0, size);
			}
		}
	}
}
