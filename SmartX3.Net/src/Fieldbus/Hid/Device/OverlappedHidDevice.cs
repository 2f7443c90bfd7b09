using System;
using System.Threading;
using System.Runtime.InteropServices;
using Fieldbus.Hid.Interop;
using Devices;
using ErrorCodes;
using DeviceStates;
using ErrorReporting;
using ValueBuffers;
using SecureStorage;

namespace Fieldbus.Hid.Device
{
	/// <summary>
	/// Owns one device handle and one event handle, and Dispose closes both. The device is opened
	/// on the first read or write, and Close resets the handle so the next read or write reopens
	/// it.
	/// </summary>
	internal class OverlappedHidDevice : IDisposable
	{
		//---private member variables-----
		private uint inputReportLength;
		private uint outputReportLength;
		private uint featureReportLength;
		private IntPtr deviceHandle;
		private String devicePath;
		private long handle;
		private DeviceState state;
		private Byte[] reportBuffer;
		private ValueBuffer channels;
		private NativeOverlapped overlapped;
		private IntPtr eventHandle;

		public void Dispose()	{
			Dispose(true );
			GC.SuppressFinalize(this);
		}

		/// <summary>
		/// Errors while closing are swallowed, so Dispose never throws. The disposing flag does not
		/// change what is released.
		/// </summary>
		protected virtual void Dispose( bool disposing )	{
			try	{
				NativeMethods.CloseHandle(eventHandle);
				Close();
			}
			catch(Exception)	{				
				// could not disconnect
			}
		}

		// Constructor
		public OverlappedHidDevice (String path, long handle)
		{
			// Starting with an invalid handle makes the first ReadReport or WriteReport call Open
			// through EnsureConnected.
			deviceHandle = NativeMethods.InvalidHandleValue;
			reportBuffer = new Byte[8];
			channels = new ValueBuffer ();
			overlapped = new NativeOverlapped();
			// Create an event for the overlapped structure:
			eventHandle = DeviceIo.CreateEvent(IntPtr.Zero,   // default security attributes
				false,                       // auto-reset event
				false,                      // initial state
				"");						  // no name
			devicePath = path;
			this.handle = handle;
			overlapped.OffsetLow = 0;
			overlapped.OffsetHigh = 0;
			// The read signals this event. Because it is auto-reset, a successful wait resets it
			// for the next read.
			overlapped.EventHandle = this.eventHandle;  // Tells the HID device which event to use for the overlapped structure
		}
		
		/// <summary>
		/// Returns 0 on success, 1 when CreateFile fails (state becomes Disconnected), 2 when the
		/// preparsed data cannot be read. A handle from an earlier Open is closed first so it is
		/// not leaked.
		/// </summary>
		public long Open()
		{
			Close();
			this.deviceHandle = NativeMethods.CreateFile( this.devicePath, 
				NativeMethods.GenericWrite | NativeMethods.GenericRead,
				NativeMethods.ShareWrite | NativeMethods.ShareRead, 
				IntPtr.Zero, 
				NativeMethods.CreateOpenExisting, 
				0x40000000, // FILE_FLAG_OVERLAPPED
				IntPtr.Zero );
			

			IntPtr hidHandle = NativeMethods.InvalidHandleValue;
			if (this.deviceHandle == NativeMethods.InvalidHandleValue) 
			{
				// Failed to open (assume device is no longer there)
				state = DeviceState.Disconnected;
				return 1;
			}
			else
			{
				// Retrieve the information from the HID driver that is stored in the device object's private data area.
				// Get the report lengths for reports types
				bool gotData = NativeMethods.HidD_GetPreparsedData(this.deviceHandle, out hidHandle);

				if ( !gotData ) 
				{
					return 2; // fail
				}
			
				try
				{
					NativeMethods.HidCaps caps;
					Int32	status = NativeMethods.HidP_GetCaps( hidHandle, out caps );
	
					// Store the capabilities in object variables for easier access
					this.inputReportLength		= (uint)caps.InputReportByteLength;
					this.outputReportLength		= (uint)caps.OutputReportByteLength;
					this.featureReportLength	= (uint)caps.FeatureReportByteLength;
				}
				catch (Exception ex)
				{
					ApplicationException error = new ApplicationException(IntegrityChecker.DecryptString(0) + Marshal.GetLastWin32Error(), ex);
					throw (error);
				}
                finally
                {
                    // Runs whether or not HidP_GetCaps threw, so preparsed data from a successful
                    // HidD_GetPreparsedData is always released.
                    gotData = NativeMethods.HidD_FreePreparsedData(hidHandle);

                }
				this.state = DeviceState.Connected;
                ErrorReporter.PushOrClear(ErrorCode.NoError);
				return 0; // success
			}
		}

		public long Close()
		{
			if (this.deviceHandle != NativeMethods.InvalidHandleValue) 
			{
				NativeMethods.CloseHandle(this.deviceHandle);
				// Resetting the handle makes IsConnected false and turns a second Close into a
				// no-op.
				this.deviceHandle = NativeMethods.InvalidHandleValue;
			}
			return 0;
		}

		/// <summary>
		/// Returns 0 on success, 1 when the device cannot be opened or the wait times out, 2 for
		/// any other wait result. The wait lasts timeout milliseconds.
		/// </summary>
		public Int64 ReadReport ( Byte[] buffer, int timeout )
		{
			// Read Input Report
			if ( (0 !=  EnsureConnected  () )   )
			{
				ErrorReporter.PushOrClear(ErrorCode.PC_Device_Disconnect);
				return 1; // Failed
			}
		
			// Allocate a memory buffer equal to the report length in bytes. (The first byte contains the report ID.)
			IntPtr buff    = IntPtr.Zero;
			IntPtr ptrOvl = IntPtr.Zero;
			int BytesRead = 0;
			int waitResult = 0;
			Int64 result = 0 ;

			// This buffer holds one whole input report, including its report ID byte.
			buff = Marshal.AllocHGlobal(( int ) this.GetInputReportLength() );

			//copy the overlapped structure to unmanaged memory
			ptrOvl = Marshal.AllocHGlobal( Marshal.SizeOf( this.overlapped  ));
			Marshal.StructureToPtr(this.overlapped, ptrOvl, false);

			// Request an input report from the device.  Instead of sending overlap as an out param, uses unmanaged memory
			Boolean success = DeviceIo.ReadFile(this.deviceHandle, buff, ( int )this.GetInputReportLength(), ref BytesRead, ptrOvl);	

			if (!success)
			{
				waitResult = DeviceIo.WaitForSingleObject(this.eventHandle, timeout);

				switch (waitResult)
				{
					case 0:	// WAIT_OBJECT_0
						result = 0L;
						// The event is already signalled, so bWait=false just fetches the byte
						// count of the finished read.
						DeviceIo.GetOverlappedResult(this.deviceHandle, ptrOvl, ref BytesRead, false);	
						break;
						
					case 258:	// WAIT_TIMEOUT
						DeviceIo.CancelIo(this.deviceHandle);	
						result = 1L;
						ErrorReporter.PushOrClear(ErrorCode.PC_Time_Out);
						break;
						
					default:
						DeviceIo.CancelIo(this.deviceHandle);	
						result = 2L;
                        ErrorReporter.PushOrClear(ErrorCode.PC_Unhandled_Read_Err);
						break;
				}
			}
			
			//copy over the retrieved bytes to the input array
			if (result == 0L)
			{
				// The buffer gets the report without its ID byte, so it must hold input length
				// minus one bytes; a 9-byte report gives 8 bytes. The copy needs BytesRead to be
				// at least input length minus one.
				byte[] report = new byte[BytesRead+1];

				Marshal.Copy(buff, report, 0, BytesRead);					
				Array.Copy( report, 1, buffer, 0, ( int )this.GetInputReportLength()-1 );   //copy everything after the first byte, which is the Report ID	
			}
			
			//free the unmanaged memory
			Marshal.FreeHGlobal(buff);
			Marshal.FreeHGlobal(ptrOvl);
			ErrorReporter.PushOrClear(ErrorCode.NoError);

			return result;
		}	 /* Read */


		public  Int64 WriteReport ( Byte[] buffer, Int64 timeout )
		{			
			// Write Output Report
			if(0 != EnsureConnected())
			{
				ErrorReporter.PushOrClear(ErrorCode.PC_Device_Disconnect);
				return 1; // Failed
			}		
			
			// Sized to the output report length, which includes the report ID. Byte 0 stays 0 as
			// the ID, and the buffer's first length-1 bytes follow; with length 9, 8 bytes are
			// sent.
			Byte[] outputReport = new Byte[GetOutputReportLength()];
			Array.Copy( buffer, 0, outputReport, 1, GetOutputReportLength()-1);	
			
			Int32 lngBytesWritten = 0;
			// No OVERLAPPED is passed, so this write completes before returning.
			bool success = DeviceIo.WriteFile(this.deviceHandle, outputReport, outputReport.Length, ref lngBytesWritten, IntPtr.Zero);
			
			if (!success)
			{
				ErrorReporter.PushOrClear(ErrorCode.PC_Out_Transfer_Send_Failure);
				return 1; // Failed
			}
			
			ErrorReporter.PushOrClear(ErrorCode.NoError);
			return 0;	
		}	 /* Write */

		public void SetChannels ( int first, int second, int third, int fourth )
		{
			this.channels.SetFirstValue ( first );
			this.channels.SetSecondValue ( second );
			this.channels.SetThirdValue ( third );
			this.channels.SetFourthValue ( fourth );
		}

		public void GetChannels ( ref int first, ref int second, ref int third, ref int fourth )
		{
			first = this.channels.GetFirstValue () ;
			second = this.channels.GetSecondValue () ;
			third = this.channels.GetThirdValue () ;
			fourth = this.channels.GetFourthValue () ;
		}

		public void SetReportBuffer ( Byte[] buffer )
		{
			// Copies exactly reportBuffer.Length bytes (8, from the constructor), so the buffer
			// must have at least that many.
			Array.Copy( buffer, this.reportBuffer, this.reportBuffer.Length );
		}

		private bool IsConnected ()
		{
			return ( this.deviceHandle != NativeMethods.InvalidHandleValue );
		} /* Connected */

		/// <summary>
		/// Opens only when no handle is held. Returns 1 when that Open fails, 0 otherwise.
		/// </summary>
		private long EnsureConnected  ()
		{
			if(!IsConnected() && 0L != Open())
				return 1;

			return 0;
		}

		/// <summary>
		/// Output report length from HidP_GetCaps, including the report ID byte. It is zero until
		/// Open has succeeded.
		/// </summary>
		public uint GetOutputReportLength ()
		{
			return this.outputReportLength;
		}

		public uint GetInputReportLength ()
		{
			return this.inputReportLength;
		}		

		public uint GetFeatureReportLength ()
		{
			return this.featureReportLength;
		}

		public String GetPath ()
		{
			return this.devicePath;
		}

		public void SetPath ( String path )
		{
			this.devicePath = path;
		}

		public Int64 GetHandle ()
		{
			return this.handle;
		}

		public Byte[] GetReportBuffer ()
		{
			// Returns the internal array, not a copy, so changes by the caller are seen here.
			return this.reportBuffer;
		}

		public DeviceState GetState ()
		{
			// Set only by Open and SetState; Close leaves it unchanged.
			return this.state;
		}

		public void SetState ( DeviceState value )
		{
			this.state = value;
		}
	}
}
