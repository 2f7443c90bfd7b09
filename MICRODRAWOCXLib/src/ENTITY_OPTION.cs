/*
 * Negative codes, -1 down to -12, one per kind of item set a caller can ask for, from all entities
 * to the current layer; every value is distinct.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  [Guid("1BFE70BE-6D63-4D76-BE57-5454EB57BA7F")]
  public enum ENTITY_OPTION
  {
    ENTLIST_ALL = -1,
    ENTLIST_SELECTED = -2,
    ENTLIST_SNAPED = -3,
    ENTLIST_LAYER = -4,
    ENTLIST_BLOCK = -5,
    ENTLIST_NAMEDVIEW = -6,
    ENTLIST_DIMSTYLE = -7,
    ENTLIST_TEXT_STYLE = -8,
    ENTLIST_LINE_TYPE = -9,
    ENTLIST_HATCH_TYPE = -10,
    LAYER_ALL = -11,
    LAYER_CURRENT = -12,
  }
}
