' Loads saved acquisition files into the per-channel raw sample buffers and handles the controls
' that size and pan the time, frequency and voltage display windows. Opening a file reads a fixed
' header, refuses a file from another card model, rebuilds the FFT plan and DSP state, fills the
' raw buffers, then computes the spectrum and redraws. The scale handlers and trackbars share the
' disp_* window fields: a scale step sets the window width around its current centre, and a
' trackbar move sets the centre and keeps the width. Both paths then call AdjustDisplayRange and
' DrawDataWindow. Wheel scale steps act only while Flag_DataAvailable is set.
Imports System.IO

Partial Public Class Form_CALRIVIK
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads a text file whose header lines come in a fixed order: format tag, card model, record
    ''' count, record length, sampling rate, voltage range. The sample rows follow. Nothing is
    ''' loaded unless the dialog returns OK, and the dialog opens in the Data folder under the
    ''' application's startup path.
    ''' </summary>
    Private Sub Button_Open_Click(sender As System.Object, e As System.EventArgs) Handles Button_Open.Click
        Dim f_OpenFileDialog As New OpenFileDialog
        f_OpenFileDialog.Title = "Open data file..."
        f_OpenFileDialog.InitialDirectory = Windows.Forms.Application.StartupPath + "\Data"
        f_OpenFileDialog.Filter = "Text Files (*.txt)|*.txt"

        If f_OpenFileDialog.ShowDialog(Me) = DialogResult.OK Then
            Dim f_FileName As String
            Dim f_StreamReader As StreamReader
            Dim Dummy As String
            Dim a, b As Integer
            Dim f_HardwareModel As String
            Dim Dummy_Array() As String
            f_FileName = f_OpenFileDialog.FileName()
            f_StreamReader = New StreamReader(f_FileName)
            Dummy = f_StreamReader.ReadLine()
            ' The first line must equal the tag exactly. The reader is closed before each early
            ' exit, so a refused file is not left open.
            If Dummy <> "LORVARA DAQ acquired data file" Then
                f_StreamReader.Close()
                MsgBox("Not a valid data file.")
                Exit Sub
            End If
            Dummy = f_StreamReader.ReadLine()
            ' The model line is split on ": " and element 1 is taken. A line without that
            ' separator has no element 1 and raises an index exception before any setting changes.
            f_HardwareModel = Split(Dummy, ": ", -1, CompareMethod.Text)(1)
            ' Another card's file is refused before its header replaces this card's settings.
            If CardModelString <> f_HardwareModel Then
                f_StreamReader.Close()
                MsgBox("File saved by different hardware.")
                Exit Sub
            End If
            ' The capture held is given up first, so that no redraw raised below (the display line
            ' follows the record number) reads the old buffers with the file's sizes.
            Flag_DataAvailable = False
            Dummy = f_StreamReader.ReadLine()
            ' Each numeric header line keeps only the text between its first and second colon, and
            ' assigning it converts it to the field's type. Text that does not convert throws
            ' here, after Flag_DataAvailable has already been cleared.
            DAQRecordNumber = Format(Split(Dummy, ":", -1, CompareMethod.Text)(1))
            Dummy = f_StreamReader.ReadLine()
            DAQRecordLength = Format(Split(Dummy, ":", -1, CompareMethod.Text)(1))
            ' TotalDataPoints is the number of samples spanned by the full time axis, and
            ' SelectDisplayTimeScale scales the time window from it.
            TotalDataPoints = DAQRecordLength
            Dummy = f_StreamReader.ReadLine()
            DAQSamplingRate = Format(Split(Dummy, ":", -1, CompareMethod.Text)(1))
            ' The signal time span is one record's duration, and the frequency span is half the
            ' sampling rate. For example, 2000 samples at 1,000,000 S/s give 0.002 s and 500,000.
            Time_Range_Signal = 1 / DAQSamplingRate * DAQRecordLength
            Frequency_Range_Signal = DAQSamplingRate / 2
            Dummy = f_StreamReader.ReadLine()
            Voltage_Range_Signal = Format(Split(Dummy, ":", -1, CompareMethod.Text)(1))
            ' The record count is clamped to 512 after it is read from the header. The rows still
            ' hold the header's count, so their columns are checked against that.
            Dim f_RecordNumber As Integer = DAQRecordNumber
            If DAQRecordNumber > 512 Then DAQRecordNumber = 512
            ' The voltage trackbars share the TotalVoltagePoints range, so a thumb position maps
            ' straight to a centre point through Maximum - Value in the Update_TrackBar_Voltage_*
            ' methods.
            TrackBar_Voltage_CHA.Maximum = TotalVoltagePoints
            TrackBar_Voltage_CHB.Maximum = TotalVoltagePoints
            TrackBar_Voltage_CHC.Maximum = TotalVoltagePoints
            TrackBar_Voltage_CHD.Maximum = TotalVoltagePoints
            ' Only files written with the same card model string reach this point (see above).
            If CardModelString = f_HardwareModel Then
                ' Assigning a new record length raises NumUD_DAQRecordLength_ValueChanged, which
                ' marks the DAQ parameters as changed. A value outside a control's
                ' Minimum..Maximum throws.
                NumUD_DAQRecordLength.Value = DAQRecordLength
                NumUD_DAQRecordNumber.Value = DAQRecordNumber
                ' The normalization and DSP calls both read PSF_FFTEngine.FFTLength, so the plan
                ' must be made before either of them.
                PlanFFTEngine()
                DSP_FFTNormalzationMethod(ComboBox_FFTNormalizationMethod.SelectedIndex, PSF_FFTEngine.FFTLength, TotalVoltagePoints)

                DSP_Initialize(PSF_FFTEngine.FFTLength, DAQRecordLength, DAQSamplingRate)

                If DAQNumberADCs = 1 Then
                    ' The file holds the active channel's records (as saved), and only that
                    ' channel is shown, so they go back into its buffer.
                    Dim ActiveRawData As Short() = New Short()() {RawData_CHA, RawData_CHB, RawData_CHC, RawData_CHD}(ActiveCtrlChan)
                    ' Each file row holds one sample position a across all records. The buffers
                    ' are record-major, so sample a of record b sits at b * DAQRecordLength + a.
                    ' With a record length of 1000, sample 5 of record 2 goes to index 2005.
                    For a = 0 To DAQRecordLength - 1
                        Dummy = f_StreamReader.ReadLine()
                        Dummy_Array = Split(Dummy, ",")
                        ' A row needs one leading column plus one column per record named in the
                        ' header. When the count was clamped, columns past record 512 are read
                        ' past and not stored. A row with any other width shows a message and is
                        ' skipped, so that sample keeps its earlier buffer value; each bad row
                        ' brings its own message.
                        If Dummy_Array.Length = f_RecordNumber + 1 Then
                            For b = 0 To DAQRecordNumber - 1
                                ActiveRawData(b * DAQRecordLength + a) = Format(Dummy_Array(b + 1))
                            Next
                        Else
                            MsgBox("File read error!")
                        End If
                    Next
                End If

                If DAQNumberADCs > 1 Then
                    For a = 0 To DAQRecordLength - 1
                        Dummy = f_StreamReader.ReadLine()
                        Dummy_Array = Split(Dummy, ",")
                        ' Four-ADC layout: a leading column, then four columns per record in the
                        ' order A, B, C, D (two ADCs: A, B). The "/" is floating-point, so a count
                        ' that is not 1 plus a multiple of the ADC count never matches. For
                        ' example, 2 records need 9 columns.
                        If (Dummy_Array.Length - 1) / DAQNumberADCs = f_RecordNumber Then
                            For b = 0 To DAQRecordNumber - 1
                                ' The column for record b and channel k (k = 1 for A, up to 4 for
                                ' D) is DAQNumberADCs * b + k. With four ADCs, record 1 reads A
                                ' from column 5, B from 6, C from 7 and D from 8.
                                RawData_CHA(b * DAQRecordLength + a) = Format(Dummy_Array(DAQNumberADCs * b + 1))
                                RawData_CHB(b * DAQRecordLength + a) = Format(Dummy_Array(DAQNumberADCs * b + 2))
                                ' With two ADCs the C and D buffers are not touched and keep
                                ' whatever they held before.
                                If DAQNumberADCs = 4 Then
                                    RawData_CHC(b * DAQRecordLength + a) = Format(Dummy_Array(DAQNumberADCs * b + 3))
                                    RawData_CHD(b * DAQRecordLength + a) = Format(Dummy_Array(DAQNumberADCs * b + 4))
                                End If
                            Next
                        Else
                            MsgBox("File read error!")
                        End If
                    Next
                End If

                ' The spectrum is computed from the filled buffers before Flag_DataAvailable is
                ' set again. The zoom is then reset to the new sizes before the range is adjusted
                ' and the display redrawn. The reader is closed only on this path.
                ProcessFFTSpectrum()
                Flag_DataAvailable = True
                f_StreamReader.Close()
                ZoomReset()
                AdjustDisplayRange()
                UpdateGUI_SignalDisplay()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The new window function is applied at once. The display is redrawn here only while
    ''' acquisition is stopped.
    ''' </summary>
    Private Sub ComboBox_FFTWindowType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_FFTWindowType.SelectedIndexChanged
        DSP_FFTWindowFunction(ComboBox_FFTWindowType.SelectedIndex)
        If Flag_DAQStopped = True Then
            UpdateGUI_SignalDisplay()
        End If
    End Sub

    ''' <summary>
    ''' Only raises flags. This handler applies no new length itself.
    ''' </summary>
    Private Sub NumUD_DAQRecordLength_ValueChanged(sender As System.Object, e As System.EventArgs) Handles NumUD_DAQRecordLength.ValueChanged
        Flag_DAQParametersChanged = True
        Flag_DataLengthChanged = True
    End Sub

    ''' <summary>
    ''' Calibration is refused while acquisition runs, and the calibration dialog is modal.
    ''' </summary>
    Private Sub Button_Calibrate_Click(sender As System.Object, e As System.EventArgs) Handles Button_Calibrate.Click
        If Flag_DAQStopped = False Then
            MsgBox("Please stop data acquisition before start calibration process.")
            Exit Sub
        End If
        Dialog_Calibration.ShowDialog()
    End Sub

    ''' <summary>
    ''' One-shot: the timer draws once and then disables itself, so the draw comes one interval
    ''' after the latest resize event that enabled it.
    ''' </summary>
    Private Sub Timer_DelayDraw_Tick(sender As System.Object, e As System.EventArgs) Handles Timer_DelayDraw.Tick
        DrawDataWindow()
        Timer_DelayDraw.Enabled = False
    End Sub

    ''' <summary>
    ''' The layout is recomputed immediately, and the data drawing is left to Timer_DelayDraw.
    ''' </summary>
    Private Sub Form_CALRIVIK_ResizeEnd(sender As Object, e As System.EventArgs) Handles Me.ResizeEnd
        Timer_DelayDraw.Enabled = True
        FormChangeSize()
    End Sub

    Private Sub Form_CALRIVIK_SizeChanged(sender As Object, e As System.EventArgs) Handles Me.SizeChanged
        Timer_DelayDraw.Enabled = True
        FormChangeSize()
    End Sub

    ''' <summary>
    ''' The trackbar is inverted: the centre is Maximum - Value. With Maximum 1000, Value 200 and
    ''' disp_range_x 100, the centre is 800 and the window runs from 750 to 850. Start and stop are
    ''' not bounded here before AdjustDisplayRange runs.
    ''' </summary>
    Private Sub Update_Trackbar_Time()
        disp_center_x = TrackBar_Time.Maximum - TrackBar_Time.Value
        disp_start_x = disp_center_x - disp_range_x / 2
        disp_stop_x = disp_center_x + disp_range_x / 2
        AdjustDisplayRange()
        DrawDataWindow()
    End Sub

    ''' <summary>
    ''' Same inverted mapping as the time trackbar, applied to the FFT window fields.
    ''' </summary>
    Private Sub Update_Trackbar_Frequency()
        disp_center_x_fft = TrackBar_Frequency.Maximum - TrackBar_Frequency.Value
        disp_start_x_fft = disp_center_x_fft - disp_range_x_fft / 2
        disp_stop_x_fft = disp_center_x_fft + disp_range_x_fft / 2
        AdjustDisplayRange()
        DrawDataWindow()
    End Sub

    Private Sub TrackBar_Time_Scroll(sender As System.Object, e As System.EventArgs) Handles TrackBar_Time.Scroll
        Update_Trackbar_Time()
    End Sub

    Private Sub TrackBar_Time_ValueChanged(sender As System.Object, e As System.EventArgs) Handles TrackBar_Time.ValueChanged
        Update_Trackbar_Time()
    End Sub

    Private Sub TextBox_TimeScale_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs)

    End Sub

    ''' <summary>
    ''' ID is clamped to 0..TimeScaleNum-1, so wheeling past either end keeps the end scale. The
    ''' window width in points is the display time span's share of the signal span, times
    ''' TotalDataPoints. Example: TimeScales(ID) = 0.0001 gives 0.001 s; with a 0.002 s signal of
    ''' 2000 points the width is 1000. The width never drops below 2 points, and the centre is kept.
    ''' </summary>
    Private Sub SelectDisplayTimeScale(ID As Integer)
        If ID < 0 Then ID = 0
        If ID >= TimeScaleNum Then ID = TimeScaleNum - 1
        Time_Range_Display = TimeScales(ID) * 10
        disp_range_x = Time_Range_Display / Time_Range_Signal * TotalDataPoints
        If disp_range_x < 2 Then disp_range_x = 2
        disp_start_x = disp_center_x - disp_range_x / 2
        disp_stop_x = disp_center_x + disp_range_x / 2
        TimeScaleID = ID
    End Sub

    ''' <summary>
    ''' Same as the time scale, but in the frequency domain. Example: FrequencyScales(ID) = 10000
    ''' gives 100,000; with a 500,000 span and 4096 FFT points the width is 819.2.
    ''' </summary>
    Private Sub SelectDisplayFrequencyScale(ID As Integer)
        If ID < 0 Then ID = 0
        If ID >= FrequencyScaleNum Then ID = FrequencyScaleNum - 1
        Frequency_Range_Display = FrequencyScales(ID) * 10
        disp_range_x_fft = Frequency_Range_Display / Frequency_Range_Signal * TotalDataPoints_fft
        If disp_range_x_fft < 2 Then disp_range_x_fft = 2
        disp_start_x_fft = disp_center_x_fft - disp_range_x_fft / 2
        disp_stop_x_fft = disp_center_x_fft + disp_range_x_fft / 2
        FrequencyScaleID = ID
    End Sub

    ''' <summary>
    ''' Chan indexes the per-channel arrays, 0 for A through 3 for D. The width in voltage points
    ''' follows the same ratio as the time scale, measured against Voltage_Range_Signal from the
    ''' file header. Each channel keeps its own scale ID and centre.
    ''' </summary>
    Private Sub SelectDisplayVoltageScale(Chan As Integer, ID As Integer)
        If ID < 0 Then ID = 0
        If ID >= VoltageScaleNum Then ID = VoltageScaleNum - 1
        Voltage_Range_Display(Chan) = VoltageScales(ID) * 10
        disp_range_y(Chan) = Voltage_Range_Display(Chan) / Voltage_Range_Signal * TotalVoltagePoints
        If disp_range_y(Chan) < 2 Then disp_range_y(Chan) = 2
        disp_start_y(Chan) = disp_center_y(Chan) - disp_range_y(Chan) / 2
        disp_stop_y(Chan) = disp_center_y(Chan) + disp_range_y(Chan) / 2
        VoltageScaleID(Chan) = ID
    End Sub

    Private Sub Update_TrackBar_Voltage_CHA()
        ' The channel label follows the thumb vertically: a larger Value puts it higher, in
        ' proportion to Value / Maximum. The centre then uses the same inverted Maximum - Value
        ' mapping as the time trackbar.
        Label_VBar_CHA.Top = TrackBar_Voltage_CHA.Top + TrackBar_Voltage_CHA.Height - TrackBar_Voltage_CHA.Value / TrackBar_Voltage_CHA.Maximum * (TrackBar_Voltage_CHA.Height - 28) - 21
        disp_center_y(0) = TrackBar_Voltage_CHA.Maximum - TrackBar_Voltage_CHA.Value
        disp_start_y(0) = disp_center_y(0) - disp_range_y(0) / 2
        disp_stop_y(0) = disp_center_y(0) + disp_range_y(0) / 2
        AdjustDisplayRange()
        DrawDataWindow()
    End Sub

    Private Sub TrackBar_Voltage_CHA_Scroll(sender As System.Object, e As System.EventArgs) Handles TrackBar_Voltage_CHA.Scroll
        Update_TrackBar_Voltage_CHA()
    End Sub

    Private Sub TrackBar_Voltage_CHA_ValueChanged(sender As System.Object, e As System.EventArgs) Handles TrackBar_Voltage_CHA.ValueChanged
        Update_TrackBar_Voltage_CHA()
    End Sub

    Private Sub Update_TrackBar_Voltage_CHB()
        ' Same as channel A, for array index 1.
        Label_VBar_CHB.Top = TrackBar_Voltage_CHB.Top + TrackBar_Voltage_CHB.Height - TrackBar_Voltage_CHB.Value / TrackBar_Voltage_CHB.Maximum * (TrackBar_Voltage_CHB.Height - 28) - 21
        disp_center_y(1) = TrackBar_Voltage_CHB.Maximum - TrackBar_Voltage_CHB.Value
        disp_start_y(1) = disp_center_y(1) - disp_range_y(1) / 2
        disp_stop_y(1) = disp_center_y(1) + disp_range_y(1) / 2
        AdjustDisplayRange()
        DrawDataWindow()
    End Sub

    Private Sub TrackBar_Voltage_CHB_Scroll(sender As System.Object, e As System.EventArgs) Handles TrackBar_Voltage_CHB.Scroll
        Update_TrackBar_Voltage_CHB()
    End Sub

    Private Sub TrackBar_Voltage_CHB_ValueChanged(sender As System.Object, e As System.EventArgs) Handles TrackBar_Voltage_CHB.ValueChanged
        Update_TrackBar_Voltage_CHB()
    End Sub

    Private Sub Update_TrackBar_Voltage_CHC()
        ' Same as channel A, for array index 2.
        Label_VBar_CHC.Top = TrackBar_Voltage_CHC.Top + TrackBar_Voltage_CHC.Height - TrackBar_Voltage_CHC.Value / TrackBar_Voltage_CHC.Maximum * (TrackBar_Voltage_CHC.Height - 28) - 21
        disp_center_y(2) = TrackBar_Voltage_CHC.Maximum - TrackBar_Voltage_CHC.Value
        disp_start_y(2) = disp_center_y(2) - disp_range_y(2) / 2
        disp_stop_y(2) = disp_center_y(2) + disp_range_y(2) / 2
        AdjustDisplayRange()
        DrawDataWindow()
    End Sub

    Private Sub TrackBar_Voltage_CHC_Scroll(sender As System.Object, e As System.EventArgs) Handles TrackBar_Voltage_CHC.Scroll
        Update_TrackBar_Voltage_CHC()
    End Sub

    Private Sub TrackBar_Voltage_CHC_ValueChanged(sender As System.Object, e As System.EventArgs) Handles TrackBar_Voltage_CHC.ValueChanged
        Update_TrackBar_Voltage_CHC()
    End Sub

    Private Sub Update_TrackBar_Voltage_CHD()
        ' Same as channel A, for array index 3.
        Label_VBar_CHD.Top = TrackBar_Voltage_CHD.Top + TrackBar_Voltage_CHD.Height - TrackBar_Voltage_CHD.Value / TrackBar_Voltage_CHD.Maximum * (TrackBar_Voltage_CHD.Height - 28) - 21
        disp_center_y(3) = TrackBar_Voltage_CHD.Maximum - TrackBar_Voltage_CHD.Value
        disp_start_y(3) = disp_center_y(3) - disp_range_y(3) / 2
        disp_stop_y(3) = disp_center_y(3) + disp_range_y(3) / 2
        AdjustDisplayRange()
        DrawDataWindow()
    End Sub

    Private Sub TrackBar_Voltage_CHD_Scroll(sender As System.Object, e As System.EventArgs) Handles TrackBar_Voltage_CHD.Scroll
        Update_TrackBar_Voltage_CHD()
    End Sub

    Private Sub TrackBar_Voltage_CHD_ValueChanged(sender As System.Object, e As System.EventArgs) Handles TrackBar_Voltage_CHD.ValueChanged
        Update_TrackBar_Voltage_CHD()
    End Sub

    ''' <summary>
    ''' A positive wheel delta steps to the next scale ID and any other delta to the previous one.
    ''' SelectDisplayVoltageScale clamps the result, so steps past the ends keep the end scale.
    ''' Nothing happens until data is available.
    ''' </summary>
    Private Sub Button_VoltageScale_CHA_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Button_VerticalScale_CHA.MouseWheel
        Dim NewScaleID As Integer
        If Flag_DataAvailable = True Then
            If e.Delta > 0 Then
                NewScaleID = VoltageScaleID(0) + 1
            Else
                NewScaleID = VoltageScaleID(0) - 1
            End If
            SelectDisplayVoltageScale(0, NewScaleID)
            AdjustDisplayRange()
            DrawDataWindow()
        End If
    End Sub

    ''' <summary>
    ''' Channel B version of the wheel step, on array index 1.
    ''' </summary>
    Private Sub Button_VoltageScale_CHB_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Button_VerticalScale_CHB.MouseWheel
        Dim NewScaleID As Integer
        If Flag_DataAvailable = True Then
            If e.Delta > 0 Then
                NewScaleID = VoltageScaleID(1) + 1
            Else
                NewScaleID = VoltageScaleID(1) - 1
            End If
            SelectDisplayVoltageScale(1, NewScaleID)
            AdjustDisplayRange()
            DrawDataWindow()
        End If
    End Sub

    ''' <summary>
    ''' Channel C version of the wheel step, on array index 2.
    ''' </summary>
    Private Sub Button_VoltageScale_CHC_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Button_VerticalScale_CHC.MouseWheel
        Dim NewScaleID As Integer
        If Flag_DataAvailable = True Then
            If e.Delta > 0 Then
                NewScaleID = VoltageScaleID(2) + 1
            Else
                NewScaleID = VoltageScaleID(2) - 1
            End If
            SelectDisplayVoltageScale(2, NewScaleID)
            AdjustDisplayRange()
            DrawDataWindow()
        End If
    End Sub

    ''' <summary>
    ''' Channel D version of the wheel step, on array index 3.
    ''' </summary>
    Private Sub Button_VoltageScale_CHD_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Button_VerticalScale_CHD.MouseWheel
        Dim NewScaleID As Integer
        If Flag_DataAvailable = True Then
            If e.Delta > 0 Then
                NewScaleID = VoltageScaleID(3) + 1
            Else
                NewScaleID = VoltageScaleID(3) - 1
            End If
            SelectDisplayVoltageScale(3, NewScaleID)
            AdjustDisplayRange()
            DrawDataWindow()
        End If
    End Sub

    ''' <summary>
    ''' The focused button takes the mouse wheel, so the navy background shows which scale the wheel
    ''' will change.
    ''' </summary>
    Private Sub Button_VoltageScale_CHA_GotFocus(sender As Object, e As System.EventArgs) Handles Button_VerticalScale_CHA.GotFocus
        Button_VerticalScale_CHA.BackColor = Color.Navy
    End Sub

    Private Sub Button_VoltageScale_CHA_LostFocus(sender As Object, e As System.EventArgs) Handles Button_VerticalScale_CHA.LostFocus
        Button_VerticalScale_CHA.BackColor = Color.Black
    End Sub

    Private Sub Button_VoltageScale_CHB_GotFocus(sender As Object, e As System.EventArgs) Handles Button_VerticalScale_CHB.GotFocus
        Button_VerticalScale_CHB.BackColor = Color.Navy
    End Sub

    Private Sub Button_VoltageScale_CHB_LostFocus(sender As Object, e As System.EventArgs) Handles Button_VerticalScale_CHB.LostFocus
        Button_VerticalScale_CHB.BackColor = Color.Black
    End Sub
    Private Sub Button_VoltageScale_CHC_GotFocus(sender As Object, e As System.EventArgs) Handles Button_VerticalScale_CHC.GotFocus
        Button_VerticalScale_CHC.BackColor = Color.Navy
    End Sub

    Private Sub Button_VoltageScale_CHC_LostFocus(sender As Object, e As System.EventArgs) Handles Button_VerticalScale_CHC.LostFocus
        Button_VerticalScale_CHC.BackColor = Color.Black
    End Sub
    Private Sub Button_VoltageScale_CHD_GotFocus(sender As Object, e As System.EventArgs) Handles Button_VerticalScale_CHD.GotFocus
        Button_VerticalScale_CHD.BackColor = Color.Navy
    End Sub

    Private Sub Button_VoltageScale_CHD_LostFocus(sender As Object, e As System.EventArgs) Handles Button_VerticalScale_CHD.LostFocus
        Button_VerticalScale_CHD.BackColor = Color.Black
    End Sub

    Private Sub Button_VoltageScale_CHA_Click(sender As System.Object, e As System.EventArgs) Handles Button_VerticalScale_CHA.Click

    End Sub

    Private Sub TextBox_TimeScale_TextChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub Button_TimeScale_Click(sender As System.Object, e As System.EventArgs) Handles Button_TimeScale.Click

    End Sub

    Private Sub Button_TimeScale_GotFocus(sender As Object, e As System.EventArgs) Handles Button_TimeScale.GotFocus
        Button_TimeScale.BackColor = Color.Navy
    End Sub

    Private Sub Button_TimeScale_LostFocus(sender As Object, e As System.EventArgs) Handles Button_TimeScale.LostFocus
        Button_TimeScale.BackColor = Color.Black
    End Sub

    ''' <summary>
    ''' Steps the time scale exactly as the voltage wheel handlers step theirs, and only while data
    ''' is available.
    ''' </summary>
    Private Sub Button_TimeScale_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Button_TimeScale.MouseWheel
        Dim NewScaleID As Integer
        If Flag_DataAvailable = True Then
            If e.Delta > 0 Then
                NewScaleID = TimeScaleID + 1
            Else
                NewScaleID = TimeScaleID - 1
            End If
            SelectDisplayTimeScale(NewScaleID)
            AdjustDisplayRange()
            DrawDataWindow()
        End If
    End Sub

    ''' <summary>
    ''' The chosen method is stored and applied only when data is available. Otherwise
    ''' FFTNormalzationMethod keeps its earlier value until the next change, though
    ''' Button_Open_Click passes the combo index directly. The redraw depends only on acquisition
    ''' being stopped.
    ''' </summary>
    Private Sub ComboBox_FFTNormalizationMethod_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_FFTNormalizationMethod.SelectedIndexChanged
        If Flag_DataAvailable = True Then
            FFTNormalzationMethod = ComboBox_FFTNormalizationMethod.SelectedIndex
            DSP_FFTNormalzationMethod(FFTNormalzationMethod, PSF_FFTEngine.FFTLength, TotalVoltagePoints)
        End If
        If Flag_DAQStopped = True Then
            UpdateGUI_SignalDisplay()
        End If
    End Sub

    ''' <summary>
    ''' DebugMode toggles when this mouse-down uses a different button from the previous one and
    ''' comes less than 50 MeasureTime units after it. Each press records its button and time, so
    ''' the next press is always compared with the one just before it.
    ''' </summary>
    Private Sub ToolStripStatusLabel_Debug_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles ToolStripStatusLabel_Debug.MouseDown
        Dim clicktime As Long
        Dim clickbutton As Integer
        clicktime = MeasureTime()
        clickbutton = e.Button
        If clickbutton <> debug_clickbutton And (clicktime - debug_clicktime) < 50 Then
            DebugMode = Not DebugMode
            ' Debug mode shows the debug group together with the calibrate and start/stop buttons,
            ' and leaving it hides all three.
            If DebugMode Then
                GroupBox_Debug.Show()
                Button_Calibrate.Visible = True
                Button_StartStop.Visible = True
            Else
                GroupBox_Debug.Hide()
                Button_Calibrate.Visible = False
                Button_StartStop.Visible = False
            End If
        End If
        debug_clickbutton = clickbutton
        debug_clicktime = clicktime
    End Sub

    Private Sub NumUD_RecordCounter1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles NumUD_RecordCounter1.ValueChanged
        ' Only the first record counter comes from this control, and the other three are sent as 0
        ' on every change.
        DAQ_SetRecordCounters(Convert.ToUInt32(NumUD_RecordCounter1.Value), 0, 0, 0)
    End Sub

    Private Sub TextBox_DispFrequencyCenter_TextChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub Button_FrequencyScale_Click(sender As System.Object, e As System.EventArgs) Handles Button_FrequencyScale.Click

    End Sub

    Private Sub Button_FrequencyScale_GotFocus(sender As Object, e As System.EventArgs) Handles Button_FrequencyScale.GotFocus
        Button_FrequencyScale.BackColor = Color.Navy
    End Sub

    Private Sub Button_FrequencyScale_LostFocus(sender As Object, e As System.EventArgs) Handles Button_FrequencyScale.LostFocus
        Button_FrequencyScale.BackColor = Color.Black
    End Sub
    ''' <summary>
    ''' Steps the frequency scale exactly as the time wheel handler does, through
    ''' SelectDisplayFrequencyScale's clamping.
    ''' </summary>
    Private Sub Button_FrequencyScale_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Button_FrequencyScale.MouseWheel
        Dim NewScaleID As Integer
        If Flag_DataAvailable = True Then
            If e.Delta > 0 Then
                NewScaleID = FrequencyScaleID + 1
            Else
                NewScaleID = FrequencyScaleID - 1
            End If
            SelectDisplayFrequencyScale(NewScaleID)
            AdjustDisplayRange()
            DrawDataWindow()
        End If
    End Sub

    Private Sub TrackBar_Frequency_Scroll(sender As System.Object, e As System.EventArgs) Handles TrackBar_Frequency.Scroll
        Update_Trackbar_Frequency()
    End Sub

    Private Sub TrackBar_Frequency_ValueChanged(sender As System.Object, e As System.EventArgs) Handles TrackBar_Frequency.ValueChanged
        Update_Trackbar_Frequency()
    End Sub

    Private Sub Label_DispTimeCenter_TextChanged(sender As System.Object, e As System.EventArgs) Handles Label_DispTimeCenter.TextChanged
        ' Keeps the label centred under the data window whenever its text, and therefore its
        ' width, changes.
        Label_DispTimeCenter.Left = DataWindow.Left + DataWindow.Width / 2 - Label_DispTimeCenter.Width / 2
    End Sub

    Private Sub Label_DispFrequencyCenter_TextChanged(sender As System.Object, e As System.EventArgs) Handles Label_DispFrequencyCenter.TextChanged
        Label_DispFrequencyCenter.Left = DataWindow.Left + DataWindow.Width / 2 - Label_DispFrequencyCenter.Width / 2
    End Sub

    Private Sub Label_DispTimeEnd_TextChanged(sender As System.Object, e As System.EventArgs) Handles Label_DispTimeEnd.TextChanged
        ' Right-aligns the label 22 pixels in from the data window's right edge.
        Label_DispTimeEnd.Left = DataWindow.Left + DataWindow.Width - Label_DispTimeEnd.Width - 22
    End Sub

    Private Sub Label_DispFrequencyEnd_TextChanged(sender As System.Object, e As System.EventArgs) Handles Label_DispFrequencyEnd.TextChanged
        Label_DispFrequencyEnd.Left = DataWindow.Left + DataWindow.Width - Label_DispFrequencyEnd.Width - 22
    End Sub

    Private Sub Label_DispFrequencyEnd_VisibleChanged(sender As Object, e As System.EventArgs) Handles Label_DispFrequencyEnd.VisibleChanged
        ' Repositions on visibility changes too, because the label may have been given text while
        ' it was hidden.
        Label_DispFrequencyEnd.Left = DataWindow.Left + DataWindow.Width - Label_DispFrequencyEnd.Width - 22
    End Sub

    Private Sub Label_DispTimeEnd_VisibleChanged(sender As Object, e As System.EventArgs) Handles Label_DispTimeEnd.VisibleChanged
        Label_DispTimeEnd.Left = DataWindow.Left + DataWindow.Width - Label_DispTimeEnd.Width - 22
    End Sub

    Private Sub Label_DispFrequencyCenter_VisibleChanged(sender As Object, e As System.EventArgs) Handles Label_DispFrequencyCenter.VisibleChanged
        Label_DispFrequencyCenter.Left = DataWindow.Left + DataWindow.Width / 2 - Label_DispFrequencyCenter.Width / 2
    End Sub

    Private Sub Label_DispTimeCenter_VisibleChanged(sender As Object, e As System.EventArgs) Handles Label_DispTimeCenter.VisibleChanged
        Label_DispTimeCenter.Left = DataWindow.Left + DataWindow.Width / 2 - Label_DispTimeCenter.Width / 2
    End Sub

    ''' <summary>
    ''' Resets the zoom only when there is data for the display sizes to be taken from.
    ''' </summary>
    Private Sub Button_Zoom_Click(sender As System.Object, e As System.EventArgs) Handles Button_Zoom.Click
        If Flag_DataAvailable = True Then ZoomReset()
    End Sub

    Private Sub DataWindow_Click(sender As System.Object, e As System.EventArgs) Handles DataWindow.Click

    End Sub

    Private Sub GroupBox_Debug_Enter(sender As System.Object, e As System.EventArgs) Handles GroupBox_Debug.Enter

    End Sub

    Private Sub Button_Devices_Click(sender As System.Object, e As System.EventArgs) Handles Button_Devices.Click
        Dialog_Device.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each click flips Flag_TestButton. Turning it on starts continuous acquisition; turning it
    ''' off only sets Flag_StopAcquisition and does not stop acquisition directly.
    ''' </summary>
    Private Sub Button_StartStop_Click(sender As System.Object, e As System.EventArgs) Handles Button_StartStop.Click
        Flag_TestButton = Not Flag_TestButton
        If Flag_TestButton = True Then
            Acquisition_Continuous()
        Else
            Flag_StopAcquisition = True
        End If
    End Sub
End Class
