Partial Class Message1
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
    Friend WithEvents OKbtn As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.OKbtn = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'OKbtn
        '
        Me.OKbtn.Location = New System.Drawing.Point(288, 88)
        Me.OKbtn.Name = "OKbtn"
        Me.OKbtn.TabIndex = 0
        Me.OKbtn.Text = "OK"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(0, 0)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(400, 80)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.Text = "Add text here."
        '
        'Message1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(392, 123)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.OKbtn)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Message1"
        Me.Text = "File Cabinets"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
