using System;
namespace Fieldbus.Numerics
{
	internal class SingleValue : Marshalling.StoredValue
	{
		private int count;
		private float[] values;
		public SingleValue(float value)
		{
			this.values = new float[1];
			this.values[0] = value;
			this.count = 1;
		}
		public SingleValue(float[] source, int length)
		{
			this.values = new float[length];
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
				this.values[i] = BitConverter.ToSingle(data, offset + i * TypeSize);
			}
			return 0L;
		}
		public float[] GetValues()
		{
			return this.values;
		}
		public Type VarType
		{
			get
			{
                return typeof(float);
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
