/*
 * Layer state bit flags, each a separate power of two, combined with OR: visible and locked gives
 * 0x01 | 0x02 = 0x03.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  [Guid("97D4C941-11E7-4D37-8A99-09A798AF29E9")]
  public enum LAYER_OPTION
  {
    LAYER_OPTION_VISIBILITY = 0x01,
    LAYER_OPTION_LOCK = 0x02,
    LAYER_OPTION_FREEZE = 0x04,
    LAYER_OPTION_PLOT = 0x08,
    LAYER_OPTION_DISABLE = 0x10,
  }
}
