// Stands in for the missing part of 013's partial ImageObject.GifHelper: SetPixel, which stores one decoded
// GIF palette index into the image's sample buffer m_out, packed at _parameters.bpc bits per sample, first
// sample in the high bits (the PDF image sample layout), rows of bytesPerLine bytes.
namespace JalvoRia.PDF.Objects
{
	public partial class ImageObject
	{
		internal partial class GifHelper
		{
			protected void SetPixel(int bytesPerLine, int x, int y, byte value)
			{
				int bpc = _parameters.bpc;
				if (bpc == 8)
				{
					m_out[y * bytesPerLine + x] = value;
					return;
				}
				int bit = x * bpc;
				int pos = y * bytesPerLine + bit / 8;
				int shift = 8 - bpc - (bit % 8);
				m_out[pos] |= (byte)((value & ((1 << bpc) - 1)) << shift);
			}
		}
	}
}
