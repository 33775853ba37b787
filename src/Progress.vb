''' <summary>
''' Borderless topmost form holding the bar that RemoveItems advances.
''' </summary>
Public Class Progress

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

End Class
