' Sets up the main form for the detected acquisition card and keeps the card's settings and the
' form's controls in step. InitializeSystem creates a default FFT engine, lists every card the
' card API reports in the device dialog's tree, then opens the requested card. FinalizeSystem
' closes the card and then the DSP layer. Settings flow both ways: UpdateCardParamstoGUI pulls
' current values from the card into the combo boxes and numeric controls, while
' ReadDAQSettingsFromGUI copies the controls into form-level fields that PlanFFTEngine then uses
' to size the FFT and the per-channel buffers. Trigger and record-number handlers only raise
' Flag_DAQParametersChanged and do not write to the card.
Imports System.Runtime.InteropServices
Partial Public Class Form_CALRIVIK
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets channel checkbox state from the model ID held in DAQTypeID. IDs 2, 4 and 5 show all
    ''' four channels, clear and disable B to D, and disable the AWG tab. IDs 6 and 9 show only A
    ''' and B, enable and tick their signal boxes, and enable the AWG tab. IDs 7 and 8 only make
    ''' channel B's boxes visible. Any other ID changes nothing, so the controls keep their previous
    ''' state.
    ''' </summary>
    Private Sub CustomizeGUIforCard_old()
        If DAQTypeID = 5 Or DAQTypeID = 4 Or DAQTypeID = 2 Then
            Me.CheckBox_DisplaySignal_CHA.Visible = True
            Me.CheckBox_DisplaySignal_CHB.Visible = True
            Me.CheckBox_DisplaySignal_CHC.Visible = True
            Me.CheckBox_DisplaySignal_CHD.Visible = True
            Me.CheckBox_DisplaySpectrum_CHA.Visible = True
            Me.CheckBox_DisplaySpectrum_CHB.Visible = True
            Me.CheckBox_DisplaySpectrum_CHC.Visible = True
            Me.CheckBox_DisplaySpectrum_CHD.Visible = True
            ' B to D are unchecked before they are disabled, so none of them stays selected once
            ' its box can no longer be changed.
            Me.CheckBox_DisplaySignal_CHB.Checked = False
            Me.CheckBox_DisplaySpectrum_CHB.Checked = False
            Me.CheckBox_DisplaySignal_CHC.Checked = False
            Me.CheckBox_DisplaySpectrum_CHC.Checked = False
            Me.CheckBox_DisplaySignal_CHD.Checked = False
            Me.CheckBox_DisplaySpectrum_CHD.Checked = False
            Me.CheckBox_DisplaySignal_CHB.Enabled = False
            Me.CheckBox_DisplaySpectrum_CHB.Enabled = False
            Me.CheckBox_DisplaySignal_CHC.Enabled = False
            Me.CheckBox_DisplaySpectrum_CHC.Enabled = False
            Me.CheckBox_DisplaySignal_CHD.Enabled = False
            Me.CheckBox_DisplaySpectrum_CHD.Enabled = False

            Me.TabPage_AWG.Enabled = False
        End If

        If DAQTypeID = 6 Then
            Me.CheckBox_DisplaySignal_CHA.Visible = True
            Me.CheckBox_DisplaySpectrum_CHA.Visible = True
            Me.CheckBox_DisplaySignal_CHB.Visible = True
            Me.CheckBox_DisplaySpectrum_CHB.Visible = True
            Me.CheckBox_DisplaySignal_CHC.Visible = False
            Me.CheckBox_DisplaySpectrum_CHC.Visible = False
            Me.CheckBox_DisplaySignal_CHD.Visible = False
            Me.CheckBox_DisplaySpectrum_CHD.Visible = False

            Me.CheckBox_DisplaySignal_CHA.Enabled = True
            Me.CheckBox_DisplaySpectrum_CHA.Enabled = True
            ' Only the signal boxes are ticked here; the spectrum boxes keep whatever checked
            ' state they already had.
            Me.CheckBox_DisplaySignal_CHA.Checked = True
            Me.CheckBox_DisplaySignal_CHB.Enabled = True
            Me.CheckBox_DisplaySpectrum_CHB.Enabled = True
            Me.CheckBox_DisplaySignal_CHB.Checked = True

            Me.TabPage_AWG.Enabled = True
        End If

        ' For IDs 7 and 8 only visibility changes; enabled and checked states and the AWG tab keep
        ' whatever an earlier call set.
        If DAQTypeID = 7 Then
            Me.CheckBox_DisplaySignal_CHB.Visible = True
            Me.CheckBox_DisplaySpectrum_CHB.Visible = True
        End If
        If DAQTypeID = 8 Then
            Me.CheckBox_DisplaySignal_CHB.Visible = True
            Me.CheckBox_DisplaySpectrum_CHB.Visible = True
        End If
        If DAQTypeID = 9 Then
            Me.CheckBox_DisplaySignal_CHA.Visible = True
            Me.CheckBox_DisplaySpectrum_CHA.Visible = True
            Me.CheckBox_DisplaySignal_CHB.Visible = True
            Me.CheckBox_DisplaySpectrum_CHB.Visible = True
            Me.CheckBox_DisplaySignal_CHC.Visible = False
            Me.CheckBox_DisplaySpectrum_CHC.Visible = False
            Me.CheckBox_DisplaySignal_CHD.Visible = False
            Me.CheckBox_DisplaySpectrum_CHD.Visible = False
            Me.CheckBox_DisplaySignal_CHA.Enabled = True
            Me.CheckBox_DisplaySpectrum_CHA.Enabled = True
            Me.CheckBox_DisplaySignal_CHA.Checked = True
            Me.CheckBox_DisplaySignal_CHB.Enabled = True
            Me.CheckBox_DisplaySpectrum_CHB.Enabled = True
            Me.CheckBox_DisplaySignal_CHB.Checked = True
            Me.TabPage_AWG.Enabled = True
        End If

    End Sub
    Public Sub InitializeSystem(ByVal DeviceID As Integer)
        ' A 1024-point complex engine exists before any card is opened; PlanFFTEngine later
        ' replaces it with a real-input engine sized to the record length.
        PSF_FFTEngine = New FFTEngine(1024, True)

        Dim BusID As Integer
        Dim FunctionID As Integer
        Dim SlotID As Integer
        Dim DeviceNum As Integer
        Dim DeviceInstanceIDbuffer As Integer
        Dim VendorIDBuffer As Integer
        Dim IrqIDBuffer As Integer
        Dim I As Integer


        ' The card count comes back through the ByRef argument. A count of zero skips the scan,
        ' but OpenDAQ is still called with DeviceID.
        APIs.DAQ_CheckSystem(DeviceNum)
        If DeviceNum > 0 Then
            For I = 0 To DeviceNum - 1    'scan all cards
                APIs.DAQ_GetDeviceInfo(I, VendorIDBuffer, DeviceInstanceIDbuffer, BusID, SlotID, FunctionID, IrqIDBuffer)
                ' DAQTypeID is overwritten on each pass, so after the loop it holds the model of
                ' the last card scanned, not necessarily the card chosen by DeviceID. GetDAQInfo
                ' reads the model again for CardSelected.
                APIs.DAQ_GetDeviceModel(I, DAQTypeID)
                ' Format with an empty pattern gives plain digits: bus 3 produces "PCIe Bus 3: "
                ' followed by the name from GetDAQDeviceModelString.
                CardModelString = "PCIe Bus " + Format(BusID, "") + ": " + GetDAQDeviceModelString(DAQTypeID)
                ' Entries are appended under the tree's first root node, so that node must already
                ' exist. Nothing clears the node first, so a second call adds duplicate entries.
                Dialog_Device.TreeView_System.Nodes.Item(0).Nodes.Add(CardModelString)
            Next I
        End If
        OpenDAQ(DeviceID)
    End Sub
    ''' <summary>
    ''' The codes returned by the card are used directly as combo indices, so each combo's item
    ''' order must match the card's code order. Setting SelectedIndex raises SelectedIndexChanged;
    ''' for gain, this writes the same value back to the card when Flag_BoardOpened is set.
    ''' </summary>
    Private Sub UpdateChannelSpecificParams()
        APIs.DAQ_GetCoupling(ActiveCtrlChan, DAQCoupling)
        ComboBox_Coupling.SelectedIndex = DAQCoupling
        APIs.DAQ_GetTermination(ActiveCtrlChan, DAQTermination)
        ComboBox_Termination.SelectedIndex = DAQTermination
        APIs.DAQ_GetAttenuation(ActiveCtrlChan, DAQAttenuation)
        ComboBox_Attenuation.SelectedIndex = DAQAttenuation
        APIs.DAQ_GetGain(ActiveCtrlChan, DAQGainID)
        ComboBox_Gain.SelectedIndex = DAQGainID
    End Sub
    Private Sub UpdateCardParamstoGUI()
        Dim returnedValue As Integer
        UpdateChannelSpecificParams()

        APIs.DAQ_GetRecordLength(returnedValue)
        ' A non-positive result leaves both the field and the control unchanged. Assigning a
        ' NumericUpDown Value outside its Minimum to Maximum range throws.
        If returnedValue > 0 Then
            DAQRecordLength = CUInt(returnedValue)
            NumUD_DAQRecordLength.Value = DAQRecordLength
        End If

        APIs.DAQ_GetRecordNumber(returnedValue)
        If returnedValue > 0 Then
            DAQRecordNumber = CUInt(returnedValue)
            ' Setting this Value raises NumUD_RecordNumber_ValueChanged, which resizes the
            ' display-line limit and raises Flag_DAQParametersChanged.
            NumUD_DAQRecordNumber.Value = DAQRecordNumber
        End If

        APIs.DAQ_GetTrigger(DAQTrigger)
        ComboBox_Trigger.SelectedIndex = DAQTrigger

        ' The call returns both the rate index and the rate itself; only the index drives the
        ' combo.
        APIs.DAQ_GetSamplingRate(DAQSamplingRateID, DAQSamplingRate)
        ComboBox_SamplingRate.SelectedIndex = DAQSamplingRateID
    End Sub

    ''' <summary>
    ''' Refreshes the model ID for CardSelected, together with the voltage range and the
    ''' voltage-point count. ReadDAQSettingsFromGUI later uses that count as the trackbar maximum.
    ''' </summary>
    Private Sub GetDAQInfo()
        APIs.DAQ_GetDeviceModel(CardSelected, DAQTypeID)
        APIs.DAQ_GetVerticalInfo(Voltage_Range_Signal, TotalVoltagePoints)
        SetDAQParametersBasedOnBoardType()
    End Sub
    Private Sub SetDAQParametersBasedOnBoardType()
        CardModelString = GetDAQDeviceModelString(DAQTypeID)
        Me.ToolStripStatusLabel_DAQModel.Text = CardModelString

    End Sub

    ''' <summary>
    ''' IDs without a case, including 0 and 3, fall through to "No card".
    ''' </summary>
    Private Function GetDAQDeviceModelString(ByVal DeviceTypeID As Integer) As String
        Select Case DeviceTypeID
            Case 1
                GetDAQDeviceModelString = "Altera demo card"
            Case 2
                GetDAQDeviceModelString = "Thorlabs QEPAS DAQ"
            Case 4
                GetDAQDeviceModelString = "LORVARA DAQ0504ME"
            Case 5
                GetDAQDeviceModelString = "LORVARA DAQ0504M"
            Case 6
                GetDAQDeviceModelString = "LORVARA DAQ1502S"
            Case 7
                GetDAQDeviceModelString = "LORVARA DAQ5004M"
            Case 8
                GetDAQDeviceModelString = "LORVARA DAQ0754S"
            Case 9
                GetDAQDeviceModelString = "LORVARA DAQ2502S"
            Case 10
                GetDAQDeviceModelString = "LORVARA DAQ2504M"
            Case Else
                GetDAQDeviceModelString = "No card"
        End Select
    End Function

    Public Sub FinalizeSystem()
        ' The card is closed before the DSP layer is finalized.
        CloseDAQ()
        APIs.DSP_Finalize()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs)
        ' Only sets the flag; the actual stop happens wherever Flag_StopAcquisition is read.
        Flag_StopAcquisition = True
    End Sub
    Private Sub NUD_DisplayLine_ValueChanged(sender As System.Object, e As System.EventArgs) Handles NumUD_DisplayLine.ValueChanged
        DisplayLineID = Convert.ToInt64(NumUD_DisplayLine.Value)
        ' Redraws immediately only while acquisition is stopped; otherwise this handler changes
        ' only DisplayLineID.
        If Flag_DAQStopped = True Then
            UpdateGUI_SignalDisplay()
        End If
    End Sub

    Private Sub Btn_BoardConfiguration_Click(sender As System.Object, e As System.EventArgs) Handles Btn_BoardConfiguration.Click
        If Flag_BoardOpened Then
            Form_BoardConfig.Show()
        End If
    End Sub

    Private Sub ComboBox_Gain_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_Gain.SelectedIndexChanged
        If Flag_BoardOpened Then
            ' Gain is written to the card at once, unlike trigger and record-number changes, which
            ' only raise Flag_DAQParametersChanged.
            APIs.DAQ_SetGain(CUInt(ActiveCtrlChan), CUInt(ComboBox_Gain.SelectedIndex))
        End If

    End Sub

    Private Sub ComboBox_Trigger_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_Trigger.SelectedIndexChanged
        Flag_DAQParametersChanged = True
    End Sub

    Private Sub NumUD_RecordNumber_ValueChanged(sender As System.Object, e As System.EventArgs) Handles NumUD_DAQRecordNumber.ValueChanged
        ' Display lines are zero-based: 100 records give a maximum of 99, and a single record
        ' gives 0.
        NumUD_DisplayLine.Maximum = NumUD_DAQRecordNumber.Value - 1
        Flag_DAQParametersChanged = True

    End Sub
    Private Sub PlanFFTEngine()
        Dim TotalPointsLOG2 As Integer
        Try
            'plan FFT engine in IPP based on updated recored length
            TotalPointsLOG2 = CInt(Math.Ceiling(Math.Log(DAQRecordLength) / Math.Log(2.0)))
            PSF_FFTLength = CInt(Math.Pow(2.0, TotalPointsLOG2))
            TotalDataPoints_fft = CUInt(PSF_FFTLength / 2)  'unique points in frequency domain
            PSF_FFTEngine = New FFTEngine(PSF_FFTLength, False) 'true: complex number FFT, false: real   number FFT

            ' With two ADCs only channels A and B are allocated; one or four ADCs allocate all
            ' four channels; any other count leaves the arrays as they were. Raw buffers hold all
            ' records back to back, so length 1000 with 10 records gives indices 0 to 9999.
            ' Spectrum buffers use FFT length times records, here 1024 times 10.
            If DAQNumberADCs = 2 Then
                ReDim RawData_CHA(DAQRecordLength * DAQRecordNumber - 1)
                ReDim RawData_CHB(DAQRecordLength * DAQRecordNumber - 1)
                ReDim RawData_CHA_Averaged(DAQRecordLength - 1)
                ReDim RawData_CHB_Averaged(DAQRecordLength - 1)
                ReDim PSFIntensity_CHA(PSF_FFTLength * DAQRecordNumber - 1)
                ReDim PSFIntensity_CHB(PSF_FFTLength * DAQRecordNumber - 1)
            End If
            If DAQNumberADCs = 1 Or DAQNumberADCs = 4 Then
                ReDim RawData_CHA(DAQRecordLength * DAQRecordNumber - 1)
                ReDim RawData_CHB(DAQRecordLength * DAQRecordNumber - 1)
                ReDim RawData_CHC(DAQRecordLength * DAQRecordNumber - 1)
                ReDim RawData_CHD(DAQRecordLength * DAQRecordNumber - 1)
                ReDim RawData_CHA_Averaged(DAQRecordLength - 1)
                ReDim RawData_CHB_Averaged(DAQRecordLength - 1)
                ReDim RawData_CHC_Averaged(DAQRecordLength - 1)
                ReDim RawData_CHD_Averaged(DAQRecordLength - 1)
                ReDim PSFIntensity_CHA(PSF_FFTLength * DAQRecordNumber - 1)
                ReDim PSFIntensity_CHB(PSF_FFTLength * DAQRecordNumber - 1)
                ReDim PSFIntensity_CHC(PSF_FFTLength * DAQRecordNumber - 1)
                ReDim PSFIntensity_CHD(PSF_FFTLength * DAQRecordNumber - 1)
            End If
        Catch ex As Exception
            MsgBox("Memory allocation error! Please try other settings." + vbCrLf + ex.Message)
            ' Arrays that were already reallocated before the failure keep their new sizes; the
            ' flag records the error for code elsewhere to check.
            Flag_SystemError = True
        End Try

    End Sub
    ''' <summary>
    ''' read DAQ settings from GUI
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReadDAQSettingsFromGUI()

        'get settings from user interface
        DAQRecordNumber = Convert.ToUInt32(NumUD_DAQRecordNumber.Value)
        ' These fields are what PlanFFTEngine sizes its buffers from, so they must be read before
        ' it runs.
        DAQRecordLength = Convert.ToUInt32(NumUD_DAQRecordLength.Value)
        DAQTrigger = ComboBox_Trigger.SelectedIndex
        DAQSamplingRateID = ComboBox_SamplingRate.SelectedIndex
        ' Each step of the rate index halves the rate. For example, a maximum of 250 MHz with 2
        ' ADCs and index 1 gives 250 × 2 / 2 × 2 = 500.
        DAQTheoreticalDataRate_MBPerSec = DAQMaxSamplingRateMHz * DAQNumberADCs / Math.Pow(2, DAQSamplingRateID) * 2
        ActiveCtrlChan = ComboBox_InputChannel.SelectedIndex

        UpdateGUI_UserControls()

        ' An index outside 0 to 3, such as -1 when nothing is selected, ticks no spectrum box.
        If Flag_DisplayFFTSpectrum = True Then
            Select Case ActiveCtrlChan
                Case 0
                    CheckBox_DisplaySpectrum_CHA.Checked = True
                Case 1
                    CheckBox_DisplaySpectrum_CHB.Checked = True
                Case 2
                    CheckBox_DisplaySpectrum_CHC.Checked = True
                Case 3
                    CheckBox_DisplaySpectrum_CHD.Checked = True
            End Select
        End If

        ' The tab index follows the channel index, so the measurement tabs must be ordered A to D.
        Me.TabControl_Measurement.SelectedIndex = ActiveCtrlChan
        ' With a single ADC, only the active channel's tab stays enabled; other ADC counts leave
        ' tab enabling as it was.
        If DAQNumberADCs = 1 Then
            For I As Integer = 0 To 3
                If I <> ActiveCtrlChan Then
                    Me.TabControl_Measurement.TabPages.Item(I).Enabled = False
                Else
                    Me.TabControl_Measurement.TabPages.Item(I).Enabled = True
                End If
            Next I
        End If
        ' In DMA bandwidth test mode, the DMA transfer size replaces the record length as the
        ' point count.
        If Flag_DMABandwidthTest = True Then
            TotalDataPoints = DAQDMATransferPoints
        Else
            TotalDataPoints = DAQRecordLength    'single threaded mode
        End If
        ' TotalVoltagePoints comes from GetDAQInfo, so the trackbars are only correct after that
        ' has run.
        Me.TrackBar_Voltage_CHA.Maximum = TotalVoltagePoints
        Me.TrackBar_Voltage_CHB.Maximum = TotalVoltagePoints
        Me.TrackBar_Voltage_CHC.Maximum = TotalVoltagePoints
        Me.TrackBar_Voltage_CHD.Maximum = TotalVoltagePoints

    End Sub
    Private Sub UpdateGUI_MeasurementResults()


        ' Nothing is written unless Flag_Measurement is set, so the boxes otherwise keep their
        ' last values.
        If Flag_Measurement = True Then
            Me.TextBox_MeasuredVpp_CHA.Text = Format(MeasuredSignalVpp_CHA, "0.000000")
            Me.TextBox_MeasuredSignalAverage_CHA.Text = Format(MeasuredSignalVavg_CHA, "0.000000")
            Me.TextBox_MeasuredSignalVrms_CHA.Text = Format(MeasuredSignalVrms_CHA, "0.000000")
            ' The stored frequency is multiplied by 1000 before display, so 1.25 is shown as
            ' "1250.0000".
            Me.TextBox_MeasuredSignalFreq_CHA.Text = Format(MeasuredSignalFrequency_CHA * 1000, "0.0000")
            Me.TextBox_MeasuredSignalPhase_CHA.Text = Format(MeasuredSignalPhase_CHA, "0.00")
            Me.TextBox_MeasuredSNR_CHA.Text = Format(MeasuredSNR_CHA, "0.0")

            Me.TextBox_MeasuredVpp_CHB.Text = Format(MeasuredSignalVpp_CHB, "0.000000")
            Me.TextBox_MeasuredSignalAverage_CHB.Text = Format(MeasuredSignalVavg_CHB, "0.000000")
            Me.TextBox_MeasuredSignalVrms_CHB.Text = Format(MeasuredSignalVrms_CHB, "0.000000")
            Me.TextBox_MeasuredSignalFreq_CHB.Text = Format(MeasuredSignalFrequency_CHB * 1000, "0.0000")
            Me.TextBox_MeasuredSignalPhase_CHB.Text = Format(MeasuredSignalPhase_CHB, "0.00")
            Me.TextBox_MeasuredSNR_CHB.Text = Format(MeasuredSNR_CHB, "0.0")

            Me.TextBox_MeasuredVpp_CHC.Text = Format(MeasuredSignalVpp_CHC, "0.000000")
            Me.TextBox_MeasuredSignalAverage_CHC.Text = Format(MeasuredSignalVavg_CHC, "0.000000")
            Me.TextBox_MeasuredSignalVrms_CHC.Text = Format(MeasuredSignalVrms_CHC, "0.000000")
            Me.TextBox_MeasuredSignalFreq_CHC.Text = Format(MeasuredSignalFrequency_CHC * 1000, "0.0000")
            Me.TextBox_MeasuredSignalPhase_CHC.Text = Format(MeasuredSignalPhase_CHC, "0.00")
            Me.TextBox_MeasuredSNR_CHC.Text = Format(MeasuredSNR_CHC, "0.0")

            Me.TextBox_MeasuredVpp_CHD.Text = Format(MeasuredSignalVpp_CHD, "0.000000")
            Me.TextBox_MeasuredSignalVavg_CHD.Text = Format(MeasuredSignalVavg_CHD, "0.000000")
            Me.TextBox_MeasuredSignalVrms_CHD.Text = Format(MeasuredSignalVrms_CHD, "0.000000")
            Me.TextBox_MeasuredSignalFreq_CHD.Text = Format(MeasuredSignalFrequency_CHD * 1000, "0.0000")
            Me.TextBox_MeasuredSignalPhase_CHD.Text = Format(MeasuredSignalPhase_CHD, "0.00")
            Me.TextBox_MeasuredSNR_CHD.Text = Format(MeasuredSNR_CHD, "0.0")

            ' The debug box shows channel A's peak FFT intensity in general number format.
            Me.TextBox_DebugInfo.Text = Format(MaxFFTIntensity_CHA, "")
        End If
    End Sub
    Private Sub Button_Start_Click(sender As System.Object, e As System.EventArgs) Handles Button_Start.Click
        ' Start hands all acquisition work to Acquisition_Continuous.
        Acquisition_Continuous()
    End Sub




End Class
