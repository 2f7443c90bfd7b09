/*
 * Negative codes, from -200 down to -257, each naming one long-valued setting covering colours,
 * line styles, images, text, dimensions, layers and pens. One extra member repeats an existing
 * code, so -226 has two names.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  [Guid("0A9ED406-8408-420C-BE61-643657FFACE0")]
  public enum LONG_OPTION
  {
    /// <summary>
    /// Codes fall by exactly one per member with no gaps from -200 to -257, so a new code fits at
    /// -258 without clashing.
    /// </summary>
    LONG_COLOR_LINE = -200,
    LONG_COLOR_DIMBOUND = -201,
    LONG_COLOR_DIMTEXT = -202,
    LONG_LINE_STYLE = -203,
    LONG_PTCOUNT = -204,
    LONG_XDATA = -205,
    LONG_IMAGE_HEIGHT = -206,
    LONG_IMAGE_WIDHT = -207,
    LONG_IMAGE_ALPHA = -208,
    LONG_FIT_PTCOUNT = -209,
    LONG_CTRL_PTCOUNT = -210,
    LONG_TEXT_ATT = -211,
    LONG_DISPLAY_WIDTH = -212,
    LONG_POINT_TYPE = -213,
    LONG_LOOP_COUNT = -214,
    LONG_LINE_SPACE_STYLE = -215,
    LONG_IMAGE_TRANSPARENT_COLOR = -216,
    LONG_COLOR_BY_INSERT = -217,
    LONG_OFFSET_HATCH_LOOPSIZE = -218,
    LONG_OBJECT_BACK_COLOR = -219,
    LONG_GIF_ELAPSE = -220,
    LONG_COLOR_BY_GROUP = -221,
    LONG_SCREEN_HEI = -222,
    LONG_SCREEN_WID = -223,
    LONG_ATT_COUNT = -224,
    LONG_TEXT_ALI = -225,
    /// <summary>
    /// Enum.ToString and Enum.GetName on -226 may return either this name or lo_LayerColor, since
    /// .NET does not define which of two equal members it picks; compare values, not names.
    /// </summary>
    LONG_COLOR_BY_LAYER = -226,
    LONG_GROUP_IS_MANAGE = -227,
    LONG_FILL_COLOR = -228,
    LONG_BITMAP_SAVE_FILENAME = -229,
    LONG_DIM_ALTD = -230,
    LONG_DIM_ALTTD = -231,
    LONG_DIM_ALTU = -232,
    LONG_DIM_AUNIT = -233,
    LONG_DIM_DEC = -234,
    LONG_DIM_FIT = -235,
    LONG_DIM_JUST = -236,
    LONG_DIM_TAD = -237,
    LONG_DIM_TDEC = -238,
    LONG_DIM_TFAC = -239,
    LONG_DIM_TOLJ = -240,
    LONG_DIM_UNIT = -241,
    LONG_DIM_ZIN = -242,
    LONG_DIM_DIS = -243,
    LONG_DIM_INDEX = -244,
    LONG_CIRCLE_FILLED = -245,
    LONG_VISABLE = -246,
    LONG_BSPLINE_DEGREE = -247,
    LONG_BSPLINE_KNOT_SIZE = -248,
    LONG_POS_EDGE_SIZE = -249,
    LONG_POS_EDGE_WITH_LTYPE_SIZE = -250,
    LONG_LAYER_COLOR = -251,
    LONG_LAYER_VISIBILITY = -252,
    LONG_LAYER_LOCK = -253,
    LONG_LAYER_FREEZE = -254,
    LONG_LAYER_WIDTH = -255,
    LONG_DRAW_KEY_POINT = -256,
    LONG_PEN_NUMBER = -257,
    /// <summary>
    /// The object's own colour, the same code as LONG_COLOR_BY_LAYER.
    /// </summary>
    lo_LayerColor = -226,
  }
}
