using System;
namespace CardSessions
{
	/// <summary>
	/// Command id and nonce of a decrypted answer, read where PacketBuilder.Build puts them in a
	/// request: the command id at byte 0, the nonce at byte 1052.
	/// </summary>
	internal class CardSession
	{
		private uint commandId;
		private uint nonce;
		public CardSession(byte[] packet)
		{
			this.commandId = BitConverter.ToUInt32(packet, 0);
			this.nonce = BitConverter.ToUInt32(packet, 1052);
		}
		public uint GetCommandId()
		{
			return this.commandId;
		}
		public uint GetNonce()
		{
			return this.nonce;
		}
	}
}
