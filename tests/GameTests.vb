Imports System.Reflection
Imports Snake.My
Imports Xunit

''' <summary>
''' xUnit makes a new instance of this class for each test and disposes it afterwards, so messages,
''' dialogshown and the box-closing timer start fresh in every test.
''' </summary>
Public Class GameTests
    Implements IDisposable
    ''' <summary>
    ''' Reaches non-public instance members: private fields of Form1 and of the message box form,
    ''' and the protected OnKeyDown and OnTick methods.
    ''' </summary>
    Private Const Hidden = BindingFlags.NonPublic Or BindingFlags.Instance
    ''' <summary>
    ''' Texts of the closed message boxes, in the order they appeared. Tests compare the whole list,
    ''' so a second box would fail them.
    ''' </summary>
    Private messages As New List(Of String)
    Private dialogshown As Boolean = False
    ''' <summary>
    ''' A Windows Forms timer ticks through the message loop, so it still fires while a modal box
    ''' runs its own loop. It checks every 50 ms.
    ''' </summary>
    Private WithEvents boxcloser As New Timer With {.Interval = 50, .Enabled = True}

    ' Message boxes are modal: this records each one's text and closes it.
    Private Sub boxcloser_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles boxcloser.Tick
        ' ToList takes a copy first, because closing a form changes Application.OpenForms during
        ' the loop.
        For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
            If box.GetType().Name = "MessageBoxForm" Then
                messages.Add(box.GetType().GetField("msgbox_text", Hidden).GetValue(box))
                box.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stops the timer so it cannot close boxes that belong to a later test.
        boxcloser.Dispose()
    End Sub

    ' Fresh default instances of Form1 and Dialog1; Dialog1 is answered with the level given, or
    ' with Cancel for 0.
    Private Sub FreshForms(ByVal level As Integer)
        ' Setting a My.Forms default instance to Nothing disposes it. The next read builds a new
        ' one.
        MyProject.Forms.Form1 = Nothing
        MyProject.Forms.Dialog1 = Nothing
        ' Reading the property here creates the Dialog1 that Form1 will show, so the handler is
        ' attached to that exact instance.
        Dim dialog As Dialog1 = MyProject.Forms.Dialog1
        AddHandler dialog.Shown, Sub()
                                     dialogshown = True
                                     ' Level 3 selects index 2, and OK_Button_Click passes 3 on to
                                     ' setdifficulty. For 0, Math.Max keeps the index at 0 so it
                                     ' stays valid before Cancel.
                                     dialog.levelbox.SelectedIndex = Math.Max(level - 1, 0)
                                     ' Either click closes the modal dialog, which lets Form1's
                                     ' Load go on.
                                     If level = 0 Then dialog.Cancel_Button.PerformClick() Else dialog.OK_Button.PerformClick()
                                 End Sub
    End Sub

    ' Shows Form1, whose Load shows Dialog1 first, then clicks Menu > New Game and moves the food
    ' off the paths that the tests take.
    Private Function StartGame(Optional ByVal level As Integer = 0) As Form1
        FreshForms(level)
        Dim game As Form1 = MyProject.Forms.Form1
        ' Show raises Load, which runs the Dialog1 answer set up by FreshForms before this call
        ' returns.
        game.Show()
        game.NewGameToolStripMenuItem.PerformClick()
        PutFood(game, 90, 30)
        Return game
    End Function

    ' Runs the program from its Sub Main, as Snake.exe does; onscreen is called with the form shown.
    Private Sub RunProgram(ByVal onscreen As Action(Of Form1))
        FreshForms(0)
        ' Main returns only after the main form closes, so onscreen must close the form or quit.
        AddHandler MyProject.Forms.Form1.Shown, Sub() onscreen(MyProject.Forms.Form1)
        MyApplication.Main({})
    End Sub

    Private Sub Press(ByVal game As Form1, ByVal key As Keys)
        ' Calls the protected OnKeyDown on displayscreen, which raises KeyDown just as a typed key
        ' would, with no focus needed.
        GetType(Control).GetMethod("OnKeyDown", Hidden).Invoke(game.displayscreen, {New KeyEventArgs(key)})
    End Sub

    Private Sub Tick(ByVal game As Form1, Optional ByVal times As Integer = 1)
        For i = 1 To times
            ' OnTick raises Tick at once, even when the timer is disabled, so each call moves the
            ' game exactly one step.
            GetType(Timer).GetMethod("OnTick", Hidden).Invoke(game.Timer1, {EventArgs.Empty})
        Next
    End Sub

    Private Sub PutFood(ByVal game As Form1, ByVal x As Integer, ByVal y As Integer)
        ' The food list holds x at index 0 and y at index 1. It is changed in place, so the game
        ' sees the new position.
        Dim food As ArrayList = Field(game, "food")
        food(0) = x
        food(1) = y
    End Sub

    Private Function Field(ByVal game As Form1, ByVal name As String) As Object
        Return GetType(Form1).GetField(name, Hidden).GetValue(game)
    End Function

    ' The cell x, y of the field; the + 1 skips the left border.
    Private Function Cell(ByVal game As Form1, ByVal x As Integer, ByVal y As Integer) As Char
        ' Line y of the text is row y of the field, so no offset is needed for y.
        Return game.displayscreen.Lines(y)(x + 1)
    End Function

    Private Function Count(ByVal game As Form1, ByVal c As Char) As Integer
        Return game.displayscreen.Text.Count(Function(ch) ch = c)
    End Function

    ' Puts the food two cells right of the head at x 5, y 5 and runs the snake onto it.
    Private Sub EatFirstFood(ByVal game As Form1)
        ' The head starts at x 5, y 5. After Right, the first tick reaches x 6 and the second
        ' reaches the food.
        PutFood(game, 7, 5)
        Press(game, Keys.Right)
        Tick(game, 2)
    End Sub

    <Fact>
    Public Sub StartShowsDialog1ThenTheSnakeWindow()
        Dim title As String = Nothing
        RunProgram(Sub(game)
                       title = game.Text
                       game.Close()
                   End Sub)
        Assert.True(dialogshown)
        Assert.Equal("Snake", title)
    End Sub

    <Fact>
    Public Sub DifficultyChosenInDialog1SetsTickAndPoints()
        Dim game = StartGame(3)
        ' Level 3 gives a 30 ms tick and 350 points per food. Cancel keeps 80 ms, and each food
        ' then scores 150.
        Assert.Equal(30, game.Timer1.Interval)
        EatFirstFood(game)
        Assert.Equal("Score : 350", game.scorebox.Text)

        game = StartGame(0)
        Assert.Equal(80, game.Timer1.Interval)
    End Sub

    <Fact>
    Public Sub NewGameDrawsTheField()
        Dim game = StartGame()
        Dim lines = game.displayscreen.Lines
        ' 41 field rows (0 to 40) plus the bottom border row, each 100 cells wide between the side
        ' bars.
        Assert.Equal(42, lines.Length)
        Assert.Equal("|" & New String(" "c, 100) & "|", lines(0))
        Assert.Equal("|" & New String("="c, 100) & "|", lines(41))
        Assert.Equal("O"c, Cell(game, 5, 5))
        Assert.Equal(1, Count(game, "O"c))
        Assert.Equal(1, Count(game, "@"c))
        Assert.Equal("Score : 0", game.scorebox.Text)
        ' The game waits for the first arrow key.
        Assert.False(game.Timer1.Enabled)
        Assert.Empty(messages)
    End Sub

    <Fact>
    Public Sub SteerTurnsOncePerTickAndNeverStraightBack()
        Dim game = StartGame()
        Press(game, Keys.Down)
        Assert.True(game.Timer1.Enabled)
        ' Left comes in the same tick as Down, so it is dropped and the head goes down to y 6. Up
        ' is the reverse of down and is ignored, giving y 7. Only the last Left takes effect.
        Press(game, Keys.Left)
        Tick(game)
        Assert.Equal("O"c, Cell(game, 5, 6))
        Press(game, Keys.Up)
        Tick(game)
        Assert.Equal("O"c, Cell(game, 5, 7))
        Press(game, Keys.Left)
        Tick(game)
        Assert.Equal("O"c, Cell(game, 4, 7))
    End Sub

    <Fact>
    Public Sub MoveTakesTheBodyAlong()
        Dim game = StartGame()
        Press(game, Keys.Right)
        Tick(game, 3)
        ' Substring(5, 6) covers cells x 4 to 9. Cells 5 to 8 hold body and both ends are empty,
        ' so the tail moved along with the head.
        Assert.Equal(" OOOO ", game.displayscreen.Lines(5).Substring(5, 6))
        Assert.Equal(4, Count(game, "O"c))
    End Sub

    <Fact>
    Public Sub EatScoresGrowsAndMakesNewFood()
        Dim game = StartGame()
        EatFirstFood(game)
        Assert.Equal("Score : 150", game.scorebox.Text)
        Tick(game, 2)
        ' After eating, moving on leaves 5 body cells, one more than the 4 of plain moving.
        Assert.Equal(5, Count(game, "O"c))
        Assert.Equal(1, Count(game, "@"c))
    End Sub

    <Fact>
    Public Sub FoodKeepsItsRules()
        Dim game = StartGame()
        Dim food As ArrayList = Field(game, "food")
        Dim offline As Integer = 0
        For i = 1 To 20
            game.makefood()
            ' Counts foods lying a cell or more from the line y = 0.4 x. At least one in 20 must
            ' be off it.
            If Math.Abs(food(1) - 0.4 * food(0)) >= 1 Then offline += 1
        Next
        Assert.True(offline > 0)

        ' A body on every cell from x 2 to 98 and y 2 to 38, out of the corner squares, but x 50,
        ' y 20, leaves the food only that cell.
        Dim body As ArrayList = Field(game, "currentposs")
        For y = 2 To 38
            For x = 2 To 98
                ' Body entries are written as y, "x", x, for example "20x50".
                If (x <> 50 Or y <> 20) And Not ((x < 4 Or x > 96) And (y < 4 Or y > 36)) Then body.Add(y & "x" & x)
            Next
        Next
        For i = 1 To 3
            game.makefood()
            ' All three tries must land on the one free cell.
            Assert.Equal({50, 20}, food.Cast(Of Integer))
        Next
    End Sub

    <Fact>
    Public Sub GameOverAtTheWallStopsUntilNewGame()
        Dim game = StartGame()
        Press(game, Keys.Up)
        ' From y 5 going up, five ticks reach y 0 with no message. The sixth hits the wall.
        Tick(game, 5)
        Assert.Empty(messages)
        Tick(game)
        Assert.Equal({"GAME OVER"}, messages)
        Assert.False(game.Timer1.Enabled)
        ' Keys are ignored after game over until New Game resets the game.
        Press(game, Keys.Right)
        Assert.False(game.Timer1.Enabled)
        game.NewGameToolStripMenuItem.PerformClick()
        Press(game, Keys.Right)
        Assert.True(game.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub GameOverOnItsOwnBody()
        Dim game = StartGame()
        EatFirstFood(game)
        ' After eating, the body is long enough that Down, Left, Up turns the head back into it.
        ' There is exactly one message.
        For Each key In {Keys.Down, Keys.Left, Keys.Up}
            Press(game, key)
            Tick(game)
        Next
        Assert.Equal({"GAME OVER"}, messages)
        Assert.False(game.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub PauseStopsAndAnyKeyResumes()
        Dim game = StartGame()
        Press(game, Keys.Right)
        game.PauseToolStripMenuItem.PerformClick()
        Assert.False(game.Timer1.Enabled)
        ' Any key resumes, not only arrows.
        Press(game, Keys.A)
        Assert.True(game.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub QuitEndsTheProgramAndSavesTheSettings()
        Dim saved As Boolean = False
        Dim game As Form1 = Nothing
        ' Raised when the settings are saved.
        AddHandler MySettings.Default.SettingsSaving, Sub() saved = True
        RunProgram(Sub(shown)
                       game = shown
                       game.QuitToolStripMenuItem.PerformClick()
                   End Sub)
        Assert.True(game.IsDisposed)
        Assert.True(saved)
    End Sub

    <Fact>
    Public Sub AboutNamesSnakeAndItsVersion()
        Dim game = StartGame()
        game.AboutSnakeToolStripMenuItem.PerformClick()
        ' The version is read from the assembly, so this test follows whatever version the build
        ' sets.
        Assert.Equal({"Snake " & GetType(Form1).Assembly.GetName().Version.ToString()}, messages)
    End Sub
End Class
