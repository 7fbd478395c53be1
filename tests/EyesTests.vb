Imports BTIS.MetaDraw
Imports Eyes
Imports Xunit

''' <summary>
''' Tests of Eyes' Form1: pupils that follow the pointer, a pair of objects that swap visibility as
''' the pointer enters or leaves the eyes, and a click that turns on selection mode. The tests read
''' object bounds and visibility by making each handle Current in turn.
''' </summary>
Public Class EyesTests
    Inherits FormTest(Of Form1)

    ' The picture: 11 the face, 12 the eyes' group with 13 to 16 (left white, left pupil, right
    ' white, right pupil), then 17 and 18 with the eyes' GroupID.
    Private ReadOnly md As MetaDraw = f.MetaDraw1

    ''' <summary>
    ''' The integer midpoint of the object's left and right edges.
    ''' </summary>
    Private Function CentreX(ByVal handle As Integer) As Integer
        md.Current = handle
        Dim b = md.ObjGetBounds(CoordType.Logical)
        Return (b.Left + b.Right) \ 2
    End Function

    Private Function Visible(ByVal handle As Integer) As Boolean
        md.Current = handle
        Return md.ObjVisible
    End Function

    <Fact> Public Sub StartShowsTheFaceWithGroupedEyesOnAqua()
        Assert.Equal(Color.Aqua, md.PicBackColor)
        md.ObjMove(ObjMove.SelectGroup)
        Assert.Equal(12, md.Current)
        ' The count of 8 covers handles 11 to 18.
        Assert.Equal(4, md.ObjCount(ObjHandle.objGroup1) - 4)
        Assert.False(Visible(17))
        Assert.True(Visible(18))
    End Sub

    <Fact> Public Sub ThePupilsFollowThePointer()
        ' Logical y 1850 is taken as the row of the eyes.
        Dim eyeRow = PixelOf(md, 0, 1850).Y
        Mouse(md, "Move", New Point(md.ClientSize.Width - 1, eyeRow))
        ' At the right edge, each pupil's centre is right of its white (14 of 13, 16 of 15).
        Assert.True(CentreX(14) > CentreX(13) AndAlso CentreX(16) > CentreX(15))
        Mouse(md, "Move", New Point(0, eyeRow))
        Assert.True(CentreX(14) < CentreX(13) AndAlso CentreX(16) < CentreX(15))
    End Sub

    <Fact> Public Sub EnteringTheEyesSwapsTheGroupIDObjectsAndLeavingSwapsThemBack()
        ' Logical (1800, 1400) lies on the eyes, so this move enters them; the move to the corner
        ' leaves them.
        Mouse(md, "Move", PixelOf(md, 1800, 1400))
        Assert.True(Visible(17))
        Assert.False(Visible(18))
        Mouse(md, "Move", New Point(0, 0))
        Assert.False(Visible(17))
        Assert.True(Visible(18))
    End Sub

    <Fact> Public Sub AClickPutsTheControlInSelectionModeWhereObjectsDrag()
        ' The click sets EditMode 11. A 20-pixel drag from logical (1500, 4000) then moves the
        ' face, 11, so its left edge passes 1000.
        Raise(md, "OnClick", EventArgs.Empty)
        Assert.Equal(11, CInt(md.EditMode))
        Dim start = PixelOf(md, 1500, 4000)
        Mouse(md, "Down", start)
        Mouse(md, "Move", start + New Size(20, 0))
        Mouse(md, "Up", start + New Size(20, 0))
        md.Current = 11
        Assert.True(md.ObjLeft > 1000)
    End Sub
End Class
