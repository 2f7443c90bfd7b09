using eDrot9w3XTtWBPHCLa;
namespace eo1Hro66Hr3ya63AMX
{
	/// <summary>
	/// Keeps the error of the last step; a success code clears it.
	/// </summary>
	internal static class ErrorReporter
	{
		private static ErrorCode lastError;
		internal static void PushOrClear(ErrorCode code)
		{
			ErrorReporter.lastError = code;
		}
		internal static void Report(ErrorCode code)
		{
			ErrorReporter.PushOrClear(code);
		}
	}
}
