Imports System.Reflection

''' <summary>
''' Drives the program's windows as a person would: buttons, keys, checkboxes and the timers' ticks.
''' </summary>
Public Class TimerFormTests

 ''' <summary>Shows TimerForm as the program does, so that its Load runs.</summary>
 Private Shared Function ShowTimerForm() As TimerForm
  Dim f As New TimerForm()
  f.Show()
  Application.DoEvents()
  Return f
 End Function

 ''' <summary>Pumps the form's messages until the condition holds or the seconds run out.</summary>
 Private Shared Function WaitFor(ByVal condition As Func(Of Boolean), ByVal seconds As Double) As Boolean
  ' The deadline is fixed once from the wall clock, and the loop polls every 20 ms. A timeout
  ' returns False instead of throwing, so a caller can also assert that something did not happen
  ' within the window, as the Stop test does.
  Dim limit As DateTime = DateTime.Now.AddSeconds(seconds)
  Do Until condition()
   If DateTime.Now > limit Then Return False
   Application.DoEvents()
   Threading.Thread.Sleep(20)
  Loop
  Return True
 End Function

 ''' <summary>Types the keys into the focused Start button, whose form previews them (KeyPreview).</summary>
 Private Shared Sub Press(ByVal f As TimerForm, ByVal keys As String)
  ' ProcessKeyMessage is non-public on Control, so it is reached by reflection. Each character
  ' goes as its own WM_CHAR message (&H102), with the character code as wParam and a zero lParam.
  Dim processKey As MethodInfo = GetType(Control).GetMethod("ProcessKeyMessage", BindingFlags.Instance Or BindingFlags.NonPublic)
  For Each c As Char In keys
   Dim m As Message = Message.Create(f.ButtonStart.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero)
   processKey.Invoke(f.ButtonStart, New Object() {m})
  Next
 End Sub

 <Fact>
 Public Sub DigitsShiftInFromTheRightAndDoubleZeroEntersTwo()
  Using f As TimerForm = ShowTimerForm()
   f.Button1.PerformClick()
   f.Button2.PerformClick()
   f.Button3.PerformClick()
   ' Each digit pushes the earlier ones left: 1, 2, 3 gives 00:01:23. The 00 button then shifts in
   ' two zeros, giving 01:23:00.
   Assert.Equal("00:01:23", f.LabelSet.Text)
   f.Button00.PerformClick()
   Assert.Equal("01:23:00", f.LabelSet.Text)
  End Using
 End Sub

 <Fact>
 Public Sub KeysEnterDigitsStartStopAndReset()
  Using f As TimerForm = ShowTimerForm()
   ' The assertion shows that "-" acts as the double-zero key: "12" followed by "-" gives
   ' 00:12:00.
   Press(f, "12-")
   Assert.Equal("00:12:00", f.LabelSet.Text)
   Press(f, "s")
   Assert.Equal("Stop", f.ButtonStart.Text)
   ' Enter stops the countdown just as "s" started it, flipping the caption back to Start.
   Press(f, ControlChars.Cr)
   Assert.Equal("Start", f.ButtonStart.Text)
   Press(f, "r")
   Assert.Equal("00:00:00", f.LabelSet.Text)
  End Using
 End Sub

 <Fact>
 Public Sub CountdownRunsToZeroAndShowsTheAlarm()
  Using f As TimerForm = ShowTimerForm()
   ' Unchecking the continuous alarm means the alarm ends by itself, so Timer2 is expected to
   ' switch off on its own.
   f.CheckBoxCont.Checked = False
   f.Button2.PerformClick()
   f.ButtonStart.PerformClick()
   Assert.Equal("00:00:02", f.LabelTime.Text)
   Assert.True(WaitFor(Function() f.ButtonAlarmStop.Visible, 8))
   Assert.True(WaitFor(Function() Not f.Timer2.Enabled, 2))
   Assert.Equal("00:00:00", f.LabelTime.Text)
   Assert.Equal("Start", f.ButtonStart.Text)
   Assert.False(f.Timer1.Enabled)
   ' A first tick over two seconds late borrows a minute with no second lost, and one past the end stops at zero.
   f.ButtonReset.PerformClick()
   f.Button1.PerformClick()
   f.Button00.PerformClick()
   f.ButtonStart.PerformClick()
   ' Sleeping blocks the message loop, so the first tick is handled about 2.5 s late.
   Threading.Thread.Sleep(2500)
   Assert.True(WaitFor(Function() f.LabelTime.Text <> "00:01:00", 2))
   ' Fixed-width hh:mm:ss text compares in time order, so a string range works as a time range.
   Assert.InRange(f.LabelTime.Text, "00:00:55", "00:00:58")
   f.ButtonReset.PerformClick()
   f.Button1.PerformClick()
   f.ButtonStart.PerformClick()
   Threading.Thread.Sleep(2500)
   Assert.True(WaitFor(Function() f.ButtonAlarmStop.Visible And Not f.Timer2.Enabled, 2))
   Assert.Equal("00:00:00", f.LabelTime.Text)
  End Using
 End Sub

 <Fact>
 Public Sub StopHaltsTheCountdownAndStartRunsTheFullTimeAgain()
  Using f As TimerForm = ShowTimerForm()
   f.Button5.PerformClick()
   f.ButtonStart.PerformClick()
   ' This waits for the first decrement, so the Stop below interrupts a countdown that has already
   ' moved.
   Assert.True(WaitFor(Function() f.LabelTime.Text <> "00:00:05", 4))
   f.ButtonStart.PerformClick()
   Dim halted As String = f.LabelTime.Text
   ' WaitFor must time out here: the label may not change for 1.5 s after Stop.
   Assert.False(WaitFor(Function() f.LabelTime.Text <> halted, 1.5))
   Assert.False(f.Timer1.Enabled)
   f.ButtonStart.PerformClick()
   ' Restarting shows the full 5 s set time, not the halted value.
   Assert.Equal("00:00:05", f.LabelTime.Text)
   Assert.Equal("Stop", f.ButtonStart.Text)
   ' Zeros typed over the entry while it runs make it a count-up entry; Stop still stops the countdown.
   Press(f, "------s")
   Assert.Equal("00:00:00", f.LabelSet.Text)
   Assert.False(f.Timer1.Enabled Or f.Timer2.Enabled)
  End Using
 End Sub

 <Fact>
 Public Sub ContinuousAlarmRepeatsUntilAlarmIsPressed()
  Using f As TimerForm = ShowTimerForm()
   f.CheckBoxCont.Checked = True
   f.Button1.PerformClick()
   f.ButtonStart.PerformClick()
   ' With the continuous alarm on, Timer1 stays enabled after the alarm appears, now at 3000 ms,
   ' until the alarm button is pressed.
   Assert.True(WaitFor(Function() f.ButtonAlarmStop.Visible, 6))
   Assert.True(f.Timer1.Enabled)
   Assert.Equal(3000, f.Timer1.Interval)
   f.ButtonAlarmStop.PerformClick()
   Assert.False(f.Timer1.Enabled)
   Assert.False(f.ButtonAlarmStop.Visible)
  End Using
 End Sub

 <Fact>
 Public Sub StartAtZeroCountsUpUntilStartIsPressedAgain()
  Using f As TimerForm = ShowTimerForm()
   f.ButtonStart.PerformClick()
   Assert.Equal("Stop", f.ButtonStart.Text)
   ' Counting up from zero only needs the text to rise above 00:00:00 within four seconds.
   Assert.True(WaitFor(Function() f.LabelTime.Text > "00:00:00", 4))
   f.ButtonStart.PerformClick()
   Assert.False(f.TimerUp.Enabled)
   Assert.Equal("Start", f.ButtonStart.Text)
   ' Digits typed while it counts up make Start stop it all the same.
   f.ButtonStart.PerformClick()
   f.Button5.PerformClick()
   f.ButtonStart.PerformClick()
   Assert.False(f.TimerUp.Enabled)
  End Using
 End Sub

 <Fact>
 Public Sub ResetStopsEveryTimerAndClearsBothDisplays()
  Using f As TimerForm = ShowTimerForm()
   f.Button9.PerformClick()
   f.ButtonStart.PerformClick()
   f.ButtonReset.PerformClick()
   Assert.False(f.Timer1.Enabled Or f.Timer2.Enabled)
   Assert.Equal("00:00:00", f.LabelSet.Text)
   Assert.Equal("00:00:00", f.LabelTime.Text)
   Assert.Equal("Start", f.ButtonStart.Text)
   f.ButtonStart.PerformClick()
   Assert.True(f.TimerUp.Enabled)
   f.ButtonReset.PerformClick()
   Assert.False(f.TimerUp.Enabled)
  End Using
 End Sub

 <Fact>
 Public Sub AlwaysOnTopSetsAndClearsTopMost()
  Using f As TimerForm = ShowTimerForm()
   ' Clearing the box first makes the next assignment a real change, whatever state Load restored,
   ' so the handler runs.
   f.CheckBoxTop.Checked = False
   f.CheckBoxTop.Checked = True
   Assert.True(f.TopMost)
   f.CheckBoxTop.Checked = False
   Assert.False(f.TopMost)
  End Using
 End Sub

 <Fact>
 Public Sub RedColorsTurnEveryControlRedOnBlackAndBack()
  Using f As TimerForm = ShowTimerForm()
   Dim colors As Func(Of List(Of Color)) =
    Function()
     ' Only the form and its direct child controls are sampled; controls nested inside them are
     ' not.
     Dim all As New List(Of Color) From {f.BackColor, f.ForeColor}
     For Each c As Control In f.Controls
      all.Add(c.BackColor)
      all.Add(c.ForeColor)
     Next
     Return all
    End Function
   Dim before As List(Of Color) = colors()
   f.CheckBoxRed.Checked = True
   For Each c As Control In f.Controls
    Assert.Equal(Color.Black, c.BackColor)
    Assert.Equal(Color.Firebrick, c.ForeColor)
   Next
   f.CheckBoxRed.Checked = False
   ' List equality compares element by element in order, so every control must return to exactly
   ' its earlier colors.
   Assert.Equal(before, colors())
  End Using
 End Sub

 <Fact>
 Public Sub ClosingStoresTheSettingsThatLoadRestores()
  ' Default is the shared settings instance, so values written here persist for later tests in the
  ' same process.
  Dim settings As PhotoTimer.My.MySettings = PhotoTimer.My.MySettings.Default
  settings.NeedUpgrade = True
  Using f As TimerForm = ShowTimerForm()
   f.Location = New Point(70, 60)
   f.CheckBoxTop.Checked = True
   f.CheckBoxCont.Checked = True
   f.Close()
  End Using
  ' A location of (70, 60) is stored as TimerLeft 70 and TimerTop 60.
  Assert.Equal(60, settings.TimerTop)
  Assert.Equal(70, settings.TimerLeft)
  Assert.True(settings.Top And settings.ContAlarm)
  ' NeedUpgrade was forced True before the form was shown, so this checks that the show-and-close
  ' cycle cleared it.
  Assert.False(settings.NeedUpgrade)
  Using f As TimerForm = ShowTimerForm()
   ' The second form must come back at the stored place and with both options checked.
   Assert.Equal(New Point(70, 60), f.Location)
   Assert.True(f.TopMost And f.CheckBoxTop.Checked And f.CheckBoxCont.Checked)
  End Using
 End Sub

 <Fact>
 Public Sub MainFormFillsDigitsFromTheLeftAndIgnoresStartAtZero()
  Using f As New MainForm()
   f.Show()
   ' Unlike TimerForm, Start with an all-zero entry starts neither timer here.
   f.ButtonStart.PerformClick()
   Assert.False(f.Timer1.Enabled Or f.Timer2.Enabled)
   f.Button1.PerformClick()
   f.Button2.PerformClick()
   Assert.Equal("12:00:00", f.LabelSet.Text)
   ' The caret marks the next digit position after two digits have been filled from the left.
   Assert.Equal("   ^", f.LabelI.Text)
   ' Reset while running leaves an all-zero entry, and Stop still stops.
   f.ButtonStart.PerformClick()
   f.ButtonReset.PerformClick()
   f.ButtonStart.PerformClick()
   Assert.False(f.Timer1.Enabled Or f.Timer2.Enabled)
  End Using
 End Sub
End Class
