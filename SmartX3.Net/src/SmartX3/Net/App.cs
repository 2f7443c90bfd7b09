using System;
using CardCommands;
namespace SmartX3.Net
{
	/// <summary>
	/// The SmartX3 calls of an application. Find and GetUid go to KeyReader, CheckExist and Execute
	/// to the device layer, and the variables are kept in a TypedStore under their numbers. Every
	/// call returns 0 on success.
	/// </summary>
	public static class App
	{
		private static SmartCardClient.DeviceContext context = new SmartCardClient.DeviceContext(new ProcessMemory.ProcessMemoryReader());
		private static MemoryGateway.KeyReader reader = new MemoryGateway.KeyReader(App.context);
		private static Storage.TypedStore store = new Storage.TypedStore();

		public static long SmartX3Find(string appId, out long[] handles, ref long count)
		{
			return App.reader.ResolveAddress(appId, out handles, ref count);
		}

		public static long SmartX3GetUid(long handle, ref string uid)
		{
			return App.reader.ComputeHash(handle, ref uid);
		}

		public static long SmartX3CheckExist(long handle)
		{
			return App.context.CheckConnected(handle);
		}

		public static long SmartX3SetVarValue(long key, long value)
		{
			return App.store.PutLong(key, value);
		}

		public static long SmartX3SetVarValue(long key, double[] values, int length)
		{
			return App.store.PutDoubleArray(key, values, length);
		}

		public static long SmartX3SetVarValue(long key, byte[] values, int length)
		{
			return App.store.PutByteArray(key, values, length);
		}

		/// <summary>
		/// Sends all variables, in key order, to algorithm number algorithm of the key and takes the
		/// results back into them; execTime gets the milliseconds the exchange took.
		/// </summary>
		public static long SmartX3Execute(long handle, long algorithm, ref long execTime)
		{
			byte[] data = null;
			if (0L != App.store.ReadAllBlocks(ref data))
			{
				return 1L;
			}
			int start = Environment.TickCount;
			if (0L != App.context.SendSecureCommand(handle, CardCommandKind.Execute, (uint)algorithm, 0u, data, data))
			{
				return 2L;
			}
			execTime = Environment.TickCount - start;
			return App.store.WriteAllBlocks(data);
		}

		public static long SmartX3GetVarResult(long key, ref long value)
		{
			return App.store.TryGetLong(key, ref value);
		}

		public static long SmartX3GetVarResult(long key, ref double[] values)
		{
			return App.store.TryGetDoubleArray(key, ref values);
		}

		public static long SmartX3GetVarResult(long key, ref byte[] values)
		{
			return App.store.TryGetByteArray(key, ref values);
		}

		public static long SmartX3ClearVar()
		{
			App.store.Reset();
			return 0L;
		}
	}
}
