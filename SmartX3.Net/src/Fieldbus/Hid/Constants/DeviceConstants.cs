/*
 * Integer constants for the HID layer: a vendor id, low and high product ids, report and buffer
 * sizes, and two timeouts. The Small and Medium sizes share their values: 8-byte reports and
 * 32-byte buffers.
 */
using System;
using System.Security.Cryptography;
using Fieldbus.Hid.Device;

namespace Fieldbus.Hid.Constants
{
	internal class DeviceConstants
	{
		public const Int32 VendorId = 1204;
		public const Int32 ProductIdLow = 49961;
		public const Int32 ProductIdHigh = 50692;
		public const Int32 ReportSizeSmall = 8;
		public const Int32 ReportSizeMedium = 8;
		public const Int32 ReportSizeLarge = 16;
		public const Int32 BufferSizeSmall = 32;
		public const Int32 BufferSizeMedium = 32;
		public const Int32 BufferSizeLarge = 512;
		public const Int32 BufferSizeMax = 0x2000;
		public const Int32 TimeoutShort = 128;
		public const Int32 TimeoutLong = 8192;		
	}
}
