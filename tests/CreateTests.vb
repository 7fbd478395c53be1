Imports System.Text.RegularExpressions
Imports BTIS.MetaDraw
Imports Create
Imports Xunit

''' <summary>
''' Tests of Create's Form1, which adds an object of the type chosen in cmbObjType and can change
''' its attributes or bounds. Add chooses the type, clicks Add and reads the new object from the
''' control's private objs list through Objects. Objects get handles from 11 in the order they are
''' added.
''' </summary>
Public Class CreateTests
    Inherits FormTest(Of Form1)

    Private ReadOnly md As MetaDraw = f.MetaDraw1

    ''' <summary>Chooses the type in the box and adds an object; returns the new object.</summary>
    Private Function Add(ByVal type As Integer) As Object
        ' Picks the item whose text begins "N - ". "1 - " cannot match "11 - ...". If nothing
        ' matches, the type chosen before is added again.
        For i = 0 To f.cmbObjType.Items.Count - 1
            If f.cmbObjType.Items(i).ToString().StartsWith(type & " - ") Then f.cmbObjType.SelectedIndex = i
        Next
        f.btnAdd.PerformClick()
        ' The new object is the last one in objs.
        Return Objects(md)(Objects(md).Count - 1)
    End Function

    Private Function Bounds(ByVal handle As Integer) As Rectangle
        md.Current = handle
        Return md.ObjGetBounds(CoordType.Logical)
    End Function

    <Fact> Public Sub TheTypeBoxListsNineteenTypesWithTheSecondChosen()
        Assert.Equal(19, f.cmbObjType.Items.Count)
        ' Each item is "number - name": the name repeats the number (backreference \1) for types
        ' with no name, or else it is an mo... name.
        Assert.All(f.cmbObjType.Items.Cast(Of Object)(), Sub(item) Assert.Matches("^(\d+) - (\1|mo\w+)$", item.ToString()))
        Assert.Equal("1 - 1", f.cmbObjType.Items(0).ToString())
        Assert.Equal("3 - moBezier", f.cmbObjType.Items(2).ToString())
        Assert.Equal(1, f.cmbObjType.SelectedIndex)
    End Sub

    <Fact> Public Sub EachTypeIsAddedWithItsOwnMarksAndCounted()
        ' A Bezier gets one point and Lines get two. The polygon runs from x 0 to PicWidth, and a
        ' QPolygon gets 2 to 49 points.
        Assert.Single(Add(ObjectTypes.moBezier).Points)
        Assert.Equal(2, Add(ObjectTypes.moLines).Points.Length)
        Dim polygon = Add(ObjectTypes.moPolygon)
        Assert.True(polygon.Points.Length >= 3)
        Assert.Equal(0, polygon.Points(0).X)
        Assert.Equal(md.PicWidth, polygon.Points(polygon.Points.Length - 1).X)
        Assert.InRange(CInt(Add(ObjectTypes.moQPolygon).Points.Length), 2, 49)
        Dim text = Add(ObjectTypes.moEditText)
        Assert.Equal("A Text", text.Text)
        ' The text is added with a negative font size.
        Assert.True(text.FontSize < 0)
        Assert.True(Add(ObjectTypes.moLink).LinkStyles.ContainsKey(CType(3, LinkIndex)))
        Assert.Equal(CType(2, ObjectTypes), Add(2).Type)
        ' Seven objects were added above.
        Assert.Equal("Total Objects: 7", f.lblInfo.Text)
    End Sub

    <Fact> Public Sub ChangeAttributesChangesTheSelectedObjectElseTheFirst()
        ' The last object added stays selected, so Change first reaches the second object only.
        Dim first = Add(1), second = Add(1)
        f.btnChange.PerformClick()
        Assert.NotEqual(Color.White, second.FillColor)
        Assert.Equal(Color.White, first.FillColor)
        ' Clearing ObjSelected on the group handle leaves nothing selected, so Change falls back
        ' to the first object.
        md.Current = ObjHandle.objGroup2
        md.ObjSelected = False
        f.btnChange.PerformClick()
        Assert.NotEqual(Color.White, first.FillColor)
    End Sub

    <Fact> Public Sub ChangeBoundsWalksThroughTheObjects()
        Add(1)
        Add(2)
        Dim before = {Bounds(11), Bounds(12)}
        md.Current = 12
        Dim visited As New List(Of Integer)
        ' Each press goes to the next object and gives it new bounds; 0 means the walk went past
        ' the last object.
        For i = 1 To 3
            f.btnBounds.PerformClick()
            visited.Add(md.Current)
        Next
        ' The last object added stays selected and current: the walk goes on past it, then from the first.
        Assert.Equal({0, 11, 12}, visited)
        Assert.NotEqual(before(0), Bounds(11))
        Assert.NotEqual(before(1), Bounds(12))
        Assert.True(Bounds(11).Width > 0 AndAlso Bounds(11).Height > 0)
    End Sub

    <Fact> Public Sub ClearRemovesEveryObject()
        Add(1)
        f.btnClear.PerformClick()
        ' objGroup1 counts every object.
        Assert.Equal(0, md.ObjCount(ObjHandle.objGroup1))
        Assert.Equal("Total Objects: 0", f.lblInfo.Text)
    End Sub
End Class
