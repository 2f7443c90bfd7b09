/*
 * Abstracts native device calls: handles come from QueryRange, which filters by vendor and product
 * id, or from Create, and are then passed to the transform, read, write, region and protection
 * calls.
 */
namespace NativeInterop
{
    internal interface INativeApi
    {
        long QueryRange(uint vendorId, uint productId, out long[] handles);
        long Release(long handle);
        long Create();
        long Transform(long handle, byte[] input, byte[] output, int timeout);
        long SetRegion(long handle, int region, int start, int length, int mode);
        /// <summary>
        /// The ref parameters mirror SetRegion's arguments.
        /// </summary>
        long GetRegion(long handle, ref int region, ref int start, ref int length, ref int mode);
        long Write(long handle, byte[] data);
        byte[] Read(long handle);
        long Protect(long handle, DeviceStates.DeviceState state);
        long Unprotect(long handle, DeviceStates.DeviceState state);
    }
}
