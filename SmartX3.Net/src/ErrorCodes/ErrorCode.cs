namespace ErrorCodes
{
	internal enum ErrorCode
	{
		Success,
		NoError = Success,
		DeviceNotFound,
		InvalidHandle,
		WriteFailed,
		ReadFailed,
		AccessDenied,
		PC_Device_Disconnect,
		PC_Time_Out,
		PC_Unhandled_Read_Err,
		PC_Out_Transfer_Send_Failure,
		SegmentMissing
	}
}
