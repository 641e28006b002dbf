''' <summary>
''' Each new instance is set up by calling InitializeComponent from its parameterless constructor.
''' </summary>
Public Class BaseMovimento

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
