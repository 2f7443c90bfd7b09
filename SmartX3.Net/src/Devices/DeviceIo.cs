using System;
using System.Runtime.InteropServices;

namespace Devices
{
	/// <summary>
	/// Holds the kernel32 declarations for overlapped reads and writes on an open device handle.
	/// </summary>
	internal class DeviceIo
	{
		//--- from kernel32.dll ---
		[DllImport("kernel32.dll", SetLastError=true)]
		internal static extern IntPtr CreateEvent ( IntPtr eventAttributes,
			Boolean manualReset,
			Boolean initialState,
			String name );

		[DllImport("kernel32.dll", SetLastError=true)]
		internal static extern Boolean ReadFile ( IntPtr file,
			IntPtr buffer,
			Int32 numberOfBytesToRead,
			ref Int32 numberOfBytesRead,
			IntPtr overlapped );

		[DllImport("kernel32.dll", SetLastError=true)]
		internal static extern Boolean WriteFile ( IntPtr file,
			Byte[] buffer,
			Int32 numberOfBytesToWrite,
			ref Int32 numberOfBytesWritten,
			IntPtr overlapped );

		[DllImport("kernel32.dll", SetLastError=true)]
		internal static extern Int32 WaitForSingleObject ( IntPtr handle,
			Int32 milliseconds );

		[DllImport("kernel32.dll", SetLastError=true)]
		internal static extern Boolean GetOverlappedResult ( IntPtr file,
			IntPtr overlapped,
			ref Int32 numberOfBytesTransferred,
			Boolean wait );

		[DllImport("kernel32.dll", SetLastError=true)]
		internal static extern Boolean CancelIo ( IntPtr file );
	} // end of class DeviceIo
} // end of namespace Devices
