using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using App = Fieldbus;
namespace ProcessMemory
{
	internal class ProcessMemoryReader : NativeInterop.INativeApi
	{
		private List<App.Hid.Device.OverlappedHidDevice> devices;

		public ProcessMemoryReader()
		{
            this.devices = new List<App.Hid.Device.OverlappedHidDevice>();
		}

		public long QueryRange(uint vendorId, uint productId, out long[] handles)
		{
			string filter = string.Format(SecureStorage.IntegrityChecker.DecryptString(658), vendorId, productId);
			Guid hidGuid = App.Hid.Interop.NativeMethods.HidGuid();
			IntPtr deviceInfoSet = App.Hid.Interop.NativeMethods.SetupDiGetClassDevs(ref hidGuid, null, IntPtr.Zero, 18u);
			try
			{
				this.Create();
				this.devices.Clear();
				App.Hid.Interop.NativeMethods.DeviceInterfaceData interfaceData = default(App.Hid.Interop.NativeMethods.DeviceInterfaceData);
				interfaceData.Size = Marshal.SizeOf(interfaceData);
				uint index = 0u;
				long nextHandle = Environment.TickCount;
				while (App.Hid.Interop.NativeMethods.SetupDiEnumDeviceInterfaces(deviceInfoSet, 0u, ref hidGuid, index, ref interfaceData))
				{
					string devicePath = this.GetDevicePath(deviceInfoSet, ref interfaceData);
					if (devicePath != null && devicePath.IndexOf(filter) >= 0)
					{
						App.Hid.Device.OverlappedHidDevice device = new App.Hid.Device.OverlappedHidDevice(devicePath, nextHandle);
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
				App.Hid.Interop.NativeMethods.SetupDiDestroyDeviceInfoList(deviceInfoSet);
			}
			handles = null;
			if (this.devices.Count > 0)
			{
				handles = new long[this.devices.Count];
				int position = 0;
				foreach (App.Hid.Device.OverlappedHidDevice current in this.devices)
				{
					handles[position++] = current.GetTimeout();
				}
			}
			return (long)this.devices.Count;
		}

		public long Release(long handle)
		{
			App.Hid.Device.OverlappedHidDevice device = this.FindDevice(handle);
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
			foreach (App.Hid.Device.OverlappedHidDevice current in this.devices)
			{
				current.Close();
			}
			this.devices.Clear();
			return 0L;
		}

		public long Transform(long handle, byte[] request, byte[] response, int length)
		{
			App.Hid.Device.OverlappedHidDevice device = this.FindDevice(handle);
			if (device == null)
			{
                ErrorReporting.ErrorReporter.PushOrClear(ErrorCodes.ErrorCode.DeviceNotFound);
				return 1L;
			}
			if (0L != device.WriteReport(request, length))
			{
                ErrorReporting.ErrorReporter.PushOrClear(ErrorCodes.ErrorCode.WriteFailed);
				return 2L;
			}
			if (0L != device.ReadReport(response, length))
			{
                ErrorReporting.ErrorReporter.PushOrClear(ErrorCodes.ErrorCode.ReadFailed);
				return 3L;
			}
            ErrorReporting.ErrorReporter.PushOrClear(ErrorCodes.ErrorCode.Success);
			return 0L;
		}

		public long SetRegion(long handle, int first, int second, int third, int fourth)
		{
			App.Hid.Device.OverlappedHidDevice device = this.FindDevice(handle);
			if (device == null)
			{
				return 1L;
			}
			device.SetChannels(first, second, third, fourth);
			return 0L;
		}

		public long GetRegion(long handle, ref int first, ref int second, ref int third, ref int fourth)
		{
			App.Hid.Device.OverlappedHidDevice device = this.FindDevice(handle);
			if (device == null)
			{
				return 1L;
			}
			device.GetChannels(ref first, ref second, ref third, ref fourth);
			return 0L;
		}

		public long Write(long handle, byte[] data)
		{
			App.Hid.Device.OverlappedHidDevice device = this.FindDevice(handle);
			if (device == null)
			{
				return 1L;
			}
			device.SetReportBuffer(data);
			return 0L;
		}

		public byte[] Read(long handle)
		{
			App.Hid.Device.OverlappedHidDevice device = this.FindDevice(handle);
			if (device == null)
			{
				return null;
			}
			return device.GetReportBuffer();
		}

		public long Protect(long handle, DeviceStates.DeviceState state)
		{
			App.Hid.Device.OverlappedHidDevice device = this.FindDevice(handle);
			if (device == null)
			{
				return 1L;
			}
			device.SetState(state);
			return 0L;
		}

		public long Unprotect(long handle, DeviceStates.DeviceState state)
		{
			App.Hid.Device.OverlappedHidDevice device = this.FindDevice(handle);
			if (device == null)
			{
                ErrorReporting.ErrorReporter.PushOrClear(ErrorCodes.ErrorCode.DeviceNotFound);
				return 1L;
			}
			if (state > (DeviceStates.DeviceState)device.GetState())
			{
                ErrorReporting.ErrorReporter.PushOrClear(ErrorCodes.ErrorCode.AccessDenied);
				return 2L;
			}
			return 0L;
		}

		private string GetDevicePath(IntPtr deviceInfoSet, ref App.Hid.Interop.NativeMethods.DeviceInterfaceData interfaceData)
		{
			uint requiredSize = 0u;
			if (!App.Hid.Interop.NativeMethods.SetupDiGetDeviceInterfaceDetail(deviceInfoSet, ref interfaceData, IntPtr.Zero, 0u, ref requiredSize, IntPtr.Zero))
			{
				App.Hid.Interop.NativeMethods.DeviceInterfaceDetail detail = default(App.Hid.Interop.NativeMethods.DeviceInterfaceDetail);
				if (IntPtr.Size == 8)
				{
					detail.Size = 8;
				}
				else
				{
					detail.Size = 5;
				}
				if (App.Hid.Interop.NativeMethods.SetupDiGetDeviceInterfaceDetail(deviceInfoSet, ref interfaceData, ref detail, requiredSize, ref requiredSize, IntPtr.Zero))
				{
					return detail.DevicePath;
				}
			}
			return null;
		}

		private App.Hid.Device.OverlappedHidDevice FindDevice(long handle)
		{
			if (handle == 0L)
			{
                ErrorReporting.ErrorReporter.PushOrClear(ErrorCodes.ErrorCode.InvalidHandle);
				return null;
			}
			foreach (App.Hid.Device.OverlappedHidDevice current in this.devices)
			{
				if (current.GetTimeout() == handle)
				{
					return current;
				}
			}
            ErrorReporting.ErrorReporter.PushOrClear(ErrorCodes.ErrorCode.DeviceNotFound);
			return null;
		}
	}
}
