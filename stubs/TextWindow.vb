' Stands in for the Small Basic library's TextWindow: the text window is this console.
Public NotInheritable Class TextWindow

    Private Sub New()
    End Sub

    Public Shared WriteOnly Property Title As Primitive
        Set(value As Primitive)
            Console.Title = CStr(value)
        End Set
    End Property

    ' A console can't move its own window, so the position is only kept.
    Public Shared Property Top As Primitive
    Public Shared Property Left As Primitive

    Public Shared WriteOnly Property ForegroundColor As Primitive
        Set(value As Primitive)
            Console.ForegroundColor = [Enum].Parse(Of ConsoleColor)(CStr(value), True)
        End Set
    End Property

    Public Shared Sub WriteLine(data As Primitive)
        Console.WriteLine(CStr(data))
    End Sub

    ' The console is already on the screen.
    Public Shared Sub Show()
    End Sub

    ' Once input has ended, the window is gone, and so is the program.
    Public Shared Function Read() As Primitive
        Dim line = Console.ReadLine()
        If line Is Nothing Then Program.End()
        Return line
    End Function

End Class
