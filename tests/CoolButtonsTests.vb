Imports BTIS.MetaDraw
Imports CoolButtons
Imports Xunit

Public Class CoolButtonsTests
    Inherits FormTest(Of Form1)

    ' The picture's buttons are 11 to 13; Form1_Load adds the status text as 14.
    Private ReadOnly md As MetaDraw = f.MetaDraw1

    Private Function Status() As String
        md.Current = 14
        Return md.Text
    End Function

    ''' <summary>Moves the pointer onto a button and holds the mouse down there; returns its bounds before.</summary>
    Private Function PressOn(ByVal handle As Integer) As Rectangle
        md.Current = handle
        Dim b = md.ObjGetBounds(CoordType.Logical)
        Dim pt = PixelOf(md, b.Left + 20, b.Top + 20)
        Mouse(md, "Move", pt)
        Mouse(md, "Down", pt)
        Return b
    End Function

    <Fact> Public Sub LoadAddsTheStatusText()
        Assert.Equal("The  button last clicked: ", Status())
    End Sub

    <Fact> Public Sub PressingMovesTheButtonByTheOffsetAndDropsItsShadowUntilRelease()
        md.Current = 13
        Dim other = md.ObjGetBounds(CoordType.Logical)
        Dim before = PressOn(12)
        md.Current = 12
        Assert.Equal(before.Location + New Size(10, 10), md.ObjGetBounds(CoordType.Logical).Location)
        Assert.Equal(0, md.ObjShadowOfsX)
        Assert.Equal(0, md.ObjShadowOfsY)
        ' Dragged onto another button before the release: the pressed one still comes back.
        Mouse(md, "Move", PixelOf(md, other.Left + 20, other.Top + 20))
        Mouse(md, "Up", Point.Empty)
        md.Current = 13
        Assert.Equal(other, md.ObjGetBounds(CoordType.Logical))
        md.Current = 12
        Assert.Equal(before, md.ObjGetBounds(CoordType.Logical))
        Assert.Equal(10, md.ObjShadowOfsX)
        Assert.Equal(10, md.ObjShadowOfsY)
    End Sub

    <Fact> Public Sub APressNamesTheButtonInTheStatusText()
        PressOn(13)
        Assert.Equal("The  button last clicked: Blue", Status())
    End Sub
End Class
