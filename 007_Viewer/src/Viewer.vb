' A Windows Forms picture viewer whose drive, directory and file lists are chained: picking a
' drive sets the directory list's path, a directory change sets the file list's path, and
' selecting a file loads it into the MetaDraw control and shows its coordinates in lblInfo. The
' zoom box, the fit-to-window box and each file load all go through AdjustView to set the
' control's scaling. Toolbar buttons switch the control's edit mode, and the color button recolors
' its current ellipse and rectangle. Resize handles layout, and Load also runs it once.
Imports System.IO

Partial Public Class Viewer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    <STAThread()> Public Shared Sub Main()
        Application.Run(New Viewer())
    End Sub

    Private Sub lstDrive_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDrive.SelectedIndexChanged
        ' If setting the path fails, for example on a drive that is not ready, the error is
        ' ignored and the directory list keeps its previous path.
        On Error Resume Next
        lstDir.Path = lstDrive.Drive

    End Sub

    Private Sub lstDir_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDir.Change

        lstFile.Path = lstDir.Path

    End Sub


    Private Sub Viewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lstFile.Pattern = "*.emf;*.wmf;*.bmp;*.dib;*.ico;*.jpg;*.jpeg;*.gif;*.tiff;*.exif;*.png;*.mdp"
        ' Running the resize handler here lays out the controls before any real resize event
        ' arrives.
        Viewer_Resize(Me, EventArgs.Empty)
    End Sub

    Private Sub lstFile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFile.SelectedIndexChanged
        On Error Resume Next
        ' Clearing the error number means the check below only reports a failure raised by
        ' LoadPicture.
        Err.Number = 0
        lblInfo.Text = ""
        MetaDraw.LoadPicture(lstFile.Path + "\" + lstFile.FileName)
        If Err.Number > 0 Then
            MsgBox(Err.Description)
        Else
            Me.Text = "Picture Viewer [" & lstFile.FileName & "]"
            Dim sMsg As String
            sMsg = "Logical coordinates:" & _
                "   Left = " & CStr(MetaDraw.PicLeft) & _
                "  Top = " & CStr(MetaDraw.PicTop) & _
                "  Width = " & CStr(MetaDraw.PicWidth) & _
                "  Height = " & CStr(MetaDraw.PicHeight) & _
                vbCrLf & "Original Size (twips):" & _
                "   Width = " & CStr(MetaDraw.OrigWidth) & _
                "  Height = " & CStr(MetaDraw.OrigHeight)

            lblInfo.Text = sMsg
        End If
        ' Scaling is reapplied even after a failed load, so the view always follows the current
        ' zoom settings.
        AdjustView()
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Each button's Tag holds a numeric EditMode value, and buttons with a non-numeric Tag are
        ' ignored.
        If IsNumeric(e.Button.Tag) Then
            MetaDraw.EditMode = CType(e.Button.Tag, BTIS.MetaDraw.EditMode)
        End If

    End Sub

    Private Sub AdjustView()
        If chkFitToWindow.Checked Then
            MetaDraw.AutoScale = BTIS.MetaDraw.AutoScaleMode.metaFitToWindow
            ' The zoom box shows the fitted scale as the client width divided by the original
            ' width; for example, 400 over 800 shows 0.5.
            nupdZoom.Text = CStr(MetaDraw.ClientWidth / MetaDraw.OrigWidth)
        Else
            MetaDraw.AutoScale = BTIS.MetaDraw.AutoScaleMode.metaNoScale
            If IsNumeric(nupdZoom.Value) Then
                Dim sng As Single
                Dim lngWidth As Long
                Dim lngHeight As Long
                sng = CSng(nupdZoom.Value)
                lngWidth = MetaDraw.OrigWidth
                lngHeight = MetaDraw.OrigHeight
                ' The picture size is the original size times the zoom, so 1000 by 500 at a zoom
                ' of 1.5 becomes 1500 by 750.
                MetaDraw.PicXSize = lngWidth * sng
                MetaDraw.PicYSize = lngHeight * sng
            End If
        End If
    End Sub

    Private Sub nupdZoom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nupdZoom.ValueChanged
        AdjustView()
    End Sub

    Private Sub chkFitToWindow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFitToWindow.CheckedChanged
        nupdZoom.Enabled = Not chkFitToWindow.Checked
        AdjustView()
    End Sub

    Private Sub btnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor.Click
        If ColorDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        btnColor.BackColor = ColorDialog1.Color
        ' The text color is the inverse of the chosen RGB value with alpha forced to opaque, so
        ' white gives opaque black and the caption stays readable.
        btnColor.ForeColor = System.Drawing.Color.FromArgb(Not ColorDialog1.Color.ToArgb() And &HFFFFFF Or &HFF000000)

        ' The ellipse is recolored only when one exists, but the rectangle is always recolored.
        If MetaDraw.ObjCount(BTIS.MetaDraw.ObjHandle.metaCurEllipse) > 0 Then
            MetaDraw.Current = BTIS.MetaDraw.ObjHandle.metaCurEllipse
            MetaDraw.FillColor = ColorDialog1.Color
            MetaDraw.TextColor = ColorDialog1.Color
            MetaDraw.LineColor = ColorDialog1.Color
        End If

        MetaDraw.Current = BTIS.MetaDraw.ObjHandle.metaCurRect
        MetaDraw.FillColor = ColorDialog1.Color
        MetaDraw.TextColor = ColorDialog1.Color
        MetaDraw.LineColor = ColorDialog1.Color

    End Sub

    Private Sub Viewer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Dim cMargin As Long = 5

        lblInfo.Left = cMargin
        lblInfo.Width = Me.ClientSize.Width - 2 * cMargin

        ' The lists are right-aligned and MetaDraw fills the remaining width; with a client width
        ' of 800 and a list width of 150, the lists start at 645 and MetaDraw is 635 wide.
        lstDrive.Left = Me.ClientSize.Width - lstDrive.Width - cMargin
        lstDir.Left = lstDrive.Left
        lstFile.Left = lstDrive.Left

        MetaDraw.Left = cMargin
        MetaDraw.Width = lstDrive.Left - 2 * cMargin

        ' The info label sits at the bottom, and the file list and MetaDraw stretch down to it.
        lblInfo.Top = Me.ClientSize.Height - lblInfo.Height - cMargin
        lstFile.Height = lblInfo.Top - lstFile.Top - cMargin
        MetaDraw.Height = lblInfo.Top - MetaDraw.Top - cMargin
    End Sub

End Class
