/*
 * Holds a fixed-length array of doubles and converts it to and from bytes, eight per value in
 * BitConverter's machine byte order. The count set by a constructor fixes the array length, Size,
 * and how many values ToBytes writes and ReadInto reads.
 */
using System;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Serialization.Formatters.Binary;
using Fieldbus.Numerics;



namespace Fieldbus.Numerics
{
	class DoubleValue : Marshalling.StoredValue
	{
		#region Class variables
		private int count;
		private double[] valueAy;
		#endregion

		#region Constructors

		public DoubleValue(double value)
		{
			this.valueAy = new double[1];
			valueAy[0] = value;
			count = 1;
		}

		/// <summary>
		/// Copies min(values.Length, length) items; for example, 3 values with length 5 leave the
		/// last two at 0.0, while 5 values with length 3 drop the last two.
		/// </summary>
		public DoubleValue(double[] values, int length)
		{
			this.valueAy = new double[length];
			count = length;
			int sourceLength = values.Length;
			long minLength = sourceLength > length ? length : sourceLength;

			for (int i = 0; i < minLength; i++)
				this.valueAy[i] = values[i];
		}
		#endregion
		#region Interface
		public byte[] ToBytes()
		{
			Byte[] bytes = new Byte[count * TypeSize];

			for (int i = 0; i < count; i++)
			{
				Byte[] valueBytes = BitConverter.GetBytes(valueAy[i]);
				Array.Copy(valueBytes, 0, bytes, i * TypeSize, TypeSize);														
			}
			return bytes;
		}

		public Int64 ReadInto(byte[] data, int offset)
		{
			for (int i = 0; i < count; i++)
				valueAy[i] = BitConverter.ToDouble(data, offset + i * TypeSize);
			
			return 0;
		}
		#endregion

		#region Properties

		public Type VarType
		{
			get { return typeof(System.Double); }
		}
		public int Length { get { return count; } }
		public int Size { get { return count * TypeSize; } }
		public int TypeSize { get { return sizeof(System.Double); } }
		#endregion

		public double[] GetValues ()
		{
			return this.valueAy;
		}
	};
}
