namespace CardCommands
{
	internal enum CardCommandKind : uint
	{
		ReadSerial = 1u,
		ReadBlock,
		Execute,
		Logout
	}
}
