' Shows a MetaDraw map whose top-level objects with indexes above 10 are states, each carrying
' "StateName" and "Population" tags. Hovering over a state shows its tags in two labels. A click
' selects a state and starts a timer that blinks it. A double-click opens frmStateData to edit the
' tags. Edits come back as label text changes, which write the tags onto the selected object and
' restyle it by population. lCurrState holds the selected index and lLastObject the object under
' the last mouse-down, with 0 meaning none.
Imports BTIS.MetaDraw

Partial Public Class frmMapData

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Shared Sub Main()
        Application.Run(New frmMapData)
    End Sub

    ''' <summary>
    ''' Stays True until Load, so handlers raised while the designer sets up controls leave the map
    ''' alone.
    ''' </summary>
    Private bIsInitializing As Boolean = True
    Private lLastObject As Integer
    Private lCurrState As Integer
    Private bEditing As Boolean

    Private Sub chkShow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShow.CheckedChanged
        If Not bIsInitializing Then
            MetaDraw1.ObjMove(ObjMove.moFirst)
            ' Restyles each top-level object from the first one on, stopping at the first index of
            ' 10 or below; only indexes above 10 are states.
            While MetaDraw1.Current > 10
                UpdateState()
                MetaDraw1.ObjMove(ObjMove.NextFrame)
            End While
        End If
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        End

    End Sub

    Private Sub frmMapData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bIsInitializing = False

        MetaDraw1.HotSpots = True
        lCurrState = 0
        lLastObject = 0
        bEditing = False
    End Sub

    Private Sub MetaDraw1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MetaDraw1.DoubleClick
        ' Setting Current to the state makes it match lCurrState, which the label handlers require
        ' before they store the edited values.
        If lLastObject > 10 Then
            MetaDraw1.Current = lLastObject
            Dim OForm As frmStateData = New frmStateData
            OForm.frmSrc = Me
            OForm.txtState.Text = lblState.Text
            OForm.txtPopulation.Text = lblPopulation.Text
            ' Blocks until the dialog closes; its OK button writes the labels, which fires the
            ' TextChanged handlers below.
            OForm.ShowDialog(Me)
            OForm.Dispose()
        End If
    End Sub


    Private Sub MetaDraw1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MetaDraw1.MouseUp
        ' The selection follows the object hit at mouse-down, and the timer runs only while a
        ' state is selected.
        ChangeCurrState(lLastObject)
        Timer1.Enabled = lCurrState > 10
    End Sub

    Private Sub MetaDraw1_OnHotSpot(ByVal sender As Object, ByVal e As BTIS.MetaDraw.HotSpotEventArgs) Handles MetaDraw1.OnHotSpot
        Select Case e.State
            Case HotSpot.Enter
                SetData(MetaDraw1.Current)
            Case HotSpot.Leave
                SetData(lCurrState)
        End Select
    End Sub

    Private Sub SetData(ByVal Obj As Integer)
        ' An index of 10 or below falls back to the selected state, so leaving a hotspot restores
        ' the selected state's data, or the placeholder text if none is selected.
        MetaDraw1.Current = IIf(Obj > 10, Obj, lCurrState)
        If (MetaDraw1.Current > 10) Then
            lblState.Text = CStr(MetaDraw1.ObjTags("StateName"))
            lblPopulation.Text = CStr(MetaDraw1.ObjTags("Population"))
        Else
            lblState.Text = "Click to State"
            lblPopulation.Text = "---"
        End If
    End Sub

    ''' <summary>
    ''' Restyles whichever object is at MetaDraw1.Current, so callers must position Current first.
    ''' </summary>
    Private Sub UpdateState()
        Dim fPop As Single

        ' For example, 2500 gives FwdDiagonal; zero, negative, not a number or unchecked gives
        ' Transparent.
        fPop = IIf(chkShow.Checked, Val(MetaDraw1.ObjTags("Population")), 0)
        If (fPop > 0) Then
            ' Bands are tested from highest down and the first match wins; 150 gives BwdDiagonal,
            ' while 0.5 passes the check above but falls to Transparent.
            Select Case fPop
                Case Is >= 10000
                    MetaDraw1.FillStyle = FillStyle.Solid
                Case Is >= 1000
                    MetaDraw1.FillStyle = FillStyle.FwdDiagonal
                Case Is >= 100
                    MetaDraw1.FillStyle = FillStyle.BwdDiagonal
                Case Is >= 10
                    MetaDraw1.FillStyle = FillStyle.Cross
                Case Is >= 1
                    MetaDraw1.FillStyle = FillStyle.DiagonalCross
                Case Else
                    MetaDraw1.FillStyle = FillStyle.Transparent
            End Select
        Else
            MetaDraw1.FillStyle = FillStyle.Transparent
        End If
        MetaDraw1.BackColor = System.Drawing.Color.FromArgb(0, 155, 0)
        MetaDraw1.ObjHotSpot = &H7
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Toggling visibility on each tick blinks the selected state; the timer switches itself
        ' off once no state is selected.
        If Not bIsInitializing Then
            If lCurrState > 10 Then
                MetaDraw1.Current = lCurrState
                MetaDraw1.ObjVisible = Not MetaDraw1.ObjVisible
            Else
                Timer1.Enabled = False
            End If
        End If
    End Sub

    Private Sub ChangeCurrState(ByVal NewState As Integer)
        If lCurrState = NewState Then Exit Sub

        ' Blinking may have left the old state hidden, so it is made visible again before the
        ' selection moves.
        If (lCurrState > 10) Then
            MetaDraw1.Current = lCurrState
            MetaDraw1.ObjVisible = True
        End If
        lCurrState = NewState

    End Sub

    Private Sub MetaDraw1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MetaDraw1.MouseDown
        Dim lObject As Integer

        lObject = MetaDraw1.ObjectsHitTest(New System.Drawing.Point(e.X, e.Y))
        ' The hit object's index is read from Current after the hit test; a miss records 0.
        lLastObject = IIf((lObject > 0), MetaDraw1.Current, 0)
    End Sub

    Private Sub lblPopulation_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPopulation.TextChanged
        ' Errors from the tag writes are ignored; the tags are stored only when the selected state
        ' is the current object.
        On Error Resume Next
        If Not bIsInitializing Then
            If (lCurrState = MetaDraw1.Current And lCurrState > 10) Then
                MetaDraw1.ObjTags("Population") = lblPopulation.Text
                UpdateState()
            End If
        End If
    End Sub

    Private Sub lblState_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblState.TextChanged
        On Error Resume Next
        If Not bIsInitializing Then
            ' Same guard as for the population label, so hover updates to the labels never
            ' overwrite tags.
            If (lCurrState = MetaDraw1.Current And lCurrState > 10) Then
                MetaDraw1.ObjTags("StateName") = lblState.Text
                UpdateState()
            End If
        End If
    End Sub

End Class
