Partial Public Class frmMapData
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'This call is required by the Windows Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMapData))
        Me.MetaDraw1 = New BTIS.MetaDraw.MetaDraw
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkShow = New System.Windows.Forms.CheckBox
        Me.btnQuit = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(components)
        Me.lblState = New System.Windows.Forms.Label
        Me.lblPopulation = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        CType(Me.MetaDraw1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MetaDraw1
        '
        Me.MetaDraw1.Location = New System.Drawing.Point(8, 9)
        Me.MetaDraw1.Name = "MetaDraw1"
        Me.MetaDraw1.OrigHeight = 3457.0!
        Me.MetaDraw1.OrigWidth = 5228.0!
        Me.MetaDraw1.PicBorderColor = System.Drawing.SystemColors.Window
        Me.MetaDraw1.PicHeight = 3457
        Me.MetaDraw1.Picture = CType(resources.GetObject("MetaDraw1.Picture"), BTIS.MetaDraw.MDPicture)
        Me.MetaDraw1.PicWidth = 5228
        Me.MetaDraw1.PicXSize = 5228.0!
        Me.MetaDraw1.PicYSize = 3457.0!
        Me.MetaDraw1.Size = New System.Drawing.Size(355, 235)
        Me.MetaDraw1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 255)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "State:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 282)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Population:"
        '
        'chkShow
        '
        Me.chkShow.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShow.Checked = True
        Me.chkShow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShow.Location = New System.Drawing.Point(10, 307)
        Me.chkShow.Name = "chkShow"
        Me.chkShow.Size = New System.Drawing.Size(180, 16)
        Me.chkShow.TabIndex = 6
        Me.chkShow.Text = "Show/Hide Population Density:"
        '
        'btnQuit
        '
        Me.btnQuit.Location = New System.Drawing.Point(297, 299)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(65, 25)
        Me.btnQuit.TabIndex = 7
        Me.btnQuit.Text = "Quit"
        '
        'Timer1
        '
        Me.Timer1.Interval = 250
        '
        'lblState
        '
        Me.lblState.BackColor = System.Drawing.SystemColors.Window
        Me.lblState.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblState.Location = New System.Drawing.Point(81, 252)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(152, 20)
        Me.lblState.TabIndex = 8
        Me.lblState.Text = "Click to select State"
        '
        'lblPopulation
        '
        Me.lblPopulation.BackColor = System.Drawing.SystemColors.Window
        Me.lblPopulation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPopulation.Location = New System.Drawing.Point(81, 280)
        Me.lblPopulation.Name = "lblPopulation"
        Me.lblPopulation.Size = New System.Drawing.Size(152, 20)
        Me.lblPopulation.TabIndex = 9
        Me.lblPopulation.Text = "---"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(249, 254)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 30)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Double-Click a state for entering new data"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmMapData
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(372, 333)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.lblPopulation, Me.lblState, Me.btnQuit, Me.chkShow, Me.Label2, Me.Label1, Me.MetaDraw1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "frmMapData"
        Me.Text = "MapData"
        CType(Me.MetaDraw1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPopulation As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents chkShow As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MetaDraw1 As BTIS.MetaDraw.MetaDraw
#End Region
End Class
