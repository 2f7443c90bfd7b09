/*
 * Declares the Win32 entry points in hid.dll, setupapi.dll, user32.dll and kernel32.dll that the
 * HID device code calls, with the byte-packed structs and flag values they exchange.
 * OverlappedHidDevice.Open passes a device path to CreateFile, then reads report lengths through
 * HidD_GetPreparsedData, HidP_GetCaps and HidD_FreePreparsedData in that order, and Close hands
 * the handle to CloseHandle. InvalidHandleValue marks that no handle is open. SetLastError=true
 * keeps each call's error code for Marshal.GetLastWin32Error.
 */
using System;
using System.Runtime.InteropServices;
using Fieldbus.Hid.Interop;

namespace Fieldbus.Hid.Interop
{
	internal class NativeMethods
	{ 
		#region Interface to the Windows API calls

		//************************
		//**** Native Methods ****
		//************************

		[StructLayout(LayoutKind.Sequential, Pack=1)]
			internal struct DeviceInfoHeader  
			{
			public uint Size;
			public uint DeviceType;
			public uint Reserved;
			public uint Flags;
			public IntPtr Handle;
		}
		
		[StructLayout(LayoutKind.Sequential, Pack=1)]
			internal struct DeviceInterfaceData
			{
			/// <summary>
			/// Size must hold the struct's marshalled size before SetupDiEnumDeviceInterfaces is
			/// called, because setupapi checks it.
			/// </summary>
			public Int32 Size;
			public Guid InterfaceClassGuid;
			public Int32 Flags;
			public IntPtr Reserved;
			}
		
		/// <summary>
		/// Mirrors HIDP_CAPS; with Pack=1 and Int16 fields it marshals to 64 bytes: five 2-byte
		/// fields (10), 17 reserved (34) and ten counts (20), so the counts after Reserved land
		/// where HidP_GetCaps writes them.
		/// </summary>
		[StructLayout(LayoutKind.Sequential, Pack=1)]
			internal struct HidCaps   //HIDP_CAPS
			{
			public Int16 Usage;
			public Int16 UsagePage;
			public Int16 InputReportByteLength;
			public Int16 OutputReportByteLength;
			public Int16 FeatureReportByteLength;
			[MarshalAs(UnmanagedType.ByValArray, SizeConst=17)] public Int16[] Reserved;
			public Int16 NumberLinkCollectionNodes;
			public Int16 NumberInputButtonCaps;
			public Int16 NumberInputValueCaps;
			public Int16 NumberInputDataIndices;
			public Int16 NumberOutputButtonCaps;
			public Int16 NumberOutputValueCaps;
			public Int16 NumberOutputDataIndices;
			public Int16 NumberFeatureButtonCaps;
			public Int16 NumberFeatureValueCaps;
			public Int16 NumberFeatureDataIndices;
		}
		
		[StructLayout(LayoutKind.Sequential, Pack=1)]
			internal struct DeviceInterfaceDetail     //SP_DEVICE_INTERFACE_DETAIL_DATA
			{
			public Int32 Size;
			[MarshalAs(UnmanagedType.ByValTStr, SizeConst=256)] public String DevicePath;
		}

#pragma warning disable 169
		/// <summary>
		/// This is a class rather than a struct, so RegisterDeviceNotification receives it as a
		/// pointer without ref; CharSet.Unicode makes Name 256 UTF-16 characters stored inline.
		/// </summary>
		[StructLayout(LayoutKind.Sequential, Pack=1, CharSet=CharSet.Unicode)]
			internal class DeviceBroadcastInterface  //DEV_BROADCAST_DEVICEINTERFACE
			{
			public Int32 Size;
			public Int32 DeviceType;
			public Int32 Reserved;
			public Guid ClassGuid;
			[MarshalAs(UnmanagedType.ByValTStr, SizeConst=256)] public String Name;
		}
#pragma warning restore 169

		public const int WmDeviceChange = 0x219;      // HID device change
		public const int DeviceArrival = unchecked((int)0x8000);  // Change event type 
		public const int DeviceRemoveComplete = 0x8004; // Change event type
		/// <summary>
		/// Combined as DigcfPresent | DigcfDeviceInterface = 0x12 for SetupDiGetClassDevs, this
		/// lists only present devices that expose the interface class given by HidGuid.
		/// </summary>
		public const int DigcfPresent = 2;          // DIGCF_PRESENT
		public const int DigcfDeviceInterface = 0x10;          // DIGCF_DEVICEINTERFACE
		public const int DeviceTypeDeviceInterface = 5;          // Device interface type
		public const int DeviceNotifyWindowHandle = 0;          // Notification recipient is a window handle

		// API constants
		public const UInt32 DigcfDefault = 0x00000001;    
		public const UInt32 FileShareWrite = 0x00000002;    
		public const UInt32 FileShareDelete = 0x00000004;    
		public const UInt32 FileShareExtra = 0x00000008;    
		/// <summary>
		/// Open combines GenericWrite | GenericRead = 0xC0000000 as the access mask and ShareWrite
		/// | ShareRead = 3 as the share mode, so other handles may read and write the device too.
		/// </summary>
		public const UInt32 GenericWrite = 0x40000000;    
		public const UInt32 GenericRead = 0x80000000;    
		public const UInt32 ShareWrite = 0x00000002;    
		public const UInt32 ShareRead = 0x00000001;    
		
		// API constants for CreateFile
		public const UInt32 CreateGenericWrite = 0x40000000;
		/// <summary>
		/// Open passes this to CreateFile, so a missing device fails with InvalidHandleValue
		/// instead of a file being created.
		/// </summary>
		public const UInt32 CreateOpenExisting =	0x00000003;
		public const UInt32 CreateOpenAlways = 0x00000004;
		// Error constants
		public const UInt32 ErrorIoPending = 997;   // ERROR_IO_PENDING

		/// <summary>
		/// Used as a wait timeout, it means the wait never expires.
		/// </summary>
		public const UInt32 Infinite = 0xFFFFFFFF;

		public static IntPtr NullHandle = IntPtr.Zero;
		public static IntPtr InvalidHandleValue = new IntPtr(-1);    // this comprises 32 1 bits, which seems to be the standard error code of invalid h/w handle
		public static int DefaultInstanceCount = 1;
		public static int DefaultInstanceIndex = 0;
		
		//--- from hid.dll ---
		[DllImport("hid.dll", SetLastError=true)]
		internal static extern void HidD_GetHidGuid ( out Guid hidGuid );

		//--- from setupapi.dll ---
		[DllImport("setupapi.dll", SetLastError=true)]
		internal static extern IntPtr SetupDiGetClassDevs ( ref Guid classGuid,
			[MarshalAs(UnmanagedType.LPStr)] String enumerator,
			IntPtr hwndParent,
			uint flags );
		
		/// <summary>
		/// Frees the list returned by SetupDiGetClassDevs; each list needs one call here once
		/// enumeration is done.
		/// </summary>
		[DllImport("setupapi.dll", SetLastError=true)]
		internal static extern Int32 SetupDiDestroyDeviceInfoList ( IntPtr deviceInfoSet );
		
		[DllImport("setupapi.dll", SetLastError=true)]
		internal static extern Boolean SetupDiEnumDeviceInterfaces ( IntPtr deviceInfoSet,
			uint deviceInfoData,
			ref Guid interfaceClassGuid,
			uint memberIndex,
			ref DeviceInterfaceData deviceInterfaceData );
		
		/// <summary>
		/// With IntPtr.Zero and a size of 0 the call fails but fills requiredSize, which a caller
		/// can use to allocate the buffer before calling again.
		/// </summary>
		[DllImport("setupapi.dll", SetLastError=true)]
		internal static extern Boolean SetupDiGetDeviceInterfaceDetail ( IntPtr deviceInfoSet,
			ref DeviceInterfaceData deviceInterfaceData,
			IntPtr deviceInterfaceDetailData,
			uint deviceInterfaceDetailDataSize,
			ref uint requiredSize,
			IntPtr deviceInfoData );
		
		[DllImport("setupapi.dll", SetLastError=true)]	
		internal static extern Boolean SetupDiGetDeviceInterfaceDetail ( IntPtr deviceInfoSet,
			ref DeviceInterfaceData deviceInterfaceData,
			ref DeviceInterfaceDetail deviceInterfaceDetailData,
			uint deviceInterfaceDetailDataSize,
			ref uint requiredSize,
			IntPtr deviceInfoData );

		//--- from user32.dll ---
		[DllImport("user32.dll", SetLastError=true)]
		internal static extern IntPtr RegisterDeviceNotification ( IntPtr recipient,
			DeviceBroadcastInterface notificationFilter,
			UInt32 flags );
		
		[DllImport("user32.dll", SetLastError=true)]
		internal static extern Boolean UnregisterDeviceNotification ( IntPtr handle );

		//--- from hid.dll ---
		[DllImport("hid.dll", SetLastError=true)]	
		internal static extern Boolean HidD_GetPreparsedData ( IntPtr hidDeviceObject,
			out IntPtr preparsedData );
		
		/// <summary>
		/// Open calls this in a finally block, so the preparsed data from HidD_GetPreparsedData is
		/// released even when HidP_GetCaps throws.
		/// </summary>
		[DllImport("hid.dll", SetLastError=true)]
		internal static extern Boolean HidD_FreePreparsedData ( IntPtr preparsedData );
		
		[DllImport("hid.dll", SetLastError=true)]
		internal static extern Int32 HidP_GetCaps ( IntPtr preparsedData,
			out HidCaps capabilities );

		/// <summary>
		/// The buffer's first byte holds the report ID, and its length is normally the
		/// FeatureReportByteLength from HidP_GetCaps.
		/// </summary>
		[DllImport("hid.dll", SetLastError=true)]
		internal static extern Int32 HidD_SetFeature ( IntPtr hidDeviceObject,
			Byte[] reportBuffer,
			uint reportBufferLength );
		
		[DllImport("hid.dll", SetLastError=true)]
		internal static extern Int32 HidD_GetFeature ( IntPtr hidDeviceObject,
			Byte[] reportBuffer,
			uint reportBufferLength );

		//--- from kernel32.dll ---
		[DllImport("kernel32.dll", SetLastError=true)]
		internal static extern IntPtr CreateFile ( [MarshalAs(UnmanagedType.LPStr)] String fileName,
			UInt32 desiredAccess,
			UInt32 shareMode,
			IntPtr securityAttributes,
			UInt32 creationDisposition,
			UInt32 flagsAndAttributes,
			IntPtr templateFile );
		
		/// <summary>
		/// Returns nonzero on success; Close resets its field to InvalidHandleValue after this
		/// call, so a later IsConnected or Open sees no handle.
		/// </summary>
		[DllImport("kernel32.dll", SetLastError=true)]
		internal static extern Int32 CloseHandle ( IntPtr handle );

		#endregion

		#region "Safe" wrappers around the native Windows API calls

		// Safe wrapper for UnregisterDeviceNotification()
		internal static Boolean UnregisterNotification ( IntPtr handle )
		{
			return UnregisterDeviceNotification(handle);
		}
		
		// Wrapper for HidD_GetHidGuid()
		internal static Guid HidGuid()
		{
			Guid guid;
			HidD_GetHidGuid(out guid);
			return guid;
		}
		#endregion
	} // end of class NativeMethods
} // end of namespace Fieldbus.Hid.Interop
