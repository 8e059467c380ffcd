' Stands in for the Small Basic library's Program.
Public NotInheritable Class Program

    Private Sub New()
    End Sub

    Public Shared Sub [End]()
        Environment.Exit(0)
    End Sub

End Class
