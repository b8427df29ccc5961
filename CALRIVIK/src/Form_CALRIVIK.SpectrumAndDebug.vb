Partial Public Class Form_CALRIVIK
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each channel block runs when its spectrum is shown, when it is the active channel during
    ''' measurement, or when the board has enough ADCs. All channels share one FFT engine, so each
    ''' load, Execute and intensity call must run in that order before the next channel reuses the
    ''' engine.
    ''' </summary>
    Private Sub ProcessFFTSpectrum()
        'the following part is to add FFT results for display
        If Flag_DisplayFFTSpectrum_CHA Or (Flag_Measurement And ActiveCtrlChan = 0) Or (Flag_Measurement And DAQNumberADCs > 1) Then
            ' Method 1 computes an FFT per record and then averages all record spectra in place
            ' into the first FFTLength/2 bins. Method 2 averages the raw records into one and
            ' takes a single FFT. Any other value uses the record at DisplayLineID.
            If AverageMethod = 1 Then
                'this is to display FFT spectrum of the averaged FFT spectra of all ADC Records in every data acquisition window.
                'the needed buffer to be allocated -- FFTIntensityVolts - FFTLength * DAQDisplayNumberLines, in bytes. The order of data - Single type.
                For i As Int64 = 0 To DAQRecordNumber - 1
                    ' Passing an element ByRef hands over the start of record i. With a record
                    ' length of 4096, record 2 starts at sample 8192, so RawData must hold
                    ' DAQRecordNumber * DAQRecordLength samples.
                    Call APIs.FFT_LoadInputFromShortArray_Real(PSF_FFTEngine.FFTLength, PSF_FFTEngine.InputRealArrayPtr, DAQRecordLength, RawData_CHA(i * DAQRecordLength), Flag_FFTApplyWindowFunction)
                    Call PSF_FFTEngine.Execute()
                    ' Each record gets FFTLength/2 intensity bins. With FFTLength 8192, record 3
                    ' starts at bin 12288, so the intensity array needs DAQRecordNumber *
                    ' FFTLength/2 elements.
                    Call APIs.DSP_CalculateFFTIntensity(PSFIntensity_CHA(i * PSF_FFTEngine.FFTLength / 2), PSF_FFTEngine.OutputComplexArrayPtr, PSF_FFTEngine.FFTLength, MaxFFTIntensity_CHA, Flag_Measurement, MeasuredSignalFrequency_CHA, MeasuredSignalPhase_CHA, MeasuredSNR_CHA)
                Next
                'the followign is to calculated the average FFT intensity for these ADC records in the same data acquisition window.
                Call APIs.DSP_AverageFFTIntensity(PSFIntensity_CHA(0), PSFIntensity_CHA(0), (PSF_FFTEngine.FFTLength / 2), DAQRecordNumber)

            Else
                If AverageMethod = 2 Then
                    'this is to average the multiple records to be one record.
                    Call APIs.DSP_AverageRawSignal(RawData_CHA_Averaged(0), RawData_CHA(0), DAQRecordLength, DAQRecordNumber)
                    Call APIs.FFT_LoadInputFromShortArray_Real(PSF_FFTEngine.FFTLength, PSF_FFTEngine.InputRealArrayPtr, DAQRecordLength, RawData_CHA_Averaged(0), Flag_FFTApplyWindowFunction)
                Else
                    Call APIs.FFT_LoadInputFromShortArray_Real(PSF_FFTEngine.FFTLength, PSF_FFTEngine.InputRealArrayPtr, DAQRecordLength, RawData_CHA(DisplayLineID * DAQRecordLength), Flag_FFTApplyWindowFunction)
                End If
                Call PSF_FFTEngine.Execute()
                Call APIs.DSP_CalculateFFTIntensity(PSFIntensity_CHA(0), PSF_FFTEngine.OutputComplexArrayPtr, PSF_FFTEngine.FFTLength, MaxFFTIntensity_CHA, Flag_Measurement, MeasuredSignalFrequency_CHA, MeasuredSignalPhase_CHA, MeasuredSNR_CHA)
            End If

            'the following is to calculate single-tone measurement.
            If Flag_Measurement Then
                ' The tone measurement always uses the raw record at DisplayLineID, whichever
                ' average method built the spectrum.
                Call APIs.DAQ_MeasureSignal(RawData_CHA(DisplayLineID * DAQRecordLength), DAQRecordLength, MeasuredSignalVpp_CHA, MeasuredSignalVavg_CHA, MeasuredSignalVrms_CHA)
            End If
        End If

        ' Channel B is included for more than one ADC; channels C and D need more than two.
        If Flag_DisplayFFTSpectrum_CHB Or (Flag_Measurement And ActiveCtrlChan = 1) Or (Flag_Measurement And DAQNumberADCs > 1) Then
            If AverageMethod = 1 Then
                'this is to display FFT spectrum of the averaged FFT spectra of all ADC Records in every data acquisition window.
                'the needed buffer to be allocated -- FFTIntensityVolts - FFTLength * DAQDisplayNumberLines, in bytes. The order of data - Single type.
                For i As Int64 = 0 To DAQRecordNumber - 1
                    Call APIs.FFT_LoadInputFromShortArray_Real(PSF_FFTEngine.FFTLength, PSF_FFTEngine.InputRealArrayPtr, DAQRecordLength, RawData_CHB(i * DAQRecordLength), Flag_FFTApplyWindowFunction)
                    Call PSF_FFTEngine.Execute()
                    Call APIs.DSP_CalculateFFTIntensity(PSFIntensity_CHB(i * PSF_FFTEngine.FFTLength / 2), PSF_FFTEngine.OutputComplexArrayPtr, PSF_FFTEngine.FFTLength, MaxFFTIntensity_CHB, Flag_Measurement, MeasuredSignalFrequency_CHB, MeasuredSignalPhase_CHB, MeasuredSNR_CHB)
                Next
                'the followign is to calculated the average FFT intensity for these ADC records in the same data acquisition window.
                Call APIs.DSP_AverageFFTIntensity(PSFIntensity_CHB(0), PSFIntensity_CHB(0), (PSF_FFTEngine.FFTLength / 2), DAQRecordNumber)

            Else
                If AverageMethod = 2 Then
                    'this is to average the multiple records to be one record.
                    Call APIs.DSP_AverageRawSignal(RawData_CHB_Averaged(0), RawData_CHB(0), DAQRecordLength, DAQRecordNumber)
                    Call APIs.FFT_LoadInputFromShortArray_Real(PSF_FFTEngine.FFTLength, PSF_FFTEngine.InputRealArrayPtr, DAQRecordLength, RawData_CHB_Averaged(0), Flag_FFTApplyWindowFunction)
                Else
                    Call APIs.FFT_LoadInputFromShortArray_Real(PSF_FFTEngine.FFTLength, PSF_FFTEngine.InputRealArrayPtr, DAQRecordLength, RawData_CHB(DisplayLineID * DAQRecordLength), Flag_FFTApplyWindowFunction)
                End If
                Call PSF_FFTEngine.Execute()
                Call APIs.DSP_CalculateFFTIntensity(PSFIntensity_CHB(0), PSF_FFTEngine.OutputComplexArrayPtr, PSF_FFTEngine.FFTLength, MaxFFTIntensity_CHB, Flag_Measurement, MeasuredSignalFrequency_CHB, MeasuredSignalPhase_CHB, MeasuredSNR_CHB)
            End If

            'the following is to calculate single-tone measurement.
            If Flag_Measurement Then
                Call APIs.DAQ_MeasureSignal(RawData_CHB(DisplayLineID * DAQRecordLength), DAQRecordLength, MeasuredSignalVpp_CHB, MeasuredSignalVavg_CHB, MeasuredSignalVrms_CHB)
            End If
        End If

        If Flag_DisplayFFTSpectrum_CHC Or (Flag_Measurement And ActiveCtrlChan = 2) Or (Flag_Measurement And DAQNumberADCs > 2) Then
            If AverageMethod = 1 Then
                'this is to display FFT spectrum of the averaged FFT spectra of all ADC Records in every data acquisition window.
                'the needed buffer to be allocated -- FFTIntensityVolts - FFTLength * DAQDisplayNumberLines, in bytes. The order of data - Single type.
                For i As Int64 = 0 To DAQRecordNumber - 1
                    Call APIs.FFT_LoadInputFromShortArray_Real(PSF_FFTEngine.FFTLength, PSF_FFTEngine.InputRealArrayPtr, DAQRecordLength, RawData_CHC(i * DAQRecordLength), Flag_FFTApplyWindowFunction)
                    Call PSF_FFTEngine.Execute()
                    Call APIs.DSP_CalculateFFTIntensity(PSFIntensity_CHC(i * PSF_FFTEngine.FFTLength / 2), PSF_FFTEngine.OutputComplexArrayPtr, PSF_FFTEngine.FFTLength, MaxFFTIntensity_CHC, Flag_Measurement, MeasuredSignalFrequency_CHC, MeasuredSignalPhase_CHC, MeasuredSNR_CHC)
                Next
                'the followign is to calculated the average FFT intensity for these ADC records in the same data acquisition window.
                Call APIs.DSP_AverageFFTIntensity(PSFIntensity_CHC(0), PSFIntensity_CHC(0), (PSF_FFTEngine.FFTLength / 2), DAQRecordNumber)

            Else
                If AverageMethod = 2 Then
                    'this is to average the multiple records to be one record.
                    Call APIs.DSP_AverageRawSignal(RawData_CHC_Averaged(0), RawData_CHC(0), DAQRecordLength, DAQRecordNumber)
                    Call APIs.FFT_LoadInputFromShortArray_Real(PSF_FFTEngine.FFTLength, PSF_FFTEngine.InputRealArrayPtr, DAQRecordLength, RawData_CHC_Averaged(0), Flag_FFTApplyWindowFunction)
                Else
                    Call APIs.FFT_LoadInputFromShortArray_Real(PSF_FFTEngine.FFTLength, PSF_FFTEngine.InputRealArrayPtr, DAQRecordLength, RawData_CHC(DisplayLineID * DAQRecordLength), Flag_FFTApplyWindowFunction)
                End If
                Call PSF_FFTEngine.Execute()
                Call APIs.DSP_CalculateFFTIntensity(PSFIntensity_CHC(0), PSF_FFTEngine.OutputComplexArrayPtr, PSF_FFTEngine.FFTLength, MaxFFTIntensity_CHC, Flag_Measurement, MeasuredSignalFrequency_CHC, MeasuredSignalPhase_CHC, MeasuredSNR_CHC)
            End If

            'the following is to calculate single-tone measurement.
            If Flag_Measurement Then
                Call APIs.DAQ_MeasureSignal(RawData_CHC(DisplayLineID * DAQRecordLength), DAQRecordLength, MeasuredSignalVpp_CHC, MeasuredSignalVavg_CHC, MeasuredSignalVrms_CHC)
            End If
        End If

        If Flag_DisplayFFTSpectrum_CHD Or (Flag_Measurement And ActiveCtrlChan = 3) Or (Flag_Measurement And DAQNumberADCs > 2) Then
            If AverageMethod = 1 Then
                'this is to display FFT spectrum of the averaged FFT spectra of all ADC Records in every data acquisition window.
                'the needed buffer to be allocated -- FFTIntensityVolts - FFTLength * DAQDisplayNumberLines, in bytes. The order of data - Single type.
                For i As Int64 = 0 To DAQRecordNumber - 1
                    Call APIs.FFT_LoadInputFromShortArray_Real(PSF_FFTEngine.FFTLength, PSF_FFTEngine.InputRealArrayPtr, DAQRecordLength, RawData_CHD(i * DAQRecordLength), Flag_FFTApplyWindowFunction)
                    Call PSF_FFTEngine.Execute()
                    Call APIs.DSP_CalculateFFTIntensity(PSFIntensity_CHD(i * PSF_FFTEngine.FFTLength / 2), PSF_FFTEngine.OutputComplexArrayPtr, PSF_FFTEngine.FFTLength, MaxFFTIntensity_CHD, Flag_Measurement, MeasuredSignalFrequency_CHD, MeasuredSignalPhase_CHD, MeasuredSNR_CHD)
                Next
                'the followign is to calculated the average FFT intensity for these ADC records in the same data acquisition window.
                Call APIs.DSP_AverageFFTIntensity(PSFIntensity_CHD(0), PSFIntensity_CHD(0), (PSF_FFTEngine.FFTLength / 2), DAQRecordNumber)

            Else
                If AverageMethod = 2 Then
                    'this is to average the multiple records to be one record.
                    Call APIs.DSP_AverageRawSignal(RawData_CHD_Averaged(0), RawData_CHD(0), DAQRecordLength, DAQRecordNumber)
                    Call APIs.FFT_LoadInputFromShortArray_Real(PSF_FFTEngine.FFTLength, PSF_FFTEngine.InputRealArrayPtr, DAQRecordLength, RawData_CHD_Averaged(0), Flag_FFTApplyWindowFunction)
                Else
                    Call APIs.FFT_LoadInputFromShortArray_Real(PSF_FFTEngine.FFTLength, PSF_FFTEngine.InputRealArrayPtr, DAQRecordLength, RawData_CHD(DisplayLineID * DAQRecordLength), Flag_FFTApplyWindowFunction)
                End If
                Call PSF_FFTEngine.Execute()
                Call APIs.DSP_CalculateFFTIntensity(PSFIntensity_CHD(0), PSF_FFTEngine.OutputComplexArrayPtr, PSF_FFTEngine.FFTLength, MaxFFTIntensity_CHD, Flag_Measurement, MeasuredSignalFrequency_CHD, MeasuredSignalPhase_CHD, MeasuredSNR_CHD)
            End If

            'the following is to calculate single-tone measurement.
            If Flag_Measurement Then
                Call APIs.DAQ_MeasureSignal(RawData_CHD(DisplayLineID * DAQRecordLength), DAQRecordLength, MeasuredSignalVpp_CHD, MeasuredSignalVavg_CHD, MeasuredSignalVrms_CHD)
            End If
        End If
    End Sub

    Private Sub Button_BandwidthTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_BandwidthTest.Click
        Dim PointsToTransfer_Total As Int64

        If Flag_BoardOpened = True Then
            DMACounts = 0

            ' If a test loop is already running, this click only relabels the button. The toggle
            ' below then sets Flag_StopAcquisition to True, so the loop still running in the
            ' earlier click's handler exits on its next check, and this handler skips its own loop
            ' and returns.
            If Flag_StopAcquisition = False Then

                Button_BandwidthTest.Text = "Bandwidth Test"

            Else
                ' Any running acquisition is stopped first. Flag_DAQParametersChanged forces the
                ' first pass to reconfigure and reallocate, and clearing Flag_DataAvailable makes
                ' the first completed transfer call ZoomReset.
                Call APIs.DAQ_StopAcquisition()
                Flag_DMABandwidthTest = True
                Flag_DAQParametersChanged = True
                Flag_DataAvailable = False
                Button_BandwidthTest.Text = "Stop Test"
            End If
            Flag_StopAcquisition = Not Flag_StopAcquisition
            While Flag_StopAcquisition = False
                If Flag_DAQParametersChanged Then
                    DAQRecordNumber = NumUD_DAQRecordNumber.Value()
                    DAQRecordLength = NumUD_DAQRecordLength.Value()
                    Call APIs.DAQ_GetDMATransferPoints(DAQDMATransferPoints)
                    Call ReadDAQSettingsFromGUI()
                    Call APIs.DAQ_ConfigAcquisition(DAQRecordLength, DAQRecordNumber)
                    ToolStripStatusLabel_BoardStatus.Text = "DMA configured."
                    Call APIs.DAQ_SetTrigger(DAQTrigger)
                    Call APIs.DAQ_SetSamplingRate(DAQSamplingRateID)
                    Call APIs.DAQ_GetADCNumber(DAQNumberADCs)
                    Call APIs.DAQ_GetDMAInfo(DMA_ExtraPointsPerRecord, DMA_RecordNumWords, DMA_NumTransfers)

                    ' One buffer holds every DMA transfer. For example, 1048576 points times 4
                    ' transfers gives 4194304 elements, indexed 0 to 4194303. If the product is
                    ' zero, the array is empty and CardData(0) below throws.
                    PointsToTransfer_Total = DAQDMATransferPoints * DMA_NumTransfers
                    ReDim CardData(0 To PointsToTransfer_Total - 1)
                    Call APIs.DAQ_GetSamplingRate(DAQSamplingRateID, DAQSamplingRate)
                    ' This is seconds per sample times the point count. For example, 1000 points
                    ' at 1000000 gives 0.001 s.
                    Time_Range_Signal = (1 / DAQSamplingRate) * TotalDataPoints 'Total Time on the displayed time range in seconds.

                    ' Cleared only after the full reconfigure. A flag set mid-loop, such as by the
                    ' sampling-rate combo, is applied on the next pass.
                    Flag_DAQParametersChanged = False
                    ToolStripStatusLabel_BoardStatus.Text = "Buffer allocated."
                End If
                ' A negative status is counted and shown, but the loop keeps going. This handler
                ' does not reset DMAErrorTimes.
                API_Status = APIs.DAQ_DMABandwidthTest(CardData(0), DAQActualDataRate_MBPerSec)
                ToolStripStatusLabel_BoardStatus.Text = "DAQ started."
                If API_Status < 0 Then
                    DMAErrorTimes = DMAErrorTimes + 1
                    ToolStripStatusLabel_BoardStatus.Text = Format(DMAErrorTimes, "") & "error(s)."
                End If
                If Flag_DataAvailable = False Then
                    Flag_DataAvailable = True

                    Call ZoomReset()
                End If
                Call DrawDataWindow()
                DMACounts = DMACounts + 1
                ToolStripStatus_Acquisition.Text = "[Acquiring: " & Format(DMACounts, "") & "]"

                ' The rate is summed over 10 passes and then shown as their mean. For example, ten
                ' readings totalling 12000 display 1200.
                DMARate = DMARate + DAQActualDataRate_MBPerSec
                If (DMACounts Mod 10 = 0) Then
                    DMARate = DMARate / 10
                    ToolStripStatus_DataRate.Text = "[Data rate: " & Format(DMARate, "0") & "]"
                    DMARate = 0
                End If
                ' 2000 MB/s maps to 100 percent (250 * 8). For example, 1000 MB/s gives 50. It is
                ' clamped because a progress bar value above its Maximum throws.
                MeasurementDutyCycle = DAQActualDataRate_MBPerSec / 250 / 8 * 100
                If MeasurementDutyCycle > 100 Then MeasurementDutyCycle = 100
                ToolStripProgressBar_DataRate.Value = MeasurementDutyCycle

                ' DebugValue must hold at least 8 elements here.
                ToolStripStatusLabel_Debug.Text = "[Debug" & Format(DebugValue(0), "") & "|" & Format(DebugValue(1), "") & "|" & Format(DebugValue(2), "") & "|" & Format(DebugValue(3), "") & "|" & Format(DebugValue(4), "") & "|" & Format(DebugValue(5), "") & "|" & Format(DebugValue(6), "") & "|" & Format(DebugValue(7), "") & "]"

                ' The loop runs inside the click handler, so DoEvents is the only point where
                ' Stop, a second click, the timer or the combo boxes can run. Without it the form
                ' freezes and the loop never ends.
                System.Windows.Forms.Application.DoEvents()
            End While
        Else
            ToolStripStatusLabel_BoardStatus.Text = "DMA transfer size over limit of 1600MB!"
        End If
    End Sub

    Private Sub Button_Stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Stop.Click
        Flag_StopAcquisition = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Text1 As String
        Text1 = "1st record:" & Format(Debug_FirstRecordID, "") & " | Total:" & Format(Debug_RecordsProcessed, "")
        If Debug_RecordsProcessed > 0 Then
            ' This keeps the display line index within the processed records. For example, 5
            ' records allow 0 to 4. The guard avoids a maximum of -1 when nothing was processed.
            NumUD_DisplayLine.Maximum = Debug_RecordsProcessed - 1
        End If
        MsgBox(Text1)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The index wraps back to 0 after the last item, and a selection of -1 moves to the first
        ' item. An empty list makes Mod divide by zero. Setting the index raises
        ' SelectedIndexChanged.
        ComboBox_InputChannel.SelectedIndex = (ComboBox_InputChannel.SelectedIndex + 1) Mod ComboBox_InputChannel.Items.Count()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Timer1.Enabled = Not Timer1.Enabled
        If Timer1.Enabled Then
            Button3.Text = "Stop timer"
        Else
            Button3.Text = "Start timer"
        End If
    End Sub

    Private Sub ComboBox_InputChannel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_InputChannel.SelectedIndexChanged
        ' Changes made before the board is opened, including those from the timer, are ignored.
        If Flag_BoardOpened = True Then
            ActiveCtrlChan = ComboBox_InputChannel.SelectedIndex
            ' Only a single-ADC board switches its hardware input. With more ADCs all channels are
            ' acquired and just ActiveCtrlChan changes.
            If DAQNumberADCs = 1 Then
                Call APIs.DAQ_SetInputChannel(ActiveCtrlChan)
                Call ReadDAQSettingsFromGUI()
            End If
            Call UpdateChannelSpecificParams()
        End If
    End Sub

    Private Sub ComboBox_SamplingRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_SamplingRate.SelectedIndexChanged
        ' This only marks the change. The bandwidth loop applies it on its next pass.
        Flag_DAQParametersChanged = True
        ' The time and frequency spans change with the rate, so the next frame rescales the display.
        Flag_DataLengthChanged = True
    End Sub

End Class
