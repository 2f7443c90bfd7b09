using System;
namespace SecureStorage
{
	/// <summary>
	/// The library keeps some of its strings hidden behind ids. They are not decoded here: every
	/// call throws, so each caller fails at that point.
	/// </summary>
	internal static class IntegrityChecker
	{
		internal static string DecryptString(int id)
		{
			throw new NotSupportedException("Hidden string " + id + " is not decoded.");
		}
	}
}
