''' <summary>
''' Drives the main window's arbitrary waveform generator page through the UI helper, on the
''' window's own thread, and checks the result on screen and in the card's own AWG readback calls.
''' The tests cover three things: each channel keeping its own settings, the shared step field going
''' only to the highlighted value field, and the page being enabled per card. Each test puts back
''' what it changed before it ends. That means the channel, the output switch, the amplitude step
''' and card 0.
''' </summary>
Public Class AWGTests

    ''' <summary>A click in a field's text, as Mono passes it on to the NumericUpDown.</summary>
    Private Shared Sub ClickField(field As NumericUpDown)
        ' The protected OnMouseDown and OnMouseUp are raised by name, as one left click at (20, 8)
        ' inside the field. The form's handlers then see it as a click on that value box.
        UI.Raise(field, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 20, 8, 0))
        UI.Raise(field, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 20, 8, 0))
    End Sub

    ''' <summary>
    ''' Sets every CH B field, switches away and back, and expects the form to refill the fields
    ''' from CH B while CH A stays at its defaults. It then checks the card's readback and a
    ''' looped-back measurement.
    ''' </summary>
    <Fact>
    Public Sub SettingsGoToTheSelectedChannelReadBackAfterSwitchingAndShowOnItsInput()
        UI.Run(Sub()
                   Dim f = UI.MainForm
                   f.TabControl1.SelectedTab = f.TabPage_AWG
                   Assert.Equal({"CH A", "CH B"}, f.ComboBox_AWGChannel.Items.Cast(Of String)())

                   f.ComboBox_AWGChannel.SelectedIndex = 1
                   f.ComboBox_WFMType.SelectedIndex = 2                  'triangle
                   f.NumUD_AWG_WFMAmplitude.Value = 0.8D
                   f.NumUD_AWG_WFMOffset.Value = -0.2D
                   f.NumUD_AWG_WFMPhase.Value = 90D
                   f.NumUD_AWG_WFMDutycycle.Value = 25D
                   f.NumUD_AWG_WFMFrequency.Value = 2000000D
                   ' Switching to CH A must load A's values into the same controls rather than
                   ' carry B's over.
                   f.ComboBox_AWGChannel.SelectedIndex = 0
                   Assert.Equal(0.1D, f.NumUD_AWG_WFMAmplitude.Value)   'CH A keeps Init_AWG's 0.1 Vpp
                   Assert.Equal(0D, f.NumUD_AWG_WFMPhase.Value)
                   f.ComboBox_AWGChannel.SelectedIndex = 1

                   Assert.Equal(2, f.ComboBox_WFMType.SelectedIndex)
                   Assert.Equal(0.8D, f.NumUD_AWG_WFMAmplitude.Value)
                   Assert.Equal(-0.2D, f.NumUD_AWG_WFMOffset.Value)
                   ' Phase and duty are rounded before comparing. The card holds them as radians
                   ' and as a fraction (checked below), and a Single round trip need not give back
                   ' exactly 90 and 25.
                   Assert.Equal(90D, Math.Round(f.NumUD_AWG_WFMPhase.Value, 2))
                   Assert.Equal(25D, Math.Round(f.NumUD_AWG_WFMDutycycle.Value, 1))
                   Assert.Equal(2000000D, f.NumUD_AWG_WFMFrequency.Value)
                   Dim type As Integer, amplitude, offset, phase, duty As Single, frequency As Double
                   APIs.AWG_GetWaveformType(1, type)
                   APIs.AWG_GetAmplitude(1, amplitude)
                   APIs.AWG_GetOffset(1, offset)
                   APIs.AWG_GetPhase(1, phase)
                   APIs.AWG_GetDutycycle(1, duty)
                   APIs.AWG_GetFrequency(1, frequency)
                   ' The Integer waveform type widens to Single, so all four values fit one array.
                   ' A duty of 25 % reads back as 0.25.
                   Assert.Equal({2.0F, 0.8F, -0.2F, 0.25F}, {type, amplitude, offset, duty})
                   Assert.Equal(Math.PI / 2, phase, 5)                   'radians on the card
                   Assert.Equal(2000000.0, frequency)
                   APIs.AWG_GetAmplitude(0, amplitude)
                   Assert.Equal(0.1F, amplitude)

                   ' CH B's output loops to input B: the measurement shows it, and after Sync the
                   ' first frame starts a quarter period in, at the triangle's mid level (-0.2 V).
                   f.CheckBox_AWG_ChanOnOff.Checked = True
                   f.TabControl1.SelectedTab = f.TabPage_DAQ
                   f.TabControl2.SelectedTab = f.TabPage_Measurement
                   ' Measure is pressed before and after the run: once to turn measuring on and
                   ' once to turn it off again.
                   f.Button_Measure.PerformClick()
                   Acquire(300)
                   f.Button_Measure.PerformClick()
                   ' Assert.Equal with a precision rounds both sides to that many decimals. The 2
                   ' MHz output shows as 2000 in the frequency box.
                   Assert.Equal(0.8, CDbl(f.TextBox_MeasuredVpp_CHB.Text), 1)
                   Assert.Equal(-0.2, CDbl(f.TextBox_MeasuredSignalAverage_CHB.Text), 2)
                   Assert.Equal(2000.0, CDbl(f.TextBox_MeasuredSignalFreq_CHB.Text), 0)

                   f.TabControl1.SelectedTab = f.TabPage_AWG
                   f.Btn_AWGSyncAllChannels.PerformClick()
                   f.TabControl1.SelectedTab = f.TabPage_DAQ
                   ' The closure is declared as Nothing first so that its body can requeue itself.
                   ' Every 5 ms it either presses Stop, once data is available, or schedules
                   ' itself again. It has to be queued before Start: Start's click returns only
                   ' after Stop, and the assertion that follows reads that first frame.
                   Dim stopAtFirstFrame As Action = Nothing
                   stopAtFirstFrame = Sub() If Flag_DataAvailable Then f.Button_Stop.PerformClick() Else UI.Later(5, stopAtFirstFrame)
                   UI.Later(5, stopAtFirstFrame)
                   f.Button_Start.PerformClick()
                   Assert.InRange(RawData_CHB(0), -410 - 4, -410 + 4)

                   f.TabControl2.SelectedTab = f.TabPage_Display
                   f.TabControl1.SelectedTab = f.TabPage_AWG
                   ' Output off and CH A selected again, which is the state the other tests start
                   ' from.
                   f.CheckBox_AWG_ChanOnOff.Checked = False
                   f.ComboBox_AWGChannel.SelectedIndex = 0
                   f.TabControl1.SelectedTab = f.TabPage_DAQ
               End Sub)
    End Sub

    ''' <summary>
    ''' A click highlights the field in yellow, turns the others white and loads the field's own
    ''' step into the shared step box. Editing the step box changes only the highlighted field's
    ''' Increment.
    ''' </summary>
    <Fact>
    Public Sub ClickingAFieldLoadsItsStepAndANewStepGoesOnlyToTheHighlightedField()
        UI.Run(Sub()
                   Dim f = UI.MainForm
                   f.TabControl1.SelectedTab = f.TabPage_AWG
                   ClickField(f.NumUD_AWG_WFMFrequency)
                   Assert.Equal(Color.Yellow, f.NumUD_AWG_WFMFrequency.BackColor)
                   Assert.Equal(1000D, f.NumUD_Increment.Value)

                   ClickField(f.NumUD_AWG_WFMAmplitude)
                   Assert.Equal(Color.White, f.NumUD_AWG_WFMFrequency.BackColor)
                   Assert.Equal(Color.Yellow, f.NumUD_AWG_WFMAmplitude.BackColor)
                   Assert.Equal(0.01D, f.NumUD_Increment.Value)
                   Assert.Equal(1000D, f.NumUD_AWG_WFMFrequency.Increment)

                   ' Only the highlighted amplitude field takes 0.05. Offset keeps its 0.01, and
                   ' reselecting frequency shows its own 1000 again.
                   f.NumUD_Increment.Value = 0.05D
                   Assert.Equal(0.05D, f.NumUD_AWG_WFMAmplitude.Increment)
                   Assert.Equal(0.01D, f.NumUD_AWG_WFMOffset.Increment)
                   ClickField(f.NumUD_AWG_WFMFrequency)
                   Assert.Equal(1000D, f.NumUD_Increment.Value)
                   Assert.Equal(0.05D, f.NumUD_AWG_WFMAmplitude.Increment)

                   ' Amplitude is highlighted again before the step is reset, so the 0.01 goes
                   ' back to amplitude and not to frequency.
                   ClickField(f.NumUD_AWG_WFMAmplitude)
                   f.NumUD_Increment.Value = 0.01D
               End Sub)
    End Sub

    ''' <summary>
    ''' Card 1 comes first so the loop ends on card 0. There the tab must be enabled again and both
    ''' channels listed.
    ''' </summary>
    <Fact>
    Public Sub TabIsDisabledOnTheCardWithoutGeneratorAndBackWithBothChannelsOnCard0()
        UI.Run(Sub()
                   Dim f = UI.MainForm
                   For Each card In {1, 0}
                       SwitchCard(card)
                       Assert.Equal(card = 0, f.TabPage_AWG.Enabled)
                   Next
                   Assert.Equal({"CH A", "CH B"}, f.ComboBox_AWGChannel.Items.Cast(Of String)())
               End Sub)
    End Sub

End Class
