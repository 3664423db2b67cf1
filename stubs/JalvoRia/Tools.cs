// Stands in for the component's helper class Tools (JalvoRia.ExcelCreator) as far as 015's Drawing calls it:
// a unique temporary file name in a folder.
using System;
using System.IO;

namespace JalvoRia.ExcelCreator
{
	internal static class Tools
	{
		/// <summary>folder の中の重ならないファイル名（prefix + 乱数 + "." + ext）</summary>
		internal static void GetRandomFileName(string folder, string prefix, string ext, out string fileName)
		{
			do fileName = Path.Combine(folder, prefix + Guid.NewGuid().ToString("N").Substring(0, 8) + "." + ext);
			while (File.Exists(fileName));
		}
	}
}
