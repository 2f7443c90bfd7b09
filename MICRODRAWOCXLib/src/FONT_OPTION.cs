/*
 * Font style bit flags, each a separate power of two, combined with OR: bold plus oblique gives
 * 0x04 | 0x08 = 0x0C.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  [Guid("24DE008C-3B18-4E5B-8AE9-0E4FB93A0BF0")]
  public enum FONT_OPTION
  {
    FS_ISTTF = 0x01,
    FS_USEBIGFONT = 0x02,
    FS_BOLD = 0x04,
    FS_OBLIQUE = 0x08,
    FS_UNLINE = 0x10,
    FS_DELLINE = 0x20,
    FS_UPSIDEDOWN = 0x40,
    FS_BACKWORDS = 0x80,
    FS_VERTICAL = 0x100,
  }
}
