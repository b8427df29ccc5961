Imports System.Threading

Public Class DialogTests

    ''' <summary>
    ''' Gives tests the project's My.Forms, so they reach the default instances of the dialogs the
    ''' main window shows.
    ''' </summary>
    Private Shared ReadOnly Property Forms As Global.CALRIVIK.My.MyProject.MyForms
        Get
            Return Global.CALRIVIK.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>
    ''' Opens Devices from the main window and double-clicks the given cards in turn, the last
    ''' of which switches cards and so closes the dialog; the questions get the answers in order.
    ''' Fails if the dialog keeps the main window blocked.
    ''' </summary>
    Private Shared Sub DoubleClickCards(answers As DialogResult(), ParamArray cards As Integer())
        ' returned and stuck are shared with the Later callbacks: whichever runs first decides
        ' whether the switch closed the dialog or the watchdog forced it shut.
        Dim devices = Forms.Dialog_Device, returned = False, stuck = False
        ' Answers are queued before the dialog opens, because the questions come while
        ' Button_Devices' click is still inside the modal dialog.
        For Each a In answers
            UI.Answer(a)
        Next
        ' Runs 100 ms later while the modal Devices dialog is open; node c under the first root is
        ' double-clicked through the protected OnNodeMouseDoubleClick, at a point just inside its
        ' bounds.
        UI.Later(100, Sub()
                          For Each c In cards
                              Dim node = devices.TreeView_System.Nodes(0).Nodes(c)
                              UI.Raise(devices.TreeView_System, "OnNodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 2, node.Bounds.X + 4, node.Bounds.Y + 4))
                          Next
                      End Sub)
        ' This is a watchdog: if the dialog is still open after 1500 ms, it is cancelled so
        ' PerformClick returns and the assertion fails instead of the test hanging.
        UI.Later(1500, Sub()
                           If returned Then Return
                           stuck = True
                           devices.DialogResult = DialogResult.Cancel
                       End Sub)
        UI.MainForm.Button_Devices.PerformClick()
        ' This is reached only once the modal dialog closes; set before the watchdog fires, it
        ' turns the watchdog into a no-op.
        returned = True
        Assert.False(stuck, "the Devices dialog left the main window blocked")
    End Sub

    ''' <summary>Two quick mouse-downs with different buttons on the status bar's debug label.</summary>
    Private Shared Sub ToggleDebugMode()
        ' The pause lets any earlier mouse-down age out, since downs 60 ms apart do not count as a
        ' pair.
        Thread.Sleep(60)
        For Each b In {MouseButtons.Left, MouseButtons.Right}
            UI.Raise(UI.MainForm.ToolStripStatusLabel_Debug, "OnMouseDown", New MouseEventArgs(b, 1, 5, 5, 0))
        Next
    End Sub

    <Fact>
    Public Sub AboutShowsProductVersionCardAndAssemblyFacts()
        Dim seen As String() = Nothing
        UI.Run(Sub()
                   ' Under the test runner the entry assembly is the runner's; My.Application.Info
                   ' is given CALRIVIK's, as when CALRIVIK.exe runs.
                   GetType(ApplicationServices.ApplicationBase).GetField("m_AssemblyInfo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                       SetValue(Global.CALRIVIK.My.MyProject.Application, New ApplicationServices.AssemblyInfo(GetType(Form_CALRIVIK).Assembly))
                   ' About is modal, so reading its labels and clicking OK are scheduled before
                   ' Button_About is clicked; seen is checked after Run returns.
                   UI.Later(100, Sub()
                                     Dim a = Forms.Dialog_About
                                     seen = {a.LabelProductName.Text, a.LabelSWVersion.Text, a.LabelModelNumber.Text, a.LabelCopyright.Text, a.LabelCompanyName.Text, a.TextBoxDescription.Text}
                                     a.OKButton.PerformClick()
                                 End Sub)
                   UI.MainForm.Button_About.PerformClick()
               End Sub)
        ' The model line names card 0, which is the card open at the start.
        Assert.Equal({"CALRIVIK", "Software Version: 1.0.0.0", "Device Model: LORVARA DAQ0754S", "Copyright © LORVARA 2013", "LORVARA",
                      "Acquisition, display, measurement and waveform generation for LORVARA PCIe data-acquisition cards."}, seen)
    End Sub

    <Fact>
    Public Sub DevicesSwitchesToTheOtherCardOnlyAfterYes()
        UI.Run(Sub()
                   ' asked counts the messages so far, to show that exactly one question is
                   ' raised.
                   Dim f = UI.MainForm, asked = UI.Messages.Count
                   ' The open card asks nothing; the other card asks, and Yes opens it.
                   DoubleClickCards({DialogResult.Yes}, 0, 1)
                   Assert.Equal(asked + 1, UI.Messages.Count)
                   ' After the switch, the status bar, sampling-rate list and AWG tab follow card
                   ' 1: the first rate is 50.0 MS/s and the AWG tab is disabled.
                   Assert.Equal("LORVARA DAQ0504M", f.ToolStripStatusLabel_DAQModel.Text)
                   Assert.Equal("[Status: OK]", f.ToolStripStatusLabel_BoardStatus.Text)
                   Assert.Equal("50.0 MS/s", f.ComboBox_SamplingRate.Items(0))
                   Assert.False(f.TabPage_AWG.Enabled)
                   ' No keeps card 1 and the dialog open; Yes then goes back to card 0.
                   DoubleClickCards({DialogResult.No, DialogResult.Yes}, 0, 0)
                   ' Back on card 0, the first rate is 75.0 MS/s and AWG is enabled again.
                   Assert.Equal("LORVARA DAQ0754S", f.ToolStripStatusLabel_DAQModel.Text)
                   Assert.Equal("75.0 MS/s", f.ComboBox_SamplingRate.Items(0))
                   Assert.True(f.TabPage_AWG.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub DevicesSwitchAfterACaptureGivesItUpAndLeavesTheOtherCardUsable()
        UI.Run(Sub()
                   Dim f = UI.MainForm
                   ' 8 records of 1024 samples with channel A's spectrum on, so the switch has to
                   ' give up a capture holding both data and a spectrum.
                   f.NumUD_DAQRecordLength.Value = 1024 : f.NumUD_DAQRecordNumber.Value = 8
                   f.CheckBox_DisplaySpectrum_CHA.Checked = True
                   UI.Acquire(300)
                   ' Card 1 opens with 4 records of 4096 samples, which pulls the display line to 3.
                   f.NumUD_DisplayLine.Value = 7
                   UI.SwitchCard(1)
                   Assert.Equal({"LORVARA DAQ0504M", "[Status: OK]"}, {f.ToolStripStatusLabel_DAQModel.Text, f.ToolStripStatusLabel_BoardStatus.Text})
                   ' The switch clears Flag_DataAvailable, so the old card's capture is no longer
                   ' treated as current.
                   Assert.False(Flag_DataAvailable)
                   ' A capture on card 1 sets the flag again, showing that the new card acquires.
                   UI.Acquire(300)
                   Assert.True(Flag_DataAvailable)
                   ' Spectrum off and back on card 0 is the state other tests expect.
                   f.CheckBox_DisplaySpectrum_CHA.Checked = False
                   UI.SwitchCard(0)
               End Sub)
    End Sub

    <Fact>
    Public Sub BoardConfigurationShowsTheCardAndReadsAndWritesItsRegisters()
        UI.Run(Sub()
                   UI.MainForm.Btn_BoardConfiguration.PerformClick()
                   Dim b = Forms.Form_BoardConfig
                   ' Board configuration opens modeless, so PerformClick returns and the form can
                   ' be driven directly.
                   Assert.True(b.Visible AndAlso Not b.Modal)
                   Assert.Equal({"Vendor: 1172; Device: 754", "Bus: 3; Slot: 0; Function: 0", "Addr: f7e00000; Size: 10000", "Addr: f7c00000; Size: 200000", "10"},
                                {b.TextBox_DeviceInfo.Text, b.TextBox_LocationInfo.Text, b.TextBox_Bar0Mem.Text, b.TextBox_Bar2Mem.Text, b.TextBox_IRQ.Text})
                   ' readBack writes the value at the current address, zeroes the field, then
                   ' reads it back; a match shows the value came from the card, not from the
                   ' leftover field.
                   Dim readBack = Function(value As Decimal) As Decimal
                                      b.NumericUpDown_Data.Value = value
                                      b.Btn_WriteMemory.PerformClick()
                                      b.NumericUpDown_Data.Value = 0
                                      b.Btn_ReadMemory.PerformClick()
                                      Return b.NumericUpDown_Data.Value
                                  End Function
                   b.NumericUpDown_Address.Value = 64
                   Assert.Equal(CDec(&H12345678), readBack(CDec(&H12345678)))

                   ' On card 1 (model 5), Update shows it, and its registers are 16-bit words.
                   DoubleClickCards({DialogResult.Yes}, 1)
                   b.Btn_UpdateBoardInfo.PerformClick()
                   Assert.Equal("LORVARA DAQ 0504M", b.TextBox_CardType.Text)
                   Assert.Equal("Vendor: 1172; Device: 504", b.TextBox_DeviceInfo.Text)
                   Assert.Equal("11", b.TextBox_IRQ.Text)
                   b.Btn_ReadMemory.PerformClick()
                   Assert.Equal(CDec(&H5678), b.NumericUpDown_Data.Value)
                   ' The 16-bit value &HBEEF round-trips on card 1.
                   Assert.Equal(CDec(&HBEEF), readBack(CDec(&HBEEF)))

                   DoubleClickCards({DialogResult.Yes}, 0)
                   ' The modeless form is closed here, since no other step closes it.
                   b.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub CalibrationIsRefusedWhileAcquiringAndRunsEachStepAfterYes()
        ' seen is filled inside the modal calibration dialog's callback and checked only after Run
        ' returns.
        Dim seen As New List(Of String)
        UI.Run(Sub()
                   Dim f = UI.MainForm
                   ' Debug mode makes Button_Calibrate visible.
                   ToggleDebugMode()
                   ' Runs while Start's click is acquiring. If Calibrate wrongly opened its modal
                   ' dialog, the nested 500 ms callback closes it so the test cannot hang. refused
                   ' is set once Calibrate's click returns, making that callback a no-op.
                   UI.Later(300, Sub()
                                     Dim refused = False
                                     UI.Later(500, Sub() If Not refused Then Forms.Dialog_Calibration.Button_Close.PerformClick())
                                     f.Button_Calibrate.PerformClick()
                                     refused = True
                                     ' Stopping lets Start's PerformClick return to the
                                     ' assertions.
                                     f.Button_Stop.PerformClick()
                                 End Sub)
                   f.Button_Start.PerformClick()
                   Assert.Equal("Please stop data acquisition before start calibration process.", UI.Messages.Last())
                   Assert.False(Forms.Dialog_Calibration.Visible)

                   UI.Later(100, Sub()
                                     Dim c = Forms.Dialog_Calibration
                                     ' Each calibration button is tried with No, then Yes. The
                                     ' status label is cleared first, so an empty label marks a
                                     ' step that did not run.
                                     For Each reply In {DialogResult.No, DialogResult.Yes}
                                         For Each button In {c.Button_DCOffset_Cal, c.Button_VerticalScale_Cal}
                                             c.Label_Status.Text = ""
                                             UI.Answer(reply)
                                             button.PerformClick()
                                             seen.Add(c.Label_Status.Text)
                                         Next
                                     Next
                                     c.Button_Close.PerformClick()
                                 End Sub)
                   f.Button_Calibrate.PerformClick()
                   ' Toggling again turns debug mode off for later tests.
                   ToggleDebugMode()
               End Sub)
        ' No leaves the label empty; Yes ends each step with "Calibration finished.".
        Assert.Equal({"", "", "Calibration finished.", "Calibration finished."}, seen)
    End Sub

    <Fact>
    Public Sub DebugModeNeedsTwoQuickMouseDownsWithDifferentButtons()
        UI.Run(Sub()
                   Dim f = UI.MainForm
                   ' down raises the label's protected OnMouseDown with the given button.
                   Dim down = Sub(b As MouseButtons) UI.Raise(f.ToolStripStatusLabel_Debug, "OnMouseDown", New MouseEventArgs(b, 1, 5, 5, 0))
                   Thread.Sleep(60)
                   down(MouseButtons.Left)
                   ' Two quick Left downs use the same button, so they do not toggle.
                   down(MouseButtons.Left)
                   Thread.Sleep(60)
                   ' Right comes 60 ms after the last Left, too late to pair with it.
                   down(MouseButtons.Right)
                   Assert.False(f.GroupBox_Debug.Visible)
                   ' Right then Left at once are different and quick, so debug mode turns on.
                   down(MouseButtons.Left)
                   Assert.True(f.GroupBox_Debug.Visible)
                   ToggleDebugMode()
                   ' A second toggle hides the debug group and both debug buttons.
                   Assert.False(f.GroupBox_Debug.Visible OrElse f.Button_Calibrate.Visible OrElse f.Button_StartStop.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub DebugToolsReachTheCard()
        Dim f As Form_CALRIVIK = Nothing
        UI.Run(Sub()
                   f = UI.MainForm
                   ToggleDebugMode()
                   Assert.True(f.GroupBox_Debug.Visible AndAlso f.Button_Calibrate.Visible AndAlso f.Button_StartStop.Visible)

                   ' Bandwidth test: raw card data drawn, record numbers counting on from record
                   ' counter 1, the rate in the status bar; a second click stops it.
                   f.NumUD_RecordCounter1.Value = 3000000000D
                   Dim records = "", rate = "", drawn = False
                   ' After 800 ms the callback samples the debug text and rate label. It also
                   ' scans the column at a quarter of the window's width for any white pixel, then
                   ' clicks again to stop the test.
                   UI.Later(800, Sub()
                                     records = f.TextBox_DebugInfo.Text
                                     rate = f.ToolStripStatus_DataRate.Text
                                     Dim w = f.DataWindow
                                     Using shot As New Bitmap(w.Width, w.Height)
                                         w.DrawToBitmap(shot, New Rectangle(0, 0, w.Width, w.Height))
                                         drawn = Enumerable.Range(0, w.Height).Any(Function(y) shot.GetPixel(w.Width \ 4, y).ToArgb() = Color.White.ToArgb())
                                     End Using
                                     f.Button_BandwidthTest.PerformClick()
                                 End Sub)
                   ' This click returns only after the callback's second click stops the test.
                   f.Button_BandwidthTest.PerformClick()
                   Assert.True(drawn)
                   Assert.InRange(CLng(records.Split(" "c)(0)), 3000000000L, 3001000000L)
                   Assert.Matches("^\[Data rate: \d+\]$", rate)
                   Assert.Equal("Bandwidth Test", f.Button_BandwidthTest.Text)

                   f.Button1.PerformClick()
                   Assert.StartsWith("1st record:", UI.Messages.Last())

                   ' The debug Start/Stop button runs acquisition, which shows the card's debug
                   ' values: the stand-in's second one is the LED code.
                   f.NumUD_LEDCode.Value = 5
                   Dim info = ""
                   ' Samples the debug label mid-acquisition, then stops through the same button.
                   UI.Later(500, Sub()
                                     info = f.ToolStripStatusLabel_Debug.Text
                                     f.Button_StartStop.PerformClick()
                                 End Sub)
                   f.Button_StartStop.PerformClick()
                   Assert.Matches("^\[Info: \d+/5/", info)
                   ' Flag_DAQStopped is set once the stop has completed.
                   Assert.True(GlobalVariables.Flag_DAQStopped)

                   ' Button3's first click leaves Timer1 running, and its ticks change the input
                   ' channel.
                   f.Button3.PerformClick()
               End Sub)
        ' Sleeping outside UI.Run leaves the UI thread free to process the timer ticks.
        Thread.Sleep(1500)
        UI.Run(Sub()
                   Assert.NotEqual(0, f.ComboBox_InputChannel.SelectedIndex)
                   f.Button3.PerformClick()
                   Assert.False(f.Timer1.Enabled)
                   ' Channel A and debug mode off restore the state other tests assume.
                   f.ComboBox_InputChannel.SelectedIndex = 0
                   ToggleDebugMode()
                   Assert.False(f.GroupBox_Debug.Visible)
               End Sub)
    End Sub

End Class
