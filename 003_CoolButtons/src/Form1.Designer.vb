Partial Class Form1
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Friend WithEvents MetaDraw1 As BTIS.MetaDraw.MetaDraw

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
    Me.MetaDraw1.Location = New System.Drawing.Point(15, 15)
    Me.MetaDraw1.Name = "MetaDraw1"
    Me.MetaDraw1.OrigHeight = 8640.0!
    Me.MetaDraw1.OrigWidth = 8640.0!
    Me.MetaDraw1.PicHeight = 1500
    Me.MetaDraw1.Picture = CType(resources.GetObject("MetaDraw1.Picture"), BTIS.MetaDraw.MDPicture)
    Me.MetaDraw1.PicWidth = 1500
    Me.MetaDraw1.PicXSize = 8640.0!
    Me.MetaDraw1.PicYSize = 8640.0!
    Me.MetaDraw1.Size = New System.Drawing.Size(515, 480)
    Me.MetaDraw1.TabIndex = 0
    '
    'Form1
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(547, 508)
    Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.MetaDraw1})
    Me.Name = "Form1"
    Me.Text = "CoolButtons Sample"
    CType(Me.MetaDraw1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

End Class
