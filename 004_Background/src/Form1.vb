' Animates and configures the background of a MetaDraw control. Form1_Load seeds a palette phase
' and three color channels. On each Timer1 tick, ChangeColor steps those channels and the tick
' handler turns them into the control's border and back colors, and clicking the control starts or
' stops that timer. Radio buttons choose the gradient style and back picture alignment, check
' boxes set or clear picture flags, and a scroll bar zooms the picture from its original size. The
' Change handler resets logical coordinates after each change, and Resize stops the form shrinking
' below its width at load or 300 pixels in height.
Imports BTIS.MetaDraw

Public Class Form1

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    ''' <summary>
    ''' Holds the form width read in Form1_Load, which Form1_Resize then uses as the minimum width.
    ''' </summary>
    Private iInitSize As Long
	'ONLY MAIN WINDOW CLASS MUST CONTAIN AN REFERENCE TO MAIN MODULE
	'AND MAIN PROCEDURE.
	<STAThread()> _
	Public Shared Sub Main()
		System.Windows.Forms.Application.Run(New Form1)
	End Sub

	''' <summary>
	''' Palette phase from 1 to 6; each phase picks one channel and a direction, and ChangeColor
	''' leaves everything unchanged for any value outside 1 to 6, such as the 0 held before
	''' Form1_Load runs.
	''' </summary>
	Private curPal As Single
	Private redCol As Single
	Private greenCol As Single
	Private blueCol As Single

	Private picX, picY As Integer

    ''' <summary>
    ''' Each call moves the current phase's channel by 5 toward 5 or 250; a call that finds the
    ''' bound already reached only advances the phase and leaves the colors as they are. Starting
    ''' from Form1_Load, red goes 235, 240, 245, 250 over three calls, and the fourth call switches
    ''' to phase 5. Because the starting values are multiples of 5 inside 5 to 250, every channel
    ''' stays within that range, and phase 6 wraps back to 1.
    ''' </summary>
    Public Sub ChangeColor()

		Select Case curPal
			Case 1
				If redCol > 5 Then
					redCol = redCol - 5
				Else
					curPal = 2
				End If
			Case 2
				If blueCol < 250 Then
					blueCol = blueCol + 5
				Else
					curPal = 3
				End If
			Case 3
				If greenCol > 5 Then
					greenCol = greenCol - 5
				Else
					curPal = 4
				End If
			Case 4
				If redCol < 250 Then
					redCol = redCol + 5
				Else
					curPal = 5
				End If
			Case 5
				If blueCol > 5 Then
					blueCol = blueCol - 5
				Else
					curPal = 6
				End If
			Case 6
				If greenCol < 250 Then
					greenCol = greenCol + 5
				Else
					curPal = 1
				End If
		End Select


	End Sub

	Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick

		ChangeColor()


        ' The channels always stay within 5 to 250, so CInt yields values inside the 0 to 255
        ' range FromArgb requires.
        MDraw.PicBorderColor = System.Drawing.Color.FromArgb(0, CInt(redCol), CInt(greenCol), CInt(blueCol))

		' Uses the same channels in rotated order (green, blue, red), so the back color differs
		' from the border color while following the same cycle.
		MDraw.PicBackColor = System.Drawing.Color.FromArgb(0, CInt(greenCol), CInt(blueCol), CInt(redCol))

	End Sub
	Private Sub MDraw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MDraw.Click

		' Clicking the drawing starts or pauses the color animation.
		If Timer1.Enabled Then
			Timer1.Enabled = False
		Else
			Timer1.Enabled = True
		End If

	End Sub


	Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Starts in phase 4, which raises red from 235 toward 250.
		curPal = 4
		redCol = 235
		greenCol = 5
		blueCol = 250


		' Read after InitializeComponent has laid out the form, so the minimum width is the
		' designed width.
		iInitSize = Me.Width


        MDraw.PicXOfs = -1000
        MDraw.PicYOfs = -1000


        MDraw.ScrollKeyboard = True

    End Sub

	Private Sub rbGradNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGradNone.CheckedChanged
		' Each radio button acts only when it becomes checked, so the CheckedChanged event of the
		' button being unchecked does not overwrite the new choice. Checked is read late-bound
		' because sender is typed as Object.
		If sender.Checked Then MDraw.GradientStyle = GradientStyle.gsNone
	End Sub

	Private Sub rbGradLeft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGradLeft.CheckedChanged
		If sender.Checked Then MDraw.GradientStyle = GradientStyle.gsHorizontal
	End Sub

	Private Sub rbGradTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGradTop.CheckedChanged
		If sender.Checked Then MDraw.GradientStyle = GradientStyle.gsVertical
	End Sub

	Private Sub rbGradHorz_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGradHorz.CheckedChanged
		If sender.Checked Then MDraw.GradientStyle = GradientStyle.gsBothVert
	End Sub

	Private Sub rbGradVert_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGradVert.CheckedChanged
		If sender.Checked Then MDraw.GradientStyle = GradientStyle.gsBothHorz
	End Sub

	Private Sub rbAlignTL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAlignTL.CheckedChanged
		If sender.Checked Then MDraw.BackPictureAlignment = BackPictureAlignments.bpAlignTopLeft
	End Sub

	Private Sub rbAlignTC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAlignTC.CheckedChanged
		If sender.Checked Then MDraw.BackPictureAlignment = BackPictureAlignments.bpAlignTopCenter
	End Sub

	Private Sub rbAlignTR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAlignTR.CheckedChanged
		If sender.Checked Then MDraw.BackPictureAlignment = BackPictureAlignments.bpAlignTopRight
	End Sub

	Private Sub rbAlignCL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAlignCL.CheckedChanged
		If sender.Checked Then MDraw.BackPictureAlignment = BackPictureAlignments.bpAlignMiddleLeft
	End Sub

	Private Sub rbAlignCC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAlignCC.CheckedChanged
		If sender.Checked Then MDraw.BackPictureAlignment = BackPictureAlignments.bpAlignMiddleCenter
	End Sub

	Private Sub rbAlignCR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAlignCR.CheckedChanged
		If sender.Checked Then MDraw.BackPictureAlignment = BackPictureAlignments.bpAlignMiddleRight
	End Sub

	Private Sub rvAlignBL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rvAlignBL.CheckedChanged
		If sender.Checked Then MDraw.BackPictureAlignment = BackPictureAlignments.bpAlignBottomLeft
	End Sub

	Private Sub rvAlignBC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rvAlignBC.CheckedChanged
		If sender.Checked Then MDraw.BackPictureAlignment = BackPictureAlignments.bpAlignBottomCenter
	End Sub

	Private Sub rvAlignBR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rvAlignBR.CheckedChanged
		If sender.Checked Then MDraw.BackPictureAlignment = BackPictureAlignments.bpAlignBottomRight
	End Sub

	Private Sub rvAlignS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rvAlignS.CheckedChanged
		If sender.Checked Then MDraw.BackPictureAlignment = BackPictureAlignments.bpStretch
	End Sub

	Private Sub rvAlignT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rvAlignT.CheckedChanged
		If sender.Checked Then MDraw.BackPictureAlignment = BackPictureAlignments.bpTile
	End Sub

	Private Sub cbPicture_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPicture.CheckedChanged
		' The fullable option can only be changed while the picture flag is on.
		cbFull.Enabled = sender.Checked
		If sender.Checked Then
			' Or sets only this flag, and And Not clears only this flag, so the other
			' PictureOptions bits are kept.
			MDraw.PictureOptions = MDraw.PictureOptions Or PictureFlags.pfPicture
		Else
			MDraw.PictureOptions = MDraw.PictureOptions And (Not PictureFlags.pfPicture)
		End If

	End Sub

	Private Sub cbFull_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFull.CheckedChanged
		If sender.Checked Then
			MDraw.PictureOptions = MDraw.PictureOptions Or PictureFlags.pfFullable
		Else
			MDraw.PictureOptions = MDraw.PictureOptions And (Not PictureFlags.pfFullable)
		End If
	End Sub

	Private Sub sbZoom_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles sbZoom.Scroll
		Dim NewVal As Single
		' The scroll value is read as a percentage. For example, 150 gives 1.5, the label "150%",
		' and sizes of one and a half times OrigWidth and OrigHeight.
		NewVal = 0.01 * e.NewValue
		lblZoom.Text = CInt(NewVal * 100) & "%"
        MDraw.PicXSize = MDraw.OrigWidth * NewVal
        MDraw.PicYSize = MDraw.OrigHeight * NewVal

	End Sub

	Private Sub btnLoadPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadPicture.Click
		Dim myDialog As New OpenFileDialog
		myDialog.ShowReadOnly = False

		If myDialog.ShowDialog() = DialogResult.OK Then

            ' The loaded file name is kept in Tag.
            MDraw.LoadPicture(myDialog.FileName, PictureSource.psFile)
            MDraw.Tag = myDialog.FileName

		End If
	End Sub

	''' <summary>
	''' End stops the program at once, without raising the form's closing events.
	''' </summary>
	Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
		End
	End Sub

	Private Sub btnClearBP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearBP.Click
		MDraw.BackPicture = Nothing
	End Sub

	Private Sub btnLoadBP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadBP.Click
		Dim myDialog As New OpenFileDialog
		myDialog.ShowReadOnly = False

		If myDialog.ShowDialog() = DialogResult.OK Then

            ' Loads the chosen file as the back picture rather than the main picture, which
            ' btnClearBP later removes by setting BackPicture to Nothing.
            MDraw.LoadPicture(myDialog.FileName, PictureSource.psBackPicture)

		End If
	End Sub

	Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		' Width is clamped to the width at load and height to 300, so the form snaps back when it
		' is dragged smaller.
		If Me.Width < iInitSize Then Me.Width = iInitSize
		If Me.Height < 300 Then Me.Height = 300
    End Sub

    Private Sub MDraw_Change(ByVal sender As System.Object, ByVal e As BTIS.MetaDraw.ChangeEventArgs) Handles MDraw.Change

        ' this demo is supposed to prevent the metafile to be zoomed out of
        ' the screen and therefore we stop any scaling when the new
        ' picture width is bigger than 125% of the view.
        MDraw.ChangeLogicalCoords(MDraw.PicLeft, MDraw.PicTop, 1.25 * MDraw.PicWidth, 1.25 * MDraw.PicHeight, ChangeCoordsFlags.ccScrollBars)

        ' The logical coordinate range is then set to 0 to 1000 in both directions, with the two
        ' flags combined by addition.
        MDraw.ChangeLogicalCoords(0, 0, 1000, 1000, ChangeCoordsFlags.ccToMMetafile + ChangeCoordsFlags.ccCtrlFlag)

    End Sub
End Class
