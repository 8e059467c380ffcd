' Runs a text adventure in the Small Basic text window as a single read-and-respond loop inside
' Main, with module-level fields carrying all game state from one pass to the next. Each pass
' reads one whole line into command, checks it for the quit words, then picks a branch by the
' stage number in position. Stage 1 is a room where three pick commands must succeed before the
' EAST exit opens. Stages 2 through 32 form a chain where exactly one direction advances and two
' others end the loop. Stage 33 runs a dig, throw and fill sequence gated by the dig and treasure
' fields. Commands are compared as whole strings, so extra words or spaces never match a
' recognised action.
Imports Microsoft.SmallBasic.Library

Module palemoonModule

    ''' <summary>
    ''' Starts empty and becomes "taken" only through pick GOLD in stage 1. Together with the shovel
    ''' and rope flags it gates the EAST exit. Because the pick branch first checks for the empty
    ''' value, a second pick GOLD leaves the flag alone and prints the already-taken reply.
    ''' </summary>
    Private goldstatus As Primitive
    ''' <summary>
    ''' Same pattern as the gold flag, set by pick SHOVEL. Only stage 1 reads it. The use SHOVEL
    ''' replies in later stages are fixed text and never look at this flag.
    ''' </summary>
    Private shovelstatus As Primitive
    ''' <summary>
    ''' Same pattern as the gold flag, set by pick ROPE. Stages 2 to 32 answer use ROPE with the
    ''' same fixed reply whatever this flag holds.
    ''' </summary>
    Private ropestatus As Primitive
    ''' <summary>
    ''' Set to "dig" by dig HOLE at stage 33 and never cleared. throw GOLD tests it, so throwing
    ''' before any dig only prints a hint. Repeating dig HOLE simply assigns the same value again.
    ''' </summary>
    Private dig As Primitive
    ''' <summary>
    ''' Becomes "treasure" after a throw GOLD that follows a dig. Once it is non-empty, stage 33
    ''' stops taking dig and throw commands and answers only fill HOLE.
    ''' </summary>
    Private treasure As Primitive
    Private fill As Primitive
    ''' <summary>
    ''' Stage number. 1 is the starting room, 2 to 32 are steps on the path and 33 is the digging
    ''' spot. Every forward move adds exactly one and nothing ever lowers it. Any value outside 1 to
    ''' 33 would send the dispatch to its final Else, which leaves the loop.
    ''' </summary>
    Private position As Primitive
    ''' <summary>
    ''' Holds only the latest line read. Each pass overwrites it, so no branch can react to earlier
    ''' input; progress lives entirely in the other fields.
    ''' </summary>
    Private command As Primitive

    ''' <summary>
    ''' Runs the entry thread in a single-threaded COM apartment, the threading model that Windows
    ''' desktop UI code expects.
    ''' </summary>
    <STAThread>
    Sub Main()
        ' The window is set up before anything is printed. Top and Left set to 0 place it at the
        ' top-left corner of the screen.
        TextWindow.Title = "The Pale Moon Treasure"
        TextWindow.Top = 0
        TextWindow.Left = 0
        ' The colour is set once and never changed, so every later line, including the replies
        ' inside the loop, prints in this colour.
        TextWindow.ForegroundColor = "Yellow"
        ' These credit lines are fixed text printed once at start-up and take no part in the game
        ' logic.
        TextWindow.WriteLine("Game rescued and provided by Lantern Games: www.lanterngames.example")
        TextWindow.WriteLine("Based on ''Pale Moon'' Creepypasta by J. D. Harlow")
        TextWindow.WriteLine("Lic. 2013, by Creative Commons Non-Commercial 2.0")
        TextWindow.WriteLine("Program Icon provided by www.iconworks.example")
        ' Two empty lines separate the credits from the opening room description.
        TextWindow.WriteLine("")
        TextWindow.WriteLine("")
        ' The description shows the item words in capitals because the stage-1 commands compare
        ' against those exact upper-case forms, for example "pick GOLD". It also names EAST, the
        ' only exit stage 1 accepts.
        TextWindow.WriteLine("You are in a completely dark room. A weak moonlight comes " &
                             "in through the window." &
                             "There is GOLD on the corner, next to a SHOVEL and ROPE." &
                             " There is a door at EAST.")
        ' Shows the window so it is visible before the first Read waits for the player's input.
        TextWindow.Show()

        '===Variables===
        goldstatus = ""
        ' Main runs once, so these assignments set the starting state. An empty flag means the
        ' matching action has not happened yet. The branches below only ever move these flags from
        ' empty to a marker, never back.
        shovelstatus = ""
        ropestatus = ""
        dig = ""
        treasure = ""
        fill = ""
        ' Starting at 1 sends the first command to the room branch. Each later stage is reached
        ' only by adding one to this value.
        position = 1

        '===Dungeons===

        While True
            '===Command field===
            command = TextWindow.Read()

            ' The quit check runs before the stage dispatch, so "exit" or "Exit" works at every
            ' stage while the loop is running. Without it, the word would fall through to an
            ' unknown-command reply.
            If command = "exit" Or command = "Exit" Then
                ' Ends the whole program at once, so control never returns to the loop for another
                ' Read.
                Program.End()
            End If

            ' Dispatch is one If/ElseIf chain on position, so exactly one stage block handles each
            ' command. A move that changes position takes effect only on the next line read; the
            ' same command is never checked again by the new stage.
            If position = 1 Then
                '===Case 1==='

                If command = "GOLD" Or command = "SHOVEL" Or command = "ROPE" Then
                    ' A bare object word only gets a hint. State changes only through the "pick"
                    ' form followed by the capitalised word.
                    TextWindow.WriteLine("You must do something with this object.")
                    TextWindow.WriteLine("")
                ElseIf command = "pick GOLD" Or command = "Pick GOLD" Then
                    ' The empty-value test makes picking idempotent. The first pick GOLD sets the
                    ' flag, and every later pick GOLD lands in the Else reply.
                    If goldstatus = "" Then
                        TextWindow.WriteLine("GOLD taken.")
                        TextWindow.WriteLine("")
                        ' This exact text is what the EAST exit compares against, so both places
                        ' must use the same word.
                        goldstatus = "taken"
                    Else
                        TextWindow.WriteLine("This item is already taken.")
                        TextWindow.WriteLine("")
                    End If

                ElseIf command = "pick SHOVEL" Or command = "Pick SHOVEL" Then
                    ' Same guard as gold. Example: after one pick SHOVEL, shovelstatus is "taken",
                    ' so a second pick SHOVEL prints the already-taken message.
                    If shovelstatus = "" Then
                        TextWindow.WriteLine("SHOVEL taken.")
                        TextWindow.WriteLine("")
                        shovelstatus = "taken"
                    Else
                        TextWindow.WriteLine("This item is already taken.")
                        TextWindow.WriteLine("")
                    End If

                ElseIf command = "pick ROPE" Or command = "Pick ROPE" Then
                    ' Same guard as the other two items. ROPE is the last of the three flags the
                    ' EAST test needs.
                    If ropestatus = "" Then
                        TextWindow.WriteLine("ROPE taken.")
                        TextWindow.WriteLine("")
                        ropestatus = "taken"
                    Else
                        TextWindow.WriteLine("This item is already taken.")
                        TextWindow.WriteLine("")
                    End If

                ElseIf command = "go" Or command = "Go" Then
                    ' A bare verb gets a hint. In this stage only the EAST form moves the player;
                    ' go NORTH or go WEST fall to the unknown-command reply.
                    TextWindow.WriteLine("You must choose somewhere to go.")
                    TextWindow.WriteLine("")
                ElseIf command = "pick" Or command = "Pick" Then
                    ' A bare "pick" without an object gets a hint and changes no flag.
                    TextWindow.WriteLine("You must select something to pick.")
                    TextWindow.WriteLine("")

                ElseIf command = "Pale Moon" Or command = "Pale moon" Or command = "pale Moon" Or command = "pale moon" Then
                    ' Four spellings are listed one by one. The branch only prints a reply and
                    ' leaves all state as it was.
                    TextWindow.WriteLine("PALE MOON SMILES.")
                    TextWindow.WriteLine("")
                ElseIf command = "Nora Whitfield" Then
                    ' Another fixed phrase that prints a one-word reply. Like the branch above, it
                    ' changes no state.
                    TextWindow.WriteLine("GOLD.")
                    TextWindow.WriteLine("")

                ElseIf command = "go EAST" Or command = "Go EAST" Then
                    ' All three flags must equal "taken". Example: after pick GOLD and pick ROPE
                    ' alone, shovelstatus is still empty, so this test fails, the pick-all message
                    ' prints and position stays 1.
                    If goldstatus = "taken" And shovelstatus = "taken" And ropestatus = "taken" Then
                        ' position is set before the description is printed, so the next line read
                        ' goes to the stage-2 branch. The item flags cannot be changed from here
                        ' on.
                        position = 2
                        TextWindow.WriteLine("")
                        TextWindow.WriteLine("PALE MOON SMILES. Go and get your reward...")
                        ' The description lists three roads. Stage 2 advances only on NORTH, while
                        ' EAST and WEST there end the loop.
                        TextWindow.WriteLine("You are now in the middle of the black woods. " &
                                             "There are roads at EAST, NORTH and" &
                                             "WEST. There is nothing to do now, except for going " &
                                             "to save the GOLD.")
                        ' The hint prints once, on entry to the woods. The use commands that
                        ' follow in every path stage are answered with fixed replies.
                        TextWindow.WriteLine("Use items properly and when they are needed.")
                        TextWindow.WriteLine("")
                    Else
                        ' Reached whenever any flag is still empty. The player stays in stage 1
                        ' and can keep picking.
                        TextWindow.WriteLine("You must pick all items first.")
                        TextWindow.WriteLine("")
                    End If
                Else
                    ' Any other line in stage 1 lands here, including go NORTH, go WEST and every
                    ' "use" command, because this stage has no use branches.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If


            ElseIf position = 2 Then
                '===Case 2===
                If command = "go NORTH" Or command = "Go NORTH" Then
                    ' First step of the path. The full winning route from stage 2 to stage 32 is N
                    ' W W N E W E E W N N W E W E N W W W E N N E W N E N E E E W, which is 31
                    ' moves, one per stage.
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' Moving to 3 leaves 30 more correct moves before stage 33.
                    position = 3
                ElseIf command = "go EAST" Or command = "Go EAST" Or command = "go WEST" Or command = "Go WEST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' Exit While leaves the loop and Main returns. Nothing restarts the game or
                    ' resets position and the flags, so a wrong turn ends the run.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    ' The three "use" replies are fixed text with no flag checks and no state
                    ' change. Stages 2 through 32 all answer them with these same words.
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    ' Printed whether or not the rope flag holds "taken"; this branch never reads
                    ' it.
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Also catches go SOUTH. No stage has a SOUTH branch, so that direction
                    ' neither advances nor ends the game.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 3 Then
                '===Case 3===
                If command = "go WEST" Or command = "Go WEST" Then
                    ' Every path stage prints the same success text, so the player is never told
                    ' which stage number they have reached.
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' WEST takes 3 to 4, leaving 29 moves. EAST or NORTH here ends the game.
                    position = 4
                ElseIf command = "go EAST" Or command = "Go EAST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' NORTH is fatal here. Every path stage treats NORTH either as the only
                    ' advance or as one of the two fatal directions.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    ' Same fixed use replies as stage 2. Nothing here checks whether the player
                    ' holds the item.
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' An unrecognised line keeps position at 3, so the player can retry without
                    ' penalty.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 4 Then
                '===Case 4===
                If command = "go WEST" Or command = "Go WEST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' A second WEST in a row takes 4 to 5, leaving 28 moves.
                    position = 5
                ElseIf command = "go EAST" Or command = "Go EAST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' Going EAST or NORTH at stage 4 ends the loop just like the earlier fatal
                    ' turns.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Typos, extra spaces and SOUTH all land here and leave position at 4.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 5 Then
                '===Case 5===
                If command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' NORTH takes 5 to 6, leaving 27. When NORTH is the correct move, EAST and
                    ' WEST are the two fatal directions.
                    position = 6
                ElseIf command = "go EAST" Or command = "Go EAST" Or command = "go WEST" Or command = "Go WEST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' Wrong turns at stage 5 are EAST and WEST, since NORTH is the one that
                    ' advances here.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' The player stays at 5 after an unknown command.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If


            ElseIf position = 6 Then
                '===Case 6===
                If command = "go EAST" Or command = "Go EAST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' EAST takes 6 to 7, leaving 26. Here WEST and NORTH are fatal.
                    position = 7
                ElseIf command = "go WEST" Or command = "Go WEST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' A wrong turn ends the game outright with no way back to an earlier stage.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 6 on an unknown command.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If


            ElseIf position = 7 Then
                '===Case 7===
                If command = "go WEST" Or command = "Go WEST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' WEST takes 7 to 8, leaving 25.
                    position = 8
                ElseIf command = "go EAST" Or command = "Go EAST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' EAST or NORTH at stage 7 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' An unrecognised line at 7 keeps position at 7.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If


            ElseIf position = 8 Then
                '===Case 8===
                If command = "go EAST" Or command = "Go EAST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' EAST takes 8 to 9, leaving 24. It is the first of two EAST moves in a row.
                    position = 9
                ElseIf command = "go WEST" Or command = "Go WEST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' WEST or NORTH at stage 8 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 8.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If


            ElseIf position = 9 Then
                '===Case 9===
                If command = "go EAST" Or command = "Go EAST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' A second EAST takes 9 to 10, leaving 23. The branch is identical to stage 8,
                    ' but each stage keys on its own position value, so the order of commands
                    ' matters.
                    position = 10
                ElseIf command = "go WEST" Or command = "Go WEST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' WEST or NORTH at stage 9 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 9.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 10 Then
                '===Case 10===
                If command = "go WEST" Or command = "Go WEST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' WEST takes 10 to 11, leaving 22.
                    position = 11
                ElseIf command = "go EAST" Or command = "Go EAST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' EAST or NORTH at stage 10 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 10.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 11 Then
                '===Case 11===
                If command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' NORTH takes 11 to 12, leaving 21, the first of two NORTH moves in a row.
                    position = 12
                ElseIf command = "go EAST" Or command = "Go EAST" Or command = "go WEST" Or command = "Go WEST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' EAST or WEST at stage 11 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 11.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 12 Then
                '===Case 12===
                If command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' A second NORTH takes 12 to 13, leaving 20.
                    position = 13
                ElseIf command = "go EAST" Or command = "Go EAST" Or command = "go WEST" Or command = "Go WEST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' EAST or WEST at stage 12 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 12.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 13 Then
                '===Case 13===
                If command = "go WEST" Or command = "Go WEST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' WEST takes 13 to 14, leaving 19. Stages 13 to 16 alternate WEST, EAST, WEST,
                    ' EAST.
                    position = 14
                ElseIf command = "go EAST" Or command = "Go EAST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' EAST or NORTH at stage 13 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 13.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 14 Then
                '===Case 14===
                If command = "go EAST" Or command = "Go EAST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' EAST takes 14 to 15, leaving 18.
                    position = 15
                ElseIf command = "go WEST" Or command = "Go WEST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' WEST or NORTH at stage 14 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 14.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 15 Then
                '===Case 15===
                If command = "go WEST" Or command = "Go WEST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' WEST takes 15 to 16, leaving 17.
                    position = 16
                ElseIf command = "go EAST" Or command = "Go EAST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' EAST or NORTH at stage 15 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 15.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 16 Then
                '===Case 16===
                If command = "go EAST" Or command = "Go EAST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' EAST takes 16 to 17, leaving 16, and closes the alternating run.
                    position = 17
                ElseIf command = "go WEST" Or command = "Go WEST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' WEST or NORTH at stage 16 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 16.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 17 Then
                '===Case 17===
                If command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' NORTH takes 17 to 18, leaving 15.
                    position = 18
                ElseIf command = "go EAST" Or command = "Go EAST" Or command = "go WEST" Or command = "Go WEST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' EAST or WEST at stage 17 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 17.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 18 Then
                '===Case 18===
                If command = "go WEST" Or command = "Go WEST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' WEST takes 18 to 19, leaving 14. Stages 18, 19 and 20 all advance on WEST.
                    position = 19
                ElseIf command = "go EAST" Or command = "Go EAST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' EAST or NORTH at stage 18 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 18.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 19 Then
                '===Case 19===
                If command = "go WEST" Or command = "Go WEST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' A second WEST takes 19 to 20, leaving 13.
                    position = 20
                ElseIf command = "go EAST" Or command = "Go EAST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' EAST or NORTH at stage 19 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 19.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 20 Then
                '===Case 20===
                If command = "go WEST" Or command = "Go WEST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' A third WEST takes 20 to 21, leaving 12.
                    position = 21
                ElseIf command = "go EAST" Or command = "Go EAST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' EAST or NORTH at stage 20 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 20.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 21 Then
                '===Case 21===
                If command = "go EAST" Or command = "Go EAST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' EAST takes 21 to 22, leaving 11.
                    position = 22
                ElseIf command = "go WEST" Or command = "Go WEST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' WEST or NORTH at stage 21 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 21.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 22 Then
                '===Case 22===
                If command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' NORTH takes 22 to 23, leaving 10. Stages 22 and 23 both advance on NORTH.
                    position = 23
                ElseIf command = "go EAST" Or command = "Go EAST" Or command = "go WEST" Or command = "Go WEST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' EAST or WEST at stage 22 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 22.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 23 Then
                '===Case 23===
                If command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' A second NORTH takes 23 to 24, leaving 9.
                    position = 24
                ElseIf command = "go EAST" Or command = "Go EAST" Or command = "go WEST" Or command = "Go WEST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' EAST or WEST at stage 23 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 23.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 24 Then
                '===Case 24===
                If command = "go EAST" Or command = "Go EAST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' EAST takes 24 to 25, leaving 8.
                    position = 25
                ElseIf command = "go WEST" Or command = "Go WEST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' WEST or NORTH at stage 24 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 24.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 25 Then
                '===Case 25===
                If command = "go WEST" Or command = "Go WEST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' WEST takes 25 to 26, leaving 7.
                    position = 26
                ElseIf command = "go EAST" Or command = "Go EAST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' EAST or NORTH at stage 25 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 25.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 26 Then
                '===Case 26===
                If command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' NORTH takes 26 to 27, leaving 6. Stages 26 to 29 alternate NORTH and EAST.
                    position = 27
                ElseIf command = "go EAST" Or command = "Go EAST" Or command = "go WEST" Or command = "Go WEST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' EAST or WEST at stage 26 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 26.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 27 Then
                '===Case 27===
                If command = "go EAST" Or command = "Go EAST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' EAST takes 27 to 28, leaving 5.
                    position = 28
                ElseIf command = "go WEST" Or command = "Go WEST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' WEST or NORTH at stage 27 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 27.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 28 Then
                '===Case 28===
                If command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' NORTH takes 28 to 29, leaving 4.
                    position = 29
                ElseIf command = "go EAST" Or command = "Go EAST" Or command = "go WEST" Or command = "Go WEST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' EAST or WEST at stage 28 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 28.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 29 Then
                '===Case 29===
                If command = "go EAST" Or command = "Go EAST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' EAST takes 29 to 30, leaving 3. Stages 29, 30 and 31 all advance on EAST.
                    position = 30
                ElseIf command = "go WEST" Or command = "Go WEST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' WEST or NORTH at stage 29 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 29.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 30 Then
                '===Case 30===
                If command = "go EAST" Or command = "Go EAST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' A second EAST takes 30 to 31, leaving 2.
                    position = 31
                ElseIf command = "go WEST" Or command = "Go WEST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' WEST or NORTH at stage 30 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 30.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 31 Then
                '===Case 31===
                If command = "go EAST" Or command = "Go EAST" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Moved correctly... Keep going.")
                    TextWindow.WriteLine("")
                    ' A third EAST takes 31 to 32, leaving 1.
                    position = 32
                ElseIf command = "go WEST" Or command = "Go WEST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' WEST or NORTH at stage 31 ends the loop.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 31.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If

            ElseIf position = 32 Then
                '===Case 32===
                If command = "go WEST" Or command = "Go WEST" Then
                    ' The last path step uses a different message instead of the common success
                    ' text, so the player can tell the chain is over.
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("PALE MOON FULLY SMILES")
                    TextWindow.WriteLine("There are no more ways. Land is soft now. Here...")
                    TextWindow.WriteLine("")
                    ' Position 33 is the final stage value; no branch adds to it again, so the
                    ' player stays here until quitting.
                    position = 33
                ElseIf command = "go EAST" Or command = "Go EAST" Or command = "go NORTH" Or command = "Go NORTH" Then
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Error: You are lost.")
                    TextWindow.WriteLine("")
                    ' A wrong turn at the very last step still ends the loop, exactly like the
                    ' earlier stages.
                    Exit While
                ElseIf command = "use GOLD" Or command = "Use GOLD" Then
                    TextWindow.WriteLine("Not here.")
                    TextWindow.WriteLine("")
                ElseIf command = "use SHOVEL" Or command = "Use SHOVEL" Then
                    TextWindow.WriteLine("Not now.")
                    TextWindow.WriteLine("")
                ElseIf command = "use ROPE" Or command = "Use ROPE" Then
                    TextWindow.WriteLine("Already used...")
                    TextWindow.WriteLine("")
                Else
                    ' Position stays at 32.
                    TextWindow.WriteLine("Unknown command or action.")
                    TextWindow.WriteLine("")
                End If


            ElseIf position = 33 Then
                '===Case 33===

                If treasure = "" Then
                    ' While treasure is empty, this stage accepts three actions in a fixed order:
                    ' dig, then throw, then fill. Digging can be repeated and only sets the dig
                    ' field again.
                    If command = "dig HOLE" Or command = "Dig HOLE" Then
                        TextWindow.WriteLine("HOLE done.")
                        TextWindow.WriteLine("")
                        dig = "dig"
                    ElseIf command = "throw GOLD" Or command = "Throw GOLD" Then
                        ' Example: throw GOLD typed before any dig HOLE finds dig empty, prints
                        ' the hint and leaves treasure empty, so the sequence cannot skip ahead.
                        If dig = "" Then
                            TextWindow.WriteLine("You must first dig a hole to " &
                                                 "throw the GOLD.")
                            TextWindow.WriteLine("")
                        Else
                            ' There is no need to test goldstatus here. Reaching stage 2 required
                            ' all three flags to be "taken", so every player at stage 33 has
                            ' picked the gold.
                            TextWindow.WriteLine("GOLD has been put.")
                            TextWindow.WriteLine("")
                            ' Setting treasure switches the stage to its second half from the next
                            ' command on; dig and throw are no longer handled.
                            treasure = "treasure"
                        End If
                    ElseIf command = "fill HOLE" Or command = "Fill HOLE" Then
                        ' Filling is refused until the throw has set treasure, even when a hole
                        ' has been dug.
                        TextWindow.WriteLine("You must first put the GOLD inside " &
                                             "to save the reward.")
                        TextWindow.WriteLine("")
                    Else
                        ' The use and go commands from the path stages have no branch here, so
                        ' they land in this reply.
                        TextWindow.WriteLine("Unknown command or action.")
                        TextWindow.WriteLine("")
                    End If

                ElseIf command = "fill HOLE" Or command = "Fill HOLE" Then
                    ' Once treasure is set, only fill HOLE produces output. Any other command,
                    ' including dig HOLE and throw GOLD, matches no branch, prints nothing, and
                    ' the loop simply reads the next line.
                    TextWindow.WriteLine("")
                    TextWindow.WriteLine("Congratulations...")
                    ' The two numeric lines are fixed text printed exactly as written; nothing in
                    ' the program computes or reads them.
                    TextWindow.WriteLine("-- 40.24248 --")
                    TextWindow.WriteLine("-- -121.4434 --")
                    TextWindow.WriteLine("")
                    ' The loop does not end after the closing text. Typing fill HOLE again prints
                    ' it again, and only the quit words end the program from here.
                    TextWindow.WriteLine("Write exit or Exit to quit and go for it.")
                    TextWindow.WriteLine("")
                End If

            Else
                '===Ending===
                Exit While
            End If

        End While


    End Sub

End Module
