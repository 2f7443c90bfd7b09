using System;
using System.Text;
using System.Security.Cryptography;
using Fieldbus.Hid.Constants;
namespace MemoryGateway
{
	internal class KeyReader
	{
		private SmartCardClient.DeviceContext context;
		public KeyReader(SmartCardClient.DeviceContext context)
		{
			this.context = context;
		}
        public long ResolveAddress(string name, out long[] handles, ref long count)
		{
			byte[] bytes = Encoding.ASCII.GetBytes(name);
			Array.Resize<byte>(ref bytes, 32);
			if (0L != this.context.CollectValidTargets(DeviceConstants.VendorId, DeviceConstants.ProductIdLow, bytes, out handles, ref count) && 0L != this.context.CollectValidTargets(DeviceConstants.VendorId, DeviceConstants.ProductIdHigh, bytes, out handles, ref count))
			{
				return 1L;
			}
			return 0L;
		}
        public long ComputeHash(long handle, ref string hashText)
		{
			byte[] serial = new byte[32];
			if (0L != this.context.SendSecureCommand(handle, CardCommands.CardCommandKind.ReadSerial, 0u, 0u, null, serial))
			{
				return 1L;
			}
			MD5 md5 = MD5.Create();
			byte[] digest = md5.ComputeHash(serial);
			StringBuilder stringBuilder = new StringBuilder();
			for (int i = 0; i < digest.Length; i++)
			{
				stringBuilder.Append(digest[i].ToString(SecureStorage.IntegrityChecker.DecryptString(798)));
			}
			hashText = stringBuilder.ToString();
			return 0L;
		}
		public long WriteBytes(long handle, byte[] data)
		{
			return this.context.ReadKeyBlock(handle, data);
		}
		public long Close(long handle)
		{
			if (0L != this.Logout(handle))
			{
				return 1L;
			}
			return this.context.DisposeEntry(handle);
		}
		private long Logout(long handle)
		{
			return this.context.SendSecureCommand(handle, CardCommands.CardCommandKind.Logout, 0u, 1u, null, null);
		}
	}
}
