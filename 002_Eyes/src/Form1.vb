Imports BTIS.MetaDraw

Public Class Form1

    <STAThread()> Public Shared Sub Main()
        Application.Run(New Form1())
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MetaDraw1.HotSpots = True
        MetaDraw1.MarkerSize = 0
    End Sub

    Private Sub MetaDraw1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MetaDraw1.Click
        'Put the mouse into selection mode
        MetaDraw1.Action(Actions.SelectMode)
    End Sub

    Private Sub MetaDraw1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MetaDraw1.MouseMove
        MoveEyes(e.X, e.Y)
    End Sub

    Private Sub MoveEyes(ByVal X As Integer, ByVal Y As Integer)
        'Select Eyes Group
        MetaDraw1.ObjMove(ObjMove.SelectGroup)
        'Find first object (left eye)
        MetaDraw1.ObjMove(ObjMove.FirstObject)
        'Set offset correctly for the left eye
        SetEllipseOff(X, Y)
        'Find next object (right eye)
        MetaDraw1.ObjMove(ObjMove.FirstObject)
        'Set offset correctly for the right eye
        SetEllipseOff(X, Y)
    End Sub

    Private Sub SetEllipseOff(ByVal X As Integer, ByVal Y As Integer)
        'convert to logical 
        X = MetaDraw1.ClientToLogicX(X)
        ' The bounds are logical, so the pointer is converted before comparing.
        Y = MetaDraw1.ClientToLogicY(Y)

        'Get the bounding rectangle for eye area
        Dim r1 As Rectangle = MetaDraw1.ObjGetBounds(CoordType.Logical)
        'Find rect for the current object (eye)
        MetaDraw1.ObjMove(ObjMove.FirstObject)
        ' r1 must be read before this move, since ObjGetBounds reports whichever object is
        ' current.
        Dim r2 As Rectangle = MetaDraw1.ObjGetBounds(CoordType.Logical)

        'Do some math to find out if we should move the eyes
        Dim OXCent As Single = (r1.Left + r1.Right) / 2
        Dim OYCent As Single = (r1.Top + r1.Bottom) / 2
        ' Travel span: how far the eye's centre can move inside the eye area.
        Dim SpanX As Single = r1.Width - r2.Width
        Dim SpanY As Single = r1.Height - r2.Height
        Dim NewX As Integer
        Dim NewY As Integer
        Dim dist As Single

        ' X and Y are Integer, so these Single results are rounded to whole logical units.
        X = X - OXCent
        Y = Y - OYCent
        SpanX = X / SpanX
        SpanY = Y / SpanY
        dist = Math.Sqrt(SpanX * SpanX + SpanY * SpanY)
        'If Inside object, leave object centered!
        If dist > 0.001 Then dist = 0.5 / dist
        X = OXCent + dist * X
        Y = OYCent + dist * Y
        ' A shift from the eye's current centre, not an absolute position.
        NewX = X - (r2.Left + r2.Right) / 2
        NewY = Y - (r2.Top + r2.Bottom) / 2

        'Do the actual move
        MetaDraw1.MoveObjects(NewX, NewY, MoveFlags.UseLogical Or MoveFlags.IgnoreHotspots)
    End Sub

    Private Sub MetaDraw1_OnHotSpot(ByVal sender As Object, ByVal e As BTIS.MetaDraw.HotSpotEventArgs) Handles MetaDraw1.OnHotSpot
        Select Case e.State
            Case HotSpot.MouseEnter
                'Look in the eyes object for the HotSpot index
                MetaDraw1.ObjMove(ObjMove.FindObjectGroupID)
                'There are two child objects (one for each eye), change the visibility of both.
                MetaDraw1.ObjVisible = True
                ' Mouse leave sets the same two objects to the opposite states, so keep both
                ' branches in the same order.
                MetaDraw1.ObjMove(ObjMove.NextObjectGroupID)
                MetaDraw1.ObjVisible = False
                MetaDraw1.ObjMove(ObjMove.NextObjectGroupID)
            Case HotSpot.MouseLeave
                'Look in the eyes object for the HotSpot index
                MetaDraw1.ObjMove(ObjMove.FindObjectGroupID)
                'There are two child objects (one for each eye), change the visibility of both.
                MetaDraw1.ObjVisible = False
                MetaDraw1.ObjMove(ObjMove.NextObjectGroupID)
                MetaDraw1.ObjVisible = True
                MetaDraw1.ObjMove(ObjMove.NextObjectGroupID)
        End Select
    End Sub
End Class
