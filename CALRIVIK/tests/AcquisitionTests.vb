Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

''' <summary>
''' Tests of acquisition, drawing, scaling, zoom, input routing and measurement, run on the main
''' window through the UI helper. Session sets the shared form field, runs one test, and in its
''' Finally puts every setting a test may touch back to the starting state. This includes card,
''' measurement, tabs, generator, combo boxes, channel check boxes, record shape and zoom, so the
''' tests do not depend on their order. Shot captures the data window as ARGB integers, and At and
''' Count read colours from that array using the plot's own coordinate factors.
''' </summary>
Public Class AcquisitionTests

    ''' <summary>
    ''' Set by Session before each test body runs. Every helper below dereferences it, so they work
    ''' only inside a Session.
    ''' </summary>
    Private Shared F As Form_CALRIVIK

    ' The window's control of this name, for channel k (0 to 3: A to D) if given.
    Private Shared Function Find(name As String, Optional k As Integer = -1) As Control
        ' The channel letter is appended as a single character: Find("TrackBar_Voltage_CH", 2)
        ' looks for "TrackBar_Voltage_CHC". A k below 0 adds nothing. The search covers nested
        ' controls, and indexing (0) throws if no control matches.
        Return F.Controls.Find(name & If(k < 0, "", "ABCD"(k)), True)(0)
    End Function

    Private Shared ReadOnly Signal As Func(Of Integer, CheckBox) = Function(k) CType(Find("CheckBox_DisplaySignal_CH", k), CheckBox)
    Private Shared ReadOnly Spectrum As Func(Of Integer, CheckBox) = Function(k) CType(Find("CheckBox_DisplaySpectrum_CH", k), CheckBox)
    Private Shared ReadOnly Bar As Func(Of Integer, TrackBar) = Function(k) CType(Find("TrackBar_Voltage_CH", k), TrackBar)
    ''' <summary>
    ''' Reads a non-public member of the form by name through the UI helper, for layout sizes that
    ''' have no public property.
    ''' </summary>
    Private Shared ReadOnly Inner As Func(Of String, Integer) = Function(name) CInt(UI.Inner(F, name))
    ''' <summary>
    ''' Pixels are compared as ARGB integers, so a colour counts only if its alpha matches as well.
    ''' </summary>
    Private Shared ReadOnly Count As Func(Of Integer(), Color, Integer) = Function(px, c) px.Count(Function(p) p = c.ToArgb())
    ' The colour at canvas point (x, y), y up from the bottom.
    Private Shared ReadOnly At As Func(Of Integer(), Long, Long, Integer) = Function(px, x, y) px((F.DataWindow.Height - 1 - y) * F.DataWindow.Width + x)

    ' Runs a test on the window thread, then puts the session back as a new user finds it.
    Private Shared Sub Session(test As Action)
        ' The reset runs in Finally, so a failed assertion still leaves the window as the next
        ' test expects it.
        UI.Run(Sub()
            F = UI.MainForm
            Try
                test()
            Finally
                ' The card is switched back first, since the one-ADC card disables channels that
                ' the later steps re-enable and check.
                If CardSelected <> 0 Then SwitchCard(0)
                If Flag_Measurement Then F.Button_Measure.PerformClick()
                F.TabControl2.SelectedTab = F.TabPage_Display
                ' 0.1 is the CH A amplitude the AWG test expects to find.
                AWG_EnableOutput(0, False) : AWG_SetAmplitude(0, 0.1)
                For Each c In {F.ComboBox_InputChannel, F.ComboBox_DisplayStyle, F.ComboBox_AverageMethod, F.ComboBox_FFTNormalizationMethod, F.ComboBox_Trigger, F.ComboBox_SamplingRate}
                    c.SelectedIndex = 0
                Next
                ' Window type 1 is restored, not 0. The spectrum test uses 0 as the window that
                ' shows no leakage.
                F.ComboBox_FFTWindowType.SelectedIndex = 1
                For k = 0 To 3 : Signal(k).Checked = True : Spectrum(k).Checked = False : Next
                F.NumUD_DAQRecordNumber.Value = 4 : F.NumUD_DAQRecordLength.Value = 4096 : F.NumUD_DisplayLine.Value = 0
                ' A short run applies the reset record shape. The Zoom button then returns the
                ' scales to 5 µs and 200 mV, as the zoom test shows.
                Acquire(100)
                F.Button_Zoom.PerformClick()
            End Try
        End Sub)
    End Sub

    ' The data window's pixels, top row first.
    Private Shared Function Shot() As Integer()
        ' VB array bounds are inclusive, hence the "- 1": px holds exactly width times height
        ' entries.
        Dim w = F.DataWindow, all = New Rectangle(0, 0, w.Width, w.Height), px(w.Width * w.Height - 1) As Integer
        ' With 32 bits per pixel, each row is exactly width times 4 bytes. One Marshal.Copy of
        ' width times height integers from Scan0 therefore reads the rows in order, top row first.
        Using bmp As New Bitmap(w.Width, w.Height, PixelFormat.Format32bppArgb)
            w.DrawToBitmap(bmp, all)
            Marshal.Copy(bmp.LockBits(all, ImageLockMode.ReadOnly, bmp.PixelFormat).Scan0, px, 0, px.Length)
        End Using
        Return px
    End Function

    ''' <summary>
    ''' The Invalidated handler counts 1 for each redraw while Start is disabled, and 1000 for any
    ''' redraw after it is enabled again. A stray late redraw would then push draws far past the
    ''' frame count.
    ''' </summary>
    <Fact>
    Public Sub StartRunsUntilStopDrawingEveryFrame()
        Session(Sub()
            ' A frame drawn with Start still enabled would count 1000.
            Dim draws = 0, counting As InvalidateEventHandler = Sub() draws += If(F.Button_Start.Enabled, 1000, 1)
            AddHandler F.DataWindow.Invalidated, counting
            Acquire(1000)
            RemoveHandler F.DataWindow.Invalidated, counting
            ' The four status texts are joined and the first number in them is the frame count.
            ' The regular expression then checks the whole bar against it.
            Dim bar = F.ToolStripStatus_Acquisition.Text & F.ToolStripStatus_FrameSize.Text & F.ToolStripStatus_DataRate.Text & F.ToolStripStatus_DutyCycle.Text
            Dim frames = CInt(Text.RegularExpressions.Regex.Match(bar, "\d+").Value)
            ' Four records per frame give a record count of four times the frames. 0.13 MB matches
            ' 4 channels × 4 records × 4096 two-byte samples = 131072 bytes.
            Assert.Matches($"^\[Frame/record: {frames}/{frames * 4}\]\[Frame size: 0.13 MB\]\[Data rate: [1-9]\d* MB/s\]\[Duty cycle: \d+ %\]$", bar)
            ' At least 10 frames must have run. Each frame is drawn at least once, with at most 10
            ' extra redraws.
            Assert.InRange(frames, 10, draws)
            Assert.InRange(draws, frames, frames + 10)
            Assert.True(F.Button_Start.Enabled)
        End Sub)
    End Sub

    <Fact>
    Public Sub ChannelsDrawnInTheirColoursZeroMarkersStyleAndRecord()
        Session(Sub()
            Acquire(300)
            ' Bars apart, so that each zero marker shows.
            For k = 0 To 3 : Bar(k).Value = Bar(k).Maximum * (k + 2) \ 6 : Next
            Dim px = Shot(), markerX = Inner("Disp_Frame_Size") + Inner("Disp_Window_Width") + 1 + F.ZeroTriangleSize
            For k = 0 To 3
                Assert.Equal(Signal(k).BackColor.ToArgb(), At(px, markerX, CLng(F.b4y(k))))
                ' After its marker is checked, every channel but CH A is hidden, so only the
                ' yellow trace stays for the record check.
                Signal(k).Checked = k = 0
            Next
            ' Record 2's samples lie on CH A's trace.
            F.NumUD_DisplayLine.Value = 2
            px = Shot()
            ' One sample every 800 points across the shown range. The x is rounded through Single,
            ' as the drawing code's coordinates are, and 8192 + kid is record 2 of 4096-sample
            ' records.
            For kid As Long = F.disp_start_x + 400 To F.disp_stop_x Step 800
                Assert.Equal(Color.Yellow.ToArgb(), At(px, CLng(CSng(kid * F.a4x + F.b4x)), CLng(RawData_CHA(8192 + kid) * F.a4y(0) + F.b4y(0))))
            Next
            ' Style 1 adds a cross at every point.
            F.ComboBox_DisplayStyle.SelectedIndex = 1
            ' The line is set to 0 and then to 2 so that the new style draws through a real change
            ' of line.
            F.NumUD_DisplayLine.Value = 0
            F.NumUD_DisplayLine.Value = 2
            ' The crosses must add at least half again as many yellow pixels as the plain trace.
            Assert.InRange(Count(Shot(), Color.Yellow), Count(px, Color.Yellow) * 3 \ 2, px.Length)
        End Sub)
    End Sub

    ''' <summary>
    ''' Card 1 has one ADC. Selecting input k must leave channel k alone checked and enabled,
    ''' carrying the spectrum check along, and show its captured sine.
    ''' </summary>
    <Fact>
    Public Sub OneAdcCardShowsOnlyTheChosenInputThenCard0AllAgain()
        Session(Sub()
            Dim pages = F.TabControl_Measurement.TabPages
            SwitchCard(1)
            Spectrum(0).Checked = True
            For k = 0 To 3
                F.ComboBox_InputChannel.SelectedIndex = k
                Acquire(300)
                For j = 0 To 3
                    ' Six flags per channel: signal checked and enabled, spectrum checked and
                    ' enabled, scale button visible and measurement page enabled. All six are True
                    ' for j = k and False otherwise.
                    Assert.Equal(Enumerable.Repeat(j = k, 6), {Signal(j).Checked, Signal(j).Enabled, Spectrum(j).Checked, Spectrum(j).Enabled, Find("Button_VerticalScale_CH", j).Visible, pages(j).Enabled})
                Next
                Dim px = Shot(), data = {RawData_CHA, RawData_CHB, RawData_CHC, RawData_CHD}(k)
                Assert.InRange(Math.Min(Count(px, Signal(k).BackColor), Count(px, Spectrum(k).BackColor)), 500, px.Length)
                ' Peak-to-peak codes are compared with (6 - k) × 1638 ± 40. For example, k = 0
                ' expects 9828 and k = 3 expects 4914.
                Assert.InRange(CInt(data.Max()) - data.Min() - (6 - k) * 1638, -40, 40) ' input k: (0.6 - 0.1 k) V
            Next
            F.ComboBox_InputChannel.SelectedIndex = 0
            SwitchCard(0)
            For j = 0 To 3
                Assert.True(Signal(j).Enabled And Spectrum(j).Enabled And Find("Button_VerticalScale_CH", j).Visible And pages(j).Enabled)
            Next
        End Sub)
    End Sub

    <Fact>
    Public Sub AverageMethodWindowAndNormalizationRedrawTheSpectrum()
        Session(Sub()
            F.NumUD_DAQRecordNumber.Value = 3
            Spectrum(0).Checked = True
            Acquire(200)
            ' Record 0 a sine at bin 64, record 1 its negative, record 2 silence.
            For i = 0 To 4095
                ' The records are overwritten after the run, so the spectrum is computed from
                ' known data: 64 whole cycles of amplitude 1000 in 4096 samples.
                RawData_CHA(i) = CShort(1000 * Math.Sin(2 * Math.PI * 64 * i / 4096))
                RawData_CHA(4096 + i) = -RawData_CHA(i)
                RawData_CHA(8192 + i) = 0
            Next
            Dim picture = Shot()
            ' peak selects a choice and a display line, requires the picture to change (so each
            ' choice must redraw), and returns the intensity at bin 64.
            Dim peak = Function(choice As ComboBox, index As Integer, line As Integer)
                choice.SelectedIndex = index
                F.NumUD_DisplayLine.Value = line
                Assert.NotEqual(picture, Shot())
                picture = Shot()
                Return PSFIntensity_CHA(64)
            End Function
            Dim method = F.ComboBox_AverageMethod
            ' Method 1 gives about two thirds of a single record's peak: (0.49 + 0.49 + 0) / 3 ≈
            ' 0.327. This is consistent with averaging the three record spectra.
            Assert.InRange(peak(method, 1, 0), 0.32F, 0.33F)
            ' Method 2 cancels the sine against its negative and leaves the 1E-8 floor. This is
            ' consistent with averaging the samples before the FFT.
            Assert.Equal(0.00000001F, peak(method, 2, 0))
            ' Method 0 uses only the displayed record 0, about 0.49.
            Assert.InRange(peak(method, 0, 0), 0.48F, 0.5F)
            ' Power, then a rectangular window: the sine squared, then no leakage into bin 65.
            Assert.InRange(peak(F.ComboBox_FFTNormalizationMethod, 2, 0), 0.23F, 0.25F)
            ' With 64 whole cycles per record, window 0 puts nothing into bin 65, which reads the
            ' 1E-8 floor.
            peak(F.ComboBox_FFTWindowType, 0, 0)
            Assert.Equal(0.00000001F, PSFIntensity_CHA(65))
            ' Record 2 is silent, so with method 0 even bin 64 is at the floor.
            Assert.Equal(0.00000001F, peak(method, 0, 2))
        End Sub)
    End Sub

    <Fact>
    Public Sub WheelAndTrackBarsSetScalesAndLabelsByTheBracketRules()
        Session(Sub()
            Spectrum(0).Checked = True
            Acquire(300)
            ' One notch each: +120 on time and CH A, -120 on frequency. CH B is left alone, so it
            ' keeps the reset 200 mV.
            For Each turn In {(CType(F.Button_TimeScale, Control), 120), (F.Button_FrequencyScale, -120), (F.Button_VerticalScale_CHA, 120)}
                UI.Raise(turn.Item1, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 5, 5, turn.Item2))
            Next
            Assert.Equal(" Time: 2 µs Frequency: 10 MHz CH A: 100 mV CH B: 200 mV", F.Button_TimeScale.Text & F.Button_FrequencyScale.Text & F.Button_VerticalScale_CHA.Text & F.Button_VerticalScale_CHB.Text)
            ' The bar runs inverted: a quarter of the way, the centre is at three quarters of a record.
            F.TrackBar_Time.Value = F.TrackBar_Time.Maximum \ 4
            ' Parses a display label's number after removing its unit: " µs" for labels starting
            ' with T and " MHz" otherwise.
            Dim v = Function(l As String) Double.Parse(Find("Label_Disp" & l).Text.Replace(If(l(0) = "T"c, " µs", " MHz"), ""))
            ' Record duration is 4096 / 75 µs, so 0.75 means three quarters of a record. The spans
            ' are ten times the captions: 2 µs gives 20 µs and 10 MHz gives 100 MHz.
            Assert.Equal({0.75, 20, 100}, {v("TimeCenter") / (4096 / 75), v("TimeEnd") - v("TimeStart"), v("FrequencyEnd") - v("FrequencyStart")}.Select(Function(x) Math.Round(x, 2)))
            ' All IDs are preset to 9, so a value outside a table is seen to leave its ID at 9.
            F.TimeScaleID = 9 : F.FrequencyScaleID = 9 : F.VoltageScaleID(1) = 9
            ' Time takes the bracket's smaller entry, frequency and voltage its larger; a value on
            ' an entry is bracketed from above; outside the table the ID stays.
            Dim picked = From s In {"Time", "Frequency", "Voltage"}, x In {4.0F, 5.0F, 200.0F, 20000.0F, 0.001F}
                         Select CInt(UI.Inner(F, "Select" & s & "Scale", If(s = "Voltage", New Object() {1, x}, {x})))
            ' The query is scale-major: five time results, then five frequency, then five voltage
            ' for channel 1. Both 4 and 5 pick 11 for time and 7 for voltage, showing that 5 is
            ' bracketed from above.
            Assert.Equal({11, 11, 6, 9, 9, 4, 4, 9, 9, 9, 7, 7, 2, 9, 9}, picked)
        End Sub)
    End Sub

    <Fact>
    Public Sub ClicksZoomToTheBoxResetAndResizeRedraw()
        Session(Sub()
            Acquire(300)
            Dim frame = Inner("Disp_Frame_Size"), w = Inner("Disp_Window_Width"), h = Inner("Disp_Window_Height")
            Dim x1 = w \ 4, x2 = w * 55 \ 100, y1 = h \ 4, y2 = h * 55 \ 100, start = F.disp_start_x, range = F.disp_range_x
            Dim click = Sub(b As MouseButtons, x As Integer, y As Integer) UI.Raise(F.DataWindow, "OnMouseDown", New MouseEventArgs(b, 1, frame + x, frame + y, 0))
            Dim captions = Function() F.Button_TimeScale.Text & F.Button_VerticalScale_CHA.Text & F.Button_VerticalScale_CHD.Text
            ' A right click between the two corners discards the first one. The next left click
            ' only starts a new box, so the captions stay at 5 µs and 200 mV.
            click(MouseButtons.Left, x1, y1)
            click(MouseButtons.Right, 0, 0)
            click(MouseButtons.Left, x2, y2)
            Assert.Equal(" Time: 5 µs CH A: 200 mV CH D: 200 mV", captions())
            click(MouseButtons.Left, x1, y1)
            ' The box covers 30 % of the window each way, and the scales step down to 1 µs and 100
            ' mV on every channel.
            Assert.Equal(" Time: 1 µs CH A: 100 mV CH D: 100 mV", captions())
            ' Centred on the box; all voltage codes were shown before, y up from the bottom.
            Assert.InRange(F.TrackBar_Time.Maximum - F.TrackBar_Time.Value - start - range * (x1 + x2) / 2 / w, -1, 1)
            Assert.InRange(Bar(3).Maximum - Bar(3).Value - F.TotalVoltagePoints * (1 - (y1 + y2) / 2 / h), -1, 1)
            F.Button_Zoom.PerformClick()
            Assert.Equal(" Time: 5 µs CH A: 200 mV CH D: 200 mV", captions())
            Dim width = F.Width, window = F.DataWindow.Width
            ' Widening the form by 120 must widen the data window by the same amount. A point in
            ' the new strip must then be drawn in the dark grey (64, 64, 64).
            F.Width = width + 120
            Assert.Equal(window + 120, F.DataWindow.Width)
            Assert.Equal(Color.FromArgb(64, 64, 64).ToArgb(), At(Shot(), frame + w + 120, frame + h * 19 \ 20))
            F.Width = width
        End Sub)
    End Sub

    <Fact>
    Public Sub InputsGoToTheActiveChannelTheRestToTheNextRun()
        Session(Sub()
            Dim c, t, g, a, trigger, rate, length, number As UInteger, mhz As Single
            ' Input 2 is active, so coupling, termination, gain and attenuation must reach channel
            ' 2 at once and leave channel 0 at zeros.
            F.ComboBox_InputChannel.SelectedIndex = 2
            F.ComboBox_Coupling.SelectedIndex = 1 : F.ComboBox_Termination.SelectedIndex = 1 : F.ComboBox_Gain.SelectedIndex = 2 : F.ComboBox_Attenuation.SelectedIndex = 1
            For Each ch In {2UI, 0UI}
                DAQ_GetCoupling(ch, c) : DAQ_GetTermination(ch, t) : DAQ_GetGain(ch, g) : DAQ_GetAttenuation(ch, a)
                Assert.Equal(If(ch = 2, {1UI, 1UI, 2UI, 1UI}, {0UI, 0UI, 0UI, 0UI}), {c, t, g, a})
            Next
            Dim card = Function()
                DAQ_GetTrigger(trigger) : DAQ_GetSamplingRate(rate, mhz) : DAQ_GetRecordLength(length) : DAQ_GetRecordNumber(number)
                Return {trigger, rate, length, number}
            End Function
            F.ComboBox_Trigger.SelectedIndex = 1 : F.ComboBox_SamplingRate.SelectedIndex = 1 : F.NumUD_DAQRecordNumber.Value = 2
            ' Trigger, rate and record count do not reach the card before the next run.
            Assert.Equal({0UI, 0UI, 4096UI, 4UI}, card())
            Acquire(300)
            ' After the run the card holds trigger 1, rate 1 and 2 records. The length stays at
            ' 4096.
            Assert.Equal({1UI, 1UI, 4096UI, 2UI}, card())
            ' Half the rate: twice the time per record, half the frequency span.
            Assert.Equal(" Time: 10 µs Frequency: 2 MHz", F.Button_TimeScale.Text & F.Button_FrequencyScale.Text)
            F.NumUD_DAQRecordLength.Value = 2048
            Acquire(300)
            Assert.Equal(2048UI, card()(2))
        End Sub)
    End Sub

    ' CH A carries the generator's 1 Vpp at 1000 kHz, CH B to D the card's own sines of
    ' (0.6 - 0.1 k) Vpp at 1187 (k + 1) kHz, each at a phase of its own that moves from run to run.
    ' The second run measures on the mean of the record spectra.
    <Fact>
    Public Sub MeasureFillsEachChannelsBoxesFromItsOwnData()
        Session(Sub()
            ' CH A is driven by the generator: waveform 0, 1 MHz, 1 Vpp, output on.
            AWG_SetWaveformType(0, 0) : AWG_SetFrequency(0, 1000000.0) : AWG_SetAmplitude(0, 1) : AWG_EnableOutput(0, True)
            Acquire(300)
            F.TabControl2.SelectedTab = F.TabPage_Measurement
            F.Button_Measure.PerformClick()
            Dim phases As String() = Nothing
            For Each again In {False, True}
                ' In a one-line If, everything after Then, including Acquire, runs only on the
                ' second pass.
                If again Then F.ComboBox_AverageMethod.SelectedIndex = 1 : Acquire(300)
                For k = 0 To 3
                    ' Expected peak-to-peak is 1 V for CH A and 0.5, 0.4 and 0.3 V for CH B to D.
                    ' The tolerance is one FFT bin, 75000 / 4096 ≈ 18.3 kHz. For CH B, 75000 / 64
                    ' × 1.013 × 2 ≈ 2374 kHz.
                    Dim vpp = If(k = 0, 1, 0.6 - 0.1 * k), kHz = If(k = 0, 1000, 75000 / 64 * 1.013 * (k + 1)), bin = 75000 / 4096
                    Assert.InRange(Double.Parse(Find("TextBox_MeasuredVpp_CH", k).Text), vpp - 0.01, vpp + 0.01)
                    Assert.InRange(Double.Parse(Find("TextBox_MeasuredSignalFreq_CH", k).Text), kHz - bin, kHz + bin)
                Next
                Dim shown = Enumerable.Range(0, 4).Select(Function(k) Find("TextBox_MeasuredSignalPhase_CH", k).Text).ToArray()
                ' Except drops repeats. A count of 4 therefore needs all four new phases to differ
                ' from each other and from every phase of the first run.
                If again Then Assert.Equal(4, shown.Except(phases).Count())
                phases = shown
            Next
            F.ComboBox_AverageMethod.SelectedIndex = 0
        End Sub)
    End Sub

End Class
