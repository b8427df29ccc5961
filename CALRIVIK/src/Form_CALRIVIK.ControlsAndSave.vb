' Keeps the form's channel, display and waveform-generator controls in step with shared form
' state, and writes acquired samples to a text file. Most control events copy their value into
' shared flags or fields, or pass it to the board through DAQ_ and AWG_ calls once
' Flag_BoardOpened is set. Display changes then call UpdateGUI_UserControls to re-lay out the
' channel controls, and, while Flag_DAQStopped is set, UpdateGUI_SignalDisplay to redraw the data
' already held. The five waveform number boxes share one step box, NumUD_Increment, which is tied
' to whichever box AWG_ActiveControlID names. Saving writes a header and then one line per sample
' index, with the records' raw values side by side.
Imports System.IO
Imports System.Text

Partial Public Class Form_CALRIVIK
    Inherits System.Windows.Forms.Form

#Region "Form_CALRIVIK Variables"
#End Region

#Region "Form_CALRIVIK Internal Functions"
    ''' <summary>
    ''' Shows, hides, enables and checks the channel controls to match the ADC count, the active
    ''' control channel and the display flags. With 2 ADCs only the C and D scale controls are
    ''' hidden. With 1 ADC only the active channel's controls stay usable, and the other channels'
    ''' display boxes are unchecked. With more than one ADC every channel's boxes, measurement page
    ''' and scale controls are first made usable again, as a 1-ADC card opened before leaves them
    ''' disabled and hidden; the boxes keep their checked state.
    ''' </summary>
    Private Sub UpdateGUI_UserControls()
        'update GUI controls (channel related controls)
        If DAQNumberADCs > 1 Then
            ' Disabling a TabPage disables every control on it, so enabling the four pages again
            ' makes each measurement page usable as a whole.
            For Each c As Control In New Control() {CheckBox_DisplaySignal_CHA, CheckBox_DisplaySignal_CHB, CheckBox_DisplaySignal_CHC, CheckBox_DisplaySignal_CHD, CheckBox_DisplaySpectrum_CHA, CheckBox_DisplaySpectrum_CHB, CheckBox_DisplaySpectrum_CHC, CheckBox_DisplaySpectrum_CHD, TabPage1, TabPage2, TabPage3, TabPage4}
                c.Enabled = True
            Next
            ' Visibility is reset here, before the 2-ADC step below hides C and D again; with 3 or
            ' more ADCs the scale controls of all four channels stay shown.
            For Each c As Control In New Control() {Button_VerticalScale_CHA, Button_VerticalScale_CHB, Button_VerticalScale_CHC, Button_VerticalScale_CHD, TrackBar_Voltage_CHA, TrackBar_Voltage_CHB, TrackBar_Voltage_CHC, TrackBar_Voltage_CHD, Label_VBar_CHA, Label_VBar_CHB, Label_VBar_CHC, Label_VBar_CHD}
                c.Visible = True
            Next
        End If
        ' Because the reset above runs first, 2 ADCs leave the A and B scale controls shown, while
        ' the display boxes and pages of all four channels stay enabled.
        If DAQNumberADCs = 2 Then
            Button_VerticalScale_CHC.Visible = False
            Button_VerticalScale_CHD.Visible = False
            TrackBar_Voltage_CHC.Visible = False
            TrackBar_Voltage_CHD.Visible = False
            Label_VBar_CHC.Visible = False
            Label_VBar_CHD.Visible = False
        End If

        ' Each channel branch sets Checked = False on the other three boxes. WinForms raises
        ' CheckedChanged only when the value really changes, so unchecking a ticked box re-enters
        ' its handler, which clears that channel's flag and calls this method again. The active
        ' box is only ever set to True here and never cleared, so it keeps the user's state when
        ' the combined flag is off. An ActiveCtrlChan outside 0 to 3 leaves every channel control
        ' as it was.
        If DAQNumberADCs = 1 Then
            If ActiveCtrlChan = 0 Then          'enable all controls for the active control channel
                If Flag_DisplaySignal = True Then
                    CheckBox_DisplaySignal_CHA.Checked = True
                End If
                CheckBox_DisplaySignal_CHB.Checked = False
                CheckBox_DisplaySignal_CHC.Checked = False
                CheckBox_DisplaySignal_CHD.Checked = False
                CheckBox_DisplaySignal_CHA.Enabled = True
                CheckBox_DisplaySignal_CHB.Enabled = False
                CheckBox_DisplaySignal_CHC.Enabled = False
                CheckBox_DisplaySignal_CHD.Enabled = False
                ' Flag_DisplayFFTSpectrum is the OR of the four per-channel flags. So if only
                ' channel C's spectrum was ticked and ActiveCtrlChan is 0, the tick moves to A
                ' here and C is unchecked just below.
                If Flag_DisplayFFTSpectrum = True Then
                    CheckBox_DisplaySpectrum_CHA.Checked = True
                End If
                CheckBox_DisplaySpectrum_CHB.Checked = False
                CheckBox_DisplaySpectrum_CHC.Checked = False
                CheckBox_DisplaySpectrum_CHD.Checked = False
                CheckBox_DisplaySpectrum_CHA.Enabled = True
                CheckBox_DisplaySpectrum_CHB.Enabled = False
                CheckBox_DisplaySpectrum_CHC.Enabled = False
                CheckBox_DisplaySpectrum_CHD.Enabled = False
                Button_VerticalScale_CHA.Visible = True
                Button_VerticalScale_CHB.Visible = False
                Button_VerticalScale_CHC.Visible = False
                Button_VerticalScale_CHD.Visible = False
                TrackBar_Voltage_CHA.Visible = True
                TrackBar_Voltage_CHB.Visible = False
                TrackBar_Voltage_CHC.Visible = False
                TrackBar_Voltage_CHD.Visible = False
                Label_VBar_CHA.Visible = True
                Label_VBar_CHB.Visible = False
                Label_VBar_CHC.Visible = False
                Label_VBar_CHD.Visible = False
            End If
            If ActiveCtrlChan = 1 Then          'enable all controls for the active control channel
                If Flag_DisplaySignal = True Then
                    CheckBox_DisplaySignal_CHB.Checked = True
                End If
                CheckBox_DisplaySignal_CHA.Checked = False
                CheckBox_DisplaySignal_CHC.Checked = False
                CheckBox_DisplaySignal_CHD.Checked = False
                CheckBox_DisplaySignal_CHA.Enabled = False
                CheckBox_DisplaySignal_CHB.Enabled = True
                CheckBox_DisplaySignal_CHC.Enabled = False
                CheckBox_DisplaySignal_CHD.Enabled = False
                If Flag_DisplayFFTSpectrum = True Then
                    CheckBox_DisplaySpectrum_CHB.Checked = True
                End If
                CheckBox_DisplaySpectrum_CHA.Checked = False
                CheckBox_DisplaySpectrum_CHC.Checked = False
                CheckBox_DisplaySpectrum_CHD.Checked = False
                CheckBox_DisplaySpectrum_CHA.Enabled = False
                CheckBox_DisplaySpectrum_CHB.Enabled = True
                CheckBox_DisplaySpectrum_CHC.Enabled = False
                CheckBox_DisplaySpectrum_CHD.Enabled = False
                Button_VerticalScale_CHA.Visible = False
                Button_VerticalScale_CHB.Visible = True
                Button_VerticalScale_CHC.Visible = False
                Button_VerticalScale_CHD.Visible = False
                TrackBar_Voltage_CHA.Visible = False
                TrackBar_Voltage_CHB.Visible = True
                TrackBar_Voltage_CHC.Visible = False
                TrackBar_Voltage_CHD.Visible = False
                Label_VBar_CHA.Visible = False
                Label_VBar_CHB.Visible = True
                Label_VBar_CHC.Visible = False
                Label_VBar_CHD.Visible = False
            End If
            If ActiveCtrlChan = 2 Then          'enable all controls for the active control channel
                If Flag_DisplaySignal = True Then
                    CheckBox_DisplaySignal_CHC.Checked = True
                End If
                CheckBox_DisplaySignal_CHA.Checked = False
                CheckBox_DisplaySignal_CHB.Checked = False
                CheckBox_DisplaySignal_CHD.Checked = False
                CheckBox_DisplaySignal_CHA.Enabled = False
                CheckBox_DisplaySignal_CHB.Enabled = False
                CheckBox_DisplaySignal_CHC.Enabled = True
                CheckBox_DisplaySignal_CHD.Enabled = False
                If Flag_DisplayFFTSpectrum = True Then
                    CheckBox_DisplaySpectrum_CHC.Checked = True
                End If
                CheckBox_DisplaySpectrum_CHA.Checked = False
                CheckBox_DisplaySpectrum_CHB.Checked = False
                CheckBox_DisplaySpectrum_CHD.Checked = False
                CheckBox_DisplaySpectrum_CHA.Enabled = False
                CheckBox_DisplaySpectrum_CHB.Enabled = False
                CheckBox_DisplaySpectrum_CHC.Enabled = True
                CheckBox_DisplaySpectrum_CHD.Enabled = False
                Button_VerticalScale_CHA.Visible = False
                Button_VerticalScale_CHB.Visible = False
                Button_VerticalScale_CHC.Visible = True
                Button_VerticalScale_CHD.Visible = False
                TrackBar_Voltage_CHA.Visible = False
                TrackBar_Voltage_CHB.Visible = False
                TrackBar_Voltage_CHC.Visible = True
                TrackBar_Voltage_CHD.Visible = False
                Label_VBar_CHA.Visible = False
                Label_VBar_CHB.Visible = False
                Label_VBar_CHC.Visible = True
                Label_VBar_CHD.Visible = False
            End If
            If ActiveCtrlChan = 3 Then          'enable all controls for the active control channel
                If Flag_DisplaySignal = True Then
                    CheckBox_DisplaySignal_CHD.Checked = True
                End If
                CheckBox_DisplaySignal_CHA.Checked = False
                CheckBox_DisplaySignal_CHB.Checked = False
                CheckBox_DisplaySignal_CHC.Checked = False
                CheckBox_DisplaySignal_CHA.Enabled = False
                CheckBox_DisplaySignal_CHB.Enabled = False
                CheckBox_DisplaySignal_CHC.Enabled = False
                CheckBox_DisplaySignal_CHD.Enabled = True
                If Flag_DisplayFFTSpectrum = True Then
                    CheckBox_DisplaySpectrum_CHD.Checked = True
                End If
                CheckBox_DisplaySpectrum_CHA.Checked = False
                CheckBox_DisplaySpectrum_CHB.Checked = False
                CheckBox_DisplaySpectrum_CHC.Checked = False
                CheckBox_DisplaySpectrum_CHA.Enabled = False
                CheckBox_DisplaySpectrum_CHB.Enabled = False
                CheckBox_DisplaySpectrum_CHC.Enabled = False
                CheckBox_DisplaySpectrum_CHD.Enabled = True
                Button_VerticalScale_CHA.Visible = False
                Button_VerticalScale_CHB.Visible = False
                Button_VerticalScale_CHC.Visible = False
                Button_VerticalScale_CHD.Visible = True
                TrackBar_Voltage_CHA.Visible = False
                TrackBar_Voltage_CHB.Visible = False
                TrackBar_Voltage_CHC.Visible = False
                TrackBar_Voltage_CHD.Visible = True
                Label_VBar_CHA.Visible = False
                Label_VBar_CHB.Visible = False
                Label_VBar_CHC.Visible = False
                Label_VBar_CHD.Visible = True
            End If
        End If
        ' The time-axis controls follow only Flag_DisplaySignal and not the ADC count, so they are
        ' hidden whenever the signal display is off, whatever channel is active.
        If Flag_DisplaySignal Then
            Button_TimeScale.Visible = True
            TrackBar_Time.Visible = True
            Label_DispTimeStart.Visible = True
            Label_DispTimeCenter.Visible = True
            Label_DispTimeEnd.Visible = True
        Else
            Button_TimeScale.Visible = False
            TrackBar_Time.Visible = False
            Label_DispTimeStart.Visible = False
            Label_DispTimeCenter.Visible = False
            Label_DispTimeEnd.Visible = False
        End If
        ' The frequency-axis controls and the FFT vertical scale button follow only the combined
        ' spectrum flag, so they stay shown while any channel's spectrum box is ticked.
        If Flag_DisplayFFTSpectrum Then
            Button_VerticalScale_FFT.Visible = True
            Button_FrequencyScale.Visible = True
            TrackBar_Frequency.Visible = True
            Label_DispFrequencyStart.Visible = True
            Label_DispFrequencyCenter.Visible = True
            Label_DispFrequencyEnd.Visible = True
        Else
            Button_VerticalScale_FFT.Visible = False
            Button_FrequencyScale.Visible = False
            TrackBar_Frequency.Visible = False
            Label_DispFrequencyStart.Visible = False
            Label_DispFrequencyCenter.Visible = False
            Label_DispFrequencyEnd.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Until Flag_DataAvailable is set this has no effect, so callers may use it before the first
    ''' acquisition. ProcessFFTSpectrum is always called ahead of DrawDataWindow, so a setting
    ''' changed by the caller, such as AverageMethod, is processed before the window is redrawn.
    ''' </summary>
    Private Sub UpdateGUI_SignalDisplay()
        If Flag_DataAvailable Then
            ProcessFFTSpectrum()
            DrawDataWindow()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Each spectrum box stores its own flag and then rebuilds Flag_DisplayFFTSpectrum as the OR of
    ''' all four, so the combined flag stays true while any one channel is ticked.
    ''' UpdateGUI_UserControls then shows or hides the axis controls. The held data is redrawn only
    ''' while acquisition is stopped; while it runs, this handler does not redraw.
    ''' </summary>
    Private Sub CheckBox_DisplaySpectrum_CHA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_DisplaySpectrum_CHA.CheckedChanged
        Flag_DisplayFFTSpectrum_CHA = CheckBox_DisplaySpectrum_CHA.Checked
        Flag_DisplayFFTSpectrum = Flag_DisplayFFTSpectrum_CHA Or Flag_DisplayFFTSpectrum_CHB Or Flag_DisplayFFTSpectrum_CHC Or Flag_DisplayFFTSpectrum_CHD
        UpdateGUI_UserControls()
        If Flag_DAQStopped Then
            UpdateGUI_SignalDisplay()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as channel A, for channel B's flag.
    ''' </summary>
    Private Sub CheckBox_DisplaySpectrum_CHB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_DisplaySpectrum_CHB.CheckedChanged
        Flag_DisplayFFTSpectrum_CHB = CheckBox_DisplaySpectrum_CHB.Checked
        Flag_DisplayFFTSpectrum = Flag_DisplayFFTSpectrum_CHA Or Flag_DisplayFFTSpectrum_CHB Or Flag_DisplayFFTSpectrum_CHC Or Flag_DisplayFFTSpectrum_CHD
        UpdateGUI_UserControls()
        If Flag_DAQStopped Then
            UpdateGUI_SignalDisplay()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as channel A, for channel C's flag.
    ''' </summary>
    Private Sub CheckBox_DisplaySpectrum_CHC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_DisplaySpectrum_CHC.CheckedChanged
        Flag_DisplayFFTSpectrum_CHC = CheckBox_DisplaySpectrum_CHC.Checked
        Flag_DisplayFFTSpectrum = Flag_DisplayFFTSpectrum_CHA Or Flag_DisplayFFTSpectrum_CHB Or Flag_DisplayFFTSpectrum_CHC Or Flag_DisplayFFTSpectrum_CHD
        UpdateGUI_UserControls()
        If Flag_DAQStopped Then
            UpdateGUI_SignalDisplay()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as channel A, for channel D's flag.
    ''' </summary>
    Private Sub CheckBox_DisplaySpectrum_CHD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_DisplaySpectrum_CHD.CheckedChanged
        Flag_DisplayFFTSpectrum_CHD = CheckBox_DisplaySpectrum_CHD.Checked
        Flag_DisplayFFTSpectrum = Flag_DisplayFFTSpectrum_CHA Or Flag_DisplayFFTSpectrum_CHB Or Flag_DisplayFFTSpectrum_CHC Or Flag_DisplayFFTSpectrum_CHD
        UpdateGUI_UserControls()
        If Flag_DAQStopped Then
            UpdateGUI_SignalDisplay()
        End If
    End Sub

    ''' <summary>
    ''' The selected index is passed as the attenuation for the channel in ActiveCtrlChan, not for a
    ''' channel picked on this control. An index of -1, as when the selection is cleared, is passed
    ''' on unchanged. With no board open the choice stays only in the combo box.
    ''' </summary>
    Private Sub ComboBox_Attenuation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Attenuation.SelectedIndexChanged
        If Flag_BoardOpened = True Then
            DAQ_SetAttenuation(ActiveCtrlChan, ComboBox_Attenuation.SelectedIndex)
        End If
    End Sub

    Private Sub NumUD_AWG_WFMFrequency_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUD_AWG_WFMFrequency.MouseUp
        ' A click in a field's text reaches the NumericUpDown as MouseUp; Mono never raises its
        ' Click. These IDs must match the cases in ReselectActiveControl and
        ' NumUD_Increment_ValueChanged.
        ReselectActiveControl(5)                    'frequency has ID = 5
    End Sub

    ''' <summary>
    ''' Unlike the other waveform values, frequency is also stored per AWG channel in WFM_Frequency
    ''' before it is sent, so that array holds the last frequency sent to each channel.
    ''' </summary>
    Private Sub NumUD_AWG_Frequency_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUD_AWG_WFMFrequency.ValueChanged
        If Flag_BoardOpened = True Then
            WFM_Frequency(AWG_ActiveChannel) = NumUD_AWG_WFMFrequency.Value
            AWG_SetFrequency(AWG_ActiveChannel, WFM_Frequency(AWG_ActiveChannel))
        End If
    End Sub

    ''' <summary>
    ''' AWG_ActiveChannel is updated before the GUI is refreshed. The value handlers in this file
    ''' send to AWG_ActiveChannel, so any ValueChanged raised during the refresh goes to the newly
    ''' chosen channel.
    ''' </summary>
    Private Sub ComboBox_AWGChannel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_AWGChannel.SelectedIndexChanged
        If Flag_BoardOpened = True Then                 'select a different AWG channel
            AWG_ActiveChannel = ComboBox_AWGChannel.SelectedIndex
            UpdateGUIForAWGChannel(AWG_ActiveChannel)       'update GUI according to the active AWG channel parameters
        End If
    End Sub

    ''' <summary>
    ''' The combo box index is passed directly as the waveform type, so the list order must match
    ''' the values AWG_SetWaveformType expects.
    ''' </summary>
    Private Sub ComboBox_WFMType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_WFMType.SelectedIndexChanged
        If Flag_BoardOpened = True Then
            AWG_SetWaveformType(AWG_ActiveChannel, ComboBox_WFMType.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Moves the yellow highlight and the shared step box to the control with the given ID. The
    ''' previously active control is first reset to white. An ID that matches none of 1 to 5 resets
    ''' nothing and highlights nothing, but it is still stored.
    ''' </summary>
    Private Sub ReselectActiveControl(ByVal ControlID As Integer)
        Select Case AWG_ActiveControlID
            Case 1  'NumUD_AWG_WFMAmplitude
                NumUD_AWG_WFMAmplitude.BackColor = System.Drawing.Color.White
            Case 2  'NumUD_AWG_WFMOffset
                NumUD_AWG_WFMOffset.BackColor = System.Drawing.Color.White
            Case 3  'NumUD_AWG_WFMPhase
                NumUD_AWG_WFMPhase.BackColor = System.Drawing.Color.White
            Case 4  'NumUD_AWG_WFMDutycycle
                NumUD_AWG_WFMDutycycle.BackColor = System.Drawing.Color.White
            Case 5  'NumUD_AWG_WFMFrequency
                NumUD_AWG_WFMFrequency.BackColor = System.Drawing.Color.White
        End Select

        ' The ID must be stored before NumUD_Increment.Value is set below. That assignment raises
        ' NumUD_Increment_ValueChanged when the value changes, and that handler writes the step
        ' into the control named by AWG_ActiveControlID. If the ID were stored afterwards, the new
        ' control's step would be written into the previous control.
        AWG_ActiveControlID = ControlID

        Select Case ControlID
            Case 1  'NumUD_AWG_WFMAmplitude
                NumUD_AWG_WFMAmplitude.BackColor = System.Drawing.Color.Yellow
                ' Setting Value throws if this control's Increment lies outside NumUD_Increment's
                ' Minimum and Maximum.
                NumUD_Increment.Value = NumUD_AWG_WFMAmplitude.Increment
            Case 2  'NumUD_AWG_WFMOffset
                NumUD_AWG_WFMOffset.BackColor = System.Drawing.Color.Yellow
                NumUD_Increment.Value = NumUD_AWG_WFMOffset.Increment
            Case 3  'NumUD_AWG_WFMPhase
                NumUD_AWG_WFMPhase.BackColor = System.Drawing.Color.Yellow
                NumUD_Increment.Value = NumUD_AWG_WFMPhase.Increment
            Case 4  'NumUD_AWG_WFMDutycycle
                NumUD_AWG_WFMDutycycle.BackColor = System.Drawing.Color.Yellow
                NumUD_Increment.Value = NumUD_AWG_WFMDutycycle.Increment
            Case 5  'NumUD_AWG_WFMFrequency
                NumUD_AWG_WFMFrequency.BackColor = System.Drawing.Color.Yellow
                NumUD_Increment.Value = NumUD_AWG_WFMFrequency.Increment
        End Select
    End Sub

    ''' <summary>
    ''' Clicking the amplitude box makes it the target of the step box.
    ''' </summary>
    Private Sub NumUD_AWG_WFMAmplitude_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUD_AWG_WFMAmplitude.MouseUp
        ReselectActiveControl(1)                    'amplitude has ID = 1
    End Sub

    ''' <summary>
    ''' Amplitude is sent as the box's value unchanged, to AWG_ActiveChannel only.
    ''' </summary>
    Private Sub NumUD_AWG_WFMAmplitude_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUD_AWG_WFMAmplitude.ValueChanged
        If Flag_BoardOpened = True Then
            AWG_SetAmplitude(AWG_ActiveChannel, NumUD_AWG_WFMAmplitude.Value)
        End If
    End Sub

    ''' <summary>
    ''' The offset box uses ID 2, and ReselectActiveControl and NumUD_Increment_ValueChanged use the
    ''' same ID for it.
    ''' </summary>
    Private Sub NumUD_AWG_WFMOffset_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUD_AWG_WFMOffset.MouseUp
        ReselectActiveControl(2)                    'offset has ID = 2
    End Sub

    Private Sub NumUD_AWG_WFMOffset_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUD_AWG_WFMOffset.ValueChanged
        If Flag_BoardOpened = True Then
            AWG_SetOffset(AWG_ActiveChannel, NumUD_AWG_WFMOffset.Value)
        End If
    End Sub

    Private Sub NumUD_AWG_WFMPhase_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUD_AWG_WFMPhase.MouseUp
        ReselectActiveControl(3)                    'phase has ID = 3
    End Sub

    Private Sub NumUD_AWG_WFMPhase_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUD_AWG_WFMPhase.ValueChanged
        If Flag_BoardOpened = True Then
            ' The box shows degrees and the value sent is radians: 90 becomes 90 / 180 * π ≈
            ' 1.5708. The Decimal quotient becomes a Double when it is multiplied by Math.PI.
            AWG_SetPhase(AWG_ActiveChannel, NumUD_AWG_WFMPhase.Value / 180 * Math.PI)
        End If
    End Sub

    Private Sub NumUD_AWG_WFMDutycycle_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUD_AWG_WFMDutycycle.MouseUp
        ReselectActiveControl(4)                    'duty cycle has ID = 4
    End Sub

    Private Sub NumUD_AWG_Dutycycle_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUD_AWG_WFMDutycycle.ValueChanged
        If Flag_BoardOpened = True Then
            ' The box holds a percentage and the value sent is a fraction, so 25 becomes 0.25. The
            ' Decimal is converted to Double first, so the division is done in Double.
            AWG_SetDutycycle(AWG_ActiveChannel, CDbl(NumUD_AWG_WFMDutycycle.Value) / 100)
        End If
    End Sub

    ''' <summary>
    ''' Writes the new step into the box that AWG_ActiveControlID names. If no ID matches, the step
    ''' is kept only in this box. When ReselectActiveControl sets this box's value, this handler
    ''' writes that same step back to the control it was read from.
    ''' </summary>
    Private Sub NumUD_Increment_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUD_Increment.ValueChanged
        Select Case AWG_ActiveControlID
            Case 1  'NumUD_AWG_WFMAmplitude
                NumUD_AWG_WFMAmplitude.Increment = NumUD_Increment.Value
            Case 2  'NumUD_AWG_WFMOffset
                NumUD_AWG_WFMOffset.Increment = NumUD_Increment.Value
            Case 3  'NumUD_AWG_WFMPhase
                NumUD_AWG_WFMPhase.Increment = NumUD_Increment.Value
            Case 4  'NumUD_AWG_WFMDutycycle
                NumUD_AWG_WFMDutycycle.Increment = NumUD_Increment.Value
            Case 5  'NumUD_AWG_WFMFrequency
                NumUD_AWG_WFMFrequency.Increment = NumUD_Increment.Value
        End Select
    End Sub

    ''' <summary>
    ''' Output is switched for AWG_ActiveChannel only, using the check state as given.
    ''' </summary>
    Private Sub CheckBox_AWG_ChanOnOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_AWG_ChanOnOff.CheckedChanged
        If Flag_BoardOpened = True Then
            AWG_EnableOutput(AWG_ActiveChannel, CheckBox_AWG_ChanOnOff.Checked)
        End If
    End Sub

    ''' <summary>
    ''' One call covers all channels, so this does not depend on AWG_ActiveChannel.
    ''' </summary>
    Private Sub Btn_AWGSyncAllChannels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_AWGSyncAllChannels.Click
        If Flag_BoardOpened = True Then
            AWG_SyncAllChannels()
        End If
    End Sub

    ''' <summary>
    ''' Each click flips Flag_Measurement and shows the state through the button's text colour.
    ''' Turning it on while acquisition is stopped processes, redraws and shows results for the data
    ''' already held. Turning it off changes only the colour and starts no redraw here.
    ''' </summary>
    Private Sub Button_Measure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Measure.Click
        Flag_Measurement = Not Flag_Measurement

        If Flag_Measurement Then
            Button_Measure.ForeColor = Color.Red

            If Flag_DAQStopped Then
                UpdateGUI_SignalDisplay()               'process FFT spectrum and draw data windows
                UpdateGUI_MeasurementResults()
            End If
        Else
            Button_Measure.ForeColor = Color.Black
        End If
    End Sub

    Private Sub Button_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_About.Click
        ' Opens the about form modally, so this handler returns only after that form is closed.
        Dialog_About.ShowDialog()

    End Sub

    ''' <summary>
    ''' The index is stored as the averaging method. While acquisition is stopped, the held data is
    ''' then processed and redrawn at once.
    ''' </summary>
    Private Sub ComboBox_AverageMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_AverageMethod.SelectedIndexChanged
        AverageMethod = ComboBox_AverageMethod.SelectedIndex
        If Flag_DAQStopped Then
            UpdateGUI_SignalDisplay()
        End If
    End Sub

    ''' <summary>
    ''' Only the style index is stored. Unlike AverageMethod, no redraw is started from here.
    ''' </summary>
    Private Sub ComboBox_DisplayStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_DisplayStyle.SelectedIndexChanged
        DisplayStyle = ComboBox_DisplayStyle.SelectedIndex
    End Sub

    ''' <summary>
    ''' Writes the held samples to a text file the user picks. If Flag_DataAvailable is unset or the
    ''' dialog is cancelled, it returns without creating a file or showing a message. The file gets
    ''' six header lines, then one line per sample index from 0 to DAQRecordLength - 1; a
    ''' DAQRecordLength of 0 writes only the header.
    ''' </summary>
    Private Sub Button_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Save.Click
        Dim fName As String
        Dim Fso As FileStream
        Dim Info As Byte()
        Dim Row As String
        Dim i, j, NumRecords As Integer
        Dim Dialog_SaveDataFile As New SaveFileDialog()
        Try
            If Flag_DataAvailable Then
                Dialog_SaveDataFile.Title = "Save data file..."
                Dialog_SaveDataFile.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
                ' The start folder is the program's folder plus a Data subfolder, joined with a
                ' backslash.
                Dialog_SaveDataFile.InitialDirectory = Application.StartupPath() + "\Data"     'Initial path of the dialog
                If Dialog_SaveDataFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    fName = Dialog_SaveDataFile.FileName
                    ' FileMode.Create replaces any existing file of that name, and FileShare.None
                    ' keeps others from opening it until it is closed.
                    Fso = File.Open(fName, FileMode.Create, FileAccess.Write, FileShare.None)
                    Row = "LORVARA DAQ acquired data file" & Environment.NewLine
                    ' GetBytes returns only the encoded characters, so no byte-order mark is
                    ' written even though the encoding is built with one enabled. Each line is
                    ' encoded and written separately.
                    Info = New UTF8Encoding(True).GetBytes(Row)
                    Fso.Write(Info, 0, Info.Length)

                    Row = "Hardware model: " & CardModelString & Environment.NewLine
                    Info = New UTF8Encoding(True).GetBytes(Row)
                    Fso.Write(Info, 0, Info.Length)

                    ' For example, DAQRecordNumber = 1000 gives NumRecords = 256, and the header
                    ' reports 256; a value of 40 gives 40. A value of 0 or less leaves every data
                    ' line with only its index.
                    If DAQRecordNumber <= 256 Then  'LORVARA DAQ save data into a txt files with no more than 256 records
                        NumRecords = DAQRecordNumber
                    Else
                        NumRecords = 256
                    End If
                    ' Format without a pattern gives the number's general string in the current
                    ' culture.
                    Row = "Record Number: " & Format(NumRecords) & Environment.NewLine
                    Info = New UTF8Encoding(True).GetBytes(Row)
                    Fso.Write(Info, 0, Info.Length)

                    Row = "Record Length: " & Format(DAQRecordLength) & Environment.NewLine
                    Info = New UTF8Encoding(True).GetBytes(Row)
                    Fso.Write(Info, 0, Info.Length)

                    Row = "Sampling Rate (MHz): " & Format(DAQSamplingRate) & Environment.NewLine
                    Info = New UTF8Encoding(True).GetBytes(Row)
                    Fso.Write(Info, 0, Info.Length)

                    Row = "Signal voltage range (mV): " & Format(Voltage_Range_Signal) & Environment.NewLine
                    Info = New UTF8Encoding(True).GetBytes(Row)
                    Fso.Write(Info, 0, Info.Length)

                    ' With one ADC only the active control channel's buffer is written. Records
                    ' lie one after another in a single array, so sample i of record j is at j *
                    ' DAQRecordLength + i. With DAQRecordLength = 1024, sample 5 of record 2 is
                    ' element 2053. An ActiveCtrlChan outside 0 to 3 writes lines that hold only
                    ' the index.
                    If DAQNumberADCs = 1 Then
                        For i = 0 To CInt(DAQRecordLength - 1)
                            Row = Format(i)
                            If ActiveCtrlChan = 0 Then
                                For j = 0 To NumRecords - 1
                                    Row = Row & "," & Format(RawData_CHA(j * DAQRecordLength + i))
                                Next
                            End If
                            If ActiveCtrlChan = 1 Then
                                For j = 0 To NumRecords - 1
                                    Row = Row & "," & Format(RawData_CHB(j * DAQRecordLength + i))
                                Next
                            End If
                            If ActiveCtrlChan = 2 Then
                                For j = 0 To NumRecords - 1
                                    Row = Row & "," & Format(RawData_CHC(j * DAQRecordLength + i))
                                Next
                            End If
                            If ActiveCtrlChan = 3 Then
                                For j = 0 To NumRecords - 1
                                    Row = Row & "," & Format(RawData_CHD(j * DAQRecordLength + i))
                                Next
                            End If
                            Row = Row & Environment.NewLine
                            Info = New UTF8Encoding(True).GetBytes(Row)
                            Fso.Write(Info, 0, Info.Length)
                        Next
                    End If
                    ' Two or three ADCs write only A and B for each record; C and D are added only
                    ' when DAQNumberADCs is exactly 4.
                    If DAQNumberADCs > 1 Then
                        For i = 0 To CInt(DAQRecordLength - 1)
                            Row = Format(i)
                            For j = 0 To NumRecords - 1
                                ' For each record the four channels are written side by side. A
                                ' line therefore holds the sample index followed by 4 * NumRecords
                                ' values: A,B,C,D for record 0, then A,B,C,D for record 1, and so
                                ' on. Two ADCs write A,B per record in the same way.
                                Row = Row & "," & Format(RawData_CHA(j * DAQRecordLength + i)) & "," & Format(RawData_CHB(j * DAQRecordLength + i))
                                If DAQNumberADCs = 4 Then Row = Row & "," & Format(RawData_CHC(j * DAQRecordLength + i)) & "," & Format(RawData_CHD(j * DAQRecordLength + i))
                            Next
                            Row = Row & Environment.NewLine
                            Info = New UTF8Encoding(True).GetBytes(Row)
                            Fso.Write(Info, 0, Info.Length)
                        Next
                    End If
                    ' The stream is closed here only on the success path; a failed write is closed
                    ' in the Catch block.
                    Fso.Close()
                End If
            End If
        Catch ex As Exception
            ' Any failure from opening through writing ends here. The user sees the message, and
            ' whatever rows were not yet written are left out of the file. The file is closed so
            ' that it is not left locked; a close that fails on the same fault still releases it.
            Try
                ' Fso is Nothing when the failure came before File.Open returned, so in that case
                ' there is nothing to close.
                If Fso IsNot Nothing Then Fso.Close()
            Catch
            End Try
            MsgBox("File save error!" & vbCrLf & ex.Message)
        End Try
    End Sub

End Class
