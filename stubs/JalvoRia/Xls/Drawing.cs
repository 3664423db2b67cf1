// Stands in for JalvoRia.ExcelCreator.Xls.Drawing (the component's shape/image writer for XlsCreator, which
// no folder holds): the AddImage overloads the screens and Xls.Cell use. The image is placed over the
// creator's current cell range (set by Cell/Pos before the call); a single cell takes the image's own size.
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;

namespace JalvoRia.ExcelCreator.Xls
{
	public class Drawing
	{
		private readonly XlsCreator parentComponent;

		public Drawing(XlsCreator parent)
		{
			parentComponent = parent;
		}

		public void AddImage(string fileName)
		{
			using (Image image = Image.FromFile(fileName)) AddImage(image);
		}

		public void AddImage(Image image)
		{
			// Nothing to place (e.g. a chart that drew nothing): the call is ignored.
			if (image == null) return;
			byte[] png;
			using (var ms = new MemoryStream())
			{
				image.Save(ms, ImageFormat.Png);
				png = ms.ToArray();
			}
			parentComponent.XlsCore.AddImage(png, image.Width, image.Height);
			parentComponent.SetError(parentComponent.XlsCore.ErrorNo);
		}
	}
}
