namespace Fieldbus.Checksums
{
	internal partial class Crc16Calculator
	{
		/// <summary>
		/// ComputeCrc picks the start value by kind. Ccitt is the reflected CCITT CRC started at 0,
		/// the same CRC as Kermit, so it shares Kermit's value.
		/// </summary>
		internal enum CrcKind
		{
			CrcA,
			CrcB,
			Kermit,
			Ccitt = Kermit
		}
	}
}
