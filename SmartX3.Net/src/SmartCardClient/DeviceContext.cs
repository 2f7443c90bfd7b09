using System;
using Fieldbus.Hid.Constants;
using CardCommands;
using DeviceStates;
namespace SmartCardClient
{
	/// <summary>
	/// Talks to the keys an INativeApi finds. A command goes out as one PacketBuilder packet,
	/// encrypted with bytes 0-7 of the application id as key and bytes 8-15 as IV, in reports of
	/// ReportSizeSmall bytes; each report sent brings one report of the answer back, and the
	/// answer is a packet of the same form.
	/// </summary>
	internal class DeviceContext
	{
		private NativeInterop.INativeApi api;
		private byte[] key;
		private byte[] iv;
		public DeviceContext(NativeInterop.INativeApi api)
		{
			this.api = api;
		}
		public long CollectValidTargets(uint vendorId, uint productId, byte[] appId, out long[] handles, ref long count)
		{
			count = this.api.QueryRange(vendorId, productId, out handles);
			if (0L == count)
			{
				return 1L;
			}
			this.key = new byte[8];
			this.iv = new byte[8];
			Array.Copy(appId, 0, this.key, 0, 8);
			Array.Copy(appId, 8, this.iv, 0, 8);
			return 0L;
		}
		/// <summary>
		/// Sends input with the command and copies the payload of the answer into output, as much
		/// as output holds. Returns 0, or 1 to 5 for the step that failed.
		/// </summary>
		public long SendSecureCommand(long handle, CardCommandKind kind, uint arg1, uint arg2, byte[] input, byte[] output)
		{
			PacketBuilding.PacketBuilder builder = new PacketBuilding.PacketBuilder();
			builder.Initialize((uint)kind, (uint)kind, arg1, arg2, input, (input == null) ? 0u : (uint)input.Length);
			byte[] request = builder.Build(this.key, this.iv);
			if (request == null)
			{
				return 1L;
			}
			byte[] response = new byte[request.Length];
			if (0L != this.Exchange(handle, request, response))
			{
				return 2L;
			}
			if (0L != Encryption.DesCipher.Decrypt(response, this.key, this.iv))
			{
				return 3L;
			}
			if (0L != builder.Validate(new CardSessions.CardSession(response)))
			{
				return 4L;
			}
			PacketHeaders.PacketHeader header = new PacketHeaders.PacketHeader();
			if (0L != header.Parse(response, 4, response.Length - 4))
			{
				return 5L;
			}
			if (output != null && header.Payload != null)
			{
				Array.Copy(header.Payload, output, Math.Min(header.Payload.Length, output.Length));
			}
			return 0L;
		}
		/// <summary>
		/// Sends data and reads the key's answer back into it.
		/// </summary>
		public long ReadKeyBlock(long handle, byte[] data)
		{
			return this.SendSecureCommand(handle, CardCommandKind.ReadBlock, 0u, 0u, data, data);
		}
		public long CheckConnected(long handle)
		{
			return this.api.Unprotect(handle, DeviceState.Connected);
		}
		public long DisposeEntry(long handle)
		{
			return this.api.Release(handle);
		}
		private long Exchange(long handle, byte[] request, byte[] response)
		{
			int size = DeviceConstants.ReportSizeSmall;
			byte[] sent = new byte[size];
			byte[] received = new byte[size];
			for (int offset = 0; offset < request.Length; offset += size)
			{
				int count = Math.Min(size, request.Length - offset);
				Array.Clear(sent, 0, size);
				Array.Copy(request, offset, sent, 0, count);
				if (0L != this.api.Transform(handle, sent, received, DeviceConstants.TimeoutLong))
				{
					return 1L;
				}
				Array.Copy(received, 0, response, offset, count);
			}
			return 0L;
		}
	}
}
