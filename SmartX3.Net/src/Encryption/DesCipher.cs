using System;
using System.Security.Cryptography;
namespace Encryption
{
	/// <summary>
	/// DES in CBC mode, done by the framework, in place over the whole 8-byte blocks of the buffer;
	/// a shorter tail stays as it is. Returns 0, or 1 when DES refuses the key or IV.
	/// </summary>
	internal static class DesCipher
	{
		internal static long Encrypt(byte[] data, byte[] key, byte[] iv)
		{
			return DesCipher.Transform(data, key, iv, true);
		}
		internal static long Decrypt(byte[] data, byte[] key, byte[] iv)
		{
			return DesCipher.Transform(data, key, iv, false);
		}
		private static long Transform(byte[] data, byte[] key, byte[] iv, bool encrypt)
		{
			int length = data.Length - data.Length % 8;
			try
			{
				using (DES des = DES.Create())
				{
					des.Mode = CipherMode.CBC;
					des.Padding = PaddingMode.None;
					using (ICryptoTransform transform = encrypt ? des.CreateEncryptor(key, iv) : des.CreateDecryptor(key, iv))
					{
						byte[] result = transform.TransformFinalBlock(data, 0, length);
						Array.Copy(result, data, length);
					}
				}
			}
			catch (CryptographicException)
			{
				return 1L;
			}
			return 0L;
		}
	}
}
