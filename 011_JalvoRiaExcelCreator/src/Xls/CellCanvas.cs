/*
 * Adds an image to the sheet through the parent creator's AddCanvasImage, converting offsets and
 * sizes from the creator's ScaleMode into pixels; the shorter overloads pass -1 for the values
 * they omit.
 */
namespace JalvoRia.ExcelCreator.Xls
{
	using System.Drawing;
	using JalvoRia.ExcelCreator;

	public class CellCanvas
	{
		public CellCanvas(XlsCreator parent)
		{
			this.parentComponent = parent;
		}

		public void AddImage(string fileName)
		{
			this.AddImage(fileName, -1.0, -1.0, -1.0, -1.0);
		}

		public void AddImage(string fileName, double offsetX, double offsetY)
		{
			this.AddImage(fileName, offsetX, offsetY, -1.0, -1.0);
		}

		/// <summary>
		/// Non-positive offsets become 0, and a non-positive width or height means the image's own
		/// pixel size, so the -1 defaults give offset 0 and natural size. Image.FromFile throws if
		/// the file cannot be loaded, before anything is added.
		/// </summary>
		public void AddImage(string fileName, double offsetX, double offsetY, double width, double height)
		{
			if (offsetX <= 0.0)
			{
				offsetX = 0.0;
			}
			if (offsetY <= 0.0)
			{
				offsetY = 0.0;
			}
			if (width <= 0.0)
			{
				width = 0.0;
			}
			if (height <= 0.0)
			{
				height = 0.0;
			}
			Image image = Image.FromFile(fileName);
			this.parentComponent.AddCanvasImage(image, this.ConvertScaleToPixel(offsetX), this.ConvertScaleToPixel(offsetY), (width != 0.0) ? this.ConvertScaleToPixel(width) : image.Width, (height != 0.0) ? this.ConvertScaleToPixel(height) : image.Height);
		}

		public void AddImage(Image image)
		{
			this.AddImage(image, -1.0, -1.0, -1.0, -1.0);
		}

		public void AddImage(Image image, double offsetX, double offsetY)
		{
			this.AddImage(image, offsetX, offsetY, -1.0, -1.0);
		}

		public void AddImage(Image image, double offsetX, double offsetY, double width, double height)
		{
			if (offsetX <= 0.0)
			{
				offsetX = 0.0;
			}
			if (offsetY <= 0.0)
			{
				offsetY = 0.0;
			}
			if (width <= 0.0)
			{
				width = 0.0;
			}
			if (height <= 0.0)
			{
				height = 0.0;
			}
			this.parentComponent.AddCanvasImage(image, this.ConvertScaleToPixel(offsetX), this.ConvertScaleToPixel(offsetY), (width != 0.0) ? this.ConvertScaleToPixel(width) : image.Width, (height != 0.0) ? this.ConvertScaleToPixel(height) : image.Height);
		}

		/// <summary>
		/// Converts at 96 pixels per inch and truncates: 72 points give 96 px, 1440 twips give 96
		/// px, and 10 mm gives 10 × 96 / 25.4 ≈ 37.8, so 37. Pixel and unlisted modes only
		/// truncate.
		/// </summary>
		private int ConvertScaleToPixel(double dbl)
		{
			if (dbl == -1.0)
			{
				return -1;
			}
			switch (this.parentComponent.ScaleMode)
			{
				case ScaleMode.Twip:
					return (int)(dbl * 96.0 / 1440.0);
				case ScaleMode.Point:
					return (int)(dbl * 96.0 / 72.0);
				case ScaleMode.Pixel:
					break;
				case ScaleMode.Inch:
					return (int)(dbl * 100.0 * 96.0 / 100.0);
				case ScaleMode.Millimeter:
					return (int)(dbl * 100.0 * 96.0 / 25.4 / 100.0);
				case ScaleMode.Centimeter:
					return (int)(dbl * 100.0 * 96.0 / 2.54 / 100.0);
				default:
					return (int)dbl;
			}
			return (int)dbl;
		}

		private XlsCreator parentComponent;
	}
}
