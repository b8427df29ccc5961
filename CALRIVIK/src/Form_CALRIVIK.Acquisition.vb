Imports System.Threading.Thread
Partial Public Class Form_CALRIVIK
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs acquisition on the UI thread until Flag_StopAcquisition becomes True. Each pass
    ''' reconfigures the board if parameters changed, reads and processes a frame if one is ready,
    ''' and refreshes the status bar. The loop never sets the stop flag itself, so only other code,
    ''' such as a handler run during DoEvents, can end it.
    ''' </summary>
    Private Sub Acquisition_Continuous()
        Dim DataSize As Single
        Dim FrameRate As Single
        Dim FrameCount As UInt64, RecordCount As UInt64
        Dim ExecutionLag As Integer, ExecutionTime0 As Integer

        Flag_DMABandwidthTest = False
        ' Start and Stop are swapped so that while the loop runs the user can only stop it.
        Button_Start.Enabled = False
        Button_Stop.Enabled = True
        ' Forcing this flag True makes the first pass read the GUI settings and configure and
        ' start the board before any frame is read.
        Flag_DAQParametersChanged = True
        Flag_StopAcquisition = False

        ToolStripStatusLabel_BoardStatus.Text = "[Status: Acquiring data]"
        ToolStripStatus_Acquisition.Text = "[Frame/record: TBD]"
        ToolStripStatus_FrameRate.Text = "[Frame rate: TBD]"
        ToolStripStatus_FrameSize.Text = "[Frame size: TBD]"
        ToolStripStatus_DataRate.Text = "[Data rate: TBD]"
        ToolStripStatus_DutyCycle.Text = "[Duty cycle: TBD]"
        ' Cleared so that a system error or data-available state left over from an earlier run
        ' does not carry over.
        Flag_DataAvailable = False
        Flag_SystemError = False
        ' Reference time for the frame-rate measurement, which is updated each time FrameCount
        ' reaches a multiple of 10.
        ExecutionTime0 = MeasureTime()

        Do While Flag_StopAcquisition = False
            Flag_DAQStopped = False

            ' Runs on the first pass and again whenever other code sets Flag_DAQParametersChanged.
            ' The settings are read and the FFT planned before anything is sent to the board.
            If Flag_DAQParametersChanged = True Then
                ReadDAQSettingsFromGUI()
                PlanFFTEngine()
                ' If planning raised a system error, the method returns with the buttons restored
                ' but without calling DAQ_StopAcquisition, so the board-status label still reads
                ' "Acquiring data".
                If Flag_SystemError = True Then
                    Flag_DAQStopped = True
                    Button_Start.Enabled = True
                    Button_Stop.Enabled = False
                    Exit Sub
                End If

                DSP_FFTNormalzationMethod(ComboBox_FFTNormalizationMethod.SelectedIndex, PSF_FFTEngine.FFTLength, TotalVoltagePoints)
                DAQ_SetTrigger(DAQTrigger)
                ' The rate is set by its ID and then read back, so DAQSamplingRate holds the value
                ' the board reports. DSP_Initialize and the two ranges below use that value.
                DAQ_SetSamplingRate(DAQSamplingRateID)
                DAQ_GetSamplingRate(DAQSamplingRateID, DAQSamplingRate)
                DAQ_GetADCNumber(DAQNumberADCs)
                DSP_Initialize(PSF_FFTEngine.FFTLength, DAQRecordLength, DAQSamplingRate)
                ' Frame size in MB. For example, 4096 × 100 × 2 × 2 ADCs = 1,638,400, divided by
                ' 1,000,000 gives 1.64.
                DataSize = (DAQRecordLength * DAQRecordNumber * 2 * DAQNumberADCs) / 1000000
                ' Time span of one record is record length / sampling rate; 4096 samples at
                ' 1,000,000 gives 0.004096. The frequency range is half the sampling rate.
                Time_Range_Signal = (1 / DAQSamplingRate) * DAQRecordLength
                Frequency_Range_Signal = DAQSamplingRate / 2

                DAQ_ConfigAcquisition(DAQRecordLength, DAQRecordNumber)
                DAQ_StartAcquisition()
                ' Cleared only after the board has started, so later passes skip reconfiguration
                ' until the parameters change again.
                Flag_DAQParametersChanged = False
            End If

            ' When no frame is ready, the pass skips processing and only refreshes the status bar
            ' from the last values, then yields.
            If DAQ_NewDataFrameAvailable = True Then
                ' For these type IDs only the buffer chosen by ActiveCtrlChan is filled and the
                ' other arguments are 0. An ActiveCtrlChan outside 0–3 reads no buffer.
                If DAQTypeID = 5 Or DAQTypeID = 4 Or DAQTypeID = 10 Or DAQTypeID = 7 Then
                    Select Case ActiveCtrlChan
                        Case 0
                        Call DAQ_GetLatestFrame(RawData_CHA(0), 0, 0, 0)
                        Case 1
                        Call DAQ_GetLatestFrame(RawData_CHB(0), 0, 0, 0)
                        Case 2
                        Call DAQ_GetLatestFrame(RawData_CHC(0), 0, 0, 0)
                        Case 3
                        Call DAQ_GetLatestFrame(RawData_CHD(0), 0, 0, 0)
                    End Select
                End If
                ' For these IDs channels A and B are filled together.
                If DAQTypeID = 6 Or DAQTypeID = 9 Then
                    Call DAQ_GetLatestFrame(RawData_CHA(0), RawData_CHB(0), 0, 0)
                End If
                ' This ID fills all four channel buffers in one call.
                If DAQTypeID = 8 Then
                    Call DAQ_GetLatestFrame(RawData_CHA(0), RawData_CHB(0), RawData_CHC(0), RawData_CHD(0))
                End If
                ' Runs on the buffers just filled. ZoomReset, DrawDataWindow and the readouts
                ' below follow it, so they work with the frame that was just processed.
                ProcessFFTSpectrum()

                ' Set on the first processed frame and never cleared inside the loop.
                If Flag_DataAvailable = False Then
                    Flag_DataAvailable = True
                End If
                ' The zoom is reset once per change of data length, and the flag is cleared so
                ' this does not repeat on every frame.
                If Flag_DataLengthChanged = True Then
                    Call ZoomReset()
                    Flag_DataLengthChanged = False
                End If

                DrawDataWindow()
                ' The readouts are refreshed only when measurements are enabled. Frequency is
                ' multiplied by 1000 before display, so 1.25 is shown as 1250.0000.
                If Flag_Measurement = True Then
                    TextBox_MeasuredVpp_CHA.Text = Format(MeasuredSignalVpp_CHA, "0.000000")
                    TextBox_MeasuredSignalAverage_CHA.Text = Format(MeasuredSignalVavg_CHA, "0.000000")
                    TextBox_MeasuredSignalVrms_CHA.Text = Format(MeasuredSignalVrms_CHA, "0.000000")
                    TextBox_MeasuredSignalFreq_CHA.Text = Format(MeasuredSignalFrequency_CHA * 1000, "0.0000")
                    TextBox_MeasuredSignalPhase_CHA.Text = Format(MeasuredSignalPhase_CHA, "0.00")
                    TextBox_MeasuredSNR_CHA.Text = Format(MeasuredSNR_CHA, "0.0")

                    TextBox_MeasuredVpp_CHB.Text = Format(MeasuredSignalVpp_CHB, "0.000000")
                    TextBox_MeasuredSignalAverage_CHB.Text = Format(MeasuredSignalVavg_CHB, "0.000000")
                    TextBox_MeasuredSignalVrms_CHB.Text = Format(MeasuredSignalVrms_CHB, "0.000000")
                    TextBox_MeasuredSignalFreq_CHB.Text = Format(MeasuredSignalFrequency_CHB * 1000, "0.0000")
                    TextBox_MeasuredSignalPhase_CHB.Text = Format(MeasuredSignalPhase_CHB, "0.00")
                    TextBox_MeasuredSNR_CHB.Text = Format(MeasuredSNR_CHB, "0.0")

                    TextBox_MeasuredVpp_CHC.Text = Format(MeasuredSignalVpp_CHC, "0.000000")
                    TextBox_MeasuredSignalAverage_CHC.Text = Format(MeasuredSignalVavg_CHC, "0.000000")
                    TextBox_MeasuredSignalVrms_CHC.Text = Format(MeasuredSignalVrms_CHC, "0.000000")
                    TextBox_MeasuredSignalFreq_CHC.Text = Format(MeasuredSignalFrequency_CHC * 1000, "0.0000")
                    TextBox_MeasuredSignalPhase_CHC.Text = Format(MeasuredSignalPhase_CHC, "0.00")
                    TextBox_MeasuredSNR_CHC.Text = Format(MeasuredSNR_CHC, "0.0")

                    TextBox_MeasuredVpp_CHD.Text = Format(MeasuredSignalVpp_CHD, "0.000000")
                    TextBox_MeasuredSignalVavg_CHD.Text = Format(MeasuredSignalVavg_CHD, "0.000000")
                    TextBox_MeasuredSignalVrms_CHD.Text = Format(MeasuredSignalVrms_CHD, "0.000000")
                    TextBox_MeasuredSignalFreq_CHD.Text = Format(MeasuredSignalFrequency_CHD * 1000, "0.0000")
                    TextBox_MeasuredSignalPhase_CHD.Text = Format(MeasuredSignalPhase_CHD, "0.00")
                    TextBox_MeasuredSNR_CHD.Text = Format(MeasuredSNR_CHD, "0.0")

                    ' Shows the channel A peak FFT intensity in the default number format.
                    TextBox_DebugInfo.Text = Format(MaxFFTIntensity_CHA, "")

                End If
                ' Fills the record count, the frame count and the actual data rate that the status
                ' bar and duty cycle use.
                DAQ_CheckDMA(RecordCount, FrameCount, DAQActualDataRate_MBPerSec)
                ' At each frame count that is a multiple of 10, the rate is taken from the elapsed
                ' time since the last such point. For example, 10 frames over 400 time units gives
                ' 10 / 400 × 1000 = 25.
                If (FrameCount Mod 10 = 0) Then
                    ExecutionLag = MeasureTime()
                    FrameRate = 10 / (ExecutionLag - ExecutionTime0) * 1000
                    ExecutionTime0 = ExecutionLag
                End If

                ' Duty cycle is the actual rate as a percent of the theoretical rate; 150 of 200
                ' MB/s gives 75.
                MeasurementDutyCycle = DAQActualDataRate_MBPerSec / DAQTheoreticalDataRate_MBPerSec * 100
                System.Windows.Forms.Application.DoEvents()
            End If

            ' The value is capped at 100 before it goes to the progress bar. The cap sits outside
            ' the new-frame branch, so it applies on every pass.
            If MeasurementDutyCycle > 100 Then
                MeasurementDutyCycle = 100
            End If
            ToolStripProgressBar_DataRate.Value = MeasurementDutyCycle
            ' Only DebugValue(0) is passed, yet the debug label below reads entries 0 through 6.
            Call DAQ_GetDebugValue(DebugValue(0))

            ToolStripStatus_Acquisition.Text = "[Frame/record: " + Format(FrameCount, "") + "/" + Format(RecordCount, "") + "]"
            ' The frame-rate label keeps "TBD" until more than 10 frames have been counted.
            If FrameCount > 10 Then
                ToolStripStatus_FrameRate.Text = "[Frame rate: " + Format(FrameRate, "0.00") + " fps]"
            End If
            ToolStripStatus_FrameSize.Text = "[Frame size: " + Format(DataSize, "0.00") + " MB]"
            ToolStripStatus_DataRate.Text = "[Data rate: " + Format(DAQActualDataRate_MBPerSec, "0") + " MB/s]"
            ToolStripStatus_DutyCycle.Text = "[Duty cycle: " + Format(MeasurementDutyCycle, "0") + " %]"


            If DebugMode = True Then
                ToolStripStatusLabel_Debug.Text = "[Info: " + Format(DebugValue(0), "") + "/" + Format(DebugValue(1), "") + "/" + Format(DebugValue(2), "") + "/" + Format(DebugValue(3), "") + "/" + Format(DebugValue(4), "") + "/" + Format(DebugValue(5), "") + "/" + Format(DebugValue(6), "") + "]"
            Else
                ToolStripStatusLabel_Debug.Text = ""
            End If

            ' Yields on every pass, including passes with no new frame. This keeps the window
            ' responsive and lets the stop request be handled.
            System.Windows.Forms.Application.DoEvents()

        Loop
        ' Reached only through the stop flag. The board is stopped and the buttons are restored.
        Call DAQ_StopAcquisition()
        Flag_DAQStopped = True
        Button_Start.Enabled = True
        Button_Stop.Enabled = False
        ToolStripStatusLabel_BoardStatus.Text = "[Status: Acquisition stopped]"

    End Sub


    ''' <summary>
    ''' Acquires, processes and displays one frame, then stops the board. Because the flag is set
    ''' True just before the check, configuration always runs. The input channel is also set here
    ''' from ActiveCtrlChan, which the continuous mode does not do.
    ''' </summary>
    Private Sub Acquisition_Snapshot()
        Dim FrameRate As Single
        Dim FrameCount As UInt64, RecordCount As UInt64
        Dim ExecutionLag As Integer, ExecutionTime0 As Integer

        Flag_DMABandwidthTest = False
        Button_Start.Enabled = False
        Button_Stop.Enabled = True
        Flag_DAQParametersChanged = True
        Flag_StopAcquisition = False
        ToolStripStatusLabel_BoardStatus.Text = "[Status: Acquiring data]"

        Flag_DataAvailable = False
        ExecutionTime0 = MeasureTime()
        Flag_DAQStopped = False
        ' Unlike the continuous loop, this block does not check Flag_SystemError after
        ' PlanFFTEngine. It also calls DSP_Initialize before the sampling rate is read back, so it
        ' uses the DAQSamplingRate held at that moment.
        If Flag_DAQParametersChanged = True Then
            ReadDAQSettingsFromGUI()
            PlanFFTEngine()
            DSP_FFTNormalzationMethod(ComboBox_FFTNormalizationMethod.SelectedIndex, PSF_FFTEngine.FFTLength, TotalVoltagePoints)
            DSP_Initialize(PSF_FFTEngine.FFTLength, DAQRecordLength, DAQSamplingRate)
            DAQ_SetInputChannel(ActiveCtrlChan)
            DAQ_SetTrigger(DAQTrigger)
            DAQ_SetSamplingRate(DAQSamplingRateID)
            DAQ_GetSamplingRate(DAQSamplingRateID, DAQSamplingRate)
            Time_Range_Signal = (1 / DAQSamplingRate) * DAQRecordLength
            Frequency_Range_Signal = DAQSamplingRate / 2
            DAQ_ConfigAcquisition(DAQRecordLength, DAQRecordNumber)
            DAQ_StartAcquisition()
            Flag_DAQParametersChanged = False
        End If

        ' Waits without a timeout until the board reports a frame. DoEvents keeps the window
        ' responsive during the wait.
        Do While DAQ_NewDataFrameAvailable = False
            System.Windows.Forms.Application.DoEvents()
        Loop
        ' Only IDs 5 and 4 take the single-channel path here. IDs 10 and 7 match none of the
        ' branches in this method, so no buffer is read before processing.
        If DAQTypeID = 5 Or DAQTypeID = 4 Then
            Select Case ActiveCtrlChan
                Case 0
                Call DAQ_GetLatestFrame(RawData_CHA(0), 0, 0, 0)
                Case 1
                Call DAQ_GetLatestFrame(RawData_CHB(0), 0, 0, 0)
                Case 2
                Call DAQ_GetLatestFrame(RawData_CHC(0), 0, 0, 0)
                Case 3
                Call DAQ_GetLatestFrame(RawData_CHD(0), 0, 0, 0)
            End Select
        End If
        If DAQTypeID = 6 Or DAQTypeID = 9 Then
            Call DAQ_GetLatestFrame(RawData_CHA(0), RawData_CHB(0), 0, 0)
        End If
        If DAQTypeID = 8 Then
            Call DAQ_GetLatestFrame(RawData_CHA(0), RawData_CHB(0), RawData_CHC(0), RawData_CHD(0))
        End If

        ' Processing, zoom handling and drawing follow the same order as in the continuous loop.
        ProcessFFTSpectrum()
        If Flag_DataAvailable = False Then
            Flag_DataAvailable = True
        End If
        If Flag_DataLengthChanged = True Then
            Call ZoomReset()
            Flag_DataLengthChanged = False
        End If

        DrawDataWindow()

        ' Same readouts as in continuous mode, but without the phase fields.
        If Flag_Measurement = True Then
            TextBox_MeasuredVpp_CHA.Text = Format(MeasuredSignalVpp_CHA, "0.000000")
            TextBox_MeasuredSignalAverage_CHA.Text = Format(MeasuredSignalVavg_CHA, "0.000000")
            TextBox_MeasuredSignalVrms_CHA.Text = Format(MeasuredSignalVrms_CHA, "0.000000")
            TextBox_MeasuredSignalFreq_CHA.Text = Format(MeasuredSignalFrequency_CHA * 1000, "0.0000")
            TextBox_MeasuredSNR_CHA.Text = Format(MeasuredSNR_CHA, "0.0")

            TextBox_MeasuredVpp_CHB.Text = Format(MeasuredSignalVpp_CHB, "0.000000")
            TextBox_MeasuredSignalAverage_CHB.Text = Format(MeasuredSignalVavg_CHB, "0.000000")
            TextBox_MeasuredSignalVrms_CHB.Text = Format(MeasuredSignalVrms_CHB, "0.000000")
            TextBox_MeasuredSignalFreq_CHB.Text = Format(MeasuredSignalFrequency_CHB * 1000, "0.0000")
            TextBox_MeasuredSNR_CHB.Text = Format(MeasuredSNR_CHB, "0.0")

            TextBox_MeasuredVpp_CHC.Text = Format(MeasuredSignalVpp_CHC, "0.000000")
            TextBox_MeasuredSignalAverage_CHC.Text = Format(MeasuredSignalVavg_CHC, "0.000000")
            TextBox_MeasuredSignalVrms_CHC.Text = Format(MeasuredSignalVrms_CHC, "0.000000")
            TextBox_MeasuredSignalFreq_CHC.Text = Format(MeasuredSignalFrequency_CHC * 1000, "0.0000")
            TextBox_MeasuredSNR_CHC.Text = Format(MeasuredSNR_CHC, "0.0")

            TextBox_MeasuredVpp_CHD.Text = Format(MeasuredSignalVpp_CHD, "0.000000")
            TextBox_MeasuredSignalVavg_CHD.Text = Format(MeasuredSignalVavg_CHD, "0.000000")
            TextBox_MeasuredSignalVrms_CHD.Text = Format(MeasuredSignalVrms_CHD, "0.000000")
            TextBox_MeasuredSignalFreq_CHD.Text = Format(MeasuredSignalFrequency_CHD * 1000, "0.0000")
            TextBox_MeasuredSNR_CHD.Text = Format(MeasuredSNR_CHD, "0.0")

            TextBox_DebugInfo.Text = Format(MaxFFTIntensity_CHA, "")
        End If
        Call DAQ_CheckDMA(RecordCount, FrameCount, DAQActualDataRate_MBPerSec)
        ' The same rate calculation uses a 100-frame window. For example, 100 frames over 2000
        ' time units gives 50. With a single pass, it updates only if the counter happens to be on
        ' a multiple of 100.
        If (FrameCount Mod 100 = 0) Then
            ExecutionLag = MeasureTime()
            FrameRate = 100 / (ExecutionLag - ExecutionTime0) * 1000
            ExecutionTime0 = ExecutionLag
        End If
        MeasurementDutyCycle = DAQActualDataRate_MBPerSec / DAQTheoreticalDataRate_MBPerSec * 100
        System.Windows.Forms.Application.DoEvents()

        If MeasurementDutyCycle > 100 Then
            MeasurementDutyCycle = 100
        End If
        ' Capped at 100 as in the continuous loop before being shown on the progress bar.
        ToolStripProgressBar_DataRate.Value = MeasurementDutyCycle
        Call DAQ_GetDebugValue(DebugValue(0))

        ToolStripStatus_Acquisition.Text = "[Frame/record: " + Format(FrameCount, "") + "/" + Format(RecordCount, "") + "]"
        ' The frame-rate label is shown only past 100 counted frames, and here it has no "fps"
        ' unit.
        If FrameCount > 100 Then
            ToolStripStatus_FrameRate.Text = "[Frame rate: " + Format(FrameRate, "0.00") + "]"
        End If

        If DebugMode = True Then
            ToolStripStatusLabel_Debug.Text = "[Info: " + Format(DebugValue(0), "") + "/" + Format(DebugValue(1), "") + "/" + Format(DebugValue(2), "") + "/" + Format(DebugValue(3), "") + "/" + Format(DebugValue(4), "") + "/" + Format(DebugValue(5), "") + "/" + Format(DebugValue(6), "") + "]"
        Else
            ToolStripStatusLabel_Debug.Text = ""
        End If
        ' Frame size is not updated in this mode, and the data-rate and duty-cycle texts have no
        ' space before their units.
        ToolStripStatus_DataRate.Text = "[Data rate: " + Format(DAQActualDataRate_MBPerSec, "0") + "MB/s]"
        ToolStripStatus_DutyCycle.Text = "[Duty cycle: " + Format(MeasurementDutyCycle, "0") + "%]"
        System.Windows.Forms.Application.DoEvents()

        ' Stops the board right after the single frame and restores the buttons, leaving the
        ' displayed frame on screen.
        Call DAQ_StopAcquisition()
        Flag_DAQStopped = True
        Button_Start.Enabled = True
        Button_Stop.Enabled = False
        ToolStripStatusLabel_BoardStatus.Text = "[Status: Acquisition stopped]"

    End Sub

End Class
