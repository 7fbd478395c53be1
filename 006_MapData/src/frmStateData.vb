Partial Public Class frmStateData

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public frmSrc As frmMapData

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Writing the labels raises their TextChanged handlers, which copy the values into the
        ' selected state's tags.
        frmSrc.lblPopulation.Text = txtPopulation.Text
        frmSrc.lblState.Text = txtState.Text
        Me.Close()

    End Sub

End Class
