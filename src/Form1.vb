''' <summary>
''' Runs a text-mode snake game in a form. Each timer tick moves the head one cell, then redraws the
''' whole board as text lines in displayscreen. The body is not stored as segments: each previous
''' head position is appended to oldxpos/oldypos, and the last `bodies` entries are drawn as the
''' tail, so eating food only raises bodies. newgame must run first, because it fills screenlines
''' and places food; a key press then starts the timer and sets direction. Food placement and
''' collision both compare keys built as y &amp; "x" &amp; x, which each redraw collects in
''' currentposs.
''' </summary>
Public Class Form1
    Private headx As Integer = 5
    Private heady As Integer = 5
    ''' <summary>
    ''' Direction codes are 0 up, 1 right, 2 down and 3 left, shared by movesnake and the key
    ''' handler.
    ''' </summary>
    Private direction As Integer = 1
    Private bodies As Integer
    Private oldxpos As New ArrayList
    Private oldypos As New ArrayList
    Private food As New ArrayList
    Private score As Integer
    Private temparray(1) As String
    Private rows As Integer = 40
    Private finaltext As String
    ''' <summary>
    ''' Holds rows + 2 = 42 strings: indexes 0 to 40 are playfield rows and index 41 is the bottom
    ''' border.
    ''' </summary>
    Private screenlines(rows + 1) As String
    Private collums As Integer = 100
    Private rowtext As String
    Private cntr As Integer
    Private currentposs As New ArrayList
    Private difficulty As Integer = 1
    ''' <summary>
    ''' Allows one turn per tick. Without it, two quick turns could reverse the snake onto the cell
    ''' behind its head.
    ''' </summary>
    Private alreadychanged As Boolean = False
    ''' <summary>
    ''' Starts True, so no key press can start the timer before newgame has run.
    ''' </summary>
    Private dead As Boolean = True
    Private eatencount As Integer
    ''' <summary>
    ''' The level is only stored here; newgame reads it, so a change applies from the next game.
    ''' </summary>
    Public Function setdifficulty(ByVal level As Integer)
        difficulty = level
    End Function
    Public Function newgame()

        direction = 1
       
        Timer1.Stop()

          ' The interval in milliseconds shortens as the level rises. Any level outside 1 to 4
          ' plays like level 1.
          Select Case (difficulty)
            Case Is = 1
                Timer1.Interval = 80
            Case Is = 2
                Timer1.Interval = 55
            Case Is = 3
                Timer1.Interval = 30
            Case Is = 4
                Timer1.Interval = 16
            Case Else
                Timer1.Interval = 80

        End Select
        oldxpos.Clear()
        oldypos.Clear()
        makefood()
        headx = 5
        heady = 5
        score = 0
        bodies = 3
        dead = False
        eatencount = 0
        alreadychanged = False
        currentposs.Clear()
        
        ' Each row is a bar, 100 spaces and a bar, 102 characters in all, so column x is drawn at
        ' string index x + 1.
        rowtext = "|"
        For i = 1 To collums
            rowtext += " "
        Next
        rowtext += "|"
        Try
            For i = 0 To rows

                screenlines(i) = rowtext

            Next
            finaltext = "|"
            For i = 1 To collums
                finaltext += "="
            Next
            finaltext += "|"
            screenlines(rows + 1) = finaltext

        Catch ex As Exception

        End Try
        ' Seeds the history with the start cell, so the body lookups in updatescreen have an entry
        ' to read.
        oldxpos.Add(headx)
        oldypos.Add(heady)
        scorebox.Text = "Score : " & 0
        displayscreen.Lines = screenlines
    End Function
    Public Function movesnake() ' moves the snake
        ' The old head is recorded before moving. It becomes the segment just behind the head when
        ' updatescreen draws the last `bodies` entries.
        oldxpos.Add(headx)
        oldypos.Add(heady)
        If headx > 0 And direction = 3 Then
            headx -= 1
        ElseIf heady < rows And direction = 2 Then
            heady += 1
        ElseIf heady > 0 And direction = 0 Then
            heady -= 1
        ElseIf (heady < collums And direction = 1) Then
            headx += 1
        Else
            gameover()
        End If


    End Function
    Public Function RandomNumber(ByVal MaxNumber As Integer, ByVal Optional MinNumber As Integer = 0) As Integer

        ' Static keeps one generator across calls, so calls within the same millisecond do not
        ' reseed and repeat a value.
        Static Generator As New Random(System.DateTime.Now.Millisecond)
        Dim swap As Integer
        ' makefood passes (0, collums), which swaps to Min 0 and Max 100. Next then returns 0 to
        ' 99, because its upper bound is exclusive.
        If MinNumber > MaxNumber Then
            swap = MinNumber
            MinNumber = MaxNumber
            MaxNumber = swap
        End If
        Return Generator.Next(MinNumber, MaxNumber)
    End Function
    Public Function makefood() ' the food doesn't generate on the snake or near the edges
        food.Clear()
        food.Add(RandomNumber(0, collums))
        food.Add(RandomNumber(0, rows))


        ' And binds tighter than Or. The loop redraws until the spot is off the body, outside the
        ' 4-by-4 corner blocks and at least 2 cells from every edge. That leaves x from 2 to 98
        ' and y from 2 to 38.
        While currentposs.Contains(food(1) & "x" & food(0)) Or food(0) < 4 And food(1) < 4 Or food(0) < 4 And food(1) > rows - 4 Or food(0) > collums - 4 And food(1) > rows - 4 Or food(1) < 4 And food(0) > collums - 4 Or food(0) < 2 Or food(0) > collums - 2 Or food(1) < 2 Or food(1) > rows - 2
            food.Clear()
            food.Add(RandomNumber(0, collums))
            food.Add(RandomNumber(0, rows))


        End While
    End Function
    Public Function gameover()
        ' Setting dead as well as stopping the timer keeps the key handler from restarting it.
        Timer1.Stop()
        dead = True
        MsgBox("GAME OVER")
    End Function
    Public Function updatescreen() ' y then x format are an array   
        ' The board is rebuilt blank on every tick, and currentposs is refilled, so it holds only
        ' the current body cells.
        currentposs.Clear()

        rowtext = "|"
        For i = 1 To collums
            rowtext += " "
        Next
        rowtext += "|"
        For i = 0 To rows

            screenlines(i) = rowtext

        Next

        Try
            screenlines(heady) = screenlines(heady).Remove(headx + 1, 1)
            screenlines(heady) = screenlines(heady).Insert(headx + 1, "O")


            screenlines(food(1)) = screenlines(food(1)).Remove(food(0) + 1, 1)
            screenlines(food(1)) = screenlines(food(1)).Insert(food(0) + 1, "@")

            ' Draws the newest `bodies` history entries, walking back from the end of the lists.
            For i = 1 To bodies
                screenlines(oldypos(oldypos.Count - i)) = screenlines(oldypos(oldypos.Count - i)).Remove(oldxpos(oldxpos.Count - i) + 1, 1)
                screenlines(oldypos(oldypos.Count - i)) = screenlines(oldypos(oldypos.Count - i)).Insert(oldxpos(oldxpos.Count - i) + 1, "O")
                ' Keys use y & "x" & x order and must match the format in makefood and in the
                ' collision check.
                currentposs.Add(oldypos(oldypos.Count - i) & "x" & oldxpos(oldxpos.Count - i))
            Next


        Catch ex As Exception

        End Try
        Try
            ' Points depend on difficulty; for example, level 3 adds 350. makefood runs after
            ' currentposs is filled, so the new food avoids the current body.
            If headx = food(0) And heady = food(1) Then
                Select Case (difficulty)
                    Case Is = 1
                        score = score + 150
                    Case Is = 2
                        score = score + 250
                    Case Is = 3
                        score = score + 350
                    Case Is = 4
                        score = score + 450
                    Case Else
                        score = score + 100

                End Select
                makefood()
                scorebox.Text = "Score : " & score
                bodies = bodies + 1
                eatencount = eatencount + 1

            End If

        Catch ex As Exception

        End Try

        displayscreen.Lines = screenlines
        If headx >= collums Then
            gameover()
        End If
        ' The Enabled test matters on the menu's first draw, when the timer is stopped. The only
        ' history entry then equals the head, so the head would match its own key.
        If currentposs.Contains(heady & "x" & headx) And Timer1.Enabled = True Then

            gameover()
        End If
    End Function
    Private Sub NewGameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewGameToolStripMenuItem.Click
        newgame()
        updatescreen()
    End Sub
    Private Sub keypresshandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles displayscreen.KeyDown

        ' Play starts or resumes on the first key after newgame or pause. Once gameover sets dead,
        ' keys no longer restart it.
        If Timer1.Enabled = False And dead = False Then
            Timer1.Start()
        End If
        If alreadychanged = True Then
            ' do nothing
        Else
            ' Each test ignores the current direction and its opposite, so a key can only turn the
            ' snake 90 degrees.
            If e.KeyCode = Keys.Left And direction <> 1 And direction <> 3 Then
                direction = 3
                alreadychanged = True
            End If
            If e.KeyCode = Keys.Right And direction <> 3 And direction <> 1 Then
                direction = 1
                alreadychanged = True

            End If
            If e.KeyCode = Keys.Up And direction <> 2 And direction <> 0 Then
                direction = 0
                alreadychanged = True

            End If
            If e.KeyCode = Keys.Down And direction <> 0 And direction <> 2 Then
                direction = 2
                alreadychanged = True

            End If

        End If


    End Sub


    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        movesnake()
        updatescreen()
        ' Reset after the redraw, so the next key may turn again.
        alreadychanged = False
    End Sub


    Private Sub diag_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        MsgBox("Direction : " & direction & ". X : " & headx & ". Y : " & heady)
        MsgBox(oldxpos.ToString)

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ShowDialog blocks until Dialog1 closes, before the form is used.
        Dialog1.ShowDialog()

    End Sub

    Private Sub PauseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PauseToolStripMenuItem.Click
        Timer1.Stop()
    End Sub

    Private Sub QuitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuitToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub AboutSnakeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutSnakeToolStripMenuItem.Click
        MsgBox(My.Application.Info.ProductName & " " & My.Application.Info.Version.ToString)
    End Sub
End Class
