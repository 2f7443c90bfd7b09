using System;
using System.Security.Cryptography;
namespace PacketBuilding
{
	internal class PacketBuilder
	{
		private uint commandId;
		private Fieldbus.Messages.MessageHeader header;
		private uint nonce;
		private uint checksum;
        internal long Initialize(uint commandId, uint headerWord1, uint headerWord2, uint headerWord3, byte[] data, uint dataLength)
		{
			this.commandId = commandId;
			this.header = new Fieldbus.Messages.MessageHeader(headerWord1, headerWord2, headerWord3);
			this.header.Load(data, dataLength);
			byte[] nonceBytes = new byte[4];
			using (RandomNumberGenerator rng = RandomNumberGenerator.Create())
			{
				rng.GetBytes(nonceBytes);
			}
			this.nonce = BitConverter.ToUInt32(nonceBytes, 0);
			return 0L;
		}
		internal byte[] Build(byte[] key, byte[] iv)
		{
			int offset = 0;
			byte[] packet = new byte[1060];
			using (RandomNumberGenerator rng = RandomNumberGenerator.Create())
			{
				rng.GetBytes(packet);
			}
			byte[] field = BitConverter.GetBytes(this.commandId);
			Fieldbus.ByteUtils.ArrayUtil.CopyRange(packet, offset, field, 0L, field.Length);
			offset += field.Length;
			byte[] headerBytes = this.header.ToBytes();
			// The header and its payload must end before the nonce at 1052.
			if (headerBytes.Length == 0 || offset + headerBytes.Length > 1052)
			{
                return null;
			}
			Fieldbus.ByteUtils.ArrayUtil.CopyRange(packet, offset, headerBytes, 0L, headerBytes.Length);
			offset += headerBytes.Length;
			field = BitConverter.GetBytes(this.nonce);
			Fieldbus.ByteUtils.ArrayUtil.CopyRange(packet, 1052L, field, 0L, field.Length);
			this.checksum = Fieldbus.Checksums.Crc16Calculator.Crc16(Fieldbus.Checksums.Crc16Calculator.CrcKind.Ccitt, packet, packet.Length - 4);
			field = BitConverter.GetBytes(this.checksum);
			Fieldbus.ByteUtils.ArrayUtil.CopyRange(packet, 1056L, field, 0L, field.Length);
			if (0L != this.EncryptPacket(packet, key, iv))
			{
				return null;
			}
			return packet;
		}
		internal long Validate(CardSessions.CardSession session)
		{
			if (session.GetCommandId() != this.commandId)
			{
				return 1L;
			}
			if (session.GetNonce() != this.nonce)
			{
				return 2L;
			}
			return 0L;
		}
		private long EncryptPacket(byte[] packet, byte[] key, byte[] iv)
		{
			if (0L != Encryption.DesCipher.Encrypt(packet, key, iv))
			{
				return 1L;
			}
			return 0L;
		}
		private long DecryptPacket(byte[] packet, byte[] key, byte[] iv)
		{
			if (0L != Encryption.DesCipher.Decrypt(packet, key, iv))
			{
				return 1L;
			}
			return 0L;
		}
	}
}
