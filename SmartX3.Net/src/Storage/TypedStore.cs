/*
 * Keeps bytes, strings and signed and unsigned integers and floating-point numbers, single or as
 * arrays, in a dictionary keyed by long. Each value is wrapped in a StoredValue subtype chosen by
 * the Put method. Every Put goes through Store, which replaces any earlier segment at that key and
 * raises maxKey. The TryGet methods copy values back out and return a status code. ReadAllBlocks
 * joins the bytes of keys 0 through maxKey in order into one buffer, and WriteAllBlocks walks the
 * same keys to give each segment its part of a buffer. Both depend on CheckAllKeysPresent's rule
 * that no key in that range may be missing, and Reset empties the store.
 */
using System.Collections.Generic;
using System;
using Marshalling;
using ByteArrays;
using IntArrays;
using UIntArrays;
using Fieldbus.Int64Variables;
using Fieldbus.UInt64Variables;
using Fieldbus.StringVariables;
using Fieldbus.Numerics;
using Fieldbus.ByteUtils;
using ErrorCodes;
using ErrorReporting;

namespace Storage
{
    /// <summary>
    /// Keyed store of typed segments
    /// </summary>
    class TypedStore
    {
        /// <summary>
        /// Highest key stored so far. The key walks cover every key from 0 through this value.
        /// Because it starts at 0, key 0 is required even before anything has been stored.
        /// </summary>
        private long maxKey = 0;
        /// <summary>
        /// Holds one segment per key, so a later Put on the same key replaces the earlier segment
        /// whatever its type.
        /// </summary>
        private Dictionary<long, StoredValue> segments = new Dictionary<long, StoredValue>();
        public long PutString(long key, string value, int length)
        {
            // When key is the highest key so far it becomes maxKey, which makes every lower key
            // required.
            Store(key, new StringValue(value, length));
            return 0L;
        }

        /// <summary>
        /// All TryGet methods share these status codes: 0 found, 1 no such key, 2 the key holds
        /// another type. On 1 or 2, value keeps what was passed in.
        /// </summary>
        public long TryGetString(long key, ref string value)
        {
            if(!segments.ContainsKey(key)) {
                return 1L;
            }
            // as gives null when the key holds a segment of another type, such as a byte, and that
            // case is reported as 2.
            StringValue stored = segments[key] as StringValue;
            if (stored == null)
			{
				return 2L;
			}

			value = stored.Text();
            return 0L;
        }

        public long PutByte(long key, byte value)
        {
            // A single byte and a byte array both become ByteValue, so either one can be read back
            // with TryGetByte or with TryGetByteArray.
            Store(key, new ByteValue(value));
            return 0L;
        }

        public long TryGetByte(long key, ref byte value)
        {
            if (!segments.ContainsKey(key)) {
                return 1L;
            }
            ByteValue stored = segments[key] as ByteValue;
            if (stored == null)
			{
				return 2L;
			}

			// Only the first stored element is read. A key filled by PutByteArray with {7, 8}
			// therefore yields 7.
			value = stored.GetValues()[0];
            return 0L;
        }

        public long PutByteArray(long key, byte[] value, int length)
        {
            Store(key, new ByteValue(value, length));
            return 0L;
        }

        /// <summary>
        /// value is passed by ref but never reassigned. Only its existing elements are overwritten,
        /// so the caller sizes the array beforehand.
        /// </summary>
        public long TryGetByteArray(long key, ref byte[] value)
        {
            ByteValue stored;
			long n;

            if (!segments.ContainsKey(key))
            {
                return 1L;
            }
            stored = segments[key] as ByteValue;
            if (stored == null)	{
                return 2L;
		    }

            // Copies min(stored, destination) elements. A stored 5 into a 3-element value copies
            // 3, and a stored 2 into a 3-element value leaves value[2] unchanged. value must not be
            // null, or reading its length throws.
            n = stored.GetValues().Length;

            if (n > value.LongLength) {
                n = value.LongLength;
            }
            Array.Copy(stored.GetValues(), 0, value, 0, n);

            return 0L;
        }

        /// <summary>
        /// Signed and unsigned shorts become different segment types. A key set by PutUShort
        /// returns 2 from TryGetShort, and the reverse.
        /// </summary>
        public long PutShort(long key, short value)
        {
            Store(key, new Int16Value(value));
            return 0L;
        }

        public long PutUShort(long key, ushort value)
        {
            Store(key, new UInt16Value(value));
            return 0L;
        }

        public long TryGetShort(long key, ref short value)
        {
			if (!segments.ContainsKey(key))
			{
				return 1L;
			}

			Int16Value stored = segments[key] as Int16Value;
			if (stored == null)
			{
				return 2L;
			}

			// As with TryGetByte, a key filled by PutShortArray yields only its first element
			// here.
			value = stored.GetValues()[0];
			return 0L;
        }

        public long TryGetUShort(long key, ref ushort value)
        {
            if (!segments.ContainsKey(key))
            {
                return 1L;
            }

            UInt16Value stored = segments[key] as UInt16Value;
            if (stored == null)
            {
                return 2L;
            }

            value = stored.GetValues()[0];
            return 0L;
        }

        public long PutShortArray(long key, short[] value, int length)
        {
            Store(key, new Int16Value(value, length));
            return 0L;
        }

        public long PutUShortArray(long key, ushort[] value, int length)
        {
            Store(key, new UInt16Value(value, length));
            return 0L;
        }

        public long TryGetShortArray(long key, ref short[] value)
        {
			Int16Value stored;
            int n;
            if (!segments.ContainsKey(key))
            {
                return 1L;
            }
            stored = segments[key] as Int16Value;
            if (stored == null)
            {
                return 2L;
            }
            // n starts as the stored count and is capped at value.Length. Four stored shorts into
            // a 10-element value copy 4 elements and leave value[4] to value[9] as they were.
            n = stored.GetValues().Length;
            if (n > value.Length) {
                n = value.Length;
            }
            // Uses the same truncating copy as TryGetByteArray, and a null value throws before
            // anything is copied.
            Array.Copy(stored.GetValues(), 0, value, 0, n);
            return 0L;
        }

        public long TryGetUShortArray(long key, ref ushort[] value)
        {
            UInt16Value stored;
            int n;
            if (!segments.ContainsKey(key))
            {
                return 1L;
            }
            stored = segments[key] as UInt16Value;
            if (stored == null)
            {
                return 2L;
            }
            // Same capped copy as TryGetShortArray, using the stored count of unsigned shorts.
            n = stored.GetValues().Length;
            if (n > value.Length) {
                n = value.Length;
            }
            Array.Copy(stored.GetValues(), 0, value, 0, n);
            return 0L;
        }

        public long PutInt(long key, int value)
        {
            Store(key, new IntValue(value));
            return 0L;
        }

        /// <summary>
        /// UIntValue is a separate type from IntValue, so mixing PutInt and TryGetUInt at one key
        /// gives status 2.
        /// </summary>
        public long PutUInt(long key, uint value)
        {
            Store(key, new UIntValue(value));
            return 0L;
        }

        public long TryGetInt(long key, ref int value)
        {
            if (!segments.ContainsKey(key))
            {
                return 1L;
            }

            IntValue stored = segments[key] as IntValue;
            if (stored == null)
            {
                return 2L;
            }

            // Reads element 0, so this also works on a key filled by PutIntArray and returns that
            // array's first value.
            value = stored.GetValues()[0];
            return 0L;
        }

        public long TryGetUInt(long key, ref uint value)
        {
            if (!segments.ContainsKey(key))
            {
                return 1L;
            }

            UIntValue stored = segments[key] as UIntValue;
            if (stored == null)
            {
                return 2L;
            }

            value = stored.GetValues()[0];
            return 0L;
        }

        public long PutIntArray(long key, int[] value, int length)
        {
            Store(key, new IntValue(value, length));
            return 0L;
        }

        public long PutUIntArray(long key, uint[] value, int length)
        {
            Store(key, new UIntValue(value, length));
            return 0L;
        }

        public long TryGetIntArray(long key, ref int[] value)
        {
            IntValue stored;
            int n;
            if (!segments.ContainsKey(key))
            {
                return 1L;
            }
            stored = segments[key] as IntValue;
            if (stored == null)
            {
                return 2L;
            }
            n = stored.GetValues().Length;
            if (n > value.Length) {
                n = value.Length;
            }
            // Copies the smaller of the stored count and value.Length, starting at index 0 in both
            // arrays.
            Array.Copy(stored.GetValues(), 0, value, 0, n);
            return 0L;
        }

        public long TryGetUIntArray(long key, ref uint[] value)
        {
            UIntValue stored;
            int n;
            if (!segments.ContainsKey(key))
            {
                return 1L;
            }
            stored = segments[key] as UIntValue;
            if (stored == null)
            {
                return 2L;
            }
            n = stored.GetValues().Length;
            if (n > value.Length) {
                n = value.Length;
            }
            Array.Copy(stored.GetValues(), 0, value, 0, n);
            return 0L;
        }

        /// <summary>
        /// A float is held as SingleValue. TryGetDouble on that key returns 2 rather than widening
        /// the value.
        /// </summary>
        public long PutFloat(long key, float value)
        {
            Store(key, new SingleValue(value));
            return 0L;
        }

        public long TryGetFloat(long key, ref float value)
        {
            if (!segments.ContainsKey(key))
            {
                return 1L;
            }

            SingleValue stored = segments[key] as SingleValue;
            if (stored == null)
            {
                return 2L;
            }

            // Takes the first element, like the other scalar reads.
            value = stored.GetValues()[0];
            return 0L;
        }

        public long PutFloatArray(long key, float[] value, int length)
        {
            Store(key, new SingleValue(value, length));
            return 0L;
        }

        public long TryGetFloatArray(long key, ref float[] value)
        {
            SingleValue stored;
            int n;
            if (!segments.ContainsKey(key))
            {
                return 1L;
            }
            stored = segments[key] as SingleValue;
            if (stored == null)
            {
                return 2L;
            }
            n = stored.GetValues().Length;
            if (n > value.Length) {
                n = value.Length;
            }
            Array.Copy(stored.GetValues(), 0, value, 0, n);
            return 0L;
        }

        /// <summary>
        /// Doubles get their own segment type, so a double key is readable only through
        /// TryGetDouble or TryGetDoubleArray.
        /// </summary>
        public long PutDouble(long key, double value)
        {
            Store(key, new DoubleValue(value));
            return 0L;
        }

        public long TryGetDouble(long key, ref double value)
        {
            if (!segments.ContainsKey(key))
            {
                return 1L;
            }

            DoubleValue stored = segments[key] as DoubleValue;
            if (stored == null)
            {
                return 2L;
            }

            value = stored.GetValues()[0];
            return 0L;
        }

        public long PutDoubleArray(long key, double[] value, int length)
        {
            Store(key, new DoubleValue(value, length));
            return 0L;
        }

        public long TryGetDoubleArray(long key, ref double[] value)
        {
            DoubleValue stored;
            int n;
            if (!segments.ContainsKey(key))
            {
                return 1L;
            }
            stored = segments[key] as DoubleValue;
            if (stored == null)
            {
                return 2L;
            }
            n = stored.GetValues().Length;
            if (n > value.Length) {
                n = value.Length;
            }
            Array.Copy(stored.GetValues(), 0, value, 0, n);
            return 0L;
        }

        /// <summary>
        /// long and ulong follow the same pattern as the other types. They use separate segment
        /// types, scalar reads take element 0, and array reads copy at most value.Length elements.
        /// </summary>
        public long PutLong(long key, long value)
        {
            Store(key, new LongValue(value));
            return 0L;
        }

        public long PutULong(long key, ulong value)
        {
            Store(key, new ULongValue(value));
            return 0L;
        }

        public long TryGetLong(long key, ref long value)
        {
            if (!segments.ContainsKey(key))
            {
                return 1L;
            }

            LongValue stored = segments[key] as LongValue;
            if (stored == null)
            {
                return 2L;
            }

            value = stored.GetValues()[0];
            return 0L;
        }

        public long TryGetULong(long key, ref ulong value)
        {
            if (!segments.ContainsKey(key))
            {
                return 1L;
            }

            ULongValue stored = segments[key] as ULongValue;
            if (stored == null)
            {
                return 2L;
            }

            value = stored.GetValues()[0];
            return 0L;
        }

        public long PutLongArray(long key, long[] value, int length)
        {
            Store(key, new LongValue(value, length));
            return 0L;
        }

        public long PutULongArray(long key, ulong[] value, int length)
        {
            Store(key, new ULongValue(value, length));
            return 0L;
        }

        public long TryGetLongArray(long key, ref long[] value)
        {
            LongValue stored;
			long n;
            if (!segments.ContainsKey(key))
            {
                return 1L;
            }
            stored = segments[key] as LongValue;
            if (stored == null)
            {
                return 2L;
            }
            // n is a long here, yet it is capped by value.Length and passed to the Array.Copy
            // overload that takes a long count.
            n = stored.GetValues().Length;
            if (n > value.Length) {
                n = value.Length;
            }
            Array.Copy(stored.GetValues(), 0, value, 0, n);
            return 0L;
        }

        public long TryGetULongArray(long key, ref ulong[] value)
        {
            ULongValue stored;
            int n;
            if (!segments.ContainsKey(key))
            {
                return 1L;
            }
            stored = segments[key] as ULongValue;
            if (stored == null)
            {
                return 2L;
            }
            // Capped the same way as the other array reads, so an empty value array copies nothing
            // and still returns 0.
            n = stored.GetValues().Length;
            if (n > value.Length) {
                n = value.Length;
            }
            Array.Copy(stored.GetValues(), 0, value, 0, n);
            return 0L;
        }

        /// <summary>
        /// Check exist of segment.
        /// </summary>
        public long CheckAllKeysPresent()
        {
            // Walks every key from 0 through maxKey inclusive. With keys {0, 1, 3}, maxKey is 3
            // and the walk stops at 2. An empty store fails at 0.
            for (long i = 0; i <= maxKey; ++i) {
                if (!segments.ContainsKey(i)) {
					// Only the first missing key is reported, and the walk ends there with status
					// 1.
					ErrorReporter.Report(ErrorCode.SegmentMissing);
					return 1L;
				}
            }
            return 0L;
        }

        /// <summary>
        /// Resource release
        /// </summary>
        public void Reset()
        {
            // Setting maxKey back to 0 means an emptied store still expects key 0 before a later
            // ReadAllBlocks or WriteAllBlocks can succeed.
            maxKey = 0;
            segments.Clear();
        }

        /// <summary>
        /// Joins all segments in key order into buffer.
        /// </summary>
        public long ReadAllBlocks(ref byte[] buffer)
        {
            // n counts the bytes joined so far and is also the next write position in array.
            int n = 0;

            // On a gap, buffer is left untouched and the method returns 1.
            if (CheckAllKeysPresent() != 0L) {
                return 1L;
            }
			// The joined bytes are staged in array, which starts at 2048 bytes and grows as
			// needed, before buffer is sized to fit them.
			byte[] array = new byte[2048];

			// Uses the same key range and order as CheckAllKeysPresent, so a segment's place in
			// the joined bytes follows from its key.
			for (long key = 0L; key <= maxKey; ++key) {
                if (!segments.ContainsKey(key))
                {
                    // A key found absent during this walk is reported as in CheckAllKeysPresent,
                    // but the method returns 2 instead of 1.
                    ErrorReporter.Report(ErrorCode.SegmentMissing);
                    return 2L;
                }

                StoredValue segment = segments[key];
				// Each segment's ToBytes result is appended as is, with no length or separator
				// between segments.
				byte[] bytes = segment.ToBytes();
				if (n + bytes.Length > array.Length) {
					// Grows to at least double the current size. At n = 2000 with 100 new bytes,
					// 2100 exceeds 2048, so the array grows to max(4096, 2100) = 4096. With 5000
					// new bytes it grows to 7000 instead.
					Array.Resize(ref array, Math.Max(array.Length * 2, n + bytes.Length));
				}

				ArrayUtil.CopyRange(array, n, bytes, 0L, bytes.Length);
				// Advancing n by each segment's length keeps the segments back to back in array.
				n += bytes.Length;
			}

			// buffer is resized to exactly the joined length, so its earlier length does not matter. A
			// null buffer is created by Array.Resize.
			Array.Resize(ref buffer, n);

			// Only the first n bytes of array hold joined data, so only they reach buffer. The
			// rest of the staging array is dropped.
			ArrayUtil.CopyRange(buffer, 0L, array, 0L, n);

			return 0L;
        }

        /// <summary>
        /// Gives each segment, in key order, its bytes from buffer.
        /// </summary>
        public long WriteAllBlocks(byte[] buffer)
        {
			// Keys are visited in the same order as ReadAllBlocks, so buffer is expected in that
			// layout, and offset runs through it.
			int offset = 0;
			// Keys run from 0 through maxKey. Negative keys are never visited, so they take no
			// bytes from buffer.
			for (long key = 0L; key <= maxKey; ++key) {
                if (!segments.ContainsKey(key))
                {
                    // Unlike ReadAllBlocks, a missing key here returns 1 without calling
                    // ErrorReporter, and no later segment receives bytes.
                    return 1L;
                }

                StoredValue segment = segments[key];
                // Segments before a failing one have already been given their bytes from buffer.
                // Nothing is rolled back when a later segment returns nonzero.
                if (0L != segment.ReadInto(buffer, offset)) {
					return 2L;
				}
				// offset advances by the segment's Size. With sizes 4 and 8, the segments read at
				// offsets 0 and 4, and the next one would start at 12.
				offset += segment.Size;
			}
			return 0L;
		}

        /// <summary>
        /// Stores a segment under its key.
        /// </summary>
        private void Store(long key, StoredValue segment)
        {
            // The indexer adds the key or replaces its segment, so storing twice at one key keeps
            // only the later segment.
            segments[key] = segment;
            // Only a larger key moves maxKey. Storing key 5 in an empty store makes keys 0 through
            // 4 required too, while negative keys are kept but never raise maxKey.
            if (key > maxKey) {
                maxKey = key;
            }
        }
    }
}
