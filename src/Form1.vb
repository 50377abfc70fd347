''' <summary>
''' Constructs the form; its constructor only calls InitializeComponent.
''' </summary>
Class Form1
    Sub New()
        InitializeComponent()
    End Sub
End Class
