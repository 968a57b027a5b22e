''' <summary>
''' Runs a twenty-button guessing game. One button, picked at random when the form loads or the game
''' restarts, ends the round as a loss, and every other button is safe. GObutton holds the losing
''' button's number, from 1 to 20. Each Click handler compares its own number with GObutton: on a
''' match it turns its button red and shows Form2, and otherwise it turns the button lime green and
''' adds one to btnCount, on the first click only. A 20 ms timer polls btnCount and, once all 19
''' safe buttons are counted, sets WL to "won!" and shows Form2; both end paths stop the timer, and
''' RestartGame restores every piece of round state and draws a new losing button.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Number of distinct safe buttons clicked this round. Each button's flag lets it add at most
    ''' one, and the losing button never adds, so the count tops out at 19 of the 20 buttons, the
    ''' exact value Timer1_Tick waits for.
    ''' </summary>
    Public btnCount As Integer = 0
    ''' <summary>
    ''' Outcome text for the round, left as "lost!" unless Timer1_Tick sees all safe buttons counted
    ''' and sets "won!"; RestartGame puts "lost!" back.
    ''' </summary>
    Public WL As String = "lost!"

    ''' <summary>
    ''' One flag per button, set on its first safe click so that a second click falls into the empty
    ''' Else branch instead of counting again; RestartGame clears all twenty.
    ''' </summary>
    Private btn1clicked As Boolean = False
    Private btn2clicked As Boolean = False
    Private btn3clicked As Boolean = False
    Private btn4clicked As Boolean = False
    Private btn5clicked As Boolean = False
    Private btn6clicked As Boolean = False
    Private btn7clicked As Boolean = False
    Private btn8clicked As Boolean = False
    Private btn9clicked As Boolean = False
    Private btn10clicked As Boolean = False
    Private btn11clicked As Boolean = False
    Private btn12clicked As Boolean = False
    Private btn13clicked As Boolean = False
    Private btn14clicked As Boolean = False
    Private btn15clicked As Boolean = False
    Private btn16clicked As Boolean = False
    Private btn17clicked As Boolean = False
    Private btn18clicked As Boolean = False
    Private btn19clicked As Boolean = False
    Private btn20clicked As Boolean = False

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Switching the timer on here starts the win check in Timer1_Tick, which then polls
        ' btnCount every 20 ms until one of the two end paths switches it off.
        Timer1.Enabled = True
        Timer1.Interval = 20

        '************************STARTS THE GAME JUST IN CASE*****************************
        p_random = New System.Random()
        ' The generator is created on the line above because GenerateRandom draws from it;
        ' RestartGame relies on this same instance, so calling it before the form has loaded would
        ' find p_random still Nothing and throw a NullReferenceException.
        GenerateRandom()
    End Sub

    ''' <summary>
    ''' Shared by both Random overloads; it is created once in Form1_Load and reused, so each later
    ''' draw continues the same sequence.
    ''' </summary>
    Dim p_random As Random
    ''' <summary>
    ''' Number of the losing button for the current round, 1 to 20 after GenerateRandom; it is 0
    ''' only briefly inside RestartGame, and 0 matches no handler.
    ''' </summary>
    Private GObutton As Integer

    Public Sub GenerateRandom()

        ' System.Random.Next excludes its upper bound, so Random(1, 21) yields 1 through 20, one
        ' value per button; for example, a draw of 7 makes Button7 the losing button and leaves
        ' the other 19 as safe.
        GObutton = Random(1, 21)

    End Sub

    ' Get a random number from 0 To max - 1.
    Public Function Random(ByVal max As Integer)
        ' Delegates to the two-argument overload with a lower bound of 0, so Random(5) returns 0
        ' through 4.
        Return Random(0, max)

    End Function

    ' Get a random number from min To max - 1.
    Public Function Random(ByVal min As Integer, ByVal max As Integer)
        ' Next(min, max) returns min when min equals max and throws ArgumentOutOfRangeException
        ' when min is greater than max.
        Return p_random.Next(min, max)

    End Function

    ''' <summary>
    ''' Each of the twenty Click handlers follows this pattern with its own number and flag. The
    ''' losing check comes first, so the losing button never reaches the counting branch and can
    ''' never set its flag or raise btnCount.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click


        'GObutton is a random number and the button coords for the next win
        If GObutton = 1 Then
            'CHANGE button color to RED, Call Form2, WIN
            Button1.BackColor = System.Drawing.Color.Red
            ' This path leaves WL untouched, so it still holds "lost!" from its initial value or
            ' from RestartGame, unless the win path has already run this round.
            Form2.Show()
            ' Stopping the timer keeps Timer1_Tick from declaring a win later in the same round,
            ' since the other buttons still respond to clicks and can keep raising btnCount.
            Timer1.Enabled = False
        ElseIf btn1clicked = False Then
            'CHANGE button color to lime green, bcount +1
            Button1.BackColor = System.Drawing.Color.LimeGreen
            ' Counted only on the first click, guarded by btn1clicked; with 19 safe buttons the
            ' count runs from 0 to 19.
            btnCount += 1
            btn1clicked = True
        Else
            'Code to run if button clicked twice
        End If

    End Sub
    ''' <summary>
    ''' Same shape as Button1_Click, keyed to 2; each handler's comparison value must equal its own
    ''' button number so that each of GObutton's 20 possible values maps to exactly one button.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click

        If GObutton = 2 Then
            Button2.BackColor = System.Drawing.Color.Red
            Form2.Show()
            Timer1.Enabled = False
        ElseIf btn2clicked = False Then
            Button2.BackColor = System.Drawing.Color.LimeGreen
            btnCount += 1
            btn2clicked = True
        Else
            'Code to run if button clicked twice
        End If

    End Sub
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click

        If GObutton = 3 Then
            Button3.BackColor = System.Drawing.Color.Red
            Form2.Show()
            Timer1.Enabled = False
        ElseIf btn3clicked = False Then
            Button3.BackColor = System.Drawing.Color.LimeGreen
            btnCount += 1
            btn3clicked = True
        Else
            'Code to run if button clicked twice
        End If

    End Sub
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click

        If GObutton = 4 Then
            Button4.BackColor = System.Drawing.Color.Red
            Form2.Show()
            Timer1.Enabled = False
        ElseIf btn4clicked = False Then
            Button4.BackColor = System.Drawing.Color.LimeGreen
            btnCount += 1
            btn4clicked = True
        Else
            'Code to run if button clicked twice
        End If

    End Sub
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click

        If GObutton = 5 Then
            Button5.BackColor = System.Drawing.Color.Red
            Form2.Show()
            Timer1.Enabled = False
        ElseIf btn5clicked = False Then
            Button5.BackColor = System.Drawing.Color.LimeGreen
            btnCount += 1
            btn5clicked = True
        Else
            'Code to run if button clicked twice
        End If

    End Sub
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click

        If GObutton = 6 Then
            Button6.BackColor = System.Drawing.Color.Red
            Form2.Show()
            Timer1.Enabled = False
        ElseIf btn6clicked = False Then
            Button6.BackColor = System.Drawing.Color.LimeGreen
            btnCount += 1
            btn6clicked = True
        Else
            'Code to run if button clicked twice
        End If

    End Sub
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click

        If GObutton = 7 Then
            Button7.BackColor = System.Drawing.Color.Red
            Form2.Show()
            Timer1.Enabled = False
        ElseIf btn7clicked = False Then
            Button7.BackColor = System.Drawing.Color.LimeGreen
            btnCount += 1
            btn7clicked = True
        Else
            'Code to run if button clicked twice
        End If

    End Sub
    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click

        If GObutton = 8 Then
            Button8.BackColor = System.Drawing.Color.Red
            Form2.Show()
            Timer1.Enabled = False
        ElseIf btn8clicked = False Then
            Button8.BackColor = System.Drawing.Color.LimeGreen
            btnCount += 1
            btn8clicked = True
        Else
            'Code to run if button clicked twice
        End If

    End Sub
    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click

        If GObutton = 9 Then
            Button9.BackColor = System.Drawing.Color.Red
            Form2.Show()
            Timer1.Enabled = False
        ElseIf btn9clicked = False Then
            Button9.BackColor = System.Drawing.Color.LimeGreen
            btnCount += 1
            btn9clicked = True
        Else
            'Code to run if button clicked twice
        End If

    End Sub
    ''' <summary>
    ''' Keyed to 10; the flag named in the ElseIf and the one set afterwards must be the same, or a
    ''' repeat click would count twice.
    ''' </summary>
    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click

        If GObutton = 10 Then
            Button10.BackColor = System.Drawing.Color.Red
            Form2.Show()
            Timer1.Enabled = False
        ElseIf btn10clicked = False Then
            Button10.BackColor = System.Drawing.Color.LimeGreen
            btnCount += 1
            btn10clicked = True
        Else
            'Code to run if button clicked twice
        End If

    End Sub
    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click

        If GObutton = 11 Then
            Button11.BackColor = System.Drawing.Color.Red
            Form2.Show()
            Timer1.Enabled = False
        ElseIf btn11clicked = False Then
            Button11.BackColor = System.Drawing.Color.LimeGreen
            btnCount += 1
            btn11clicked = True
        Else
            'Code to run if button clicked twice
        End If

    End Sub
    Private Sub Button12_Click(sender As System.Object, e As System.EventArgs) Handles Button12.Click

        If GObutton = 12 Then
            Button12.BackColor = System.Drawing.Color.Red
            Form2.Show()
            Timer1.Enabled = False
        ElseIf btn12clicked = False Then
            Button12.BackColor = System.Drawing.Color.LimeGreen
            btnCount += 1
            btn12clicked = True
        Else
            'Code to run if button clicked twice
        End If

    End Sub
    Private Sub Button13_Click(sender As System.Object, e As System.EventArgs) Handles Button13.Click

        If GObutton = 13 Then
            Button13.BackColor = System.Drawing.Color.Red
            Form2.Show()
            Timer1.Enabled = False
        ElseIf btn13clicked = False Then
            Button13.BackColor = System.Drawing.Color.LimeGreen
            btnCount += 1
            btn13clicked = True
        Else
            'Code to run if button clicked twice
        End If

    End Sub
    Private Sub Button14_Click(sender As System.Object, e As System.EventArgs) Handles Button14.Click

        If GObutton = 14 Then
            Button14.BackColor = System.Drawing.Color.Red
            Form2.Show()
            Timer1.Enabled = False
        ElseIf btn14clicked = False Then
            Button14.BackColor = System.Drawing.Color.LimeGreen
            btnCount += 1
            btn14clicked = True
        Else
            'Code to run if button clicked twice
        End If

    End Sub
    Private Sub Button15_Click(sender As System.Object, e As System.EventArgs) Handles Button15.Click

        If GObutton = 15 Then
            Button15.BackColor = System.Drawing.Color.Red
            Form2.Show()
            Timer1.Enabled = False
        ElseIf btn15clicked = False Then
            Button15.BackColor = System.Drawing.Color.LimeGreen
            btnCount += 1
            btn15clicked = True
        Else
            'Code to run if button clicked twice
        End If

    End Sub
    Private Sub Button16_Click(sender As System.Object, e As System.EventArgs) Handles Button16.Click

        If GObutton = 16 Then
            Button16.BackColor = System.Drawing.Color.Red
            Form2.Show()
            Timer1.Enabled = False
        ElseIf btn16clicked = False Then
            Button16.BackColor = System.Drawing.Color.LimeGreen
            btnCount += 1
            btn16clicked = True
        Else
            'Code to run if button clicked twice
        End If

    End Sub
    Private Sub Button17_Click(sender As System.Object, e As System.EventArgs) Handles Button17.Click

        If GObutton = 17 Then
            Button17.BackColor = System.Drawing.Color.Red
            Form2.Show()
            Timer1.Enabled = False
        ElseIf btn17clicked = False Then
            Button17.BackColor = System.Drawing.Color.LimeGreen
            btnCount += 1
            btn17clicked = True
        Else
            'Code to run if button clicked twice
        End If

    End Sub
    Private Sub Button18_Click(sender As System.Object, e As System.EventArgs) Handles Button18.Click

        If GObutton = 18 Then
            Button18.BackColor = System.Drawing.Color.Red
            Form2.Show()
            Timer1.Enabled = False
        ElseIf btn18clicked = False Then
            Button18.BackColor = System.Drawing.Color.LimeGreen
            btnCount += 1
            btn18clicked = True
        Else
            'Code to run if button clicked twice
        End If

    End Sub
    Private Sub Button19_Click(sender As System.Object, e As System.EventArgs) Handles Button19.Click

        If GObutton = 19 Then
            Button19.BackColor = System.Drawing.Color.Red
            Form2.Show()
            Timer1.Enabled = False
        ElseIf btn19clicked = False Then
            Button19.BackColor = System.Drawing.Color.LimeGreen
            btnCount += 1
            btn19clicked = True
        Else
            'Code to run if button clicked twice
        End If

    End Sub
    ''' <summary>
    ''' Keyed to 20, the highest value GenerateRandom can return.
    ''' </summary>
    Private Sub Button20_Click(sender As System.Object, e As System.EventArgs) Handles Button20.Click

        If GObutton = 20 Then
            Button20.BackColor = System.Drawing.Color.Red
            Form2.Show()
            Timer1.Enabled = False
        ElseIf btn20clicked = False Then
            Button20.BackColor = System.Drawing.Color.LimeGreen
            btnCount += 1
            btn20clicked = True
        Else
            'Code to run if button clicked twice
        End If

    End Sub

    ''' <summary>
    ''' Polls instead of checking inside the click handlers. btnCount cannot pass 19 while the timer
    ''' runs, because by then every safe flag is set and the losing button never increments, so the
    ''' exact test for 19 is reached.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick

        If btnCount = 19 Then
            ' Set before Form2.Show so the outcome text already reads "won!" when the form
            ' appears.
            WL = "won!"
            Form2.Show()
            ' Without this the tick would keep finding 19 and call Form2.Show every 20 ms.
            Timer1.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Returns the form to its just-loaded state for a new round; it reuses the generator from
    ''' Form1_Load, so the form must have loaded first.
    ''' </summary>
    Public Sub RestartGame()

        ' Re-enables the win check that both end paths switched off.
        Timer1.Enabled = True
        ' 0 matches no button, and GenerateRandom replaces it on the next line with a fresh 1 to
        ' 20.
        GObutton = 0
        GenerateRandom()
        ' WhiteSmoke is the neutral colour each button returns to, clearing the red or lime green
        ' set during the last round.
        Button1.BackColor = System.Drawing.Color.WhiteSmoke
        Button2.BackColor = System.Drawing.Color.WhiteSmoke
        Button3.BackColor = System.Drawing.Color.WhiteSmoke
        Button4.BackColor = System.Drawing.Color.WhiteSmoke
        Button5.BackColor = System.Drawing.Color.WhiteSmoke
        Button6.BackColor = System.Drawing.Color.WhiteSmoke
        Button7.BackColor = System.Drawing.Color.WhiteSmoke
        Button8.BackColor = System.Drawing.Color.WhiteSmoke
        Button9.BackColor = System.Drawing.Color.WhiteSmoke
        Button10.BackColor = System.Drawing.Color.WhiteSmoke
        Button11.BackColor = System.Drawing.Color.WhiteSmoke
        Button12.BackColor = System.Drawing.Color.WhiteSmoke
        Button13.BackColor = System.Drawing.Color.WhiteSmoke
        Button14.BackColor = System.Drawing.Color.WhiteSmoke
        Button15.BackColor = System.Drawing.Color.WhiteSmoke
        Button16.BackColor = System.Drawing.Color.WhiteSmoke
        Button17.BackColor = System.Drawing.Color.WhiteSmoke
        Button18.BackColor = System.Drawing.Color.WhiteSmoke
        Button19.BackColor = System.Drawing.Color.WhiteSmoke
        Button20.BackColor = System.Drawing.Color.WhiteSmoke

        ' Count, outcome text and flags are reset together; a stale count would let Timer1_Tick
        ' declare a win early, and a stale flag would stop that button from counting in the new
        ' round.
        btnCount = 0
        ' Restores the default so that a loss in the new round does not report the previous win.
        WL = "lost!"

        ' Clearing every flag lets each safe button count once again in the new round.
        btn1clicked = False
        btn2clicked = False
        btn3clicked = False
        btn4clicked = False
        btn5clicked = False
        btn6clicked = False
        btn7clicked = False
        btn8clicked = False
        btn9clicked = False
        btn10clicked = False
        btn11clicked = False
        btn12clicked = False
        btn13clicked = False
        btn14clicked = False
        btn15clicked = False
        btn16clicked = False
        btn17clicked = False
        btn18clicked = False
        btn19clicked = False
        btn20clicked = False

    End Sub

End Class
'**********************MAIN GAME FORM**********************
'On LOAD event begin timer and GenerateRandom ()
' If "Number equals button position" 
'   then "change button color and Call Form2"
' If "button clicked" then "add one to a counter and change color to green"
'********************************************************
