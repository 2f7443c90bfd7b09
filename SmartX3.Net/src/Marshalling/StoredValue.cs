/*
 * Contract for a value exchanged as raw bytes, exposing its type and size measures.
 */
using System;
namespace Marshalling
{
    internal interface StoredValue
    {

        byte[] ToBytes();
        long ReadInto(byte[] buffer, int offset);
        System.Type VarType { get; }
        int Length { get; }
        int Size { get; }
        int TypeSize { get; }
    }
}
