// Stands in for CryptApi, the JalvoRia.Xls engine's reader of password-protected (FILEPASS) books. Decryption
// is not available here: SetEncryptInfo refuses every encrypted book, so such a book does not open (no password
// is guessed or bypassed); the other members then report "nothing decrypted".
namespace JalvoRia.Xls
{
	internal class CryptApi
	{
		private byte[] streamBuffer = new byte[0];

		/// <returns>false: 暗号化されたブックは扱えない</returns>
		internal bool SetEncryptInfo(ushort encryptionType, byte[] data, int offset, int length) { return false; }
		internal bool CheckPassword() { return false; }
		internal bool IsXOREncrypt() { return false; }
		internal bool IsDecryptDone() { return false; }
		internal void allocStream(uint size) { streamBuffer = new byte[size]; }
		internal byte[] pStrmp(int offset) { return streamBuffer; }
		internal void StreamDecrypt() { }
		internal void BiffRecDecrypt(uint streamPos, ushort id, ushort length, byte[] buffer) { }
	}
}
