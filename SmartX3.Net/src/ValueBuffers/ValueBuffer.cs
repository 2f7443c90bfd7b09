namespace ValueBuffers
{
	/// <summary>
	/// Four int values, kept for a device by SetChannels and GetChannels.
	/// </summary>
	internal class ValueBuffer
	{
		private int first;
		private int second;
		private int third;
		private int fourth;
		public void SetFirstValue(int value)
		{
			this.first = value;
		}
		public void SetSecondValue(int value)
		{
			this.second = value;
		}
		public void SetThirdValue(int value)
		{
			this.third = value;
		}
		public void SetFourthValue(int value)
		{
			this.fourth = value;
		}
		public int GetFirstValue()
		{
			return this.first;
		}
		public int GetSecondValue()
		{
			return this.second;
		}
		public int GetThirdValue()
		{
			return this.third;
		}
		public int GetFourthValue()
		{
			return this.fourth;
		}
	}
}
