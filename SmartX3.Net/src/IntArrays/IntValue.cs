using System;
namespace IntArrays
{
	internal class IntValue : Marshalling.StoredValue
	{
		private int count;
		private int[] values;
		public IntValue(int value)
		{
			this.values = new int[1];
			this.values[0] = value;
			this.count = 1;
		}
		public IntValue(int[] source, int length)
		{
			this.values = new int[length];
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
			byte[] result = new byte[this.count * TypeSize];
			for (int i = 0; i < this.count; i++)
			{
				byte[] bytes = BitConverter.GetBytes(this.values[i]);
				Array.Copy(bytes, 0, result, i * TypeSize, TypeSize);
			}
			return result;
		}
		public long ReadInto(byte[] data, int offset)
		{
			for (int i = 0; i < this.count; i++)
			{
				this.values[i] = BitConverter.ToInt32(data, offset + i * TypeSize);
			}
			return 0L;
		}
		public int[] GetValues()
		{
			return this.values;
		}
		public Type VarType
		{
			get
			{
                return typeof(int);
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
				return this.count * TypeSize;
			}
		}
		public int TypeSize
		{
			get
			{
				return 4;
			}
		}
	}
}
