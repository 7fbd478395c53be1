Partial Class Form1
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
    Friend WithEvents rbtnLightOff As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnLightOn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents MetaDraw1 As BTIS.MetaDraw.MetaDraw
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rbtnShadowStyleNone As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnShadowStyleNormal As System.Windows.Forms.RadioButton
    Friend WithEvents hscShadowOffset As System.Windows.Forms.HScrollBar
    Friend WithEvents btnShadowColor As System.Windows.Forms.Button
    Friend WithEvents cmbEditMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblShadowColor As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.MetaDraw1 = New BTIS.MetaDraw.MetaDraw()
        Me.rbtnLightOn = New System.Windows.Forms.RadioButton()
        Me.rbtnLightOff = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbtnShadowStyleNone = New System.Windows.Forms.RadioButton()
        Me.rbtnShadowStyleNormal = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.hscShadowOffset = New System.Windows.Forms.HScrollBar()
        Me.btnShadowColor = New System.Windows.Forms.Button()
        Me.cmbEditMode = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblShadowColor = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        CType(Me.MetaDraw1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MetaDraw1
        '
        Me.MetaDraw1.Location = New System.Drawing.Point(10, 10)
        Me.MetaDraw1.Name = "MetaDraw1"
        Me.MetaDraw1.PicBackColor = System.Drawing.Color.White
        Me.MetaDraw1.PicHeight = 5000
        Me.MetaDraw1.Picture = CType(resources.GetObject("MetaDraw1.Picture"), BTIS.MetaDraw.MDPicture)
        Me.MetaDraw1.PicWidth = 5000
        Me.MetaDraw1.Size = New System.Drawing.Size(390, 390)
        Me.MetaDraw1.TabIndex = 0
        '
        'rbtnLightOn
        '
        Me.rbtnLightOn.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbtnLightOn.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtnLightOn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbtnLightOn.Location = New System.Drawing.Point(10, 410)
        Me.rbtnLightOn.Name = "rbtnLightOn"
        Me.rbtnLightOn.Size = New System.Drawing.Size(105, 45)
        Me.rbtnLightOn.TabIndex = 1
        Me.rbtnLightOn.Text = "Light ON"
        Me.rbtnLightOn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rbtnLightOff
        '
        Me.rbtnLightOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbtnLightOff.Checked = True
        Me.rbtnLightOff.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtnLightOff.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbtnLightOff.Location = New System.Drawing.Point(10, 462)
        Me.rbtnLightOff.Name = "rbtnLightOff"
        Me.rbtnLightOff.Size = New System.Drawing.Size(105, 45)
        Me.rbtnLightOff.TabIndex = 2
        Me.rbtnLightOff.TabStop = True
        Me.rbtnLightOff.Text = "Light OFF"
        Me.rbtnLightOff.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.rbtnShadowStyleNone, Me.rbtnShadowStyleNormal})
        Me.GroupBox1.Location = New System.Drawing.Point(130, 410)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(180, 46)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Shadow Style"
        '
        'rbtnShadowStyleNone
        '
        Me.rbtnShadowStyleNone.Location = New System.Drawing.Point(23, 18)
        Me.rbtnShadowStyleNone.Name = "rbtnShadowStyleNone"
        Me.rbtnShadowStyleNone.Size = New System.Drawing.Size(50, 20)
        Me.rbtnShadowStyleNone.TabIndex = 0
        Me.rbtnShadowStyleNone.Text = "None"
        '
        'rbtnShadowStyleNormal
        '
        Me.rbtnShadowStyleNormal.Checked = True
        Me.rbtnShadowStyleNormal.Location = New System.Drawing.Point(96, 18)
        Me.rbtnShadowStyleNormal.Name = "rbtnShadowStyleNormal"
        Me.rbtnShadowStyleNormal.Size = New System.Drawing.Size(60, 20)
        Me.rbtnShadowStyleNormal.TabIndex = 2
        Me.rbtnShadowStyleNormal.TabStop = True
        Me.rbtnShadowStyleNormal.Text = "Normal"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label2, Me.Label1, Me.hscShadowOffset})
        Me.GroupBox2.Location = New System.Drawing.Point(130, 461)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(180, 46)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Shadow Offset"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(153, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(25, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "500"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(15, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "1"
        '
        'hscShadowOffset
        '
        Me.hscShadowOffset.Location = New System.Drawing.Point(19, 20)
        Me.hscShadowOffset.Maximum = 500
        Me.hscShadowOffset.Minimum = 1
        Me.hscShadowOffset.Name = "hscShadowOffset"
        Me.hscShadowOffset.Size = New System.Drawing.Size(131, 17)
        Me.hscShadowOffset.TabIndex = 0
        Me.hscShadowOffset.Value = 250
        '
        'btnShadowColor
        '
        Me.btnShadowColor.Location = New System.Drawing.Point(323, 417)
        Me.btnShadowColor.Name = "btnShadowColor"
        Me.btnShadowColor.Size = New System.Drawing.Size(70, 35)
        Me.btnShadowColor.TabIndex = 5
        Me.btnShadowColor.Text = "Shadow Color..."
        '
        'cmbEditMode
        '
        Me.cmbEditMode.Items.AddRange(New Object() {"View", "Edit", "Rotate"})
        Me.cmbEditMode.Location = New System.Drawing.Point(320, 485)
        Me.cmbEditMode.Name = "cmbEditMode"
        Me.cmbEditMode.Size = New System.Drawing.Size(85, 21)
        Me.cmbEditMode.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(320, 467)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 15)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Edit Mode:"
        '
        'lblShadowColor
        '
        Me.lblShadowColor.BackColor = System.Drawing.Color.Gray
        Me.lblShadowColor.Location = New System.Drawing.Point(330, 425)
        Me.lblShadowColor.Name = "lblShadowColor"
        Me.lblShadowColor.Size = New System.Drawing.Size(70, 35)
        Me.lblShadowColor.TabIndex = 8
        Me.lblShadowColor.Text = "Label4"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(407, 518)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.cmbEditMode, Me.btnShadowColor, Me.GroupBox2, Me.GroupBox1, Me.rbtnLightOff, Me.rbtnLightOn, Me.MetaDraw1, Me.lblShadowColor})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "Form1"
        Me.Text = "Lamp Shadow Sample"
        CType(Me.MetaDraw1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
