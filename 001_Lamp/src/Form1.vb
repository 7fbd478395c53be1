' Simulates a lamp shining on a MetaDraw drawing, where each shape's shadow points away from the
' mouse pointer while the light is on. MouseMove stores the pointer position in lLampX/lLampY, and
' DrawShadow reads them to set every shape's shadow offset, with the length taken from
' hscShadowOffset. The light and shadow-style radio buttons recolour the drawing or restyle its
' shadows through SetSelection, which switches the control's current object before group-wide
' property writes. Changing the light state also switches the pointer and resets the edit mode to
' View.
Imports BTIS.MetaDraw
Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    <STAThread()> Public Shared Sub Main()
        System.Windows.Forms.Application.Run(New Form1())
    End Sub

    ''' <summary>
    ''' lblShadowColor's BackColor holds the chosen colour, so the dialog reopens on the last colour
    ''' applied.
    ''' </summary>
    Private Sub SetShadowColor(ByVal clrShadow As System.Drawing.Color)
        SetSelection(True)
        MetaDraw1.ObjShadowColor = clrShadow
        lblShadowColor.BackColor = clrShadow
        MetaDraw1.ObjSelected = False
    End Sub

    ''' <summary>
    ''' Selecting makes objGroup1 current, then moves Current on to objGroup2, so property writes
    ''' that follow target that handle. Deselecting leaves objGroup1 current.
    ''' </summary>
    Private Sub SetSelection(ByVal bSelected As Boolean)
        With MetaDraw1
            .Current = ObjHandle.objGroup1
            .ObjSelected = bSelected
            If bSelected Then .Current = ObjHandle.objGroup2
        End With
    End Sub

    ''' <summary>
    ''' The light state picks both the background and one shared colour for fill, line and text, so
    ''' all three always change together.
    ''' </summary>
    Private Sub SwitchColors()
        Dim lFillColor As System.Drawing.Color

        With MetaDraw1
            If rbtnLightOn.Checked Then
                .PicBackColor = Color.LightGray
                lFillColor = Color.Green
            Else
                .PicBackColor = Color.DarkGray
                lFillColor = Color.DarkGreen
            End If

            SetSelection(True)
            .FillColor = lFillColor
            .LineColor = lFillColor
            .TextColor = lFillColor
            .ObjShadow = CInt(rbtnLightOn.Checked)      '-1 if rbtnLightOn else 0
            .ObjSelected = False
        End With
    End Sub

    Private Sub btnShadowColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShadowColor.Click
        ColorDialog1.Color = lblShadowColor.BackColor
        ' Only OK applies the colour: a colour picked in the dialog and then cancelled stays
        ' unused.
        If ColorDialog1.ShowDialog() = DialogResult.OK Then SetShadowColor(ColorDialog1.Color)
    End Sub

    ''' <summary>
    ''' Setting SelectedItem raises cmbEditMode_SelectedIndexChanged when the item changes, which
    ''' puts the control back into View mode.
    ''' </summary>
    Private Sub rbtnLightOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnLightOn.CheckedChanged
        SwitchColors()
        DrawShadow()
        MetaDraw1.MousePointer = CType(18, BTIS.MetaDraw.MousePointer) 'use custom lamp mousepointer
        cmbEditMode.SelectedItem = "View"
    End Sub

    Private Sub rbtnLightOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnLightOff.CheckedChanged
        SwitchColors()
        DrawShadow()
        MetaDraw1.MousePointer = MousePointer.Default 'use system-defined mousepointer
        cmbEditMode.SelectedItem = "View"
    End Sub

    ''' <summary>
    ''' Last mouse position in client coordinates, kept so that DrawShadow can be rerun from the
    ''' scroll bar or the light buttons without a mouse event.
    ''' </summary>
    Dim lLampX As Int32, lLampY As Int32

    Private Sub MetaDraw1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MetaDraw1.MouseMove
        lLampX = e.X
        lLampY = e.Y
        If rbtnLightOn.Checked Then DrawShadow()
    End Sub

    ''' <summary>
    ''' The shadow direction is the unit vector from the lamp to each shape's centre, scaled by the
    ''' scroll value. The shadow length therefore equals that value whatever the lamp's distance.
    ''' </summary>
    Private Sub DrawShadow()
        Dim f As Single
        Dim lCenterX As Int32, lCenterY As Int32
        Dim lShadowStyle As BTIS.MetaDraw.ObjShadow
        Dim lBounds As System.Drawing.Rectangle
        Dim lLampLogicX As Int32, lLampLogicY As Int32

        If rbtnShadowStyleNone.Checked Then
            lShadowStyle = ObjShadow.None
        ElseIf rbtnShadowStyleNormal.Checked Then
            lShadowStyle = 2&
        End If

        With MetaDraw1

            ' The mouse position is converted to logical units to match the logical bounds read
            ' below.
            lLampLogicX = .ClientToLogicX(lLampX)
            lLampLogicY = .ClientToLogicY(lLampY)

            ' get shape's center
            .Current = 5
            .ObjMove(ObjMove.moFirst)

            ' Walks the shapes from the first one onward, and stops once the current handle is 10
            ' or less.
            Do Until .Current <= 10
                lBounds = .ObjGetBounds(CoordType.Logical)
                lCenterX = (lBounds.Left + lBounds.Right) / 2&
                lCenterY = (lBounds.Top + lBounds.Bottom) / 2&

                ' from object to mouse pos
                f = Math.Sqrt((lLampLogicX - lCenterX) * (lLampLogicX - lCenterX) + (lLampLogicY - lCenterY) * (lLampLogicY - lCenterY))
                ' When the lamp sits exactly on a shape's centre, the direction is undefined, so
                ' the shadow is centred instead of dividing by zero.
                If f = 0 Then
                    .ObjShadowOfsX = 0
                    .ObjShadowOfsY = 0
                Else
                    ' Lamp at (0,0), centre at (30,40), scroll value 10: f is 50, so the offsets
                    ' are 30/50*10 = 6 and 40/50*10 = 8.
                    .ObjShadowOfsX = (lCenterX - lLampLogicX) / f * hscShadowOffset.Value
                    .ObjShadowOfsY = (lCenterY - lLampLogicY) / f * hscShadowOffset.Value
                End If

                ' enable shadow
                .ObjShadow = lShadowStyle

                ' next shape
                .ObjMove(ObjMove.moNext)
            Loop

        End With
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This assignment raises the edit-mode handler, so the control's mode matches the combo
        ' box from the start.
        cmbEditMode.SelectedItem = "View"
        MetaDraw1.EditFlags = MetaDraw1.EditFlags And Not CType(8, BTIS.MetaDraw.EditFlags)    'disable selecting via "select all" menu
    End Sub

    ''' <summary>
    ''' The Edit and Rotate modes reset the pointer, which drops the lamp pointer set while the
    ''' light is on.
    ''' </summary>
    Private Sub cmbEditMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEditMode.SelectedIndexChanged
        With MetaDraw1
            Select Case cmbEditMode.SelectedItem
                Case "View" : .EditMode = EditMode.View
                Case "Edit" : .EditMode = CType(11, BTIS.MetaDraw.EditMode) : .MousePointer = MousePointer.Default
                Case "Rotate" : .EditMode = CType(13, BTIS.MetaDraw.EditMode) : .MousePointer = MousePointer.Default
            End Select
        End With
    End Sub

    Private Sub rbtnShadowStyleNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnShadowStyleNone.CheckedChanged
        SetSelection(True)
        MetaDraw1.ObjShadow = ObjShadow.None
        MetaDraw1.ObjSelected = False
    End Sub

    Private Sub rbtnShadowStyleNormal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnShadowStyleNormal.CheckedChanged
        SetSelection(True)
        MetaDraw1.ObjShadow = 2S
        MetaDraw1.ObjSelected = False
    End Sub

    Private Sub hscShadowOffset_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hscShadowOffset.Scroll
        ' Only a lit lamp casts directional shadows, so with the light off the offsets stay as
        ' they were.
        If rbtnLightOn.Checked Then DrawShadow()
    End Sub
End Class
