Public Enum GcodeType
    Hacksaw = 1
    Milling = 2
End Enum
Public Enum EmeryCutterType
    V = 0
    U = 1
    W = 2
    O = 3
End Enum
Public Enum EmeryMaterial
    金钢轮 = 0
    抛光轮 = 1
    树脂轮 = 2
End Enum
''' <summary>
''' Row-major 3×3 grid from 1: value = row×3 + column + 1, e.g. MIDDLE_RIGHT = 1×3 + 2 + 1 = 6.
''' </summary>
Public Enum Alignment
    TOP_LEFT = 1
    TOP_CENTER = 2
    TOP_RIGHT = 3
    MIDDLE_LEFT = 4
    MIDDLE_CENTER = 5
    MIDDLE_RIGHT = 6
    BOTTOM_LEFT = 7
    BOTTOM_CENTER = 8
    BOTTOM_RIGHT = 9
End Enum
Public Enum AngleType
    Degree = 0
    Radian = 1
End Enum
Public Enum DeepType
    SingleDeep = 0
    NumWaveDeep = 1
    LenWaveDeep = 2
    TwoDeep = 3
End Enum
Public Enum LeadType
    Length = 0
    Sacle = 1
End Enum
''' <summary>
''' Corner of the plate that G-code coordinates are measured from; 左下角点 is LeftDown. The
''' number is stored in Setting.sav and is the StartPointSet combo index.
''' </summary>
Public Enum StartPointType
    左下角点 = 0
    LeftDown = 0
    LeftTop = 1
    RightDown = 2
    RightTop = 3
End Enum
''' <summary>
''' Language groups named in code: 常用词汇 holds the material names (3.2.x, beside Tools_Edit's
''' 3.x captions), 车刀设置 the tool-list columns (10.1.x, beside ToolSelect's 10.x captions).
''' </summary>
Public Enum MyLanguageKeys
    常用词汇 = 3
    车刀设置 = 10
End Enum
