Imports System.Drawing.Imaging
Imports System.IO
Imports BTIS.MetaDraw
Imports Xunit

''' <summary>
''' Builds a temporary folder holding a PNG, a three-object drawing file, a text file and a text
''' file with a GIF extension, then steers the Viewer's directory list into it. The tests then check
''' file listing, loading, zoom, toolbar edit modes, colouring and layout. xUnit creates a new
''' instance for each test, so the constructor and Dispose give every test a fresh folder with no
''' file selected.
''' </summary>
Public Class ViewerTests
    Inherits FormTest(Of Viewer.Viewer)

    Private ReadOnly md As MetaDraw = f.MetaDraw
    ''' <summary>
    ''' A GUID in the name keeps concurrent or leftover runs from sharing a folder.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "viewer-test-" & Guid.NewGuid().ToString("N"))

    ''' <summary>A folder with a picture, a drawing, a text and a file with a picture's extension that holds none.</summary>
    Public Sub New()
        Directory.CreateDirectory(folder)
        Using b As New Bitmap(4, 3) : b.Save(Path.Combine(folder, "a.png"), ImageFormat.Png) : End Using
        ' The picture is 2000 wide and its original size is 3000 by 1500; the three object lines
        ' are what ChoosingAFileLoadsItAndSaysSo counts.
        File.WriteAllText(Path.Combine(folder, "b.mdp"), "Pic=0,0,2000,1000;Orig=3000,1500" & vbLf &
                          "Type=1;Bounds=100,100,500,300" & vbLf & "Type=1;Bounds=700,100,500,300" & vbLf & "Type=2;Bounds=1300,100,500,300")
        File.WriteAllText(Path.Combine(folder, "c.txt"), "text")
        File.WriteAllText(Path.Combine(folder, "d.gif"), "no picture")
        ' Selecting the folder's name in its parent and raising a double-click enters it the way a
        ' user would, which fills lstFile.
        f.lstDir.Path = Path.GetDirectoryName(folder)
        f.lstDir.SelectedItem = Path.GetFileName(folder)
        Raise(f.lstDir, "OnDoubleClick", EventArgs.Empty)
    End Sub

    Public Overrides Sub Dispose()
        MyBase.Dispose()
        ' Removes the folder and all four files after the base disposal.
        Directory.Delete(folder, True)
    End Sub

    <Fact> Public Sub StartShowsTheListsToolbarZoomAndColor()
        Assert.NotEmpty(f.lstDrive.Items)
        Assert.Equal(7, f.ToolBar1.Buttons.Count)
        Assert.True(f.chkFitToWindow.Checked)
        Assert.False(f.nupdZoom.Enabled)
        Assert.True(f.btnColor.Visible)
        ' Layout keeps a 5-pixel margin: the drive list ends 5 pixels from the right edge, and the
        ' drawing ends 5 pixels left of the list.
        Assert.Equal(f.ClientSize.Width - 5, f.lstDrive.Right)
        Assert.Equal(f.lstDrive.Left - 5, md.Right)
    End Sub

    <Fact> Public Sub ChoosingAFolderListsItsPictureFilesOnly()
        Assert.Equal(folder, f.lstDir.Path)
        ' Files are chosen by extension, so c.txt is left out while d.gif is listed even though it
        ' holds no picture.
        Assert.Equal({"a.png", "b.mdp", "d.gif"}, f.lstFile.Items.Cast(Of String)().ToArray())
    End Sub

    <Fact> Public Sub ChoosingAFileLoadsItAndSaysSo()
        f.lstFile.SelectedItem = "b.mdp"
        Assert.Equal("Picture Viewer [b.mdp]", f.Text)
        Assert.Equal(3, md.ObjCount(ObjHandle.objGroup1))
        Assert.Contains("Width = 2000", f.lblInfo.Text)
        Assert.Contains("Width = 3000", f.lblInfo.Text)
        f.lstFile.SelectedItem = "a.png"
        ' A 4-pixel-wide PNG gives an OrigWidth of 60 twips at 15 twips per pixel.
        Assert.Equal(4 * 15, md.OrigWidth)
    End Sub

    <Fact> Public Sub AFileThatHoldsNoPictureShowsTheError()
        ' Loading d.gif fails, and Answer dismisses the error box with OK; afterwards the title
        ' carries no file name and the info label is empty.
        Answer(Sub() f.lstFile.SelectedItem = "d.gif", Sub(w) Press(w, "OK"))
        Assert.Equal("Picture Viewer", f.Text)
        Assert.Equal("", f.lblInfo.Text)
    End Sub

    <Fact> Public Sub FitToWindowFitsAndUncheckedDrawsAtTheZoom()
        f.lstFile.SelectedItem = "b.mdp"
        Assert.Equal(AutoScaleMode.metaFitToWindow, md.AutoScale)
        ' b.mdp is 3000 twips, 200 pixels, wide; the box shows two decimals.
        Assert.InRange(CDbl(f.nupdZoom.Text), md.ClientSize.Width / 200 - 0.01, md.ClientSize.Width / 200 + 0.01)
        f.chkFitToWindow.Checked = False
        ' Unchecking keeps the fitted size, so PicXSize in twips divided by 15 stays within a
        ' pixel of the client width.
        Assert.InRange(md.PicXSize / 15, md.ClientSize.Width - 1, md.ClientSize.Width + 1)
        f.nupdZoom.Value = 2
        Assert.Equal(AutoScaleMode.metaNoScale, md.AutoScale)
        ' Zoom 2 switches to metaNoScale and doubles the original size, e.g. 3000 twips become
        ' 6000.
        Assert.Equal(2 * md.OrigWidth, md.PicXSize)
        Assert.Equal(2 * md.OrigHeight, md.PicYSize)
    End Sub

    <Fact> Public Sub EachToolbarButtonSetsTheEditModeInItsTag()
        For Each b As ToolBarButton In f.ToolBar1.Buttons
            ' Each button's Tag must hold an integer EditMode value.
            Raise(f.ToolBar1, "OnButtonClick", New ToolBarButtonClickEventArgs(b))
            Assert.Equal(CInt(b.Tag), CInt(md.EditMode))
        Next
    End Sub

    <Fact> Public Sub ColorColoursTheButtonAndThePicturesRectanglesAndEllipsesButCancelChangesNothing()
        f.lstFile.SelectedItem = "b.mdp"
        Answer(AddressOf f.btnColor.PerformClick, Sub(w) PickColor(f.ColorDialog1, Color.Red, w))
        Assert.Equal(Color.Red.ToArgb(), f.btnColor.BackColor.ToArgb())
        ' Cyan is red's RGB complement: 255,0,0 becomes 0,255,255.
        Assert.Equal(Color.Cyan.ToArgb(), f.btnColor.ForeColor.ToArgb())
        Assert.All(EveryObject(md, Function() md.FillColor), Sub(c) Assert.Equal(Color.Red.ToArgb(), c.ToArgb()))
        ' Cancelling a blue pick leaves the button and every object red.
        Answer(AddressOf f.btnColor.PerformClick, Sub(w) PickColor(f.ColorDialog1, Color.Blue, w, "Cancel"))
        Assert.Equal(Color.Red.ToArgb(), f.btnColor.BackColor.ToArgb())
        Assert.All(EveryObject(md, Function() md.FillColor), Sub(c) Assert.Equal(Color.Red.ToArgb(), c.ToArgb()))
    End Sub

    <Fact> Public Sub AResizeKeepsTheListsRightTheInfoDownAndTheControlBetween()
        ' At 700 by 500 the lists end at 695 and the info label at 495, the same 5-pixel margin,
        ' and the drawing fills the space between.
        f.ClientSize = New Size(700, 500)
        Assert.Equal(695, f.lstDrive.Right)
        Assert.Equal(695, f.lstFile.Right)
        Assert.Equal(495, f.lblInfo.Bottom)
        Assert.Equal(f.lstDrive.Left - 5, md.Right)
        Assert.Equal(f.lblInfo.Top - 5, md.Bottom)
    End Sub
End Class
