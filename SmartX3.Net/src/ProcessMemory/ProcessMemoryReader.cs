using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using Fieldbus.Hid.Device;
using Fieldbus.Hid.Interop;
namespace ProcessMemory
{
	internal class ProcessMemoryReader : NativeInterop.INativeApi
	{
		private List<OverlappedHidDevice> devices;

		public ProcessMemoryReader()
		{
            this.devices = new List<OverlappedHidDevice>();
		}

		public long QueryRange(uint vendorId, uint productId, out long[] handles)
		{
			string filter = string.Format(SecureStorage.IntegrityChecker.DecryptString(658), vendorId, productId);
			Guid hidGuid = NativeMethods.HidGuid();
			IntPtr deviceInfoSet = NativeMethods.SetupDiGetClassDevs(ref hidGuid, null, IntPtr.Zero, NativeMethods.DigcfPresent | NativeMethods.DigcfDeviceInterface);
			try
			{
				this.Create();
				this.devices.Clear();
				NativeMethods.DeviceInterfaceData interfaceData = default(NativeMethods.DeviceInterfaceData);
				interfaceData.Size = Marshal.SizeOf(interfaceData);
				uint index = 0u;
				long nextHandle = Environment.TickCount;
				while (NativeMethods.SetupDiEnumDeviceInterfaces(deviceInfoSet, 0u, ref hidGuid, index, ref interfaceData))
				{
					string devicePath = this.GetDevicePath(deviceInfoSet, ref interfaceData);
					if (devicePath != null && devicePath.IndexOf(filter) >= 0)
					{
						OverlappedHidDevice device = new OverlappedHidDevice(devicePath, nextHandle);
						nextHandle += 1L;
						this.devices.Add(device);
					}
					index += 1u;
				}
			}
			catch (Exception innerException)
			{
				int lastWin32Error = Marshal.GetLastWin32Error();
				ApplicationException ex = new ApplicationException(SecureStorage.IntegrityChecker.DecryptString(704) + lastWin32Error, innerException);
				throw ex;
			}
			finally
			{
				NativeMethods.SetupDiDestroyDeviceInfoList(deviceInfoSet);
			}
			handles = null;
			if (this.devices.Count > 0)
			{
				handles = new long[this.devices.Count];
				int position = 0;
				foreach (OverlappedHidDevice current in this.devices)
				{
					handles[position++] = current.GetHandle();
				}
			}
			return this.devices.Count;
		}

		public long Release(long handle)
		{
			OverlappedHidDevice device = this.FindDevice(handle);
			if (device == null)
			{
				return 1L;
			}
			device.Close();
			this.devices.Remove(device);
			return 0L;
		}

		public long Create()
		{
			foreach (OverlappedHidDevice current in this.devices)
			{
				current.Close();
			}
			this.devices.Clear();
			return 0L;
		}

		public long Transform(long handle, byte[] request, byte[] response, int timeout)
		{
			OverlappedHidDevice device = this.FindDevice(handle);
			if (device == null)
			{
                ErrorReporting.ErrorReporter.PushOrClear(ErrorCodes.ErrorCode.DeviceNotFound);
				return 1L;
			}
			if (0L != device.WriteReport(request, timeout))
			{
                ErrorReporting.ErrorReporter.PushOrClear(ErrorCodes.ErrorCode.WriteFailed);
				return 2L;
			}
			if (0L != device.ReadReport(response, timeout))
			{
                ErrorReporting.ErrorReporter.PushOrClear(ErrorCodes.ErrorCode.ReadFailed);
				return 3L;
			}
            ErrorReporting.ErrorReporter.PushOrClear(ErrorCodes.ErrorCode.Success);
			return 0L;
		}

		public long SetRegion(long handle, int first, int second, int third, int fourth)
		{
			OverlappedHidDevice device = this.FindDevice(handle);
			if (device == null)
			{
				return 1L;
			}
			device.SetChannels(first, second, third, fourth);
			return 0L;
		}

		public long GetRegion(long handle, ref int first, ref int second, ref int third, ref int fourth)
		{
			OverlappedHidDevice device = this.FindDevice(handle);
			if (device == null)
			{
				return 1L;
			}
			device.GetChannels(ref first, ref second, ref third, ref fourth);
			return 0L;
		}

		public long Write(long handle, byte[] data)
		{
			OverlappedHidDevice device = this.FindDevice(handle);
			if (device == null)
			{
				return 1L;
			}
			device.SetReportBuffer(data);
			return 0L;
		}

		public byte[] Read(long handle)
		{
			OverlappedHidDevice device = this.FindDevice(handle);
			if (device == null)
			{
				return null;
			}
			return device.GetReportBuffer();
		}

		public long Protect(long handle, DeviceStates.DeviceState state)
		{
			OverlappedHidDevice device = this.FindDevice(handle);
			if (device == null)
			{
				return 1L;
			}
			device.SetState(state);
			return 0L;
		}

		public long Unprotect(long handle, DeviceStates.DeviceState state)
		{
			OverlappedHidDevice device = this.FindDevice(handle);
			if (device == null)
			{
                ErrorReporting.ErrorReporter.PushOrClear(ErrorCodes.ErrorCode.DeviceNotFound);
				return 1L;
			}
			if (state > device.GetState())
			{
                ErrorReporting.ErrorReporter.PushOrClear(ErrorCodes.ErrorCode.AccessDenied);
				return 2L;
			}
			return 0L;
		}

		private string GetDevicePath(IntPtr deviceInfoSet, ref NativeMethods.DeviceInterfaceData interfaceData)
		{
			uint requiredSize = 0u;
			if (!NativeMethods.SetupDiGetDeviceInterfaceDetail(deviceInfoSet, ref interfaceData, IntPtr.Zero, 0u, ref requiredSize, IntPtr.Zero))
			{
				NativeMethods.DeviceInterfaceDetail detail = default(NativeMethods.DeviceInterfaceDetail);
				if (IntPtr.Size == 8)
				{
					detail.Size = 8;
				}
				else
				{
					detail.Size = 5;
				}
				if (NativeMethods.SetupDiGetDeviceInterfaceDetail(deviceInfoSet, ref interfaceData, ref detail, requiredSize, ref requiredSize, IntPtr.Zero))
				{
					return detail.DevicePath;
				}
			}
			return null;
		}

		private OverlappedHidDevice FindDevice(long handle)
		{
			if (handle == 0L)
			{
                ErrorReporting.ErrorReporter.PushOrClear(ErrorCodes.ErrorCode.InvalidHandle);
				return null;
			}
			foreach (OverlappedHidDevice current in this.devices)
			{
				if (current.GetHandle() == handle)
				{
					return current;
				}
			}
            ErrorReporting.ErrorReporter.PushOrClear(ErrorCodes.ErrorCode.DeviceNotFound);
			return null;
		}
	}
}
