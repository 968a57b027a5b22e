''' <summary>
''' Plays the game through the program's own default instances, My.Forms.Form1 and
''' My.Forms.Form2, clicking their buttons as a player would.
''' </summary>
Public Class GameTests
    Implements IDisposable

    ''' <summary>
    ''' The default Form1 instance, the same one Form2 reads WL from and calls RestartGame on; a
    ''' separately constructed Form1 would never be seen by Form2.
    ''' </summary>
    Private ReadOnly game As Elimination.Form1

    Public Sub New()
        game = Elimination.My.MyProject.Forms.Form1
        game.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Assigning Nothing to a My.Forms default instance disposes that form, so the next test's
        ' constructor gets a fresh Form1 and Form2.
        Elimination.My.MyProject.Forms.Form2 = Nothing
        Elimination.My.MyProject.Forms.Form1 = Nothing
    End Sub

    Private Function Tile(number As Integer) As Button
        Return CType(game.Controls("Button" & number), Button)
    End Function

    Private Function Chosen() As Integer
        ' GObutton is Form1's private field holding the number of the losing tile, so it is read
        ' by reflection.
        Return CInt(GetType(Elimination.Form1).GetField("GObutton", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(game))
    End Function

    Private Function SafeTiles() As Integer()
        ' Yields the 19 numbers that are not the chosen tile; with 7 chosen that is 1 to 6 and 8
        ' to 20.
        Return Enumerable.Range(1, 20).Where(Function(n) n <> Chosen()).ToArray()
    End Function

    ''' <summary>Pumps the message loop, so Timer1 ticks, until done is true or a few seconds pass.</summary>
    Private Shared Function PumpUntil(done As Func(Of Boolean), Optional seconds As Double = 5) As Boolean
        Dim deadline = DateTime.Now.AddSeconds(seconds)
        While Not done() AndAlso DateTime.Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
        ' Checks done once more after the loop, so a condition that became true during the last
        ' sleep still counts.
        Return done()
    End Function

    Private Shared Function ResultShown() As Boolean
        Return Application.OpenForms.OfType(Of Elimination.Form2)().Any(Function(f) f.Visible)
    End Function

    <Fact>
    Public Sub StartShowsAWhiteBoardOfTwentyWithOneChosenTile()
        Assert.Equal(20, game.Controls.OfType(Of Button)().Count(Function(b) b.BackColor = Color.WhiteSmoke))
        Assert.True(game.Timer1.Enabled)
        Assert.InRange(Chosen(), 1, 20)
    End Sub

    <Fact>
    Public Sub ClearingASafeTileCountsItOnce()
        Dim safe = Tile(SafeTiles()(0))
        safe.PerformClick()
        Assert.Equal(Color.LimeGreen, safe.BackColor)
        ' btnCount counts cleared safe tiles; the second click below must leave it at 1.
        Assert.Equal(1, game.btnCount)
        safe.PerformClick()
        Assert.Equal(Color.LimeGreen, safe.BackColor)
        Assert.Equal(1, game.btnCount)
    End Sub

    <Fact>
    Public Sub HittingTheChosenTileLoses()
        Tile(Chosen()).PerformClick()
        Assert.Equal(Color.Red, Tile(Chosen()).BackColor)
        ' No pumping is needed here: a loss shows the result straight from the click, unlike a
        ' win, which needs Timer1 to tick.
        Assert.True(ResultShown())
        Assert.Equal("You lost!", Elimination.My.MyProject.Forms.Form2.Label1.Text)
        Assert.Equal("lost!", game.WL)

        ' Clearing the other tiles after a loss doesn't turn it into a win.
        For Each n In SafeTiles()
            Tile(n).PerformClick()
        Next
        ' Gives Timer1 0.3 seconds to flip WL; the test expects it never does.
        PumpUntil(Function() game.WL <> "lost!", 0.3)
        Assert.Equal("lost!", game.WL)
    End Sub

    <Fact>
    Public Sub ClearingAllNineteenSafeTilesWinsAndNotBefore()
        Dim safe = SafeTiles()
        For Each n In safe.Take(18)
            Tile(n).PerformClick()
        Next
        ' Pumps for the full 0.3 seconds only to let Timer1 tick, since the condition never
        ' becomes true.
        PumpUntil(Function() False, 0.3)
        Assert.False(ResultShown())
        ' "lost!" is also WL's value whenever the game has not been won.
        Assert.Equal("lost!", game.WL)

        Tile(safe(18)).PerformClick()
        Assert.True(PumpUntil(AddressOf ResultShown))
        Assert.Equal("won!", game.WL)
        Assert.Equal("You won!", Elimination.My.MyProject.Forms.Form2.Label1.Text)
        Assert.False(game.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub PlayingAgainAfterAWinGivesAFreshBoard()
        ' Saved because the restart picks a new chosen tile; the tile used below must have been
        ' safe, and so green, in the first game.
        Dim oldChosen = Chosen()
        For Each n In SafeTiles()
            Tile(n).PerformClick()
        Next
        Assert.True(PumpUntil(AddressOf ResultShown))
        Dim result = Elimination.My.MyProject.Forms.Form2

        result.Button1.PerformClick()
        Assert.True(result.IsDisposed)
        Assert.Equal(20, game.Controls.OfType(Of Button)().Count(Function(b) b.BackColor = Color.WhiteSmoke))
        Assert.Equal(0, game.btnCount)
        Assert.Equal("lost!", game.WL)
        Assert.True(game.Timer1.Enabled)

        ' A tile that was green before the restart counts again.
        Dim again = Tile(SafeTiles().First(Function(n) n <> oldChosen))
        again.PerformClick()
        Assert.Equal(Color.LimeGreen, again.BackColor)
        Assert.Equal(1, game.btnCount)
    End Sub

End Class
