Imports System.Drawing.Imaging
Imports System.IO
Imports BTIS.MetaDraw
Imports Background
Imports Xunit

''' <summary>
''' Drives Background's Form1 through its buttons, bars, timer and dialogs, and checks the result on
''' the drawing control. FormTest gives each test a fresh form. The constructor writes an 8 by 6 PNG
''' to the temp folder for the load tests, and Dispose closes the form, then deletes that file. The
''' colour cycle keeps its state in four private fields: the phase and three channel values. The
''' tests set these fields by reflection before ChangeColor or Timer1_Tick runs, and read them back
''' after.
''' </summary>
Public Class BackgroundTests
    Inherits FormTest(Of Form1)

    Private ReadOnly md As MetaDraw = f.MDraw
    ''' <summary>
    ''' The same file name is used on every run, so two tests must never run at once.
    ''' </summary>
    Private ReadOnly image As String = Path.Combine(Path.GetTempPath(), "background-test.png")

    Public Sub New()
        ' The width of 8 pixels gives the OrigWidth of 8 * 15 = 120 that the picture test expects.
        Using b As New Bitmap(8, 6) : b.Save(image, ImageFormat.Png) : End Using
    End Sub

    Public Overrides Sub Dispose()
        MyBase.Dispose()
        File.Delete(image)
    End Sub

    ''' <summary>
    ''' Gives the colour cycle a known start. The values go in as Single, so FieldInfo.SetValue
    ''' needs the fields to take a Single.
    ''' </summary>
    Private Sub SetColours(ByVal phase As Single, ByVal red As Single, ByVal green As Single, ByVal blue As Single)
        Field(f, "curPal").SetValue(f, phase)
        Field(f, "redCol").SetValue(f, red)
        Field(f, "greenCol").SetValue(f, green)
        Field(f, "blueCol").SetValue(f, blue)
    End Sub

    ''' <summary>
    ''' The order is phase, red, green, blue, so index 1 to 3 match the channel numbers in the phase
    ''' table below.
    ''' </summary>
    Private Function Colours() As Single()
        Return {CSng(Field(f, "curPal").GetValue(f)), CSng(Field(f, "redCol").GetValue(f)), CSng(Field(f, "greenCol").GetValue(f)), CSng(Field(f, "blueCol").GetValue(f))}
    End Function

    <Fact> Public Sub StartDrawsALeftRightGradientWithTheColoursCycling()
        Assert.Equal(GradientStyle.gsHorizontal, md.GradientStyle)
        Assert.True(f.Timer1.Enabled)
    End Sub

    <Fact> Public Sub ATimerTickStepsTheColoursIntoBorderAndBackground()
        ' Phase 4 steps red up by 5, so 235 becomes 240. The border gets (240, 5, 250); the
        ' background gets the channels turned round to (green, blue, red) = (5, 250, 240).
        ' FromArgb(255, ...) forces alpha so that only RGB is compared.
        SetColours(4, 235, 5, 250)
        Raise(f, "Timer1_Tick", f.Timer1, EventArgs.Empty)
        Assert.Equal(Color.FromArgb(255, 240, 5, 250).ToArgb(), Color.FromArgb(255, md.PicBorderColor).ToArgb())
        Assert.Equal(Color.FromArgb(255, 5, 250, 240).ToArgb(), Color.FromArgb(255, md.PicBackColor).ToArgb())
    End Sub

    ''' <summary>
    ''' Odd phases step one channel down by 5 toward 5; even phases step one up by 5 toward 250.
    ''' </summary>
    <Fact> Public Sub EachPhaseStepsOneChannelAndTurnsAtItsLimit()
        ' phase, channel (1 red, 2 green, 3 blue), step, limit
        For Each p In {({1, 1, -5, 5}), ({2, 3, 5, 250}), ({3, 2, -5, 5}), ({4, 1, 5, 250}), ({5, 3, -5, 5}), ({6, 2, 5, 250})}
            SetColours(p(0), 100, 100, 100)
            f.ChangeColor()
            Dim c = Colours()
            ' Only the phase's own channel moves, so the sum of all three rises or falls by the
            ' step.
            Assert.Equal(100 + p(2), c(p(1)))
            Assert.Equal(300 + p(2), c(1) + c(2) + c(3))
            ' At its limit the channel stays put and the phase moves on; phase 6 wraps through 6
            ' Mod 6 + 1 = 1.
            Dim atLimit = {CSng(p(0)), 100, 100, 100}
            atLimit(p(1)) = p(3)
            SetColours(atLimit(0), atLimit(1), atLimit(2), atLimit(3))
            f.ChangeColor()
            Assert.Equal({CSng(p(0) Mod 6 + 1), atLimit(1), atLimit(2), atLimit(3)}, Colours())
        Next
    End Sub

    <Fact> Public Sub AClickOnThePicturePausesAndResumesTheColours()
        ' Enabled first, so the first click is sure to pause.
        f.Timer1.Enabled = True
        Raise(md, "OnClick", EventArgs.Empty)
        Assert.False(f.Timer1.Enabled)
        Raise(md, "OnClick", EventArgs.Empty)
        Assert.True(f.Timer1.Enabled)
    End Sub

    <Fact> Public Sub EachGradientButtonSetsItsStyle()
        For Each pair In {Tuple.Create(f.rbGradNone, GradientStyle.gsNone), Tuple.Create(f.rbGradLeft, GradientStyle.gsHorizontal),
                          Tuple.Create(f.rbGradTop, GradientStyle.gsVertical), Tuple.Create(f.rbGradHorz, GradientStyle.gsBothVert),
                          Tuple.Create(f.rbGradVert, GradientStyle.gsBothHorz)}
            pair.Item1.PerformClick()
            Assert.Equal(pair.Item2, md.GradientStyle)
        Next
    End Sub

    <Fact> Public Sub AlignmentPictureAndFullPlaceTheBackPicture()
        ' The buttons are listed in the order of BackPictureAlignments, bpTile (0) to
        ' bpAlignBottomRight (10), so each index cast to the enum is the expected alignment.
        Dim buttons = {f.rvAlignT, f.rvAlignS, f.rbAlignTL, f.rbAlignTC, f.rbAlignTR, f.rbAlignCL, f.rbAlignCC, f.rbAlignCR, f.rvAlignBL, f.rvAlignBC, f.rvAlignBR}
        For i = 0 To buttons.Length - 1
            buttons(i).PerformClick()
            Assert.Equal(CType(i, BackPictureAlignments), md.BackPictureAlignment)
        Next
        ' With the picture off, pfPicture is cleared and Full is disabled; Full adds pfFullable to
        ' pfPicture.
        f.cbPicture.Checked = False
        Assert.Equal(0, CInt(md.PictureOptions And PictureFlags.pfPicture))
        Assert.False(f.cbFull.Enabled)
        f.cbPicture.Checked = True
        Assert.True(f.cbFull.Enabled)
        f.cbFull.Checked = True
        Assert.Equal(PictureFlags.pfPicture Or PictureFlags.pfFullable, md.PictureOptions And (PictureFlags.pfPicture Or PictureFlags.pfFullable))
        f.cbFull.Checked = False
        Assert.Equal(0, CInt(md.PictureOptions And PictureFlags.pfFullable))
    End Sub

    <Fact> Public Sub TheZoomBarSizesThePictureAndItsScrollArea()
        ' Setting Value raises no Scroll event, so OnScroll is raised by hand with the same value.
        f.sbZoom.Value = 150
        Raise(f.sbZoom, "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, 150))
        Assert.Equal("150%", f.lblZoom.Text)
        ' The base size of 3367 by 1490 at 150% gives 5050.5 by 2235.
        Assert.Equal(3367 * 1.5F, md.PicXSize)
        Assert.Equal(1490 * 1.5F, md.PicYSize)
        ' The picture starts 1000 twips in; the area asked for is 1.25 times the picture.
        Assert.InRange(md.AutoScrollMinSize.Width, 1000 / 15 + 1.25 * md.PicXSize / 15 - 1, 1000 / 15 + 1.25 * md.PicXSize / 15 + 1)
    End Sub

    <Fact> Public Sub LoadPictureTakesTheChosenFileAndCancelChangesNothing()
        ' Answer clicks the button; a timer finds the file dialog and types the path. Tag holds
        ' the chosen path.
        Answer(AddressOf f.btnLoadPicture.PerformClick, Sub(w) PickFile(w, image))
        Assert.Equal(image, md.Tag)
        Assert.Equal(8 * 15, md.OrigWidth)
        Dim loaded = md.Picture
        Answer(AddressOf f.btnLoadPicture.PerformClick, Sub(w) Press(w, "Cancel"))
        ' Cancel must keep the same picture object, not just an equal one.
        Assert.Same(loaded, md.Picture)
        Assert.Equal(image, md.Tag)
    End Sub

    <Fact> Public Sub LoadAndClearTheBackPicture()
        Answer(AddressOf f.btnLoadBP.PerformClick, Sub(w) PickFile(w, image))
        Assert.NotNull(md.BackPicture)
        f.btnClearBP.PerformClick()
        Assert.Null(md.BackPicture)
    End Sub

    <Fact> Public Sub ResizeKeepsTheFirstWidthAnd300High()
        ' Narrowing by 100 and shrinking to 100 high are both undone.
        Dim first = f.Width
        f.Width = first - 100
        f.Height = 100
        Assert.Equal(first, f.Width)
        Assert.Equal(300, f.Height)
    End Sub
End Class
