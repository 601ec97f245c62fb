Imports MicroFour.StrataFrame.Business

Public Class Form1

    Public Sub New()

        ' Must run before FillAll, which needs the MoviesBO1 it creates.
        Me.InitializeComponent()

        ' Retrieves and fills the initial user interface with data
        Me.MoviesBO1.FillAll()

    End Sub

End Class
