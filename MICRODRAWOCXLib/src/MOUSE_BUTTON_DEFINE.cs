/*
 * Mouse event codes for move and for down, up and double-click on the left, right and middle
 * buttons.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  [Guid("726DB1CF-FFCF-435A-980A-799A7E0BC10C")]
  public enum MOUSE_BUTTON_DEFINE
  {
    MOUSE_MOUSEMOVE = 0x0200,
    MOUSE_LBUTTONDOWN = 0x0201,
    MOUSE_LBUTTONUP = 0x0202,
    MOUSE_LBUTTONDBLCLK = 0x0203,
    MOUSE_RBUTTONDOWN = 0x0204,
    MOUSE_RBUTTONUP = 0x0205,
    MOUSE_RBUTTONDBLCLK = 0x0206,
    MOUSE_MBUTTONDOWN = 0x0207,
    /// <summary>
    /// Values jump from 0x0207 to 0x0258 here, so don't derive codes by adding offsets.
    /// </summary>
    MOUSE_MBUTTONUP = 0x0258,
    MOUSE_MBUTTONDBLCLK = 0x0259,
  }
}
