/*
 * Builds a binary message with a 24-byte header followed by an optional payload. The header holds
 * five 32-bit fields plus four reserved bytes. The constructor sets the code and two arguments,
 * and Load supplies the payload and tag. ToBytes writes everything in host byte order, so Load
 * must come before it or the tag is 0 and there is no payload.
 */
using System;
namespace Fieldbus.Messages
{
	internal class MessageHeader
	{
		public MessageHeader(uint code, uint arg1, uint arg2)
		{
			this._code = code;
			this._arg1 = arg1;
			this._arg2 = arg2;
		}

		internal long Load(byte[] data, uint tag)
		{
			uint num = 0U;
			if (data != null)
			{
				num = (uint)data.Length;
			}
			this._dataLength = num;
			// A null or empty payload sets the length to 0 and leaves _data untouched.
			if (num > 0U)
			{
				this._data = new byte[num];
				Fieldbus.ByteUtils.ArrayUtil.CopyAll(this._data, data);
			}
			this._tag = tag;
			return 0L;
		}

		internal long GetTotalLength()
		{
			long num = 24L;
			num += this._dataLength;
			return num;
		}

		internal byte[] ToBytes()
		{
			long offset = 0L;
			long totalLength = this.GetTotalLength();
			uint dataLength = this._dataLength;
			byte[] buffer = new byte[totalLength];
			byte[] field = BitConverter.GetBytes(this._code);
			Fieldbus.ByteUtils.ArrayUtil.CopyRange(buffer, offset, field, 0L, field.Length);
			offset += field.Length;
			field = BitConverter.GetBytes(this._dataLength);
			Fieldbus.ByteUtils.ArrayUtil.CopyRange(buffer, offset, field, 0L, field.Length);
			offset += field.Length;
			field = BitConverter.GetBytes(this._tag);
			Fieldbus.ByteUtils.ArrayUtil.CopyRange(buffer, offset, field, 0L, field.Length);
			offset += field.Length;
			field = BitConverter.GetBytes(this._arg1);
			Fieldbus.ByteUtils.ArrayUtil.CopyRange(buffer, offset, field, 0L, field.Length);
			offset += field.Length;
			field = BitConverter.GetBytes(this._arg2);
			Fieldbus.ByteUtils.ArrayUtil.CopyRange(buffer, offset, field, 0L, field.Length);
			offset += field.Length;
			// Skips four bytes that stay zero, so the payload starts at offset 24 after code,
			// length, tag, arg1 and arg2; a 10-byte payload makes a 34-byte buffer.
			offset += 4L;
			if (this._data != null)
			{
				Fieldbus.ByteUtils.ArrayUtil.CopyRange(buffer, offset, this._data, 0L, dataLength);
			}
			return buffer;
		}

		private uint _code;

		private uint _dataLength;

		private uint _tag;

		private uint _arg1;

		private uint _arg2;

		private byte[] _data;
	}
}
