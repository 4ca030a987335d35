<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimerForm
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
   Me.components = New System.ComponentModel.Container
   Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TimerForm))
   Me.Button00 = New System.Windows.Forms.Button
   Me.LabelSet = New System.Windows.Forms.Label
   Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
   Me.ButtonReset = New System.Windows.Forms.Button
   Me.Button9 = New System.Windows.Forms.Button
   Me.Button8 = New System.Windows.Forms.Button
   Me.Button7 = New System.Windows.Forms.Button
   Me.Button6 = New System.Windows.Forms.Button
   Me.Button5 = New System.Windows.Forms.Button
   Me.Button4 = New System.Windows.Forms.Button
   Me.Button2 = New System.Windows.Forms.Button
   Me.Button3 = New System.Windows.Forms.Button
   Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
   Me.Button1 = New System.Windows.Forms.Button
   Me.Button0 = New System.Windows.Forms.Button
   Me.ButtonStart = New System.Windows.Forms.Button
   Me.LabelTime = New System.Windows.Forms.Label
   Me.CheckBoxTop = New System.Windows.Forms.CheckBox
   Me.CheckBoxRed = New System.Windows.Forms.CheckBox
   Me.TimerUp = New System.Windows.Forms.Timer(Me.components)
   Me.CheckBoxCont = New System.Windows.Forms.CheckBox
   Me.ButtonAlarmStop = New System.Windows.Forms.Button
   Me.SuspendLayout()
   '
   'Button00
   '
   Me.Button00.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
   Me.Button00.Location = New System.Drawing.Point(243, 106)
   Me.Button00.Name = "Button00"
   Me.Button00.Size = New System.Drawing.Size(58, 28)
   Me.Button00.TabIndex = 17
   Me.Button00.TabStop = False
   Me.Button00.Text = "00"
   Me.Button00.UseVisualStyleBackColor = True
   '
   'LabelSet
   '
   Me.LabelSet.AutoSize = True
   Me.LabelSet.Font = New System.Drawing.Font("Courier New", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
   Me.LabelSet.Location = New System.Drawing.Point(10, 80)
   Me.LabelSet.Name = "LabelSet"
   Me.LabelSet.Size = New System.Drawing.Size(185, 40)
   Me.LabelSet.TabIndex = 29
   Me.LabelSet.Text = "00:00:00"
   '
   'Timer1
   '
   Me.Timer1.Interval = 1000
   '
   'ButtonReset
   '
   Me.ButtonReset.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
   Me.ButtonReset.Location = New System.Drawing.Point(243, 140)
   Me.ButtonReset.Name = "ButtonReset"
   Me.ButtonReset.Size = New System.Drawing.Size(58, 22)
   Me.ButtonReset.TabIndex = 28
   Me.ButtonReset.TabStop = False
   Me.ButtonReset.Text = "Reset"
   Me.ButtonReset.UseVisualStyleBackColor = True
   '
   'Button9
   '
   Me.Button9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
   Me.Button9.Location = New System.Drawing.Point(307, 74)
   Me.Button9.Name = "Button9"
   Me.Button9.Size = New System.Drawing.Size(26, 28)
   Me.Button9.TabIndex = 27
   Me.Button9.TabStop = False
   Me.Button9.Text = "9"
   Me.Button9.UseVisualStyleBackColor = True
   '
   'Button8
   '
   Me.Button8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
   Me.Button8.Location = New System.Drawing.Point(275, 72)
   Me.Button8.Name = "Button8"
   Me.Button8.Size = New System.Drawing.Size(26, 28)
   Me.Button8.TabIndex = 26
   Me.Button8.TabStop = False
   Me.Button8.Text = "8"
   Me.Button8.UseVisualStyleBackColor = True
   '
   'Button7
   '
   Me.Button7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
   Me.Button7.Location = New System.Drawing.Point(243, 72)
   Me.Button7.Name = "Button7"
   Me.Button7.Size = New System.Drawing.Size(26, 28)
   Me.Button7.TabIndex = 25
   Me.Button7.TabStop = False
   Me.Button7.Text = "7"
   Me.Button7.UseVisualStyleBackColor = True
   '
   'Button6
   '
   Me.Button6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
   Me.Button6.Location = New System.Drawing.Point(307, 40)
   Me.Button6.Name = "Button6"
   Me.Button6.Size = New System.Drawing.Size(26, 28)
   Me.Button6.TabIndex = 24
   Me.Button6.TabStop = False
   Me.Button6.Text = "6"
   Me.Button6.UseVisualStyleBackColor = True
   '
   'Button5
   '
   Me.Button5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
   Me.Button5.Location = New System.Drawing.Point(275, 40)
   Me.Button5.Name = "Button5"
   Me.Button5.Size = New System.Drawing.Size(26, 28)
   Me.Button5.TabIndex = 23
   Me.Button5.TabStop = False
   Me.Button5.Text = "5"
   Me.Button5.UseVisualStyleBackColor = True
   '
   'Button4
   '
   Me.Button4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
   Me.Button4.Location = New System.Drawing.Point(243, 40)
   Me.Button4.Name = "Button4"
   Me.Button4.Size = New System.Drawing.Size(26, 28)
   Me.Button4.TabIndex = 22
   Me.Button4.TabStop = False
   Me.Button4.Text = "4"
   Me.Button4.UseVisualStyleBackColor = True
   '
   'Button2
   '
   Me.Button2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
   Me.Button2.Location = New System.Drawing.Point(275, 6)
   Me.Button2.Name = "Button2"
   Me.Button2.Size = New System.Drawing.Size(26, 28)
   Me.Button2.TabIndex = 20
   Me.Button2.TabStop = False
   Me.Button2.Text = "2"
   Me.Button2.UseVisualStyleBackColor = True
   '
   'Button3
   '
   Me.Button3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
   Me.Button3.Location = New System.Drawing.Point(307, 6)
   Me.Button3.Name = "Button3"
   Me.Button3.Size = New System.Drawing.Size(26, 28)
   Me.Button3.TabIndex = 21
   Me.Button3.TabStop = False
   Me.Button3.Text = "3"
   Me.Button3.UseVisualStyleBackColor = True
   '
   'Timer2
   '
   Me.Timer2.Interval = 500
   '
   'Button1
   '
   Me.Button1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
   Me.Button1.Location = New System.Drawing.Point(243, 6)
   Me.Button1.Name = "Button1"
   Me.Button1.Size = New System.Drawing.Size(26, 28)
   Me.Button1.TabIndex = 19
   Me.Button1.TabStop = False
   Me.Button1.Text = "1"
   Me.Button1.UseVisualStyleBackColor = True
   '
   'Button0
   '
   Me.Button0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
   Me.Button0.Location = New System.Drawing.Point(307, 106)
   Me.Button0.Name = "Button0"
   Me.Button0.Size = New System.Drawing.Size(26, 28)
   Me.Button0.TabIndex = 18
   Me.Button0.TabStop = False
   Me.Button0.Text = "0"
   Me.Button0.UseVisualStyleBackColor = True
   '
   'ButtonStart
   '
   Me.ButtonStart.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
   Me.ButtonStart.Location = New System.Drawing.Point(12, 49)
   Me.ButtonStart.Name = "ButtonStart"
   Me.ButtonStart.Size = New System.Drawing.Size(183, 28)
   Me.ButtonStart.TabIndex = 16
   Me.ButtonStart.TabStop = False
   Me.ButtonStart.Text = "Start"
   Me.ButtonStart.UseVisualStyleBackColor = True
   '
   'LabelTime
   '
   Me.LabelTime.AutoSize = True
   Me.LabelTime.Font = New System.Drawing.Font("Square721 BT", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
   Me.LabelTime.Location = New System.Drawing.Point(2, 1)
   Me.LabelTime.Name = "LabelTime"
   Me.LabelTime.Size = New System.Drawing.Size(204, 46)
   Me.LabelTime.TabIndex = 15
   Me.LabelTime.Text = "00:00:00"
   '
   'CheckBoxTop
   '
   Me.CheckBoxTop.AutoSize = True
   Me.CheckBoxTop.Location = New System.Drawing.Point(12, 143)
   Me.CheckBoxTop.Name = "CheckBoxTop"
   Me.CheckBoxTop.Size = New System.Drawing.Size(115, 18)
   Me.CheckBoxTop.TabIndex = 31
   Me.CheckBoxTop.Text = "Always on top"
   Me.CheckBoxTop.UseVisualStyleBackColor = True
   '
   'CheckBoxRed
   '
   Me.CheckBoxRed.AutoSize = True
   Me.CheckBoxRed.Location = New System.Drawing.Point(133, 143)
   Me.CheckBoxRed.Name = "CheckBoxRed"
   Me.CheckBoxRed.Size = New System.Drawing.Size(91, 18)
   Me.CheckBoxRed.TabIndex = 32
   Me.CheckBoxRed.Text = "Red colors"
   Me.CheckBoxRed.UseVisualStyleBackColor = True
   '
   'TimerUp
   '
   Me.TimerUp.Interval = 1000
   '
   'CheckBoxCont
   '
   Me.CheckBoxCont.AutoSize = True
   Me.CheckBoxCont.Location = New System.Drawing.Point(12, 119)
   Me.CheckBoxCont.Name = "CheckBoxCont"
   Me.CheckBoxCont.Size = New System.Drawing.Size(137, 18)
   Me.CheckBoxCont.TabIndex = 33
   Me.CheckBoxCont.Text = "Continuous Alarm"
   Me.CheckBoxCont.UseVisualStyleBackColor = True
   '
   'ButtonAlarmStop
   '
   Me.ButtonAlarmStop.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
   Me.ButtonAlarmStop.Location = New System.Drawing.Point(155, 116)
   Me.ButtonAlarmStop.Name = "ButtonAlarmStop"
   Me.ButtonAlarmStop.Size = New System.Drawing.Size(58, 22)
   Me.ButtonAlarmStop.TabIndex = 34
   Me.ButtonAlarmStop.TabStop = False
   Me.ButtonAlarmStop.Text = "Alarm"
   Me.ButtonAlarmStop.UseVisualStyleBackColor = True
   Me.ButtonAlarmStop.Visible = False
   '
   'TimerForm
   '
   Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
   Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
   Me.ClientSize = New System.Drawing.Size(341, 168)
   Me.Controls.Add(Me.ButtonAlarmStop)
   Me.Controls.Add(Me.CheckBoxCont)
   Me.Controls.Add(Me.CheckBoxRed)
   Me.Controls.Add(Me.CheckBoxTop)
   Me.Controls.Add(Me.Button00)
   Me.Controls.Add(Me.LabelSet)
   Me.Controls.Add(Me.ButtonReset)
   Me.Controls.Add(Me.Button9)
   Me.Controls.Add(Me.Button8)
   Me.Controls.Add(Me.Button7)
   Me.Controls.Add(Me.Button6)
   Me.Controls.Add(Me.Button5)
   Me.Controls.Add(Me.Button4)
   Me.Controls.Add(Me.Button2)
   Me.Controls.Add(Me.Button3)
   Me.Controls.Add(Me.Button1)
   Me.Controls.Add(Me.Button0)
   Me.Controls.Add(Me.ButtonStart)
   Me.Controls.Add(Me.LabelTime)
   Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
   Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
   Me.KeyPreview = True
   Me.Name = "TimerForm"
   Me.Text = "Photo Timer"
   Me.ResumeLayout(False)
   Me.PerformLayout()

  End Sub
  Friend WithEvents Button00 As System.Windows.Forms.Button
  Friend WithEvents LabelSet As System.Windows.Forms.Label
  Friend WithEvents Timer1 As System.Windows.Forms.Timer
  Friend WithEvents ButtonReset As System.Windows.Forms.Button
  Friend WithEvents Button9 As System.Windows.Forms.Button
  Friend WithEvents Button8 As System.Windows.Forms.Button
  Friend WithEvents Button7 As System.Windows.Forms.Button
  Friend WithEvents Button6 As System.Windows.Forms.Button
  Friend WithEvents Button5 As System.Windows.Forms.Button
  Friend WithEvents Button4 As System.Windows.Forms.Button
  Friend WithEvents Button2 As System.Windows.Forms.Button
  Friend WithEvents Button3 As System.Windows.Forms.Button
  Friend WithEvents Timer2 As System.Windows.Forms.Timer
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents Button0 As System.Windows.Forms.Button
  Friend WithEvents ButtonStart As System.Windows.Forms.Button
  Friend WithEvents LabelTime As System.Windows.Forms.Label
  Friend WithEvents CheckBoxTop As System.Windows.Forms.CheckBox
  Friend WithEvents CheckBoxRed As System.Windows.Forms.CheckBox
  Friend WithEvents TimerUp As System.Windows.Forms.Timer
  Friend WithEvents CheckBoxCont As System.Windows.Forms.CheckBox
  Friend WithEvents ButtonAlarmStop As System.Windows.Forms.Button

End Class
