using System;
namespace PacketHeaders
{
	internal class PacketHeader
	{
		private uint messageType;
		private uint payloadLength;
		private int sequence;
		private byte[] payload;
		public uint MessageType
		{
			get
			{
				return this.messageType;
			}
			set
			{
				this.messageType = value;
			}
		}
		public uint PayloadLength
		{
			get
			{
				return this.payloadLength;
			}
			set
			{
				this.payloadLength = value;
			}
		}
		public int Sequence
		{
			get
			{
				return this.sequence;
			}
			set
			{
				this.sequence = value;
			}
		}
		public byte[] Payload
		{
			get
			{
				return this.payload;
			}
			set
			{
				this.payload = value;
			}
		}
		internal long Parse(byte[] data, int offset, int count)
		{
			int position = offset;
			long length = data.Length;
			if (length < 24L)
			{
				return 1L;
			}
			this.MessageType = BitConverter.ToUInt32(data, position) & 65535u;
			position += 4;
			position += 4;
			this.PayloadLength = BitConverter.ToUInt32(data, position) & 65535u;
			position += 4;
			position += 8;
			this.Sequence = BitConverter.ToInt32(data, position);
			position += 4;
			if (this.PayloadLength < 0u || this.PayloadLength > length - 24L)
			{
				return 2L;
			}
			if (this.PayloadLength > 0u)
			{
				this.Payload = new byte[this.PayloadLength];
				Fieldbus.ByteUtils.ArrayUtil.CopyRange(this.Payload, 0L, data, position, this.PayloadLength);
			}
			return 0L;
		}
	}
}
