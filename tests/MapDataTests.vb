Imports BTIS.MetaDraw
Imports MapData
Imports Xunit

''' <summary>
''' Drives the map form's MetaDraw control with simulated pointer moves, clicks, double-clicks and
''' timer ticks, then checks the labels, object tags, visibility and fill styles. Centre turns a
''' state number into the pixel at the middle of its bounds, and Nowhere gives a point past the
''' picture's width. Styles collects each object's fill style in enumeration order so it can be
''' compared with bands. Every test relies on the starting data in the comment on md, and several
''' tests depend on the selection made by an earlier click.
''' </summary>
Public Class MapDataTests
    Inherits FormTest(Of frmMapData)

    ' The map's states are 11 to 16, with populations 25000, 5000, 500, 50, 5 and 0.
    Private ReadOnly md As MetaDraw = f.MetaDraw1
    ''' <summary>
    ''' Expected hatch for states 11 to 16 in order, one per population band from densest to empty;
    ''' the array comparisons are element by element, so this order must match the order in which
    ''' EveryObject walks the objects.
    ''' </summary>
    Private ReadOnly bands As FillStyle() = {FillStyle.Solid, FillStyle.FwdDiagonal, FillStyle.BwdDiagonal, FillStyle.Cross, FillStyle.DiagonalCross, FillStyle.Transparent}

    Public Overrides Sub Dispose()
        ' Stops the blink timer before the base disposal, because a test can end with a state
        ' selected and Timer1 still running.
        f.Timer1.Enabled = False
        MyBase.Dispose()
    End Sub

    Private Function Centre(ByVal state As Integer) As Point
        ' Making the state Current is what lets ObjGetBounds read that state's bounds; integer
        ' division gives the centre, e.g. Left 100 and Width 501 give 350.
        md.Current = state
        Dim b = md.ObjGetBounds(CoordType.Logical)
        Return PixelOf(md, b.Left + b.Width \ 2, b.Top + b.Height \ 2)
    End Function

    Private Function Nowhere() As Point
        ' Fifty logical units past PicWidth lies outside every state, so a move or click there
        ' hits no state.
        Return PixelOf(md, md.PicWidth + 50, 100)
    End Function

    Private Sub ClickAt(ByVal pt As Point)
        Mouse(md, "Down", pt)
        Mouse(md, "Up", pt)
    End Sub

    Private Function Styles() As List(Of FillStyle)
        Return EveryObject(md, Function() md.FillStyle)
    End Function

    <Fact> Public Sub StartShowsTheStatesHatchedByPopulationDensity()
        Assert.Equal(6, md.ObjCount(ObjHandle.objGroup1))
        Assert.All(EveryObject(md, Function() md.ObjTags("StateName")), Sub(name) Assert.NotNull(name))
        Assert.All(EveryObject(md, Function() md.ObjTags("Population")), Sub(population) Assert.True(IsNumeric(population)))
        Assert.Equal(bands, Styles().ToArray())
    End Sub

    <Fact> Public Sub HoverShowsTheStateUnderThePointerThenTheSelectedOne()
        Mouse(md, "Move", Centre(12))
        Assert.Equal("Eastmark", f.lblState.Text)
        Assert.Equal("5000", f.lblPopulation.Text)
        Mouse(md, "Move", Nowhere())
        Assert.Equal("Click to State", f.lblState.Text)
        Assert.Equal("---", f.lblPopulation.Text)
        ' Once state 13 is selected, leaving the map shows the selected state (Westvale, 500)
        ' instead of the placeholder text seen above.
        ClickAt(Centre(13))
        Mouse(md, "Move", Centre(12))
        Mouse(md, "Move", Nowhere())
        Assert.Equal("Westvale", f.lblState.Text)
        Assert.Equal("500", f.lblPopulation.Text)
    End Sub

    <Fact> Public Sub AClickSelectsAStateAndBlinksItUntilAClickOnNoState()
        ClickAt(Centre(13))
        Assert.True(f.Timer1.Enabled)
        ' Raises one tick directly; a single tick hides the selected state, and reselecting 13 as
        ' Current makes ObjVisible read that state.
        Raise(f, "Timer1_Tick", f.Timer1, EventArgs.Empty)
        md.Current = 13
        Assert.False(md.ObjVisible)
        ClickAt(Centre(13))
        Assert.True(f.Timer1.Enabled)
        ' A click on no state stops the blink and leaves the state visible, even if a tick had
        ' hidden it.
        ClickAt(Nowhere())
        Assert.False(f.Timer1.Enabled)
        md.Current = 13
        Assert.True(md.ObjVisible)
    End Sub

    Private Sub EditState(ByVal state As Integer, ByVal name As String, ByVal population As String, ByVal button As String)
        ' Selects the state first so the double-click edits it; Answer fills the dialog that opens
        ' and presses the given button, and the final Current lets callers read that state's tags
        ' and style.
        ClickAt(Centre(state))
        Answer(Sub() Raise(md, "OnDoubleClick", EventArgs.Empty),
               Sub(w)
                   CType(w, frmStateData).txtState.Text = name
                   CType(w, frmStateData).txtPopulation.Text = population
                   Press(w, button)
               End Sub)
        md.Current = state
    End Sub

    <Fact> Public Sub TheStateDataDialogWritesBackOnOKOnly()
        EditState(12, "Newland", "150", "Cancel")
        Assert.Equal("Eastmark", md.ObjTags("StateName"))
        Assert.Equal(FillStyle.FwdDiagonal, md.FillStyle)
        ' With OK, 150 moves state 12 from the FwdDiagonal band down to BwdDiagonal, since it lies
        ' between 99 and 999.
        EditState(12, "Newland", "150", "OK")
        Assert.Equal("Newland", md.ObjTags("StateName"))
        Assert.Equal("150", md.ObjTags("Population"))
        Assert.Equal(FillStyle.BwdDiagonal, md.FillStyle)
        ' A population that is not a number falls to Transparent.
        EditState(12, "Newland", "many", "OK")
        Assert.Equal(FillStyle.Transparent, md.FillStyle)
    End Sub

    <Fact> Public Sub TheCheckBoxUnhatchesAndRehatchesEveryState()
        ClickAt(Centre(13))
        f.chkShow.Checked = False
        Assert.All(Styles(), Sub(s) Assert.Equal(FillStyle.Transparent, s))
        ' Changing the selection while unchecked does not stop the recheck from restoring every
        ' original band.
        ClickAt(Centre(15))
        f.chkShow.Checked = True
        Assert.Equal(bands, Styles().ToArray())
    End Sub

    <Fact> Public Sub UpdateStateHatchesByPopulationBand()
        ' Pairs each threshold with a value just below it, e.g. 10000 gives Solid but 9999 gives
        ' FwdDiagonal; anything below 1, including 0 and negative values, gives Transparent.
        For Each band In {Tuple.Create(10000.0, FillStyle.Solid), Tuple.Create(9999.0, FillStyle.FwdDiagonal), Tuple.Create(999.0, FillStyle.BwdDiagonal),
                          Tuple.Create(99.0, FillStyle.Cross), Tuple.Create(10.0, FillStyle.Cross), Tuple.Create(1.0, FillStyle.DiagonalCross),
                          Tuple.Create(0.5, FillStyle.Transparent), Tuple.Create(0.0, FillStyle.Transparent), Tuple.Create(-3.0, FillStyle.Transparent)}
            md.Current = 11
            md.ObjTags("Population") = band.Item1.ToString()
            ' UpdateState acts on the Current object, so state 11 must be selected before the tag
            ' is written.
            Raise(f, "UpdateState")
            Assert.Equal(band.Item2, md.FillStyle)
        Next
    End Sub
End Class
