''' <summary>
''' Runs a countdown timer, with a count-up stopwatch mode, in one window. Digit buttons and keys
''' feed SetTime, which shifts digits into the six-character HHMMSS string StartTime, and
''' ButtonStart then counts up for an all-zero entry or counts down otherwise. A countdown uses two
''' timers: Timer1 fires once after the whole duration to sound the alarm, while Timer2 and
''' UpdateTime redraw the remaining time from wall-clock seconds. Hr, Mn, Se, TickBegin and
''' TimerRunning are shared by the start handler and the tick handlers. Window position,
''' always-on-top and continuous-alarm choices are saved on close and restored on load.
''' </summary>
Public Class TimerForm
 Dim Version As String = "V2.5"
 Dim Vdate As String = "31-Aug-2018"
 Dim Title As String = ""
 Dim Hr As Integer
 Dim Mn As Integer
 Dim Se As Integer
 Dim CurPos As Integer = 6
 Dim StartTime As String = "000000"
 Dim TimerValue As Long
 Dim LabelStart As String = "00:00:00"
 Dim Indicator(9) As String
 Dim TimerRunning As Boolean = False
 Dim Timer As String
 ''' <summary>
 ''' Holds the form's BackColor and ForeColor at 0 and 1, then each control's pair at 2k and 2k+1 in
 ''' Me.Controls order; 101 entries fit the form plus 49 controls.
 ''' </summary>
 Dim SavedColors(100) As Color
 ''' <summary>
 ''' Whole seconds taken from DateTime ticks at the previous tick, shared by Timer2 and TimerUp to
 ''' measure elapsed seconds.
 ''' </summary>
 Dim TickBegin As Long
 Dim SecsBegin As Long
 Dim CountUP As Boolean = False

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
  ' Returning CurPos to 6 makes the next digit land in the rightmost place with no shift.
  CurPos = 6
  Timer1.Enabled = False
  Timer2.Enabled = False
  TimerUp.Enabled = False
  TimerRunning = False
  CountUP = False

  ButtonStart.Text = "Start"
  StartTime = "000000"
  LabelStart = "00:00:00"
  LabelSet.Text = LabelStart
  LabelTime.Text = LabelStart
 End Sub

 ''' <summary>
 ''' Enters digits calculator-style, shifting earlier digits left. For example, pressing 1, 2, 3
 ''' gives StartTime 000001, 000012, then 000123, shown as 00:01:23.
 ''' </summary>
 Private Sub SetTime(ByVal t As Integer)
  ' After six digits CurPos is 0, so wrapping to 6 makes a seventh digit overwrite only the last
  ' place without shifting.
  If CurPos < 1 Then CurPos = 6
  If Not CurPos = 6 Then Mid(StartTime, CurPos, 6 - CurPos) = Mid(StartTime, CurPos + 1, 6 - CurPos)
  Mid(StartTime, 6, 1) = t
  ' Copies each digit pair to positions 1, 4 and 7 of LabelStart, leaving the colons in place.
  Mid(LabelStart, 1, 2) = Mid(StartTime, 1, 2)
  Mid(LabelStart, 4, 2) = Mid(StartTime, 3, 2)
  Mid(LabelStart, 7, 2) = Mid(StartTime, 5, 2)
  LabelSet.Text = LabelStart
  CurPos -= 1
  ButtonStart.Focus()
 End Sub

 Private Sub TimerForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
  My.Settings.TimerTop = Me.Top
  My.Settings.TimerLeft = Me.Left
  My.Settings.Top = Me.TopMost
  ' Clearing NeedUpgrade stops Load from calling Upgrade on later starts.
  My.Settings.NeedUpgrade = False
  My.Settings.ContAlarm = CheckBoxCont.Checked
 End Sub

 Private Sub TimerForm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
  ' UCase lets lowercase r and s work too; "-" enters two zeros, like Button00.
  Select Case UCase(e.KeyChar)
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
    ' Hiding does not raise FormClosing, so settings are not saved here.
    Me.Visible = False
  End Select
 End Sub

 Private Sub TimerForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
  'Upgrade the saved settings if necessary
  If My.Settings.NeedUpgrade Then
   My.Settings.Upgrade()
  End If

  Me.Text = Me.Text & " - " & Version
  Indicator(1) = "^"
  Indicator(2) = " ^"
  Indicator(3) = "   ^"
  Indicator(4) = "    ^"
  Indicator(5) = "      ^"
  Indicator(6) = "       ^"
  Indicator(7) = "^"

  'Set up info for GUI theme
  Me.Top = My.Settings.TimerTop
  Me.Left = My.Settings.TimerLeft
  Me.TopMost = My.Settings.Top
  CheckBoxTop.Checked = My.Settings.Top
  CheckBoxCont.Checked = My.Settings.ContAlarm

  ' Colors are captured here so that turning the red theme off can restore them.
  SavedColors(0) = Me.BackColor
  SavedColors(1) = Me.ForeColor
  Dim i As Integer = 2
  For Each C As Control In Me.Controls
   SavedColors(i) = C.BackColor
   SavedColors(i + 1) = C.ForeColor
   i += 2
  Next
 End Sub

 Private Sub Button00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button00.Click
  SetTime(0)
  SetTime(0)
 End Sub

 Public Sub ButtonStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStart.Click
  ButtonAlarmStop.Visible = False

  ' An all-zero entry means count up from zero, and Start then toggles TimerUp instead of the
  ' countdown timers; stopping also stops a countdown started from an earlier entry.
  If StartTime = "000000" Then
   CountUP = True
   'use CountUP to count upward from 000000
   If Not TimerRunning Then
    TimerUp.Enabled = True
    TimerRunning = True
    ButtonStart.Text = "Stop"
    TickBegin = Int(DateTime.Now.Ticks / TimeSpan.TicksPerSecond)
    Se = 0
    Mn = 0
    Hr = 0
   Else
    TimerUp.Enabled = False
    Timer1.Enabled = False
    Timer2.Enabled = False
    TimerRunning = False
    ButtonStart.Text = "Start"
   End If

   Exit Sub
  End If

  CountUP = False
  If TimerRunning Then
   Timer1.Enabled = False
   Timer2.Enabled = False
   TimerUp.Enabled = False
   ButtonStart.Text = "Start"
   TimerRunning = False
  Else           'Not TimerRunning
   ' Digits are not range-checked, so an entry of 000090 gives Se 90 and a 90-second countdown.
   Hr = CInt(Mid$(StartTime, 1, 2))
   Mn = CInt(Mid$(StartTime, 3, 2))
   Se = CInt(Mid$(StartTime, 5, 2))
   UpdateTime()
   SecsBegin = Hr * 3600 + Mn * 60 + Se
   ' For example, 00:01:30 gives 90 seconds and an Interval of 90000 ms. An all-zero entry
   ' returned earlier, so Interval is at least 1000.
   TimerValue = SecsBegin * 1000
   Timer1.Interval = TimerValue
   Timer1.Enabled = True
   Timer2.Enabled = True
   ButtonStart.Text = "Stop"
   TimerRunning = True
   ' Recording TickBegin as Timer2 starts makes its first tick measure from this moment.
   TickBegin = Int(DateTime.Now.Ticks / TimeSpan.TicksPerSecond)
  End If
 End Sub

 Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
  ButtonStart.Text = "Start"         'Allow button to read start
  ' Clearing TimerRunning lets Timer2 disable itself on its next tick and lets Start begin a new
  ' countdown.
  TimerRunning = False
  Try
   My.Computer.Audio.Play(AppDomain.CurrentDomain.BaseDirectory & "timer.wav")
  Catch ex As Exception
   MsgBox(ex.ToString)
  End Try

  If Not CheckBoxCont.Checked Then
   Timer1.Enabled = False
  Else  'Use a long interval to save CPU and power when alarm continuous
   ' When the alarm is continuous, Timer1 stays enabled and replays the sound every 3 seconds
   ' until ButtonAlarmStop or Reset disables it.
   Timer1.Interval = 3000
  End If
  ButtonAlarmStop.Visible = True
 End Sub

 Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
  Dim Elapsed As Long
  ' Ticks are 100 ns, so dividing by TicksPerSecond and truncating gives whole seconds. Elapsed counts
  ' the second boundaries crossed since the last tick.
  Dim TickNow As Long = Int(DateTime.Now.Ticks / TimeSpan.TicksPerSecond)
  Elapsed = TickNow - TickBegin
  TickBegin = TickNow

  Se -= Elapsed

  ' Only one borrow happens per tick, which suffices while Elapsed is at most 60. For example,
  ' 00:01:00 minus 1 gives Se -1, so 59, and Mn 0, showing 00:00:59.
  If Se < 0 Then
   Se += 60
   Mn -= 1
  End If
  If Mn < 0 Then
   Mn = 59
   Hr -= 1
  End If
  ' Clamps when hours underflow: 00:00:00 minus 1 borrows to Mn -1, then to Hr -1, and all fields
  ' become zero.
  If Hr < 0 Then Hr = 0 : Mn = 0 : Se = 0

  UpdateTime()

  ' After the clamp no field is negative, so this holds only when all three are zero.
  If Hr + Mn + Se <= 0 Then Timer2.Enabled = False          'Disable timer2 when time expired
  If Not TimerRunning Then Timer2.Enabled = False           'Disable timer2 whem Stop button is clicked.
 End Sub

 Private Sub UpdateTime()
  ' Pads each field to two digits; hours of 100 or more print three digits.
  If Hr < 10 Then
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

 Private Sub CheckBoxTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxTop.CheckedChanged
  If CheckBoxTop.Checked Then
   TopMost = True
  Else
   Me.TopMost = False
  End If
 End Sub

 Private Sub CheckBoxRed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxRed.CheckedChanged

  ' The theme recolors every control in Me.Controls. The Else branch restores from SavedColors by
  ' the same index walk, which matches only while the collection keeps the count and order it had
  ' at Load.
  If CheckBoxRed.Checked Then
   Me.BackColor = Color.Black
   Me.ForeColor = Color.Firebrick
   For Each C As Control In Me.Controls
    C.BackColor = Color.Black
    C.ForeColor = Color.Firebrick
   Next
   Me.ButtonStart.FlatStyle = FlatStyle.Flat
   Me.Button0.FlatStyle = FlatStyle.Flat
   Me.Button1.FlatStyle = FlatStyle.Flat
   Me.Button2.FlatStyle = FlatStyle.Flat
   Me.Button3.FlatStyle = FlatStyle.Flat
   Me.Button4.FlatStyle = FlatStyle.Flat
   Me.Button5.FlatStyle = FlatStyle.Flat
   Me.Button6.FlatStyle = FlatStyle.Flat
   Me.Button7.FlatStyle = FlatStyle.Flat
   Me.Button8.FlatStyle = FlatStyle.Flat
   Me.Button9.FlatStyle = FlatStyle.Flat
   Me.ButtonReset.FlatStyle = FlatStyle.Flat
   Me.Button00.FlatStyle = FlatStyle.Flat
   Me.ButtonAlarmStop.FlatStyle = FlatStyle.Flat
   Me.CheckBoxTop.FlatStyle = FlatStyle.Flat
   Me.CheckBoxRed.FlatStyle = FlatStyle.Flat
   Me.CheckBoxCont.FlatStyle = FlatStyle.Flat
  Else
   Me.BackColor = SavedColors(0)
   Me.ForeColor = SavedColors(1)
   Dim i As Integer = 2
   For Each C As Control In Me.Controls
    C.BackColor = SavedColors(i)
    C.ForeColor = SavedColors(i + 1)
    i += 2
   Next
   Me.ButtonStart.FlatStyle = FlatStyle.Standard
   Me.Button0.FlatStyle = FlatStyle.Standard
   Me.Button1.FlatStyle = FlatStyle.Standard
   Me.Button2.FlatStyle = FlatStyle.Standard
   Me.Button3.FlatStyle = FlatStyle.Standard
   Me.Button4.FlatStyle = FlatStyle.Standard
   Me.Button5.FlatStyle = FlatStyle.Standard
   Me.Button6.FlatStyle = FlatStyle.Standard
   Me.Button7.FlatStyle = FlatStyle.Standard
   Me.Button8.FlatStyle = FlatStyle.Standard
   Me.Button9.FlatStyle = FlatStyle.Standard
   Me.ButtonReset.FlatStyle = FlatStyle.Standard
   Me.Button00.FlatStyle = FlatStyle.Standard
   Me.ButtonAlarmStop.FlatStyle = FlatStyle.Standard
   Me.CheckBoxTop.FlatStyle = FlatStyle.Standard
   Me.CheckBoxRed.FlatStyle = FlatStyle.Standard
   Me.CheckBoxCont.FlatStyle = FlatStyle.Standard
  End If
 End Sub

 Private Sub TimerUp_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerUp.Tick
  Dim Elapsed As Long
  Dim TickNow As Long = Int(DateTime.Now.Ticks / TimeSpan.TicksPerSecond)
  Elapsed = TickNow - TickBegin
  TickBegin = TickNow

  'Time in Se only
  Se += Elapsed

  ' One carry per tick: 00:00:59 plus 1 second becomes 00:01:00.
  If Se > 59 Then 'Convert to minutes
   Se -= 60
   Mn += 1
  End If

  If Mn > 59 Then 'Convert to hours
   ' Mn grows by one at a time, so it only reaches 60 here, and setting it to 0 equals subtracting
   ' 60.
   Mn = 0
   Hr += 1
  End If

  UpdateTime()
 End Sub

 Private Sub ButtonAlarmStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAlarmStop.Click
  ' Disabling Timer1 ends the 3-second replay of a continuous alarm.
  Timer1.Enabled = False
  ButtonAlarmStop.Visible = False
 End Sub
End Class
