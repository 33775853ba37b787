Partial Class Progress
    Inherits System.Windows.Forms.Form

    Friend WithEvents FolderProgress As System.Windows.Forms.ProgressBar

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
        Me.FolderProgress = New System.Windows.Forms.ProgressBar
        Me.SuspendLayout()
        '
        'FolderProgress
        '
        Me.FolderProgress.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.FolderProgress.Cursor = System.Windows.Forms.Cursors.Default
        Me.FolderProgress.Location = New System.Drawing.Point(5, 6)
        Me.FolderProgress.Name = "FolderProgress"
        Me.FolderProgress.Size = New System.Drawing.Size(212, 24)
        Me.FolderProgress.TabIndex = 0
        '
        'Progress
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Blue
        Me.ClientSize = New System.Drawing.Size(222, 36)
        Me.ControlBox = False
        Me.Controls.Add(Me.FolderProgress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Progress"
        Me.ShowInTaskbar = False
        Me.Text = "Encryption and Overwrite Progress"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
