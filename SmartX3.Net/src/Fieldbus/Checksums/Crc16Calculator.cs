/*
 * Computes a 16-bit CRC over the first length bytes of a buffer, choosing the preset and final
 * step by CrcKind and passing each byte through one shared bitwise update.
 */
namespace Fieldbus.Checksums
{
	internal partial class Crc16Calculator
	{
		private static ushort UpdateCrc(byte value, ref ushort crc)
		{
			byte low = (byte)(crc & 255);
			value ^= low;
			value = (byte)(value ^ value << 4);
			crc = (ushort)(crc >> 8 ^ value << 8 ^ value << 3 ^ value >> 4);
			return crc;
		}

		private static ushort ComputeCrc(Crc16Calculator.CrcKind kind, byte[] data, int length)
		{
			ushort crc = 0;
			switch (kind)
			{
			case Crc16Calculator.CrcKind.CrcA:
				// CrcA starts at 0x6363, CrcB starts at 0xFFFF and is inverted after the loop, and
				// Kermit starts at 0; an unknown kind returns 0 without reading data.
				crc = 25443;
				break;
			case Crc16Calculator.CrcKind.CrcB:
				crc = ushort.MaxValue;
				break;
			case Crc16Calculator.CrcKind.Kermit:
				crc = 0;
				break;
			default:
				return crc;
			}
			int index = 0;
			byte b;
			int remaining;
			// The body runs before the count is tested, so at least one byte is always processed.
			do
			{
				b = data[index++];
				Crc16Calculator.UpdateCrc(b, ref crc);
				remaining = length - 1;
				length = remaining;
			}
			while (remaining > 0);
			if (kind == Crc16Calculator.CrcKind.CrcB)
			{
				crc = (ushort)~crc;
			}
			return crc;
		}

		public static ushort Crc16(Crc16Calculator.CrcKind kind, byte[] data, int length)
		{
			return Crc16Calculator.ComputeCrc(kind, data, length);
		}
	}
}
