/*
 * Stores text with a fixed byte length and converts it to and from ASCII bytes of exactly that
 * length.
 */
using System;
namespace Fieldbus.StringVariables
{
	internal class StringValue : Marshalling.StoredValue
	{
		public StringValue(string text, int length)
		{
			this._text = string.Empty;
			this._text = text;
			this._length = length;
		}

		public byte[] ToBytes()
		{
			byte[] bytes = global::System.Text.Encoding.ASCII.GetBytes(this._text);
			// Pads with zero bytes or truncates to Size; "AB" with length 4 becomes 41 42 00 00.
			Array.Resize<byte>(ref bytes, this.Size);
			return bytes;
		}

		public long ReadInto(byte[] data, int offset)
		{
			// Decodes exactly _length bytes, so padding zeros stay in the text as '\0' characters.
			this._text = global::System.Text.Encoding.ASCII.GetString(data, offset, this._length);
			return 0L;
		}

		public string Text()
		{
			return this._text;
		}

		public Type VarType
		{
			get
			{
				return typeof(string);
			}
		}

		public int Length
		{
			get
			{
				return this._length;
			}
		}

		public int Size
		{
			get
			{
				return this._length;
			}
		}

		public int TypeSize
		{
			get
			{
				return 1;
			}
		}

		private string _text;

		private int _length;
	}
}
