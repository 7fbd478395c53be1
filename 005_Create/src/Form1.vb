' A Windows Forms demo that drives a MetaDraw control with random input. At load, the type list is
' filled and Rnd is seeded. The Add button creates an object of the chosen type at a random
' rectangle in layer 1, then gives it type-specific random points, text or link settings. The
' Change and Bounds buttons restyle or resize either the object picked through objGroup2 or the
' first object. The control's Change event keeps the object count label current for additions, and
' Clear resets it by hand.
Imports System
Imports System.Math
Imports BTIS.MetaDraw

Public Class Form1
    Inherits System.Windows.Forms.Form

    <STAThread()> Public Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Wraps one object type so the combo box can show it through ToString, and so btnAdd can read
    ''' the value back from SelectedItem.
    ''' </summary>
    Private Structure MetaDrawObjType
        Dim ObjTypeIndex As ObjectTypes
        Public Overrides Function ToString() As String
            ' Joining the enum with & gives its number, while ToString gives its name, so a list
            ' entry reads as number, dash, name.
            ToString = ObjTypeIndex & " - " & ObjTypeIndex.ToString()
        End Function
    End Structure

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ObjType As MetaDrawObjType
        ' Seeds Rnd from the timer, so every later click gets a different random sequence on each
        ' run.
        Randomize()

        ObjType.ObjTypeIndex = CType(1, ObjectTypes)
        cmbObjType.Items.Add(ObjType)

        ObjType.ObjTypeIndex = CType(2, ObjectTypes)
        cmbObjType.Items.Add(ObjType)

        ObjType.ObjTypeIndex = ObjectTypes.moBezier
        cmbObjType.Items.Add(ObjType)

        ObjType.ObjTypeIndex = CType(4, ObjectTypes)
        cmbObjType.Items.Add(ObjType)

        ObjType.ObjTypeIndex = ObjectTypes.moLines
        cmbObjType.Items.Add(ObjType)

        ObjType.ObjTypeIndex = ObjectTypes.moArc
        cmbObjType.Items.Add(ObjType)

        ObjType.ObjTypeIndex = ObjectTypes.moPolyline
        cmbObjType.Items.Add(ObjType)

        ObjType.ObjTypeIndex = ObjectTypes.moPolygon
        cmbObjType.Items.Add(ObjType)

        ObjType.ObjTypeIndex = ObjectTypes.moQPolygon
        cmbObjType.Items.Add(ObjType)

        ObjType.ObjTypeIndex = ObjectTypes.moEditText
        cmbObjType.Items.Add(ObjType)

        ObjType.ObjTypeIndex = CType(12, ObjectTypes)
        cmbObjType.Items.Add(ObjType)

        ObjType.ObjTypeIndex = ObjectTypes.moImage
        cmbObjType.Items.Add(ObjType)

        ObjType.ObjTypeIndex = ObjectTypes.moLink
        cmbObjType.Items.Add(ObjType)

        ObjType.ObjTypeIndex = CType(30, ObjectTypes)
        cmbObjType.Items.Add(ObjType)

        ObjType.ObjTypeIndex = CType(31, ObjectTypes)
        cmbObjType.Items.Add(ObjType)

        ObjType.ObjTypeIndex = CType(32, ObjectTypes)
        cmbObjType.Items.Add(ObjType)

        ObjType.ObjTypeIndex = CType(33, ObjectTypes)
        cmbObjType.Items.Add(ObjType)

        ObjType.ObjTypeIndex = CType(34, ObjectTypes)
        cmbObjType.Items.Add(ObjType)

        ObjType.ObjTypeIndex = CType(35, ObjectTypes)
        cmbObjType.Items.Add(ObjType)

        ' Index 1 is the second entry added, the one built from CType(2, ObjectTypes), so Add
        ' works before the user picks anything.
        cmbObjType.SelectedIndex = 1


    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim aptsObj() As Point, i, NewSize As Integer
        Dim Pos As Point, Size As Size, NewObjType As Integer
        Dim ran1X, ran2X, ran1Y, ran2Y As Integer
        MetaDraw1.Current = ObjHandle.objGroup1 ' Set the Layer to 1
        MetaDraw1.ObjSelected = False ' When we Add an object, it always stay selected unless we stay unselect

        ' Generate Random 2 X values between Picture Top and Left and Bottom And Right
        ran1X = CInt(Int(Rnd() * MetaDraw1.PicWidth))
        ran2X = CInt(Int(Rnd() * MetaDraw1.PicWidth))

        ran1Y = CInt(Int(Rnd() * MetaDraw1.PicHeight))
        ran2Y = CInt(Int(Rnd() * MetaDraw1.PicHeight))



        ' If the width of object is too small than pick a different random points
        If Abs(ran2X - ran1X) < (MetaDraw1.PicWidth / 20) Then
            ran1X = CInt(ran2X - MetaDraw1.PicWidth / 20)
            If ran1X < MetaDraw1.PicLeft Then
                ran1X = MetaDraw1.PicLeft
                ran2X = CInt(MetaDraw1.PicWidth / 20)
            End If
        End If
        If Abs(ran2Y - ran1Y) < (MetaDraw1.PicHeight / 20) Then
            ran1Y = CInt(ran2Y - MetaDraw1.PicHeight / 20)
            If ran1Y < MetaDraw1.PicTop Then
                ran1Y = MetaDraw1.PicTop
                ran2Y = CInt(MetaDraw1.PicHeight / 20)
            End If
        End If

        ' Assign the Top and Left for the object
        If ran1X < ran2X Then
            Pos.X = ran1X
        Else
            Pos.X = ran2X
        End If
        If ran1Y < ran2Y Then
            Pos.Y = ran1Y
        Else
            Pos.Y = ran2Y
        End If
        ' Assign the width and height of the object
        Size.Width = Abs(ran1X - ran2X)
        Size.Height = Abs(ran1Y - ran2Y)

        ' SelectedItem is read late-bound, so nothing being selected throws here.
        NewObjType = CInt(cmbObjType.SelectedItem.ObjTypeIndex)
        MetaDraw1.AddObject(CType(NewObjType, ObjectTypes), New Rectangle(Pos, Size)) ' Creates a new index object

        ' Assign different point setting to Each object So we can see the difference
        Select Case NewObjType
            Case ObjectTypes.moBezier
                ReDim aptsObj(0)
                ' A single point, kept within the new object's own width and height by using
                ' ObjRight - ObjLeft and ObjBottom - ObjTop.
                aptsObj(0).X = CInt(Int(Rnd() * Abs(MetaDraw1.ObjRight - MetaDraw1.ObjLeft)))
                aptsObj(0).Y = CInt(Int(Rnd() * Abs(MetaDraw1.ObjBottom - MetaDraw1.ObjTop)))
                MetaDraw1.ObjSetParams(0, 1, aptsObj)
            Case ObjectTypes.moLines, ObjectTypes.moArc, ObjectTypes.moPolyline
                ReDim aptsObj(1)
                ' Both points stay in the upper-left quarter of the picture's size range.
                aptsObj(0).X = CInt(Int(Rnd() * MetaDraw1.PicWidth / 2))
                aptsObj(0).Y = CInt(Int(Rnd() * MetaDraw1.PicHeight / 2))
                aptsObj(1).X = CInt(Int(Rnd() * MetaDraw1.PicWidth / 2))
                aptsObj(1).Y = CInt(Int(Rnd() * MetaDraw1.PicHeight / 2))
                MetaDraw1.ObjSetParams(0, 2, aptsObj)
            Case ObjectTypes.moPolygon
                ' NewSize runs from 2 up to PicWidth / 5 + 1, and the array holds NewSize + 1
                ' points, which matches the count passed to ObjSetParams.
                NewSize = CInt(Int(Rnd() * MetaDraw1.PicWidth / 5) + 2)
                ReDim aptsObj(NewSize)
                For i = 0 To NewSize
                    ' Spreads X evenly across the picture. With NewSize = 4 and PicWidth = 400, X
                    ' takes the values 0, 100, 200, 300 and 400, while Y stays random.
                    aptsObj(i).X = CInt(i / NewSize * MetaDraw1.PicWidth)
                    aptsObj(i).Y = CInt(Int(Rnd() * MetaDraw1.PicHeight))
                Next i
                MetaDraw1.ObjSetParams(0, NewSize + 1, aptsObj)
            Case ObjectTypes.moQPolygon, ObjectTypes.moImage
                ReDim aptsObj(50)
                ' NewSize falls between 2 and 49, so the loop's highest index stays inside the
                ' 51-slot array.
                NewSize = CInt(Int(Rnd() * 48) + 2)
                For i = 0 To NewSize
                    aptsObj(i).X = CInt(Int(Rnd() * MetaDraw1.PicWidth))
                    aptsObj(i).Y = CInt(Int(Rnd() * MetaDraw1.PicHeight))
                Next i
                MetaDraw1.ObjSetParams(0, NewSize, aptsObj)
            Case ObjectTypes.moEditText
                MetaDraw1.Text = "A Text"
                ' The magnitude falls between PicHeight / 20 and 3 * PicHeight / 20, and it is
                ' stored negated.
                MetaDraw1.FontSize = -CType(Rnd() * MetaDraw1.PicHeight / 10 + MetaDraw1.PicHeight / 20, Single)
                Dim x, y As Integer
                ' x falls between PicWidth / 3 - PicWidth and PicWidth / 3, and the relative,
                ' selected-only flags apply this shift to the selection rather than placing the
                ' object at absolute coordinates.
                x = CInt(MetaDraw1.PicWidth / 3 - (Rnd() * MetaDraw1.PicWidth))
                y = CInt(MetaDraw1.PicHeight / 3 - (Rnd() * MetaDraw1.PicHeight))
                MetaDraw1.MoveObjects(x, y, MoveFlags.moRelative Or MoveFlags.moSelectedOnly)
            Case ObjectTypes.moLink
                ' Sets a random style from 0 to 10 for the link entry CType(3, LinkIndex).
                MetaDraw1.LinkStyle(CType(3, LinkIndex)) = CType(Int(Rnd() * 11), LinkStyle)
        End Select
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' The label is reset here because the Change handler updates it only for additions.
        MetaDraw1.Clear()
        lblInfo.Text = "Total Objects: 0"
    End Sub


    Private Sub MetaDraw1_Change(ByVal sender As System.Object, ByVal e As BTIS.MetaDraw.ChangeEventArgs) Handles MetaDraw1.Change
        ' Other change types leave the label as it is, and the count covers objGroup1 only.
        If e.Type = BTIS.MetaDraw.ChangeType.chtAdd Then
            lblInfo.Text = "Total Objects: " & MetaDraw1.ObjCount(ObjHandle.objGroup1)
        End If
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        End
    End Sub

    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
        ' Any property the current object rejects is skipped, so the remaining properties are
        ' still applied.
        On Error Resume Next ' In case the object is Line or Polyline type that does not have the interior to change
        ' When objGroup2 holds objects, every following property goes to that group. Otherwise the
        ' first object becomes current.
        If MetaDraw1.ObjCount(ObjHandle.objGroup2) > 0 Then ' If has object been selected
            MetaDraw1.Current = ObjHandle.objGroup2 ' Make Layer out of current layer
        Else
            MetaDraw1.ObjMove(ObjMove.moFirst) ' Make First Object the Selected Object
        End If
        ' Int(Rnd() + 0.5) gives 0 or 1, each about half the time.
        MetaDraw1.BackStyle = CType(Int(Rnd() + 0.5), BackStyle) ' Random generate the back style between 0 and 1
        ' Each colour is a random integer below 16777216, passed to Color.FromArgb.
        MetaDraw1.BackColor = Color.FromArgb(CInt(Int(Rnd() * 16777216)))
        MetaDraw1.LineStyle = CType(Int(Rnd() * 7), LineStyle)
        MetaDraw1.LineWidth = Int(Rnd() * 20)
        MetaDraw1.LineColor = Color.FromArgb(CInt(Int(Rnd() * 16777216)))
        MetaDraw1.TextColor = Color.FromArgb(CInt(Int(Rnd() * 16777216)))
        MetaDraw1.FillColor = Color.FromArgb(CInt(Int(Rnd() * 16777216)))

    End Sub

    Private Sub btnBounds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBounds.Click
        Dim top, right, left, bottom, tmp As Integer
        ' Errors are skipped here too, so a failed ObjMove does not stop ObjSetBounds.
        On Error Resume Next
        If MetaDraw1.ObjCount(ObjHandle.objGroup2) > 0 Then
            ' Repeated clicks step through the objects while objGroup2 is non-empty.
            MetaDraw1.ObjMove(ObjMove.moNext)
        Else
            MetaDraw1.ObjMove(ObjMove.moFirst)
        End If

        left = CInt(Int(Rnd() * MetaDraw1.PicWidth))
        right = CInt(Int(Rnd() * MetaDraw1.PicWidth))
        top = CInt(Int(Rnd() * MetaDraw1.PicHeight))
        bottom = CInt(Int(Rnd() * MetaDraw1.PicHeight))

        ' The swaps keep left <= right and top <= bottom before the minimum-size checks.
        If right < left Then
            tmp = left
            left = right
            right = tmp
        End If
        If bottom < top Then
            tmp = top
            top = bottom
            bottom = tmp
        End If

        ' Enforces a minimum width of PicWidth / 15. With PicWidth = 300, left = 20 and right =
        ' 25, the width of 5 is below 20, and 20 is not over 37.5, so right becomes 40.
        If right - left < MetaDraw1.PicWidth / 15 Then
            If left > MetaDraw1.PicWidth / 8 Then
                right = CInt(left - (MetaDraw1.PicWidth / 15))
            Else
                right = CInt(left + (MetaDraw1.PicWidth / 15))
            End If
        End If

        If bottom - top < MetaDraw1.PicHeight / 15 Then
            If top > MetaDraw1.PicHeight / 8 Then
                bottom = CInt(top - (MetaDraw1.PicHeight / 15))
            Else
                bottom = CInt(top + (MetaDraw1.PicHeight / 15))
            End If
        End If

        ' Width and height are built from the differences between the adjusted edges.
        MetaDraw1.ObjSetBounds(New Rectangle(left, top, right - left, bottom - top))
    End Sub
End Class
