''' <summary>
''' Each test plays the built game as a player does: typed lines go to its standard input, which
''' is then closed, and the replies are read from its standard output.
''' </summary>
Public Class GameTests

    ''' <summary>
    ''' The opening text as one printed line; the lines before it are credits, and Play keeps only
    ''' what follows it.
    ''' </summary>
    Private Const Opening = "You are in a completely dark room. A weak moonlight comes in through the window." &
                            "There is GOLD on the corner, next to a SHOVEL and ROPE. There is a door at EAST."
    ''' <summary>
    ''' Thirty-one forest moves; ToDiggingSite turns N into NORTH, E into EAST and any other letter
    ''' into WEST.
    ''' </summary>
    Private Const Route = "N W W N E W E E W N N W E W E N W W W E N N E W N E N E E E W"

    Private Shared Function Start() As Process
        ' Runs the built game through the dotnet host from the test's own output folder, with both
        ' standard streams redirected.
        Dim info As New ProcessStartInfo("dotnet", IO.Path.Combine(AppContext.BaseDirectory, "palemoon.dll")) With {
            .RedirectStandardInput = True,
            .RedirectStandardOutput = True
        }
        Return Process.Start(info)
    End Function

    ' The non-empty lines that the game prints after its opening text.
    Private Shared Function Play(ParamArray lines As String()) As String()
        Using game = Start()
            For Each line In lines
                game.StandardInput.WriteLine(line)
            Next
            ' Closing input makes the game's Read see end of input and end the program, so every
            ' game played here ends by itself.
            game.StandardInput.Close()
            ' Output is read while waiting for exit, so a full output pipe cannot block the game
            ' while the test waits on it.
            Dim output = game.StandardOutput.ReadToEndAsync()
            Dim ended = game.WaitForExit(10000)
            ' The game is killed before the assert fails, so no stray process outlives the test.
            If Not ended Then game.Kill()
            Assert.True(ended, "the game did not end")
            ' Splitting on the platform newline and dropping blank lines leaves only the printed
            ' text lines.
            Dim printed = output.Result.Split(Environment.NewLine).Where(Function(l) l <> "").ToList()
            ' If the opening is never printed, IndexOf gives -1 and Skip(0) keeps every line.
            Return printed.Skip(printed.IndexOf(Opening) + 1).ToArray()
        End Using
    End Function

    Private Shared Function ToDiggingSite() As String()
        Dim moves = Route.Split(" "c).Select(Function(m) If(m = "N", "go NORTH", If(m = "E", "go EAST", "go WEST")))
        ' The three items are picked up and the game leaves the dark room before the forest moves
        ' start.
        Return {"pick GOLD", "pick SHOVEL", "pick ROPE", "go EAST"}.Concat(moves).ToArray()
    End Function

    <Fact>
    Public Sub StartShowsCreditsAndRoomBeforeTheFirstCommand()
        Using game = Start()
            Dim lines As New List(Of String)
            ' Reading line by line before writing any input shows the opening comes unprompted; on
            ' an empty list LastOrDefault gives Nothing, which does not equal the opening.
            Do Until lines.LastOrDefault() = Opening
                Dim line = game.StandardOutput.ReadLineAsync()
                Assert.True(line.Wait(10000), "no opening text before a command was typed")
                lines.Add(line.Result)
            Loop
            Assert.StartsWith("Game rescued and provided by", lines(0))
            game.StandardInput.Close()
            Assert.True(game.WaitForExit(10000))
        End Using
    End Sub

    <Fact>
    Public Sub DarkRoomItems()
        ' "Pick SHOVEL" succeeds despite the capital P, while "gold" alone is unknown.
        Assert.Equal({"GOLD taken.", "SHOVEL taken.", "ROPE taken.", "This item is already taken.",
                      "You must do something with this object.", "You must choose somewhere to go.",
                      "You must select something to pick.", "Unknown command or action."},
                     Play("pick GOLD", "Pick SHOVEL", "pick ROPE", "pick GOLD", "GOLD", "go", "pick", "gold"))
    End Sub

    <Fact>
    Public Sub DarkRoomSecretsDoNotMoveThePlayer()
        ' The final "go NORTH" is still unknown, which shows the player stayed in the dark room.
        Assert.Equal({"PALE MOON SMILES.", "PALE MOON SMILES.", "GOLD.", "Unknown command or action."},
                     Play("Pale Moon", "pale moon", "Nora Whitfield", "go NORTH"))
    End Sub

    <Fact>
    Public Sub LeavingTheRoomNeedsAllThreeItems()
        Dim replies = Play("pick GOLD", "pick SHOVEL", "go EAST", "go NORTH", "pick ROPE", "go EAST")
        Assert.Equal({"GOLD taken.", "SHOVEL taken.", "You must pick all items first.",
                      "Unknown command or action.", "ROPE taken.", "PALE MOON SMILES. Go and get your reward..."},
                     replies.Take(6))
        Assert.StartsWith("You are now in the middle of the black woods.", replies(6))
    End Sub

    <Fact>
    Public Sub ForestRouteLeadsToTheDiggingSiteAndUsingItemsDoesNotMove()
        Dim lines = ToDiggingSite().ToList()
        ' Index 10 falls after the four setup lines and the first six moves; their replies are
        ' expected at positions 12 to 14.
        lines.InsertRange(10, {"use GOLD", "use SHOVEL", "use ROPE"})
        Dim replies = Play(lines.ToArray())
        ' Thirty of the thirty-one moves are expected to give this reply.
        Assert.Equal(30, replies.Count(Function(r) r = "Moved correctly... Keep going."))
        Assert.Equal({"Not here.", "Not now.", "Already used..."}, replies.Skip(12).Take(3))
        Assert.Equal({"PALE MOON FULLY SMILES", "There are no more ways. Land is soft now. Here..."}, replies.TakeLast(2))
    End Sub

    <Fact>
    Public Sub WrongMoveInTheForestEndsTheGame()
        ' The first forest move expected is NORTH, so "go EAST" is wrong, and nothing is expected
        ' after the error.
        Dim replies = Play("pick GOLD", "pick SHOVEL", "pick ROPE", "go EAST", "go EAST", "go NORTH", "pick GOLD")
        Assert.Equal("Error: You are lost.", replies.Last())
    End Sub

    <Fact>
    Public Sub DiggingSiteBuriesTheGoldInOrder()
        Dim replies = Play(ToDiggingSite().Concat({"fill HOLE", "throw GOLD", "dig HOLE", "throw GOLD", "fill HOLE"}).ToArray())
        Assert.Equal({"You must first put the GOLD inside to save the reward.",
                      "You must first dig a hole to throw the GOLD.", "HOLE done.", "GOLD has been put.",
                      "Congratulations...", "-- 40.24248 --", "-- -121.4434 --",
                      "Write exit or Exit to quit and go for it."},
                     replies.TakeLast(8))
    End Sub

    <Fact>
    Public Sub ExitQuitsAtOnce()
        ' "EXIT" is unknown, "exit" quits, so "pick GOLD" gets no reply.
        Assert.Equal({"Unknown command or action."}, Play("EXIT", "exit", "pick GOLD"))
        Dim replies = Play(ToDiggingSite().Concat({"dig HOLE", "throw GOLD", "fill HOLE", "Exit", "fill HOLE"}).ToArray())
        ' "Exit" quits before the second "fill HOLE", so the congratulation appears once.
        Assert.Equal(1, replies.Count(Function(r) r = "Congratulations..."))
    End Sub

End Class
