''' <summary>
''' A countdown timer form: digits typed with buttons or keys fill a six-digit HHMMSS entry, which
''' is shown as HH:MM:SS, and Start or Stop runs or halts the count. Starting parses the entry into
''' Hr, Mn and Se and arms Timer1 once for the whole span, so that it plays timer.wav at the end.
''' Timer2 counts those same fields down into LabelTime through UpdateTime. Stopping cancels both
''' timers, and the next start begins again from the entry, not from the time left. The window
''' position is kept in My.Settings between runs.
''' </summary>
Public Class MainForm

    Private Version As String = "V1.0.0"
    Private Vdate As String = "17-Sep-2009"
    Private Title As String = ""

    Private Hr As Integer
    Private Mn As Integer
    Private Se As Integer
    ''' <summary>
    ''' One-based position in StartTime for the next digit; it reaches 7 after the sixth digit, and
    ''' SetTime then wraps it back to 1.
    ''' </summary>
    Private CurPos As Integer = 1
    ''' <summary>
    ''' Six digit characters, two each for hours, minutes and seconds; SetTime overwrites them one
    ''' at a time in place.
    ''' </summary>
    Private StartTime As String = "000000"
    Private TimerValue As Long
    Private LabelStart As String = "00:00:00"
    ''' <summary>
    ''' Caret strings for LabelI, indexed by CurPos, pointing at the next digit to be typed; they
    ''' are filled in MainForm_Load.
    ''' </summary>
    Private Indicator(9) As String
    Private TimerRunning As Boolean = False
    Private Timer As String

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        SetTime(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        SetTime(2)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        SetTime(3)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        SetTime(4)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        SetTime(5)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        SetTime(6)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        SetTime(7)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        SetTime(8)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        SetTime(9)
    End Sub

    Private Sub Button0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button0.Click
        SetTime(0)
    End Sub

    Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
        ' Clears only the entry; a running countdown and LabelTime are left as they are.
        CurPos = 1
        StartTime = "000000"
        LabelStart = "00:00:00"
        LabelSet.Text = LabelStart
        LabelI.Text = Indicator(1)
    End Sub

    Private Sub SetTime(ByVal t As Integer)
        ' Wraps so that a seventh digit overwrites the first hour digit again.
        If CurPos > 6 Then
            CurPos = 1
        End If
        ' t is a single digit, so exactly one character is replaced; after a reset, pressing 1
        ' then 2 gives StartTime "120000".
        Mid(StartTime, CurPos, 1) = t
        ' Copies each digit pair around the fixed colons at positions 3 and 6, so "120000" shows
        ' as 12:00:00.
        Mid(LabelStart, 1, 2) = Mid(StartTime, 1, 2)
        Mid(LabelStart, 4, 2) = Mid(StartTime, 3, 2)
        Mid(LabelStart, 7, 2) = Mid(StartTime, 5, 2)
        LabelSet.Text = LabelStart
        CurPos = CurPos + 1
        ' CurPos is now between 2 and 7; index 7 holds the same leftmost caret as index 1,
        ' matching the wrap on the next digit.
        LabelI.Text = Indicator(CurPos)
    End Sub


    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.TimerTop = Me.Top
        My.Settings.TimerLeft = Me.Left
    End Sub

    Private Sub MainForm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' UCase lets lower-case r and s work too; keys not listed are ignored.
        Select Case UCase(e.KeyChar)
            ' Enters two zeros, the same as Button00.
            Case "-"
                Button0.PerformClick()
                Button0.PerformClick()
            Case "0"
                Button0.PerformClick()
            Case "1"
                Button1.PerformClick()
            Case "2"
                Button2.PerformClick()
            Case "3"
                Button3.PerformClick()
            Case "4"
                Button4.PerformClick()
            Case "5"
                Button5.PerformClick()
            Case "6"
                Button6.PerformClick()
            Case "7"
                Button7.PerformClick()
            Case "8"
                Button8.PerformClick()
            Case "9"
                Button9.PerformClick()
            Case "R"
                ButtonReset.PerformClick()
            Case "S"
                ButtonStart.PerformClick()
            Case ControlChars.Cr
                ButtonStart.PerformClick()
            Case ChrW(Keys.Escape)
                ' Hides the window rather than closing it.
                Me.Visible = False
            Case Else
        End Select

    End Sub


    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Seven entries, one for each CurPos value from 1 to 7; the spacing follows the colons in
        ' LabelSet.
        Indicator(1) = "^"
        Indicator(2) = " ^"
        Indicator(3) = "   ^"
        Indicator(4) = "    ^"
        Indicator(5) = "      ^"
        Indicator(6) = "       ^"
        Indicator(7) = "^"

        Me.Top = My.Settings.TimerTop
        Me.Left = My.Settings.TimerLeft
    End Sub

    Private Sub Button00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button00.Click
        SetTime(0)
        SetTime(0)
    End Sub

    Public Sub ButtonStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStart.Click
        ' An all-zero entry does not start, so Timer1 never gets an interval of zero; a running timer
        ' still stops.
        If StartTime = "000000" And Not TimerRunning Then
            Return
        End If

        If TimerRunning = True Then
            Timer1.Enabled = False
            Timer2.Enabled = False
            ButtonStart.Text = "Start"
            TimerRunning = False
        Else
            ' Each pair is parsed on its own, so minutes or seconds entered above 59 stay as typed
            ' and are counted down from there.
            Hr = CInt(Mid(StartTime, 1, 2))
            Mn = CInt(Mid(StartTime, 3, 2))
            Se = CInt(Mid(StartTime, 5, 2))

            ' Shows the starting time at once, before Timer2 first ticks.
            UpdateTime()
            ' Timer1 is one-shot for the whole span, e.g. 01:30:05 gives (3600 + 1800 + 5) * 1000
            ' = 5405000 ms. The largest entry, 99:99:99, is 362439000 ms and still fits an Integer.
            ' Timer2 only drives the display.
            TimerValue = (Hr * 3600 + Mn * 60 + Se) * 1000

            Timer1.Interval = TimerValue
            Timer1.Enabled = True
            Timer2.Enabled = True
            ButtonStart.Text = "Stop"
            TimerRunning = True
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Resets the toggle so that the next Start press begins a new count.
        ButtonStart.Text = "Start"
        TimerRunning = False
        ' A failure to play, such as a missing timer.wav beside the executable, is shown with the
        ' full exception text.
        Try
            My.Computer.Audio.Play(System.AppDomain.CurrentDomain.BaseDirectory() & "timer.wav")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' Disabling here makes Timer1 fire only once per start.
        Timer1.Enabled = False
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        ' Borrows through seconds, minutes and hours, so 01:00:00 ticks to 00:59:59.
        Se = Se - 1

        If Se < 0 Then
            Se = 59
            Mn = Mn - 1
        End If

        If Mn < 0 Then
            Mn = 59
            Hr = Hr - 1
        End If

        If Hr < 0 Then
            Hr = 0
        End If

        UpdateTime()

        ' Every field is non-negative at this point, so the sum reaches zero only at 00:00:00,
        ' where the display stops.
        If (Hr + Mn + Se) <= 0 Then
            Timer2.Enabled = False
        End If

    End Sub

    Private Sub UpdateTime()

        If Hr < 10 Then
            ' Pads single-digit values with a leading zero, so Hr 1, Mn 30 and Se 5 give 01:30:05.
            Timer = "0" & Hr & ":"
        Else
            Timer = Hr & ":"
        End If

        If Mn < 10 Then
            Timer = Timer & "0" & Mn & ":"
        Else
            Timer = Timer & Mn & ":"
        End If

        If Se < 10 Then
            Timer = Timer & "0" & Se
        Else
            Timer = Timer & Se
        End If

        LabelTime.Text = Timer

    End Sub

End Class
