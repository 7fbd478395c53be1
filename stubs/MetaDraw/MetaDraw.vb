' Stand-in for the drawing control BTIS.MetaDraw.MetaDraw, which can't be had. It keeps an ordered
' list of objects and paints them plainly with System.Drawing: no renderer, editor or metafile
' engine. Only the members that the sample forms call are here (see README.md).
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.IO
Imports MDMove = BTIS.MetaDraw.ObjMove
Imports MDScale = BTIS.MetaDraw.AutoScaleMode

Public Class MetaDraw
    Inherits UserControl
    Implements ISupportInitialize

    Private Const TwipsPerPixel As Single = 15

    Public Event OnHotSpot(ByVal sender As Object, ByVal e As HotSpotEventArgs)
    Public Event HitObject(ByVal sender As Object, ByVal e As HitObjectEventArgs)
    Public Event Change(ByVal sender As Object, ByVal e As ChangeEventArgs)

    Private ReadOnly objs As New List(Of MDObject)
    Private initializing As Boolean
    Private mPicture, mBackPicture As MDPicture
    Private mPicXSize, mPicYSize As Single
    Private mAutoScale As MDScale
    Private mPicBackColor As Color = Color.White
    Private mPicBorderColor As Color = Color.Gray
    Private mGradient As GradientStyle
    Private mAlignment As BackPictureAlignments
    Private mOptions As PictureFlags
    Private mMousePointer As MousePointer
    Private hot, drag As MDObject
    Private held As Boolean
    Private dragFrom As Point

    Public Sub New()
        DoubleBuffered = True
        ResizeRedraw = True
    End Sub

#Region "Picture rectangle and mapping"
    Public Property Current As Integer
    Public Property PicLeft As Integer
    Public Property PicTop As Integer
    Public Property PicWidth As Integer = 1000
    Public Property PicHeight As Integer = 1000
    Public Property OrigWidth As Single
    Public Property OrigHeight As Single
    Public Property PicXOfs As Integer
    Public Property PicYOfs As Integer
    Public Property HotSpots As Boolean
    Public Property MarkerSize As Integer = 6
    Public Property EditFlags As EditFlags
    Public Property EditMode As EditMode
    Public Property ScrollCheck As Boolean
    Public Property ScrollKeyboard As Boolean
    Public Property PictureImage As MDPicture

    Public Property PicXSize As Single
        Get
            Return mPicXSize
        End Get
        Set(ByVal value As Single)
            If value <> mPicXSize Then mPicXSize = value : DrawnSizeChanged()
        End Set
    End Property

    Public Property PicYSize As Single
        Get
            Return mPicYSize
        End Get
        Set(ByVal value As Single)
            If value <> mPicYSize Then mPicYSize = value : DrawnSizeChanged()
        End Set
    End Property

    Public Property AutoScale As MDScale
        Get
            Return mAutoScale
        End Get
        Set(ByVal value As MDScale)
            If value <> mAutoScale Then mAutoScale = value : DrawnSizeChanged()
        End Set
    End Property

    ''' <summary>In twips, like OrigWidth.</summary>
    Public ReadOnly Property ClientWidth As Integer
        Get
            Return CInt(ClientSize.Width * TwipsPerPixel)
        End Get
    End Property

    Private Sub DrawnSizeChanged()
        Invalidate()
        RaiseChange(ChangeType.chtSize)
    End Sub

    Private Sub RaiseChange(ByVal type As ChangeType)
        If Not initializing Then RaiseEvent Change(Me, New ChangeEventArgs With {.Type = type})
    End Sub

    ''' <summary>The picture rectangle in client pixels.</summary>
    Private Function PicRect() As RectangleF
        If mAutoScale = MDScale.metaFitToWindow OrElse mPicXSize = 0 OrElse mPicYSize = 0 Then Return ClientRectangle
        Return New RectangleF(-PicXOfs / TwipsPerPixel + AutoScrollPosition.X, -PicYOfs / TwipsPerPixel + AutoScrollPosition.Y,
                              mPicXSize / TwipsPerPixel, mPicYSize / TwipsPerPixel)
    End Function

    ''' <summary>Pixels a logical unit, across and down.</summary>
    Private Function Scale() As SizeF
        Dim p = PicRect()
        Return New SizeF(p.Width / Math.Max(PicWidth, 1), p.Height / Math.Max(PicHeight, 1))
    End Function

    Private Function PxRect(ByVal r As Rectangle) As RectangleF
        Dim p = PicRect(), s = Scale()
        Return New RectangleF(p.X + (r.X - PicLeft) * s.Width, p.Y + (r.Y - PicTop) * s.Height, r.Width * s.Width, r.Height * s.Height)
    End Function

    Private Function PxPoints(ByVal points() As Point) As PointF()
        Return Array.ConvertAll(points, Function(pt) PxRect(New Rectangle(pt.X, pt.Y, 0, 0)).Location)
    End Function

    Public Function ClientToLogicX(ByVal x As Integer) As Integer
        Return CInt(PicLeft + (x - PicRect().X) / Math.Max(Scale().Width, 0.0001F))
    End Function

    Public Function ClientToLogicY(ByVal y As Integer) As Integer
        Return CInt(PicTop + (y - PicRect().Y) / Math.Max(Scale().Height, 0.0001F))
    End Function

    ''' <summary>
    ''' The logical rectangle in client pixels (ccToMMetafile: width and height in twips; ccCtrlFlag:
    ''' from the control's origin rather than the picture's); ccScrollBars makes it the scrollable
    ''' area. Returns its pixel width.
    ''' </summary>
    Public Function ChangeLogicalCoords(ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, Optional ByVal flags As ChangeCoordsFlags = 0) As Integer
        Dim r = PxRect(New Rectangle(left, top, width, height))
        If (flags And ChangeCoordsFlags.ccToMMetafile) <> 0 Then r.Size = New SizeF(width / TwipsPerPixel, height / TwipsPerPixel)
        Dim shift = If((flags And ChangeCoordsFlags.ccCtrlFlag) <> 0, PicRect().Location, PointF.Empty)
        r.Offset(-shift.X - AutoScrollPosition.X, -shift.Y - AutoScrollPosition.Y)
        If (flags And ChangeCoordsFlags.ccScrollBars) <> 0 Then AutoScrollMinSize = New Size(CInt(r.Right), CInt(r.Bottom))
        Return CInt(r.Width)
    End Function
#End Region

#Region "Pictures and ground"
    Public Property Picture As MDPicture
        Get
            Return mPicture
        End Get
        Set(ByVal value As MDPicture)
            mPicture = value
            objs.Clear()
            Current = 0
            If value IsNot Nothing Then
                Dim map As New Dictionary(Of MDObject, MDObject)
                For Each o In value.Objects : objs.Add(o.Copy(map)) : Next
                PicLeft = value.Rect.X : PicTop = value.Rect.Y : PicWidth = value.Rect.Width : PicHeight = value.Rect.Height
                If value.OrigSize.Width > 0 Then OrigWidth = value.OrigSize.Width : OrigHeight = value.OrigSize.Height
            End If
            Invalidate()
        End Set
    End Property

    Public Property BackPicture As MDPicture
        Get
            Return mBackPicture
        End Get
        Set(ByVal value As MDPicture)
            mBackPicture = value : Invalidate()
        End Set
    End Property

    ''' <summary>A .mdp file is a picture's text, any other file an image.</summary>
    Public Sub LoadPicture(ByVal file As String, Optional ByVal source As PictureSource = PictureSource.psFile)
        Dim p As MDPicture
        If Path.GetExtension(file).ToLowerInvariant() = ".mdp" Then
            p = MDPicture.FromText(IO.File.ReadAllText(file))
        Else
            Dim img = Image.FromStream(New MemoryStream(IO.File.ReadAllBytes(file)))
            p = New MDPicture With {.Image = img, .Rect = New Rectangle(0, 0, img.Width, img.Height),
                                    .OrigSize = New SizeF(img.Width * TwipsPerPixel, img.Height * TwipsPerPixel)}
        End If
        If source = PictureSource.psBackPicture Then BackPicture = p Else Picture = p
    End Sub

    Public Property PicBackColor As Color
        Get
            Return mPicBackColor
        End Get
        Set(ByVal value As Color)
            mPicBackColor = value : Invalidate()
        End Set
    End Property

    Public Property PicBorderColor As Color
        Get
            Return mPicBorderColor
        End Get
        Set(ByVal value As Color)
            mPicBorderColor = value : Invalidate()
        End Set
    End Property

    Public Property GradientStyle As GradientStyle
        Get
            Return mGradient
        End Get
        Set(ByVal value As GradientStyle)
            mGradient = value : Invalidate()
        End Set
    End Property

    Public Property BackPictureAlignment As BackPictureAlignments
        Get
            Return mAlignment
        End Get
        Set(ByVal value As BackPictureAlignments)
            mAlignment = value : Invalidate()
        End Set
    End Property

    Public Property PictureOptions As PictureFlags
        Get
            Return mOptions
        End Get
        Set(ByVal value As PictureFlags)
            mOptions = value : Invalidate()
        End Set
    End Property

    ''' <summary>0 the default cursor; any other value a stock cursor (the lamp pointer's art is missing).</summary>
    Public Property MousePointer As MousePointer
        Get
            Return mMousePointer
        End Get
        Set(ByVal value As MousePointer)
            mMousePointer = value
            Cursor = If(value = 0, Cursors.Default, Cursors.Cross)
        End Set
    End Property
#End Region

#Region "Objects"
    ''' <summary>The objects that a handle names: a set (1 to 10), one object (from 11), or none.</summary>
    Private Function Targets(ByVal handle As Integer) As List(Of MDObject)
        Select Case handle
            Case ObjHandle.objGroup1 : Return New List(Of MDObject)(objs)
            Case ObjHandle.objGroup2 : Return objs.FindAll(Function(o) o.Selected)
            Case ObjHandle.metaCurRect : Return objs.FindAll(Function(o) o.Type = 1)
            Case ObjHandle.metaCurEllipse : Return objs.FindAll(Function(o) o.Type = 2)
        End Select
        Dim l As New List(Of MDObject)
        If handle > 10 AndAlso handle - 11 < objs.Count Then l.Add(objs(handle - 11))
        Return l
    End Function

    Private Function Cur() As MDObject
        Return If(Current > 10 AndAlso Current - 11 < objs.Count, objs(Current - 11), Nothing)
    End Function

    Private Function HandleOf(ByVal o As MDObject) As Integer
        Return If(o Is Nothing, 0, objs.IndexOf(o) + 11)
    End Function

    Private Function IsGroup(ByVal o As MDObject) As Boolean
        Return objs.Exists(Function(c) c.Parent Is o)
    End Function

    Private Function Shown(ByVal o As MDObject) As Boolean
        Return o.Visible AndAlso (o.Parent Is Nothing OrElse Shown(o.Parent))
    End Function

    Private Function GetAttr(Of T)(ByVal f As Func(Of MDObject, T)) As T
        Dim l = Targets(Current)
        Return If(l.Count = 0, Nothing, f(l(0)))
    End Function

    Private Sub SetAttr(ByVal a As Action(Of MDObject))
        Targets(Current).ForEach(a)
        Invalidate()
    End Sub

    Public Property ObjSelected As Boolean
        Get
            Return GetAttr(Function(o) o.Selected)
        End Get
        Set(ByVal value As Boolean)
            SetAttr(Sub(o) o.Selected = value)
        End Set
    End Property

    Public Property ObjVisible As Boolean
        Get
            Return GetAttr(Function(o) o.Visible)
        End Get
        Set(ByVal value As Boolean)
            SetAttr(Sub(o) o.Visible = value)
        End Set
    End Property

    Public Property ObjHotSpot As Integer
        Get
            Return GetAttr(Function(o) o.HotSpot)
        End Get
        Set(ByVal value As Integer)
            SetAttr(Sub(o) o.HotSpot = value)
        End Set
    End Property

    Public Property ObjShadow As ObjShadow
        Get
            Return GetAttr(Function(o) o.Shadow)
        End Get
        Set(ByVal value As ObjShadow)
            SetAttr(Sub(o) o.Shadow = value)
        End Set
    End Property

    Public Property ObjShadowOfsX As Integer
        Get
            Return GetAttr(Function(o) o.ShadowOfsX)
        End Get
        Set(ByVal value As Integer)
            SetAttr(Sub(o) o.ShadowOfsX = value)
        End Set
    End Property

    Public Property ObjShadowOfsY As Integer
        Get
            Return GetAttr(Function(o) o.ShadowOfsY)
        End Get
        Set(ByVal value As Integer)
            SetAttr(Sub(o) o.ShadowOfsY = value)
        End Set
    End Property

    Public Property ObjShadowColor As Color
        Get
            Return GetAttr(Function(o) o.ShadowColor)
        End Get
        Set(ByVal value As Color)
            SetAttr(Sub(o) o.ShadowColor = value)
        End Set
    End Property

    Public Property FillColor As Color
        Get
            Return GetAttr(Function(o) o.FillColor)
        End Get
        Set(ByVal value As Color)
            SetAttr(Sub(o) o.FillColor = value)
        End Set
    End Property

    Public Property LineColor As Color
        Get
            Return GetAttr(Function(o) o.LineColor)
        End Get
        Set(ByVal value As Color)
            SetAttr(Sub(o) o.LineColor = value)
        End Set
    End Property

    Public Property TextColor As Color
        Get
            Return GetAttr(Function(o) o.TextColor)
        End Get
        Set(ByVal value As Color)
            SetAttr(Sub(o) o.TextColor = value)
        End Set
    End Property

    Public Shadows Property BackColor As Color
        Get
            Return GetAttr(Function(o) o.BackColor)
        End Get
        Set(ByVal value As Color)
            SetAttr(Sub(o) o.BackColor = value)
        End Set
    End Property

    Public Shadows Property Text As String
        Get
            Return GetAttr(Function(o) o.Text)
        End Get
        Set(ByVal value As String)
            SetAttr(Sub(o) o.Text = value)
        End Set
    End Property

    Public Property BackStyle As BackStyle
        Get
            Return GetAttr(Function(o) o.BackStyle)
        End Get
        Set(ByVal value As BackStyle)
            SetAttr(Sub(o) o.BackStyle = value)
        End Set
    End Property

    Public Property FillStyle As FillStyle
        Get
            Return GetAttr(Function(o) o.FillStyle)
        End Get
        Set(ByVal value As FillStyle)
            SetAttr(Sub(o) o.FillStyle = value)
        End Set
    End Property

    Public Property LineStyle As LineStyle
        Get
            Return GetAttr(Function(o) o.LineStyle)
        End Get
        Set(ByVal value As LineStyle)
            SetAttr(Sub(o) o.LineStyle = value)
        End Set
    End Property

    Public Property LineWidth As Integer
        Get
            Return GetAttr(Function(o) o.LineWidth)
        End Get
        Set(ByVal value As Integer)
            SetAttr(Sub(o) o.LineWidth = value)
        End Set
    End Property

    ''' <summary>Points; a negative size is a height in logical units.</summary>
    Public Property FontSize As Single
        Get
            Return GetAttr(Function(o) o.FontSize)
        End Get
        Set(ByVal value As Single)
            SetAttr(Sub(o) o.FontSize = value)
        End Set
    End Property

    Public Property FontBold As Boolean
        Get
            Return GetAttr(Function(o) o.FontBold)
        End Get
        Set(ByVal value As Boolean)
            SetAttr(Sub(o) o.FontBold = value)
        End Set
    End Property

    ''' <summary>Nothing when the tag is absent.</summary>
    Public Property ObjTags(ByVal name As String) As Object
        Get
            Return GetAttr(Function(o) If(o.Tags.ContainsKey(name), o.Tags(name), Nothing))
        End Get
        Set(ByVal value As Object)
            SetAttr(Sub(o) o.Tags(name) = value)
        End Set
    End Property

    Public Property LinkStyle(ByVal index As LinkIndex) As LinkStyle
        Get
            Return GetAttr(Function(o) If(o.LinkStyles.ContainsKey(index), o.LinkStyles(index), 0))
        End Get
        Set(ByVal value As LinkStyle)
            SetAttr(Sub(o) o.LinkStyles(index) = value)
        End Set
    End Property

    Public ReadOnly Property ObjLeft As Integer
        Get
            Return ObjGetBounds().Left
        End Get
    End Property

    Public ReadOnly Property ObjTop As Integer
        Get
            Return ObjGetBounds().Top
        End Get
    End Property

    Public ReadOnly Property ObjRight As Integer
        Get
            Return ObjGetBounds().Right
        End Get
    End Property

    Public ReadOnly Property ObjBottom As Integer
        Get
            Return ObjGetBounds().Bottom
        End Get
    End Property

    ''' <summary>Current's logical bounds; a group's is its children's union.</summary>
    Public Function ObjGetBounds(Optional ByVal coords As CoordType = CoordType.Logical) As Rectangle
        Dim o = Cur()
        Return If(o Is Nothing, Rectangle.Empty, BoundsOf(o))
    End Function

    Private Function BoundsOf(ByVal o As MDObject) As Rectangle
        Dim kids = objs.FindAll(Function(c) c.Parent Is o)
        If kids.Count = 0 Then Return o.Bounds
        Dim r = BoundsOf(kids(0))
        For Each c In kids : r = Rectangle.Union(r, BoundsOf(c)) : Next
        Return r
    End Function

    Public Sub AddObject(ByVal type As ObjectTypes, ByVal bounds As Rectangle)
        objs.Add(New MDObject With {.Type = type, .Bounds = bounds, .Selected = True})
        Current = objs.Count + 10
        Invalidate()
        RaiseChange(ChangeType.chtAdd)
    End Sub

    Public Sub ObjSetParams(ByVal first As Integer, ByVal count As Integer, ByVal points() As Point)
        Dim o = Cur()
        If o Is Nothing Then Return
        ReDim Preserve o.Points(first + count - 1)
        Array.Copy(points, 0, o.Points, first, count)
        Invalidate()
    End Sub

    ''' <summary>A negative width or height reaches back from the given edge; the points follow the bounds.</summary>
    Public Sub ObjSetBounds(ByVal r As Rectangle)
        Dim o = Cur()
        If o Is Nothing Then Return
        If r.Width < 0 Then r = New Rectangle(r.X + r.Width, r.Y, -r.Width, r.Height)
        If r.Height < 0 Then r = New Rectangle(r.X, r.Y + r.Height, r.Width, -r.Height)
        Dim b = o.Bounds
        For i = 0 To o.Points.Length - 1
            o.Points(i) = New Point(r.X + (o.Points(i).X - b.X) * r.Width \ Math.Max(b.Width, 1),
                                    r.Y + (o.Points(i).Y - b.Y) * r.Height \ Math.Max(b.Height, 1))
        Next
        o.Bounds = r
        Invalidate()
    End Sub

    ''' <summary>Moves Current (a group with its children, a set each member), or the selected objects.</summary>
    Public Sub MoveObjects(ByVal dx As Integer, ByVal dy As Integer, Optional ByVal flags As MoveFlags = 0)
        MoveTrees(If((flags And MoveFlags.moSelectedOnly) <> 0, objs.FindAll(Function(o) o.Selected), Targets(Current)), dx, dy)
    End Sub

    Private Sub MoveTrees(ByVal roots As List(Of MDObject), ByVal dx As Integer, ByVal dy As Integer)
        For Each o In objs
            Dim a = o
            Do Until a Is Nothing OrElse roots.Contains(a) : a = a.Parent : Loop
            If a Is Nothing Then Continue For
            o.Bounds.Offset(dx, dy)
            For i = 0 To o.Points.Length - 1 : o.Points(i).Offset(dx, dy) : Next
        Next
        Invalidate()
    End Sub

    Public Sub ObjMove(ByVal how As MDMove)
        Dim o = Cur(), i = If(o Is Nothing, -1, objs.IndexOf(o))
        Dim found As MDObject = Nothing
        Select Case how
            Case MDMove.moNext
                If i + 1 < objs.Count Then found = objs(i + 1)
            Case MDMove.moFirst
                If objs.Count > 0 Then found = objs(0)
            Case MDMove.NextFrame
                found = objs.Find(Function(c) objs.IndexOf(c) > i AndAlso c.Parent Is Nothing)
            Case MDMove.SelectGroup
                found = o
                Do While found IsNot Nothing AndAlso found.Parent IsNot Nothing : found = found.Parent : Loop
                If found Is Nothing OrElse Not IsGroup(found) Then found = objs.Find(AddressOf IsGroup)
            Case MDMove.FindObjectGroupID
                If o IsNot Nothing Then found = objs.Find(Function(c) c IsNot o AndAlso c.GroupID = o.GroupID)
            Case MDMove.NextObjectGroupID
                If o IsNot Nothing Then found = objs.Find(Function(c) objs.IndexOf(c) > i AndAlso c.GroupID = o.GroupID)
        End Select
        Current = HandleOf(found)
    End Sub

    Public Function ObjCount(ByVal handle As Integer) As Integer
        Return Targets(handle).Count
    End Function

    Public Sub Clear()
        objs.Clear()
        Current = 0
        Invalidate()
    End Sub

    Public Sub Action(ByVal what As Actions)
        If what = Actions.SelectMode Then EditMode = CType(11, EditMode)
    End Sub

    Private Function Hit(ByVal o As MDObject, ByVal pt As Point) As Boolean
        If Not Shown(o) Then Return False
        If IsGroup(o) Then Return objs.Exists(Function(c) c.Parent Is o AndAlso Hit(c, pt))
        Return PxRect(o.Bounds).Contains(pt)
    End Function

    ''' <summary>How many objects, hidden ones too, are under the point (client pixels); Current becomes the topmost.</summary>
    Public Function ObjectsHitTest(ByVal pt As Point) As Integer
        Dim hits = objs.FindAll(Function(o) Not IsGroup(o) AndAlso PxRect(o.Bounds).Contains(pt))
        If hits.Count > 0 Then Current = HandleOf(hits(hits.Count - 1))
        Return hits.Count
    End Function

    Private Function HotSpotAt(ByVal pt As Point) As MDObject
        Return objs.FindLast(Function(o) o.HotSpot <> 0 AndAlso Hit(o, pt))
    End Function
#End Region

#Region "Mouse"
    Private Sub SetHot(ByVal o As MDObject)
        If o Is hot Then Return
        If hot IsNot Nothing AndAlso objs.Contains(hot) Then
            Current = HandleOf(hot)
            RaiseEvent OnHotSpot(Me, New HotSpotEventArgs With {.State = HotSpot.Leave})
        End If
        hot = o
        If o IsNot Nothing Then
            Current = HandleOf(o)
            RaiseEvent OnHotSpot(Me, New HotSpotEventArgs With {.State = HotSpot.Enter})
        End If
    End Sub

    Private Function Logical(ByVal pt As Point) As Point
        Return New Point(ClientToLogicX(pt.X), ClientToLogicY(pt.Y))
    End Function

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        If drag IsNot Nothing Then
            Dim pt = Logical(e.Location)
            MoveTrees(New List(Of MDObject) From {drag}, pt.X - dragFrom.X, pt.Y - dragFrom.Y)
            dragFrom = pt
        End If
        ' While a button is held, the pressed object stays Current and no hotspot changes.
        If HotSpots AndAlso Not held Then SetHot(HotSpotAt(e.Location))
        MyBase.OnMouseMove(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        If HotSpots AndAlso Not held Then SetHot(Nothing)
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        held = True
        If e.Button = MouseButtons.Left Then
            Dim h = HotSpotAt(e.Location)
            If h IsNot Nothing Then
                Current = HandleOf(h)
                RaiseEvent HitObject(Me, New HitObjectEventArgs)
            End If
            If EditMode <> 0 Then
                drag = objs.FindLast(Function(o) o.Parent Is Nothing AndAlso Hit(o, e.Location))
                If drag IsNot Nothing Then
                    Current = HandleOf(drag)
                    drag.Selected = True
                    dragFrom = Logical(e.Location)
                    Invalidate()
                End If
            End If
        End If
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        drag = Nothing
        held = False
        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnScroll(ByVal se As ScrollEventArgs)
        Invalidate()
        MyBase.OnScroll(se)
    End Sub
#End Region

#Region "Painting"
    ''' <summary>The forms build colours with alpha 0; the control paints them opaque.</summary>
    Private Shared Function Opaque(ByVal c As Color) As Color
        Return Color.FromArgb(255, c)
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g = e.Graphics, p = PicRect()
        g.Clear(Opaque(mPicBorderColor))
        If p.Width >= 1 AndAlso p.Height >= 1 Then
            Using ground = GroundBrush(p) : g.FillRectangle(ground, p) : End Using
        End If
        If (mOptions And PictureFlags.pfPicture) <> 0 AndAlso mBackPicture IsNot Nothing AndAlso mBackPicture.Image IsNot Nothing Then
            DrawBack(g, If((mOptions And PictureFlags.pfFullable) <> 0, CType(ClientRectangle, RectangleF), p), mBackPicture.Image)
        End If
        If mPicture IsNot Nothing AndAlso mPicture.Image IsNot Nothing Then g.DrawImage(mPicture.Image, p)
        For Each o In objs
            If Shown(o) AndAlso Not IsGroup(o) Then DrawObject(g, o)
        Next
        If MarkerSize > 0 Then
            For Each o In objs.FindAll(Function(x) x.Selected AndAlso Shown(x))
                Dim r = PxRect(BoundsOf(o))
                For Each c In {r.Location, New PointF(r.Right, r.Top), New PointF(r.Left, r.Bottom), New PointF(r.Right, r.Bottom)}
                    g.FillRectangle(Brushes.Black, c.X - MarkerSize \ 2, c.Y - MarkerSize \ 2, MarkerSize, MarkerSize)
                Next
            Next
        End If
        MyBase.OnPaint(e)
    End Sub

    Private Function GroundBrush(ByVal p As RectangleF) As Brush
        Dim c1 = Opaque(mPicBackColor), c2 = Opaque(mPicBorderColor)
        If mGradient = GradientStyle.gsNone Then Return New SolidBrush(c1)
        Dim down = mGradient = GradientStyle.gsVertical OrElse mGradient = GradientStyle.gsBothVert
        Dim b As New LinearGradientBrush(p, c1, c2, If(down, LinearGradientMode.Vertical, LinearGradientMode.Horizontal))
        If mGradient = GradientStyle.gsBothVert OrElse mGradient = GradientStyle.gsBothHorz Then b.SetBlendTriangularShape(0.5F)
        Return b
    End Function

    Private Sub DrawBack(ByVal g As Graphics, ByVal area As RectangleF, ByVal img As Image)
        g.SetClip(area)
        Select Case mAlignment
            Case BackPictureAlignments.bpTile
                Using t As New TextureBrush(img)
                    t.TranslateTransform(area.X, area.Y)
                    g.FillRectangle(t, area)
                End Using
            Case BackPictureAlignments.bpStretch
                g.DrawImage(img, area)
            Case Else
                Dim i = mAlignment - BackPictureAlignments.bpAlignTopLeft
                g.DrawImage(img, area.X + (i Mod 3) * (area.Width - img.Width) / 2, area.Y + (i \ 3) * (area.Height - img.Height) / 2, img.Width, img.Height)
        End Select
        g.ResetClip()
    End Sub

    Private Sub DrawObject(ByVal g As Graphics, ByVal o As MDObject)
        If o.Shadow <> 0 Then
            Dim s = Scale()
            g.TranslateTransform(o.ShadowOfsX * s.Width, o.ShadowOfsY * s.Height)
            DrawShape(g, o, o.ShadowColor, o.ShadowColor, o.ShadowColor, True)
            g.ResetTransform()
        End If
        DrawShape(g, o, o.FillColor, o.LineColor, o.TextColor, False)
    End Sub

    Private Sub DrawShape(ByVal g As Graphics, ByVal o As MDObject, ByVal fill As Color, ByVal line As Color, ByVal textColor As Color, ByVal shadow As Boolean)
        Dim r = PxRect(o.Bounds), path As New GraphicsPath(), closed = True, isText = False
        Select Case o.Type
            Case CType(2, ObjectTypes) : path.AddEllipse(r)
            Case ObjectTypes.moArc : path.AddArc(r, 180, 180) : closed = False
            Case ObjectTypes.moLines, ObjectTypes.moPolyline, ObjectTypes.moBezier, ObjectTypes.moLink
                closed = False
                If o.Points.Length >= 2 Then path.AddLines(PxPoints(o.Points)) Else path.AddLine(r.Left, r.Top, r.Right, r.Bottom)
            Case ObjectTypes.moPolygon, ObjectTypes.moQPolygon, ObjectTypes.moImage
                If o.Points.Length >= 3 Then path.AddPolygon(PxPoints(o.Points)) Else path.AddRectangle(r)
            Case ObjectTypes.ObjText, ObjectTypes.moEditText : isText = True
            Case Else : path.AddRectangle(r)
        End Select
        If Not isText Then
            If closed AndAlso (shadow OrElse o.FillStyle <> FillStyle.Transparent) Then
                Using b = FillBrush(o, fill, shadow) : g.FillPath(b, path) : End Using
            End If
            If o.LineStyle <> 5 AndAlso Not (shadow AndAlso closed) Then
                Using pen As New Pen(Opaque(line), Math.Max(o.LineWidth, 1))
                    If o.LineStyle >= 1 AndAlso o.LineStyle <= 4 Then pen.DashStyle = CType(o.LineStyle, DashStyle)
                    g.DrawPath(pen, path)
                End Using
            End If
        End If
        path.Dispose()
        If o.Text <> "" Then
            Dim style = If(o.FontBold, FontStyle.Bold, FontStyle.Regular)
            Using f = If(o.FontSize < 0, New Font(Font.FontFamily, Math.Max(-o.FontSize * Scale().Height, 1), style, GraphicsUnit.Pixel),
                                         New Font(Font.FontFamily, Math.Max(o.FontSize, 1), style, GraphicsUnit.Point)),
                  b As New SolidBrush(Opaque(textColor)),
                  sf As New StringFormat()
                If Not isText Then sf.Alignment = StringAlignment.Center : sf.LineAlignment = StringAlignment.Center
                g.DrawString(o.Text, f, b, If(isText, New RectangleF(r.X, r.Y, 10000, 10000), r), sf)
            End Using
        End If
    End Sub

    Private Shared Function FillBrush(ByVal o As MDObject, ByVal fill As Color, ByVal shadow As Boolean) As Brush
        Dim hatch As HatchStyle
        Select Case If(shadow, FillStyle.Solid, o.FillStyle)
            Case FillStyle.FwdDiagonal : hatch = HatchStyle.ForwardDiagonal
            Case FillStyle.BwdDiagonal : hatch = HatchStyle.BackwardDiagonal
            Case FillStyle.Cross : hatch = HatchStyle.Cross
            Case FillStyle.DiagonalCross : hatch = HatchStyle.DiagonalCross
            Case Else : Return New SolidBrush(Opaque(fill))
        End Select
        Return New HatchBrush(hatch, Opaque(fill), If(o.BackStyle = BackStyle.Opaque, Opaque(o.BackColor), Color.Transparent))
    End Function
#End Region

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        initializing = True
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
        initializing = False
        Invalidate()
    End Sub
End Class
