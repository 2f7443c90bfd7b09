using System;
namespace ByteArrays
{
	internal class ByteValue : Marshalling.StoredValue
	{
		private int count;
		private byte[] values;
		public ByteValue(byte value)
		{
            this.values = new byte[1];
			this.values[0] = value;
			this.count = 1;
		}
		public ByteValue(byte[] source, int length)
		{
            this.values = new byte[length];
			this.count = length;
			int sourceLength = source.Length;
			int copyLength = (sourceLength > length) ? length : sourceLength;
			for (int i = 0; i < copyLength; i++)
			{
				this.values[i] = source[i];
			}
		}
		public byte[] ToBytes()
		{
			return this.values;
		}
		public long ReadInto(byte[] data, int offset)
		{
			Array.Copy(data, offset, this.values, 0, this.count);
			return 0L;
		}
		public byte[] GetValues()
		{
			return this.values;
		}
		public Type VarType
		{
			get
			{
                return typeof(byte);
			}
		}
		public int Length
		{
			get
			{
				return this.count;
			}
		}
		public int Size
		{
			get
			{
				return this.count;
			}
		}
		public int TypeSize
		{
			get
			{
				return 1;
			}
		}
	}
}
