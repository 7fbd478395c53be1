' Stand-in for the drawing control BTIS.MetaDraw, which can't be had: the enumerations and event
' arguments that the sample forms use. Only the members they call are named.

''' <summary>Handles 1 to 10 are sets of objects; objects are numbered from 11.</summary>
Public Enum ObjHandle
    objGroup1 = 1
    objGroup2 = 2
    metaCurRect = 3
    metaCurEllipse = 4
End Enum

''' <summary>1 is a rectangle, 2 an ellipse; 1, 2, 4, 12 and 30 to 35 stay unnamed.</summary>
Public Enum ObjectTypes
    moBezier = 3
    moLines = 5
    moArc = 6
    moPolyline = 7
    moPolygon = 8
    moQPolygon = 9
    moEditText = 10
    ObjText = 11
    moImage = 13
    moLink = 14
End Enum

Public Enum ObjMove
    moNext = 0
    NextObject = 0
    FirstObject = 0
    NextFrame = 1
    SelectGroup = 2
    FindObjectGroupID = 3
    NextObjectGroupID = 4
    moFirst = 14
End Enum

Public Enum CoordType
    Logical = 0
End Enum

''' <summary>0 is no shadow; any other value draws it.</summary>
Public Enum ObjShadow
    None = 0
End Enum

Public Enum MousePointer
    [Default] = 0
End Enum

Public Enum EditMode
    View = 0
End Enum

<Flags()> Public Enum EditFlags
    None = 0
End Enum

Public Enum Actions
    SelectMode = 1
End Enum

<Flags()> Public Enum MoveFlags
    UseLogical = 1
    IgnoreHotspots = 2
    MvFlgNoUndo = 4
    moRelative = 8
    moSelectedOnly = 16
End Enum

Public Enum HotSpot
    [On] = 1
    Enter = 1
    MouseEnter = 1
    Leave = 2
    MouseLeave = 2
End Enum

Public Enum LinkIndex
    None = 0
End Enum

Public Enum LinkStyle
    None = 0
End Enum

''' <summary>0 transparent, 1 opaque: the ground of a hatched fill.</summary>
Public Enum BackStyle
    Transparent = 0
    Opaque = 1
End Enum

Public Enum FillStyle
    Solid = 0
    Transparent = 1
    FwdDiagonal = 2
    BwdDiagonal = 3
    Cross = 4
    DiagonalCross = 5
End Enum

''' <summary>0 solid, 1 to 4 dashes and dots, 5 none, 6 solid.</summary>
Public Enum LineStyle
    Solid = 0
End Enum

Public Enum ChangeType
    chtAdd = 1
    chtSize = 2
End Enum

Public Enum GradientStyle
    gsNone = 0
    gsHorizontal = 1
    gsVertical = 2
    gsBothVert = 3
    gsBothHorz = 4
End Enum

Public Enum BackPictureAlignments
    bpTile = 0
    bpStretch = 1
    bpAlignTopLeft = 2
    bpAlignTopCenter = 3
    bpAlignTopRight = 4
    bpAlignMiddleLeft = 5
    bpAlignMiddleCenter = 6
    bpAlignMiddleRight = 7
    bpAlignBottomLeft = 8
    bpAlignBottomCenter = 9
    bpAlignBottomRight = 10
End Enum

<Flags()> Public Enum PictureFlags
    pfPicture = 1
    pfTransparent = 2
    pfFullable = 4
End Enum

<Flags()> Public Enum ChangeCoordsFlags
    ccScrollBars = 1
    ccToMMetafile = 2
    ccCtrlFlag = 4
End Enum

Public Enum PictureSource
    psFile = 0
    psBackPicture = 1
End Enum

Public Enum AutoScaleMode
    metaNoScale = 0
    metaFitToWindow = 1
    NormalToScreen = 2
End Enum

Public Class HotSpotEventArgs
    Inherits EventArgs
    Public State As HotSpot
End Class

Public Class HitObjectEventArgs
    Inherits EventArgs
End Class

Public Class ChangeEventArgs
    Inherits EventArgs
    Public Type As ChangeType
End Class
