using ErrorCodes;
namespace ErrorReporting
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
