Partial Class Viewer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MetaDraw As BTIS.MetaDraw.MetaDraw
    Friend WithEvents lstFile As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Friend WithEvents lstDrive As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
    Friend WithEvents lstDir As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents btnColor As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents chkFitToWindow As System.Windows.Forms.CheckBox
    Friend WithEvents nupdZoom As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Viewer))
        Me.MetaDraw = New BTIS.MetaDraw.MetaDraw
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lstDir = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
        Me.lstDrive = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
        Me.lstFile = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.nupdZoom = New System.Windows.Forms.NumericUpDown
        Me.chkFitToWindow = New System.Windows.Forms.CheckBox
        Me.lblInfo = New System.Windows.Forms.Label
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnColor = New System.Windows.Forms.Button
        CType(Me.MetaDraw, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupdZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MetaDraw
        '
        Me.MetaDraw.Location = New System.Drawing.Point(4, 32)
        Me.MetaDraw.Name = "MetaDraw"
        Me.MetaDraw.Size = New System.Drawing.Size(276, 258)
        Me.MetaDraw.TabIndex = 0
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(560, 25)
        Me.ToolBar1.TabIndex = 1
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 7
        Me.ToolBarButton1.Tag = CType("0", Object)
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 8
        Me.ToolBarButton2.Tag = CType("11", Object)
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 3
        Me.ToolBarButton3.Tag = CType("2", Object)
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.ImageIndex = 0
        Me.ToolBarButton4.Tag = CType("4", Object)
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.ImageIndex = 1
        Me.ToolBarButton5.Tag = CType("1", Object)
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.ImageIndex = 2
        Me.ToolBarButton6.Tag = CType("8", Object)
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.ImageIndex = 4
        Me.ToolBarButton7.Tag = CType("10", Object)
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'lstDir
        '
        Me.lstDir.IntegralHeight = False
        Me.lstDir.Location = New System.Drawing.Point(294, 59)
        Me.lstDir.Name = "lstDir"
        Me.lstDir.Size = New System.Drawing.Size(170, 91)
        Me.lstDir.TabIndex = 2
        '
        'lstDrive
        '
        Me.lstDrive.Location = New System.Drawing.Point(294, 32)
        Me.lstDrive.Name = "lstDrive"
        Me.lstDrive.Size = New System.Drawing.Size(170, 21)
        Me.lstDrive.TabIndex = 3
        '
        'lstFile
        '
        Me.lstFile.IntegralHeight = False
        Me.lstFile.Location = New System.Drawing.Point(294, 157)
        Me.lstFile.Name = "lstFile"
        Me.lstFile.Pattern = "*.*"
        Me.lstFile.Size = New System.Drawing.Size(170, 134)
        Me.lstFile.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(244, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 17)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Zoom:"
        '
        'nupdZoom
        '
        Me.nupdZoom.DecimalPlaces = 2
        Me.nupdZoom.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nupdZoom.Location = New System.Drawing.Point(279, 4)
        Me.nupdZoom.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nupdZoom.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nupdZoom.Name = "nupdZoom"
        Me.nupdZoom.Size = New System.Drawing.Size(53, 20)
        Me.nupdZoom.TabIndex = 6
        Me.nupdZoom.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkFitToWindow
        '
        Me.chkFitToWindow.Checked = True
        Me.chkFitToWindow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFitToWindow.Location = New System.Drawing.Point(344, 8)
        Me.chkFitToWindow.Name = "chkFitToWindow"
        Me.chkFitToWindow.Size = New System.Drawing.Size(90, 15)
        Me.chkFitToWindow.TabIndex = 7
        Me.chkFitToWindow.Text = "Fit to window"
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(5, 296)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(475, 30)
        Me.lblInfo.TabIndex = 8
        Me.lblInfo.Text = "Picture Info:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(176, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 20)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Color:"
        '
        'btnColor
        '
        Me.btnColor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnColor.Location = New System.Drawing.Point(209, 4)
        Me.btnColor.Name = "btnColor"
        Me.btnColor.Size = New System.Drawing.Size(25, 20)
        Me.btnColor.TabIndex = 10
        Me.btnColor.Text = "..."
        '
        'Viewer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(560, 445)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnColor, Me.Label2, Me.lblInfo, Me.chkFitToWindow, Me.nupdZoom, Me.Label1, Me.lstFile, Me.lstDrive, Me.lstDir, Me.ToolBar1, Me.MetaDraw})
        Me.Name = "Viewer"
        Me.Text = "Picture Viewer"
        CType(Me.MetaDraw, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupdZoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
