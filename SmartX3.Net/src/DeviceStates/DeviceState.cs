namespace DeviceStates
{
	/// <summary>
	/// Ordered: Unprotect refuses a state above the one the device has reached.
	/// </summary>
	internal enum DeviceState
	{
		Disconnected,
		Connected
	}
}
