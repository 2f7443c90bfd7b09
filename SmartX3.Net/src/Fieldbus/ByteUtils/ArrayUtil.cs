/*
 * Byte helpers for the message and value classes: system-default text encoding, splitting and
 * joining 16-bit values, array copies and a byte-wise comparison.
 */
using System;
namespace Fieldbus.ByteUtils
{
	internal static class ArrayUtil
	{
		public static byte[] ToAsciiBytes(string text)
		{
			return global::System.Text.Encoding.Default.GetBytes(text);
		}

		public static byte HighByte(short value)
		{
			// BitConverter uses the host byte order, so index 1 is the high byte on little-endian
			// machines; LowByte takes index 0 the same way.
			byte[] bytes = BitConverter.GetBytes(value);
			return bytes[1];
		}

		public static byte LowByte(short value)
		{
			byte[] bytes = BitConverter.GetBytes(value);
			return bytes[0];
		}

		public static short MakeShort(byte low, byte high)
		{
			// high 0x12 and low 0x34 give 0x1234.
			return (short)(high * 256 + low);
		}

		public static void CopyAll(byte[] destination, byte[] source)
		{
			Array.Copy(source, destination, source.Length);
		}

		public static void CopyRange(byte[] destination, long destinationIndex, byte[] source, long sourceIndex, long length)
		{
			Array.Copy(source, sourceIndex, destination, destinationIndex, length);
		}

		public static long CompareBytes(byte[] first, byte[] second)
		{
			// Compares only the common prefix: returns 1 or -1 at the first differing byte, and 0
			// when the shorter array matches the start of the longer.
			int num = (first.Length > second.Length) ? second.Length : first.Length;
			for (int i = 0; i < num; i++)
			{
				if (first[i] > second[i])
				{
					return 1L;
				}
				if (first[i] < second[i])
				{
					return -1L;
				}
			}
			return 0L;
		}
	}
}
