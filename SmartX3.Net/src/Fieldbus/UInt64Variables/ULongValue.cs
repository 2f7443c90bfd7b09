/*
 * Holds a fixed-length array of unsigned 64-bit integers, serialised as 8 bytes each in
 * BitConverter's host byte order.
 */
using System;
namespace Fieldbus.UInt64Variables
{
	internal class ULongValue : Marshalling.StoredValue
	{
		public ULongValue(ulong value)
		{
			this._values = new ulong[1];
			this._values[0] = value;
			this._length = 1;
		}

		public ULongValue(ulong[] values, int length)
		{
			this._values = new ulong[length];
			this._length = length;
			int count = values.Length;
			// Copies the smaller of values.Length and length; missing elements stay 0 and extra
			// input is dropped.
			int copyCount = (count > length) ? length : count;
			for (int i = 0; i < copyCount; i++)
			{
				this._values[i] = values[i];
			}
		}

		public byte[] ToBytes()
		{
			// Size is length*8, so two values give a 16-byte buffer with element i at offset i*8.
			byte[] array = new byte[this._length * this.TypeSize];
			for (int i = 0; i < this._length; i++)
			{
				byte[] bytes = BitConverter.GetBytes(this._values[i]);
				Array.Copy(bytes, 0, array, i * this.TypeSize, this.TypeSize);
			}
			return array;
		}

		public long ReadInto(byte[] data, int offset)
		{
			// Refills the existing array in place, reading length*8 bytes from offset; the method
			// always returns 0.
			for (int i = 0; i < this._length; i++)
			{
				this._values[i] = BitConverter.ToUInt64(data, offset + i * this.TypeSize);
			}
			return 0L;
		}

		public ulong[] GetValues()
		{
			// Returns the live internal array, not a copy.
			return this._values;
		}

		public Type VarType
		{
			get
			{
				return typeof(ulong);
			}
		}

		public int Length
		{
			get
			{
				return this._length;
			}
		}

		public int Size
		{
			get
			{
				return this._length * this.TypeSize;
			}
		}

		public int TypeSize
		{
			get
			{
				return 8;
			}
		}

		private int _length;

		private ulong[] _values;
	}
}
