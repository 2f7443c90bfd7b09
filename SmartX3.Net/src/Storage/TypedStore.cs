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
        /// Keys are meant to run without gaps from 0 to maxKey. Because maxKey starts at 0, key 0
        /// is always required, so an empty store fails the presence check.
        /// </summary>
        private long maxKey = 0;
        private Dictionary<long, StoredValue> segments = new Dictionary<long, StoredValue>();
        /// <summary>
        /// Every Put returns 0. Storing under an existing key replaces its value, whatever type it
        /// held before.
        /// </summary>
        public long PutString(long p, string q, int r)
        {
            StringValue re = new StringValue(q, r);
            // When p is the highest key so far it becomes maxKey, which makes every lower key
            // required.
            Store(p, re);
            return 0L;
        }

        /// <summary>
        /// All TryGet methods share these status codes: 0 found, 1 no such key, 2 the key holds
        /// another type. On 1 or 2, q keeps the value passed in.
        /// </summary>
        public long TryGetString(long p, ref string q)
        {
            if(!segments.ContainsKey(p)) {
                return 1L;
            }
            StringValue ptr = segments[p] as StringValue;
            if (ptr == null)
			{
				return 2L;
			}

			q = ptr.Text();
            return 0L;
        }

        public long PutByte(long p, byte q)
        {
            ByteValue rb = new ByteValue(q);
            Store(p, rb);
            return 0L;
        }

        public long TryGetByte(long p, ref byte q)
        {
            if (!segments.ContainsKey(p)) {
                return 1L;
            }
            ByteValue ptr = segments[p] as ByteValue;
            if (ptr == null)
			{
				return 2L;
			}

			// Single-value getters read only the first element, even when the segment was stored
			// from an array.
			q = ptr.GetValues()[0];
            return 0L;
        }

        public long PutByteArray(long p, byte[] q, int r)
        {
            ByteValue rb = new ByteValue(q, r);
            Store(p, rb);
            return 0L;
        }

        public long TryGetByteArray(long p, ref byte[] q)
        {
            ByteValue r;
			long n;

            if (!segments.ContainsKey(p))
            {
                return 1L;
            }
            r = segments[p] as ByteValue;
            if (r == null)	{
                return 2L;
		    }

            // Copies min(stored, destination) elements. A stored 5 into a 3-element q copies 3,
            // and a stored 2 into a 3-element q leaves q[2] unchanged. q must not be null, or
            // reading its length throws.
            n = r.GetValues().Length;

            if (n > q.LongLength) {
                n = q.LongLength;
            }
            Array.Copy(r.GetValues(), 0, q, 0, n);

            return 0L;
        }

        public long PutShort(long p, short q)
        {
            Int16Value re = new Int16Value(q);
            Store(p, re);
            return 0L;
        }

        public long PutUShort(long p, ushort q)
        {
            UInt16Value re = new UInt16Value(q);
            Store(p, re);
            return 0L;
        }

        public long TryGetShort(long p, ref short q)
        {
			if (!segments.ContainsKey(p))
			{
				return 1L;
			}

			Int16Value ptr = segments[p] as Int16Value;
			if (ptr == null)
			{
				return 2L;
			}

			q = ptr.GetValues()[0];
			return 0L;
        }

        public long TryGetUShort(long p, ref ushort q)
        {
            if (!segments.ContainsKey(p))
            {
                return 1L;
            }

            UInt16Value ptr = segments[p] as UInt16Value;
            if (ptr == null)
            {
                return 2L;
            }

            q = ptr.GetValues()[0];
            return 0L;
        }

        public long PutShortArray(long p, short[] q, int r)
        {
            Int16Value re = new Int16Value(q, r);
            Store(p, re);
            return 0L;
        }

        public long PutUShortArray(long p, ushort[] q, int r)
        {
            UInt16Value re = new UInt16Value(q, r);
            Store(p, re);
            return 0L;
        }

        public long TryGetShortArray(long p, ref short[] q)
        {
			Int16Value ptr;
            int n;
            if (!segments.ContainsKey(p))
            {
                return 1L;
            }
            ptr = segments[p] as Int16Value;
            if (ptr == null)
            {
                return 2L;
            }
            n = ptr.GetValues().Length;
            if (n > q.Length) {
                n = q.Length;
            }
            // Uses the same truncating copy as TryGetByteArray, and a null q throws before
            // anything is copied.
            Array.Copy(ptr.GetValues(), 0, q, 0, n);
            return 0L;
        }

        public long TryGetUShortArray(long p, ref ushort[] q)
        {
            UInt16Value ptr;
            int n;
            if (!segments.ContainsKey(p))
            {
                return 1L;
            }
            ptr = segments[p] as UInt16Value;
            if (ptr == null)
            {
                return 2L;
            }
            n = ptr.GetValues().Length;
            if (n > q.Length) {
                n = q.Length;
            }
            Array.Copy(ptr.GetValues(), 0, q, 0, n);
            return 0L;
        }

        public long PutInt(long p, int q)
        {
            IntValue re = new IntValue(q);
            Store(p, re);
            return 0L;
        }

        public long PutUInt(long p, uint q)
        {
            UIntValue re = new UIntValue(q);
            Store(p, re);
            return 0L;
        }

        public long TryGetInt(long p, ref int q)
        {
            if (!segments.ContainsKey(p))
            {
                return 1L;
            }

            IntValue ptr = segments[p] as IntValue;
            if (ptr == null)
            {
                return 2L;
            }

            q = ptr.GetValues()[0];
            return 0L;
        }

        public long TryGetUInt(long p, ref uint q)
        {
            if (!segments.ContainsKey(p))
            {
                return 1L;
            }

            UIntValue ptr = segments[p] as UIntValue;
            if (ptr == null)
            {
                return 2L;
            }

            q = ptr.GetValues()[0];
            return 0L;
        }

        public long PutIntArray(long p, int[] q, int r)
        {
            IntValue re = new IntValue(q, r);
            Store(p, re);
            return 0L;
        }

        public long PutUIntArray(long p, uint[] q, int r)
        {
            UIntValue re = new UIntValue(q, r);
            Store(p, re);
            return 0L;
        }

        public long TryGetIntArray(long p, ref int[] q)
        {
            IntValue ptr;
            int n;
            if (!segments.ContainsKey(p))
            {
                return 1L;
            }
            ptr = segments[p] as IntValue;
            if (ptr == null)
            {
                return 2L;
            }
            n = ptr.GetValues().Length;
            if (n > q.Length) {
                n = q.Length;
            }
            Array.Copy(ptr.GetValues(), 0, q, 0, n);
            return 0L;
        }

        public long TryGetUIntArray(long p, ref uint[] q)
        {
            UIntValue ptr;
            int n;
            if (!segments.ContainsKey(p))
            {
                return 1L;
            }
            ptr = segments[p] as UIntValue;
            if (ptr == null)
            {
                return 2L;
            }
            n = ptr.GetValues().Length;
            if (n > q.Length) {
                n = q.Length;
            }
            Array.Copy(ptr.GetValues(), 0, q, 0, n);
            return 0L;
        }

        public long PutFloat(long p, float q)
        {
            SingleValue re = new SingleValue(q);
            Store(p, re);
            return 0L;
        }

        public long TryGetFloat(long p, ref float q)
        {
            if (!segments.ContainsKey(p))
            {
                return 1L;
            }

            SingleValue ptr = segments[p] as SingleValue;
            if (ptr == null)
            {
                return 2L;
            }

            q = ptr.GetValues()[0];
            return 0L;
        }

        public long PutFloatArray(long p, float[] q, int r)
        {
            SingleValue re = new SingleValue(q, r);
            Store(p, re);
            return 0L;
        }

        public long TryGetFloatArray(long p, ref float[] q)
        {
            SingleValue ptr;
            int n;
            if (!segments.ContainsKey(p))
            {
                return 1L;
            }
            ptr = segments[p] as SingleValue;
            if (ptr == null)
            {
                return 2L;
            }
            n = ptr.GetValues().Length;
            if (n > q.Length) {
                n = q.Length;
            }
            Array.Copy(ptr.GetValues(), 0, q, 0, n);
            return 0L;
        }

        public long PutDouble(long p, double q)
        {
            DoubleValue re = new DoubleValue(q);
            Store(p, re);
            return 0L;
        }

        public long TryGetDouble(long p, ref double q)
        {
            if (!segments.ContainsKey(p))
            {
                return 1L;
            }

            DoubleValue ptr = segments[p] as DoubleValue;
            if (ptr == null)
            {
                return 2L;
            }

            q = ptr.GetValues()[0];
            return 0L;
        }

        public long PutDoubleArray(long p, double[] q, int r)
        {
            DoubleValue re = new DoubleValue(q, r);
            Store(p, re);
            return 0L;
        }

        public long TryGetDoubleArray(long p, ref double[] q)
        {
            DoubleValue ptr;
            int n;
            if (!segments.ContainsKey(p))
            {
                return 1L;
            }
            ptr = segments[p] as DoubleValue;
            if (ptr == null)
            {
                return 2L;
            }
            n = ptr.GetValues().Length;
            if (n > q.Length) {
                n = q.Length;
            }
            Array.Copy(ptr.GetValues(), 0, q, 0, n);
            return 0L;
        }

        public long PutLong(long p, long q)
        {
            LongValue re = new LongValue(q);
            Store(p, re);
            return 0L;
        }

        public long PutULong(long p, ulong q)
        {
            ULongValue re = new ULongValue(q);
            Store(p, re);
            return 0L;
        }

        public long TryGetLong(long p, ref long q)
        {
            if (!segments.ContainsKey(p))
            {
                return 1L;
            }

            LongValue ptr = segments[p] as LongValue;
            if (ptr == null)
            {
                return 2L;
            }

            q = ptr.GetValues()[0];
            return 0L;
        }

        public long TryGetULong(long p, ref ulong q)
        {
            if (!segments.ContainsKey(p))
            {
                return 1L;
            }

            ULongValue ptr = segments[p] as ULongValue;
            if (ptr == null)
            {
                return 2L;
            }

            q = ptr.GetValues()[0];
            return 0L;
        }

        public long PutLongArray(long p, long[] q, int r)
        {
            LongValue re = new LongValue(q, r);
            Store(p, re);
            return 0L;
        }

        public long PutULongArray(long p, ulong[] q, int r)
        {
            ULongValue re = new ULongValue(q, r);
            Store(p, re);
            return 0L;
        }

        public long TryGetLongArray(long p, ref long[] q)
        {
            LongValue ptr;
			long n;
            if (!segments.ContainsKey(p))
            {
                return 1L;
            }
            ptr = segments[p] as LongValue;
            if (ptr == null)
            {
                return 2L;
            }
            n = ptr.GetValues().Length;
            if (n > q.Length) {
                n = q.Length;
            }
            Array.Copy(ptr.GetValues(), 0, q, 0, n);
            return 0L;
        }

        public long TryGetULongArray(long p, ref ulong[] q)
        {
            ULongValue ptr;
            int n;
            if (!segments.ContainsKey(p))
            {
                return 1L;
            }
            ptr = segments[p] as ULongValue;
            if (ptr == null)
            {
                return 2L;
            }
            n = ptr.GetValues().Length;
            if (n > q.Length) {
                n = q.Length;
            }
            Array.Copy(ptr.GetValues(), 0, q, 0, n);
            return 0L;
        }

        /// <summary>
        /// Check exist of segment.
        /// </summary>
        public long CheckAllKeysPresent()
        {
            // Walks every key from 0 to maxKey. The first gap is reported and ends the check with
            // 1.
            for (long i = 0; i <= maxKey; ++i) {
                if (!segments.ContainsKey(i)) {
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
            // maxKey goes back to 0, not below it, so after a reset the store still expects key 0.
            maxKey = 0;
            segments.Clear();
        }

        /// <summary>
        /// Joins all segments in key order into p.
        /// </summary>
        public long ReadAllBlocks(ref byte[] p)
        {
            int n = 0;

            // On a gap, p is left untouched and the method returns 1.
            if (CheckAllKeysPresent() != 0L) {
                return 1L;
            }
			// The joined bytes are staged in this buffer, which starts at 2048 bytes and grows as
			// needed, before p is sized to fit them.
			byte[] array = new byte[2048];

			// Order follows the keys, not the order of insertion. Segments of 4 and 8 bytes under
			// keys 0 and 1 give n = 12, with key 0's bytes first.
			for (long num = 0L; num <= maxKey; ++num) {
                if (!segments.ContainsKey(num))
                {
                    ErrorReporter.Report(ErrorCode.SegmentMissing);
                    return 2L;
                }

                StoredValue segment = segments[num];
				byte[] bytes = segment.ToBytes();
				if (n + bytes.Length > array.Length) {
					Array.Resize(ref array, Math.Max(array.Length * 2, n + bytes.Length));
				}

				ArrayUtil.CopyRange(array, n, bytes, 0L, bytes.Length);
				n += bytes.Length;
			}

			// p is resized to exactly the joined length, so its earlier length does not matter. A
			// null p is created by Array.Resize.
			Array.Resize(ref p, n);

			ArrayUtil.CopyRange(p, 0L, array, 0L, n);

			return 0L;
        }

        /// <summary>
        /// Writes all segments in key order into p.
        /// </summary>
        public long WriteAllBlocks(byte[] p)
        {
			// Keys are visited in the same order as ReadAllBlocks, so p is expected in that
			// layout. num is the running offset into p.
			int num = 0;
			for (long num2 = 0L; num2 <= maxKey; ++num2) {
                // A gap returns 1 without a report, unlike CheckAllKeysPresent.
                if (!segments.ContainsKey(num2))
                {
                    return 1L;
                }

                StoredValue segment = segments[num2];
                // Segments before a failing one have already been given their bytes from p.
                // Nothing is rolled back when a later segment returns nonzero.
                if (0L != segment.ReadInto(p, num)) {
					return 2L;
				}
				// Each segment's Size sets where the next one begins. Sizes 4 and 8 use offsets 0
				// and 4 and end at 12.
				num += segment.Size;
			}
			return 0L;
		}

        /// <summary>
        /// Stores a segment under its key.
        /// </summary>
        private void Store(long p, StoredValue q)
        {
            segments[p] = q;
            // maxKey only grows, and only Reset lowers it. Negative keys are stored but lie
            // outside the 0..maxKey walks, so they are never checked, joined or written.
            if (p > maxKey) {
                maxKey = p;
            }
        }
    }
}
