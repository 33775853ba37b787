Public Class Message1

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub OKbtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKbtn.Click
        ' This MainForm is never shown, so its Load never opens another message.
        Dim frmMain As New MainForm
        Me.Opacity = 0.5
        System.Threading.Thread.Sleep(500)
        Me.Opacity = 0
        frmMain.RemoveItems()
    End Sub
End Class
