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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.MetaDraw1 = New BTIS.MetaDraw.MetaDraw
        CType(Me.MetaDraw1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MetaDraw1
        '
        Me.MetaDraw1.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
        Me.MetaDraw1.AutoScale = BTIS.MetaDraw.AutoScaleMode.NormalToScreen
        Me.MetaDraw1.Location = New System.Drawing.Point(9, 8)
        Me.MetaDraw1.Name = "MetaDraw1"
        Me.MetaDraw1.OrigHeight = 5767
        Me.MetaDraw1.OrigWidth = 5767
        Me.MetaDraw1.PicBackColor = System.Drawing.Color.Aqua
        Me.MetaDraw1.Picture = CType(resources.GetObject("MetaDraw1.Picture"), BTIS.MetaDraw.MDPicture)
        Me.MetaDraw1.PictureImage = CType(resources.GetObject("MetaDraw1.PictureImage"), BTIS.MetaDraw.MDPicture)
        Me.MetaDraw1.PicXSize = 6015
        Me.MetaDraw1.PicYSize = 5415
        Me.MetaDraw1.Size = New System.Drawing.Size(405, 365)
        Me.MetaDraw1.TabIndex = 0
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(427, 383)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.MetaDraw1})
        Me.Name = "Form1"
        Me.Text = "Eyes Sample"
        CType(Me.MetaDraw1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MetaDraw1 As BTIS.MetaDraw.MetaDraw
End Class
