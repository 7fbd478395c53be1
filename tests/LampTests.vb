Imports BTIS.MetaDraw
Imports Lamp
Imports Xunit

''' <summary>
''' Tests of Lamp's Form1: a light switch that recolours the picture and the shapes, a lamp at the
''' pointer that turns each shadow away from it, and controls for shadow length, style, colour and
''' edit mode. EveryObject reads one attribute from each object in turn. The offset bar needs
''' OnScroll raised by hand, because setting Value alone raises no event.
''' </summary>
Public Class LampTests
    Inherits FormTest(Of Form1)

    Private ReadOnly md As MetaDraw = f.MetaDraw1

    <Fact> Public Sub StartShowsThePictureWithTheLightOff()
        Assert.True(md.ObjCount(ObjHandle.objGroup1) >= 4)
        Assert.Equal(Color.DarkGray, md.PicBackColor)
        ' With the light off, every shape is filled dark green.
        Assert.All(EveryObject(md, Function() md.FillColor), Sub(c) Assert.Equal(Color.DarkGreen, c))
        Assert.Equal("View", f.cmbEditMode.SelectedItem)
        Assert.Equal(0, CInt(md.EditMode))
    End Sub

    <Fact> Public Sub LightOnAndOffRecolourAndSetThePointer()
        f.rbtnLightOn.PerformClick()
        Assert.Equal(Color.LightGray, md.PicBackColor)
        Assert.All(EveryObject(md, Function() md.FillColor), Sub(c) Assert.Equal(Color.Green, c))
        ' Light on: every shape is green with a shadow, and the pointer is 18; light off brings
        ' back 0.
        Assert.All(EveryObject(md, Function() md.ObjShadow), Sub(s) Assert.NotEqual(0, CInt(s)))
        Assert.Equal(18, CInt(md.MousePointer))
        f.rbtnLightOff.PerformClick()
        Assert.Equal(Color.DarkGray, md.PicBackColor)
        Assert.All(EveryObject(md, Function() md.LineColor), Sub(c) Assert.Equal(Color.DarkGreen, c))
        Assert.Equal(0, CInt(md.MousePointer))
    End Sub

    <Fact> Public Sub TheLampTurnsEachShadowAwayAsLongAsTheBarSays()
        f.rbtnLightOn.PerformClick()
        ' With the pointer at the top-left corner, every shadow points right and down, away from
        ' it. Its length sits within 2 of the default 250, and the style is 2.
        Mouse(md, "Move", New Point(0, 0))
        For h = 11 To 10 + md.ObjCount(ObjHandle.objGroup1)
            md.Current = h
            Assert.True(md.ObjShadowOfsX > 0 AndAlso md.ObjShadowOfsY > 0, "shadow toward the lamp")
            Assert.InRange(Math.Sqrt(md.ObjShadowOfsX ^ 2 + md.ObjShadowOfsY ^ 2), 248, 252)
            Assert.Equal(2, CInt(md.ObjShadow))
        Next
    End Sub

    <Fact> Public Sub TheOffsetBarLengthensAndShortensTheShadows()
        f.rbtnLightOn.PerformClick()
        Mouse(md, "Move", New Point(0, 0))
        ' After the bar is moved to 100, the shadow of 11 is within 2 of 100 long.
        f.hscShadowOffset.Value = 100
        Raise(f.hscShadowOffset, "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, 100))
        md.Current = 11
        Assert.InRange(Math.Sqrt(md.ObjShadowOfsX ^ 2 + md.ObjShadowOfsY ^ 2), 98, 102)
    End Sub

    <Fact> Public Sub ShadowStyleNoneRemovesAndNormalRestores()
        ' Style None sets ObjShadow to 0 and Normal sets it to 2.
        f.rbtnShadowStyleNone.PerformClick()
        Assert.All(EveryObject(md, Function() md.ObjShadow), Sub(s) Assert.Equal(0, CInt(s)))
        f.rbtnShadowStyleNormal.PerformClick()
        Assert.All(EveryObject(md, Function() md.ObjShadow), Sub(s) Assert.Equal(2, CInt(s)))
    End Sub

    <Fact> Public Sub ShadowColourReachesEveryShapeAndTheSwatchButCancelChangesNothing()
        ' Colours are compared by ToArgb, because Color equality also compares the colour's name.
        ' Cancel with Blue must leave red in the swatch and on every shape.
        Answer(AddressOf f.btnShadowColor.PerformClick, Sub(w) PickColor(f.ColorDialog1, Color.Red, w))
        Assert.Equal(Color.Red.ToArgb(), f.lblShadowColor.BackColor.ToArgb())
        Assert.All(EveryObject(md, Function() md.ObjShadowColor), Sub(c) Assert.Equal(Color.Red.ToArgb(), c.ToArgb()))
        Answer(AddressOf f.btnShadowColor.PerformClick, Sub(w) PickColor(f.ColorDialog1, Color.Blue, w, "Cancel"))
        Assert.Equal(Color.Red.ToArgb(), f.lblShadowColor.BackColor.ToArgb())
        Assert.All(EveryObject(md, Function() md.ObjShadowColor), Sub(c) Assert.Equal(Color.Red.ToArgb(), c.ToArgb()))
    End Sub

    <Fact> Public Sub TheEditModeBoxSetsTheEditModeAndResetsThePointer()
        f.rbtnLightOn.PerformClick()
        ' Edit is 11, Rotate 13 and View 0. A change also puts the pointer back to 0, though the
        ' light had set it to 18.
        f.cmbEditMode.SelectedItem = "Edit"
        Assert.Equal(11, CInt(md.EditMode))
        Assert.Equal(0, CInt(md.MousePointer))
        f.cmbEditMode.SelectedItem = "Rotate"
        Assert.Equal(13, CInt(md.EditMode))
        f.cmbEditMode.SelectedItem = "View"
        Assert.Equal(0, CInt(md.EditMode))
    End Sub

    <Fact> Public Sub ThePointerOnAShapesCentreGivesNoOffset()
        f.rbtnLightOn.PerformClick()
        ' A fixed size makes the shape's centre land on a pixel. With the lamp on that centre,
        ' both offsets are 0.
        md.Size = New Size(500, 500)
        md.Current = 11
        Dim b = md.ObjGetBounds(CoordType.Logical)
        Mouse(md, "Move", PixelOf(md, (b.Left + b.Right) \ 2, (b.Top + b.Bottom) \ 2))
        md.Current = 11
        Assert.Equal(0, md.ObjShadowOfsX)
        Assert.Equal(0, md.ObjShadowOfsY)
    End Sub
End Class
