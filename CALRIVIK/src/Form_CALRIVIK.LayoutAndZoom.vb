' Keeps the form's signal display laid out to the window size and turns mouse clicks on the data
' window into new display ranges. FormChangeSize sizes the data window from the form size, places
' the voltage, time and frequency controls around it, then recomputes ranges and redraws. Zooming
' is a two-click state machine held in ZoomOperationStepID. The first click stores a corner,
' MouseMove updates a crosshair while armed, and the second click converts the rectangle into new
' time and voltage scales and trackbar centres. A right click cancels, and ZoomReset returns to
' the full view. The remaining handlers pass coupling, termination and LED settings to the DAQ API
' and recombine the four channel display flags.
Option Strict Off
Option Explicit On

Imports System.Threading.Thread
Imports System.Math
Partial Public Class Form_CALRIVIK
    Inherits System.Windows.Forms.Form

#Region "Variables - Zoom"
#End Region

#Region "Window Size"
#End Region

#Region "Variables - Control of Display Windows"
    'Control of Display Windows
#End Region

#Region "Controls"
#End Region

#Region "Form + Window Controls"
    ''' <summary>
    ''' Applies the layout only when the form is at least 1200 by 780. Otherwise it only grows the
    ''' undersized dimension back to that minimum, and nothing is repositioned or redrawn in that
    ''' call.
    ''' </summary>
    Private Sub FormChangeSize()

        If Me.Width >= 1200 And Me.Height >= 780 Then
            'Set Maximum Measurement Window Size, choose larger as you need
            DataWindow.Width = Me.Width - DataWindow.Left - TrackBar_Voltage_CHA.Width - 32
            ' The data window fills the space left after the voltage bar column and the bottom
            ' control row, with fixed margins of 32 and 48. For example, a width of 1200,
            ' DataWindow.Left of 10 and a trackbar width of 45 gives 1200 - 10 - 45 - 32 = 1113.
            DataWindow.Height = Me.Height - DataWindow.Top - TrackBar_Time.Height - 48
            ' The plot area is the data window minus a frame on both sides. The mouse clamping and
            ' the zoom arithmetic below depend on these sizes. With a frame of 20, 1113 becomes
            ' 1073.
            Disp_Window_Width = DataWindow.Width - Disp_Frame_Size * 2
            Disp_Window_Height = DataWindow.Height - Disp_Frame_Size * 2

            'Re-Positioning the 4 Voltage Scale-bars
            TrackBar_Voltage_CHA.Left = DataWindow.Left + DataWindow.Width
            TrackBar_Voltage_CHA.Top = DataWindow.Top + 15
            ' The four voltage bars split the data window height less 28 equally. With Option
            ' Strict Off, the Double quotient is rounded into the Integer Height. A height of 700
            ' gives 672 / 4 = 168 per bar.
            TrackBar_Voltage_CHA.Height = (DataWindow.Height - 28) / 4
            TrackBar_Voltage_CHB.Left = TrackBar_Voltage_CHA.Left
            ' Each bar is stacked directly under the previous one, so B, C and D must be placed in
            ' this order after A.
            TrackBar_Voltage_CHB.Top = TrackBar_Voltage_CHA.Top + TrackBar_Voltage_CHA.Height
            TrackBar_Voltage_CHB.Height = TrackBar_Voltage_CHA.Height
            TrackBar_Voltage_CHC.Left = TrackBar_Voltage_CHA.Left
            TrackBar_Voltage_CHC.Top = TrackBar_Voltage_CHB.Top + TrackBar_Voltage_CHB.Height
            TrackBar_Voltage_CHC.Height = TrackBar_Voltage_CHA.Height
            TrackBar_Voltage_CHD.Left = TrackBar_Voltage_CHA.Left
            TrackBar_Voltage_CHD.Top = TrackBar_Voltage_CHC.Top + TrackBar_Voltage_CHC.Height
            TrackBar_Voltage_CHD.Height = TrackBar_Voltage_CHA.Height

            ' Re-Positioning the 4 Voltage-Bar Texts
            Label_VBar_CHA.Left = TrackBar_Voltage_CHA.Left - 18
            ' The label tracks the thumb. Value / Maximum is a Double fraction, so it is not
            ' truncated, and it is applied to the usable track length (Height - 28), measured up
            ' from the bar's bottom, then lifted by 21. For example, Top 15, Height 168 and Value
            ' 50 of 100 gives 15 + 168 - 0.5 * 140 - 21 = 92.
            Label_VBar_CHA.Top = TrackBar_Voltage_CHA.Top + TrackBar_Voltage_CHA.Height - (TrackBar_Voltage_CHA.Value / TrackBar_Voltage_CHA.Maximum) * (TrackBar_Voltage_CHA.Height - 28) - 21
            Label_VBar_CHB.Left = Label_VBar_CHA.Left
            Label_VBar_CHB.Top = TrackBar_Voltage_CHB.Top + TrackBar_Voltage_CHB.Height - (TrackBar_Voltage_CHB.Value / TrackBar_Voltage_CHB.Maximum) * (TrackBar_Voltage_CHB.Height - 28) - 21
            Label_VBar_CHC.Left = Label_VBar_CHA.Left
            Label_VBar_CHC.Top = TrackBar_Voltage_CHC.Top + TrackBar_Voltage_CHC.Height - (TrackBar_Voltage_CHC.Value / TrackBar_Voltage_CHC.Maximum) * (TrackBar_Voltage_CHC.Height - 28) - 21
            Label_VBar_CHD.Left = Label_VBar_CHA.Left
            Label_VBar_CHD.Top = TrackBar_Voltage_CHD.Top + TrackBar_Voltage_CHD.Height - (TrackBar_Voltage_CHD.Value / TrackBar_Voltage_CHD.Maximum) * (TrackBar_Voltage_CHD.Height - 28) - 21

            'Re-Positioning Time Scale-bar
            Button_TimeScale.Top = DataWindow.Top + DataWindow.Height - Button_TimeScale.Height
            ' All time labels share the bottom row of the data window, which is where
            ' Button_TimeScale was just placed.
            Label_DispTimeStart.Top = Button_TimeScale.Top
            Label_DispTimeCenter.Top = Button_TimeScale.Top
            Label_DispTimeEnd.Top = Label_DispTimeStart.Top
            Label_DispTimeStart.Left = DataWindow.Left + Disp_Frame_Size
            ' The centre label is centred on the data window. The time trackbar is placed left of
            ' it, and the time button left of the trackbar, so this chain must be set right to
            ' left in this order.
            Label_DispTimeCenter.Left = DataWindow.Left + DataWindow.Width / 2 - Label_DispTimeCenter.Width / 2
            Label_DispTimeEnd.Left = DataWindow.Left + DataWindow.Width - Label_DispTimeEnd.Width - 22
            TrackBar_Time.Top = Button_TimeScale.Top
            TrackBar_Time.Left = Label_DispTimeCenter.Left - TrackBar_Time.Width - 18
            Button_TimeScale.Left = TrackBar_Time.Left - Button_TimeScale.Width - 2

            'Re-Positioning Frequency Scale-bar
            Button_FrequencyScale.Top = Button_TimeScale.Top
            ' The frequency labels form a second row 2 pixels below the time labels, using the
            ' same left, centre and right anchors.
            Label_DispFrequencyStart.Top = Label_DispTimeStart.Top + Label_DispTimeStart.Height + 2
            Label_DispFrequencyCenter.Top = Label_DispFrequencyStart.Top
            Label_DispFrequencyEnd.Top = Label_DispFrequencyStart.Top
            Label_DispFrequencyStart.Left = Label_DispTimeStart.Left
            Label_DispFrequencyCenter.Left = DataWindow.Left + DataWindow.Width / 2 - Label_DispFrequencyCenter.Width / 2
            Label_DispFrequencyEnd.Left = DataWindow.Left + DataWindow.Width - Label_DispFrequencyEnd.Width - 22
            ' The frequency button starts 20 pixels right of the centre label, and its trackbar
            ' follows it. Time controls therefore extend left of centre and frequency controls
            ' extend right.
            Button_FrequencyScale.Left = DataWindow.Left + DataWindow.Width / 2 + Label_DispTimeCenter.Width / 2 + 20
            TrackBar_Frequency.Top = Button_FrequencyScale.Top
            TrackBar_Frequency.Left = Button_FrequencyScale.Left + Button_FrequencyScale.Width + 2

            'Re-Positioning the Corner Picture
            PictureBox_Corner.Top = DataWindow.Top
            PictureBox_Corner.Left = DataWindow.Left
            PictureBox_Corner.Width = DataWindow.Width + TrackBar_Voltage_CHA.Width
            ' The corner picture covers the data window plus the voltage bar column, down to the
            ' bottom of the time trackbar. It must be sized after TrackBar_Time.Top is set above.
            PictureBox_Corner.Height = TrackBar_Time.Top + TrackBar_Time.Height - PictureBox_Corner.Top

            'Re-Positioning Buttons - About, Calibrate, Devices
            Button_About.Left = Me.Width - Button_About.Width - 32
            Button_Devices.Left = Button_About.Left - Button_Devices.Width - 6
            Button_Calibrate.Left = Button_Devices.Left - Button_Calibrate.Width - 6

            'Re-Positioning Scale Vertical Buttons
            Button_VerticalScale_FFT.Top = DataWindow.Top
            Button_VerticalScale_CHA.Top = DataWindow.Top
            Button_VerticalScale_CHB.Top = DataWindow.Top
            Button_VerticalScale_CHC.Top = DataWindow.Top
            Button_VerticalScale_CHD.Top = DataWindow.Top

            ' The five vertical-scale buttons start at the plot's left edge and are spaced one
            ' fifth of the plot width apart. With a plot width of 1000 and a frame of 20, their
            ' Left values are 20, 220, 420, 620 and 820.
            Button_VerticalScale_FFT.Left = DataWindow.Left + Disp_Frame_Size
            Button_VerticalScale_CHA.Left = Button_VerticalScale_FFT.Left + Disp_Window_Width / 5
            Button_VerticalScale_CHB.Left = Button_VerticalScale_CHA.Left + Disp_Window_Width / 5
            Button_VerticalScale_CHC.Left = Button_VerticalScale_CHB.Left + Disp_Window_Width / 5
            Button_VerticalScale_CHD.Left = Button_VerticalScale_CHC.Left + Disp_Window_Width / 5

            'Re-calculate Display Ranges
            AdjustDisplayRange()
            'Re-draw Data Window Contents
            DrawDataWindow()
        Else
            ' Only the minimum size is enforced here; layout is not reapplied in this call.
            If (Me.Width < 1200) Then Me.Width = 1200
            If (Me.Height < 780) Then Me.Height = 780
        End If
    End Sub
    ''' <summary>
    ''' Left clicks drive the zoom steps, and a right click cancels an armed zoom. Both act only
    ''' while data is available.
    ''' </summary>
    Private Sub DataWindow_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataWindow.MouseDown
        Dim x_mouse, y_mouse As Integer
        Dim range_x, center_x As Integer
        Dim range_time As Single
        Dim range_y, center_y As Integer
        Dim range_voltage As Single
        'Check Data Available Flag and Mouse Button
        If GlobalVariables.Flag_DataAvailable And e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' The point is clamped into the plot rectangle, so a click in the frame margin snaps
            ' to the nearest plot edge. With a frame of 20, a click at x = 5 is treated as x = 20,
            ' and offsets of the form X - Disp_Frame_Size below are never negative.
            x_mouse = e.X
            y_mouse = e.Y
            'Speed-up Zooming Action - by only clicking the Zoom Window
            'Within Display Frame Ranges
            If (x_mouse < Disp_Frame_Size) Then
                x_mouse = Disp_Frame_Size
            End If
            If (y_mouse < Disp_Frame_Size) Then
                y_mouse = Disp_Frame_Size
            End If
            If (x_mouse > Disp_Frame_Size + Disp_Window_Width) Then
                x_mouse = Disp_Frame_Size + Disp_Window_Width
            End If
            If (y_mouse > Disp_Frame_Size + Disp_Window_Height) Then
                y_mouse = Disp_Frame_Size + Disp_Window_Height
            End If
            'End of Speed-up Zooming Method - by boundary correction

            Select Case ZoomOperationStepID
                ' On the first click, Y is flipped to count from the bottom (Height - y), so
                ' larger values are higher on screen. With a height of 700, y = 100 becomes 600.
                Case 0
                    'First Click = Setup the First Mouse Zoom Region Point
                    ZoomWindow_X1 = x_mouse
                    ZoomWindow_Y1 = DataWindow.Height - y_mouse

                    'When mouse moving, displaying a temporary huge cross
                    ZoomWindow_Xmouse = x_mouse
                    ' The crosshair starts at the first corner. Step 1 then lets MouseMove move
                    ' it.
                    ZoomWindow_Ymouse = DataWindow.Height - y_mouse
                    'Allow for drawing the Reference points
                    ZoomOperationStepID = 1
                ' On the second click, the rectangle is completed and may be applied.
                Case 1
                    'Second Click = Setup the Second Mouse Zoom Region Region Point
                    ZoomWindow_X2 = x_mouse
                    ZoomWindow_Y2 = DataWindow.Height - y_mouse

                    ' The corners are swapped so that X1 <= X2 and Y1 <= Y2, which lets the user
                    ' drag in any direction.
                    Dim temp As Single
                    If ZoomWindow_X1 > ZoomWindow_X2 Then
                        temp = ZoomWindow_X1
                        ZoomWindow_X1 = ZoomWindow_X2
                        ZoomWindow_X2 = temp
                    End If

                    If ZoomWindow_Y1 > ZoomWindow_Y2 Then
                        temp = ZoomWindow_Y1
                        ZoomWindow_Y1 = ZoomWindow_Y2
                        ZoomWindow_Y2 = temp
                    End If

                    ' A zero-width or zero-height rectangle leaves the step at 1. The zoom stays
                    ' armed, and the next click is taken as a new second corner against the
                    ' possibly swapped first corner.
                    If (ZoomWindow_X1 <> ZoomWindow_X2) And (ZoomWindow_Y1 <> ZoomWindow_Y2) Then
                        ZoomOperationStepID = 0

                        ' In bandwidth-test mode, only the horizontal sample window changes. It is
                        ' written directly to the disp_* variables, with no scale selection or
                        ' trackbar update.
                        If GlobalVariables.Flag_DMABandwidthTest Then
                            ' calculate new time range and voltage profile as per mouse location and range
                            range_x = CInt(((ZoomWindow_X2 - ZoomWindow_X1) / Disp_Window_Width) * disp_range_x)
                            disp_center_x = CInt(disp_start_x + ((ZoomWindow_X1 - Disp_Frame_Size) / Disp_Window_Width) * disp_range_x + range_x / 2)
                            disp_range_x = range_x
                            ' Start and stop are placed symmetrically around the new centre and
                            ' are not limited to the data here.
                            disp_start_x = CInt(disp_center_x - disp_range_x / 2)
                            disp_stop_x = CInt(disp_center_x + disp_range_x / 2)
                        Else
                            'For Each Voltage, Display Range by Mouse Selection on Data Window
                            range_x = CInt(((ZoomWindow_X2 - ZoomWindow_X1) / Disp_Window_Width) * disp_range_x)
                            ' Here range_x is used only to find the centre. The new time span
                            ' comes from the scale ID chosen from range_time.
                            center_x = CInt(disp_start_x + ((ZoomWindow_X1 - Disp_Frame_Size) / Disp_Window_Width) * disp_range_x + range_x / 2)
                            ' The selection's time span; one tenth of it is passed to SelectTimeScale.
                            range_time = ((ZoomWindow_X2 - ZoomWindow_X1) / Disp_Window_Width) * Time_Range_Display
                            TimeScaleID = SelectTimeScale(range_time / 10)

                            ' The centre is kept within the trackbar's range. The bar is inverted
                            ' (Value = Maximum - centre), so with Maximum 9999, a centre of 3000
                            ' gives Value 6999.
                            If center_x < 0 Then center_x = 0
                            If center_x > TrackBar_Time.Maximum Then center_x = TrackBar_Time.Maximum
                            SelectDisplayTimeScale(TimeScaleID)
                            TrackBar_Time.Value = TrackBar_Time.Maximum - center_x

                            'Update Voltage Scales as per Mouse Selection on Data Window
                            If GlobalVariables.DAQNumberADCs = 1 Then
                                range_y = CInt(((ZoomWindow_Y2 - ZoomWindow_Y1) / Disp_Window_Height) * disp_range_y(GlobalVariables.ActiveCtrlChan))
                                center_y = CInt(disp_start_y(GlobalVariables.ActiveCtrlChan) + ((ZoomWindow_Y1 - Disp_Frame_Size) / Disp_Window_Height) * disp_range_y(GlobalVariables.ActiveCtrlChan) + range_y / 2)
                                range_voltage = ((ZoomWindow_Y2 - ZoomWindow_Y1) / Disp_Window_Height) * Voltage_Range_Display(GlobalVariables.ActiveCtrlChan)
                                VoltageScaleID(GlobalVariables.ActiveCtrlChan) = SelectVoltageScale(GlobalVariables.ActiveCtrlChan, range_voltage / 10)
                                If center_y < 0 Then center_y = 0
                                ' The clamp bound is taken from the channel A bar.
                                If center_y > TrackBar_Voltage_CHA.Maximum Then center_y = TrackBar_Voltage_CHA.Maximum
                                SelectDisplayVoltageScale(GlobalVariables.ActiveCtrlChan, VoltageScaleID(GlobalVariables.ActiveCtrlChan))
                                ' Channel indices 0 to 3 map to bars A to D. Any other index
                                ' updates no bar.
                                Select Case GlobalVariables.ActiveCtrlChan
                                    Case 0
                                        TrackBar_Voltage_CHA.Value = TrackBar_Voltage_CHA.Maximum - center_y
                                    Case 1
                                        TrackBar_Voltage_CHB.Value = TrackBar_Voltage_CHB.Maximum - center_y
                                    Case 2
                                        TrackBar_Voltage_CHC.Value = TrackBar_Voltage_CHC.Maximum - center_y
                                    Case 3
                                        TrackBar_Voltage_CHD.Value = TrackBar_Voltage_CHD.Maximum - center_y
                                End Select
                            End If

                            ' With several ADCs, every channel from 0 to DAQNumberADCs - 1 gets
                            ' the same vertical fraction, applied to its own range and voltage
                            ' span.
                            If GlobalVariables.DAQNumberADCs > 1 Then
                                For ch As Int64 = 0 To GlobalVariables.DAQNumberADCs - 1
                                    range_y = CInt(((ZoomWindow_Y2 - ZoomWindow_Y1) / Disp_Window_Height) * disp_range_y(ch))
                                    center_y = CInt(disp_start_y(ch) + ((ZoomWindow_Y1 - Disp_Frame_Size) / Disp_Window_Height) * disp_range_y(ch) + range_y / 2)
                                    range_voltage = ((ZoomWindow_Y2 - ZoomWindow_Y1) / Disp_Window_Height) * Voltage_Range_Display(ch)
                                    VoltageScaleID(ch) = SelectVoltageScale(ch, range_voltage / 10)
                                    If center_y < 0 Then center_y = 0
                                    If center_y > TrackBar_Voltage_CHA.Maximum Then center_y = TrackBar_Voltage_CHA.Maximum
                                    SelectDisplayVoltageScale(ch, VoltageScaleID(ch))
                                    Select Case ch
                                        Case 0
                                            TrackBar_Voltage_CHA.Value = TrackBar_Voltage_CHA.Maximum - center_y
                                        Case 1
                                            TrackBar_Voltage_CHB.Value = TrackBar_Voltage_CHB.Maximum - center_y
                                        Case 2
                                            TrackBar_Voltage_CHC.Value = TrackBar_Voltage_CHC.Maximum - center_y
                                        Case 3
                                            TrackBar_Voltage_CHD.Value = TrackBar_Voltage_CHD.Maximum - center_y
                                    End Select
                                Next ch
                            End If
                        End If
                        'End of Update Voltage Scales
                    End If
            End Select

        End If

        ' A right click cancels an armed zoom and discards the first corner. In step 0 it does
        ' nothing.
        If GlobalVariables.Flag_DataAvailable And e.Button = System.Windows.Forms.MouseButtons.Right Then
            If ZoomOperationStepID = 1 Then
                ZoomOperationStepID = 0
            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns to the full view. In bandwidth-test mode, only the sample window is reset, with no
    ''' redraw or trackbar change in that branch.
    ''' </summary>
    Private Sub ZoomReset()
        Dim k As Integer

        ZoomOperationStepID = 0
        If GlobalVariables.Flag_DMABandwidthTest Then
            ' The centre is half the sample count. For 10000 points this gives centre 5000, range
            ' 10000, start 0 and stop 10000. For an odd count such as 10001, CInt rounds 5000.5 to
            ' the even value 5000.
            disp_center_x = CInt(TotalDataPoints / 2)
            disp_range_x = CInt(TotalDataPoints)
            disp_start_x = CInt(disp_center_x - disp_range_x / 2)
            disp_stop_x = CInt(disp_center_x + disp_range_x / 2)
        Else
            disp_center_x = CInt(TotalDataPoints / 2)
            ' The scale is picked from one tenth of the full signal span, the same convention the
            ' mouse zoom uses for its selected span.
            TimeScaleID = SelectTimeScale(Time_Range_Signal / 10)
            SelectDisplayTimeScale(TimeScaleID)
            ' All four channels are reset, whatever the number of ADCs.
            For k = 0 To 3
                disp_center_y(k) = CInt(TotalVoltagePoints / 2)
                VoltageScaleID(k) = SelectVoltageScale(k, Voltage_Range_Signal / 10)
                SelectDisplayVoltageScale(k, VoltageScaleID(k))
            Next k
            disp_center_x_fft = CInt(TotalDataPoints_fft / 2)
            FrequencyScaleID = SelectFrequencyScale(Frequency_Range_Signal / 10)
            SelectDisplayFrequencyScale(FrequencyScaleID)
            ' Ranges are recomputed and the window is redrawn before the trackbars are moved to
            ' their centres.
            AdjustDisplayRange()
            DrawDataWindow()
            ' The trackbars span sample indices 0 to count - 1. For 10000 points, Maximum is 9999
            ' and CInt(4999.5) gives 5000.
            TrackBar_Time.Maximum = TotalDataPoints - 1
            TrackBar_Frequency.Maximum = TotalDataPoints_fft - 1
            TrackBar_Time.Value = CInt(TrackBar_Time.Maximum / 2)      'default display center point for the specified range
            TrackBar_Frequency.Value = CInt(TrackBar_Frequency.Maximum / 2)      'default display center point for the specified range
            TrackBar_Voltage_CHA.Value = CInt(TrackBar_Voltage_CHA.Maximum / 2)
            TrackBar_Voltage_CHB.Value = CInt(TrackBar_Voltage_CHB.Maximum / 2)
            TrackBar_Voltage_CHC.Value = CInt(TrackBar_Voltage_CHC.Maximum / 2)
            TrackBar_Voltage_CHD.Value = CInt(TrackBar_Voltage_CHD.Maximum / 2)
            ' This flag is set only on the normal reset path, not in bandwidth-test mode.
            GlobalVariables.Flag_DisplayZoomSelected = True
        End If
    End Sub
    ''' <summary>
    ''' While a zoom is armed, the crosshair follows the mouse, clamped the same way as clicks. It
    ''' is redrawn at once only when acquisition is stopped; otherwise the position is stored until
    ''' DrawDataWindow is next called.
    ''' </summary>
    Private Sub DataWindow_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataWindow.MouseMove
        Dim x_mouse, y_mouse As Integer

        x_mouse = e.X
        y_mouse = e.Y
        'Speed-up Zooming Action - by only clicking the Zoom Window
        'Within Display Frame Ranges
        If (x_mouse < Disp_Frame_Size) Then
            x_mouse = Disp_Frame_Size
        End If
        If (y_mouse < Disp_Frame_Size) Then
            y_mouse = Disp_Frame_Size
        End If
        If (x_mouse > Disp_Frame_Size + Disp_Window_Width) Then
            x_mouse = Disp_Frame_Size + Disp_Window_Width
        End If
        If (y_mouse > Disp_Frame_Size + Disp_Window_Height) Then
            y_mouse = Disp_Frame_Size + Disp_Window_Height
        End If
        'End of Speed-up Zooming Method - by boundary correction
        If ZoomOperationStepID = 1 Then
            ZoomWindow_Xmouse = x_mouse
            ZoomWindow_Ymouse = DataWindow.Height - y_mouse
            If GlobalVariables.Flag_DAQStopped Then
                DrawDataWindow()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Acts only once the board is opened. The combo box index is stored and sent as the coupling
    ''' code for the active control channel only.
    ''' </summary>
    Private Sub ComboBox_Coupling_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Coupling.SelectedIndexChanged
        If GlobalVariables.Flag_BoardOpened Then
            GlobalVariables.DAQCoupling = ComboBox_Coupling.SelectedIndex
            'Call API for LORVARA-DAQ Hardware DC/AC Coupling Function
            APIs.DAQ_SetCoupling(GlobalVariables.ActiveCtrlChan, GlobalVariables.DAQCoupling)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as coupling: the termination index is stored and applied to the active control
    ''' channel only, and only when the board is open.
    ''' </summary>
    Private Sub ComboBox_Termination_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Termination.SelectedIndexChanged
        If GlobalVariables.Flag_BoardOpened Then
            GlobalVariables.DAQTermination = ComboBox_Termination.SelectedIndex
            'Call API for LORVARA-DAQ Input Impedence Setting Function
            APIs.DAQ_SetTermination(GlobalVariables.ActiveCtrlChan, GlobalVariables.DAQTermination)
        End If
    End Sub

    ''' <summary>
    ''' Sent on every change with no board-open check. The Decimal value of the up-down control is
    ''' converted to UInt32.
    ''' </summary>
    Private Sub NumUD_LEDCode_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUD_LEDCode.ValueChanged
        APIs.DAQ_SetLEDCode(Convert.ToUInt32(NumUD_LEDCode.Value))
    End Sub
    ''' <summary>
    ''' The shared flag is the OR of the four channel flags, so it stays true while any channel is
    ''' shown. The signal display is refreshed immediately only while acquisition is stopped.
    ''' </summary>
    Private Sub CheckBox_DisplaySignal_CHA_CheckedChanged(ByVal eventSender As System.Object,
                                                          ByVal eventArgs As System.EventArgs) _
                                                         Handles CheckBox_DisplaySignal_CHA.CheckedChanged
        GlobalVariables.Flag_DisplaySignal_CHA = CheckBox_DisplaySignal_CHA.Checked
        GlobalVariables.Flag_DisplaySignal = GlobalVariables.Flag_DisplaySignal_CHA Or
                                             GlobalVariables.Flag_DisplaySignal_CHB Or
                                             GlobalVariables.Flag_DisplaySignal_CHC Or
                                             GlobalVariables.Flag_DisplaySignal_CHD
        UpdateGUI_UserControls()
        If GlobalVariables.Flag_DAQStopped Then
            UpdateGUI_SignalDisplay()
        End If
    End Sub
    ''' <summary>
    ''' Channel B follows the same pattern as channel A.
    ''' </summary>
    Private Sub CheckBox_DisplaySignal_CHB_CheckedChanged(ByVal eventSender As System.Object,
                                                          ByVal eventArgs As System.EventArgs) _
                                                         Handles CheckBox_DisplaySignal_CHB.CheckedChanged
        GlobalVariables.Flag_DisplaySignal_CHB = CheckBox_DisplaySignal_CHB.Checked
        GlobalVariables.Flag_DisplaySignal = GlobalVariables.Flag_DisplaySignal_CHA Or
                                             GlobalVariables.Flag_DisplaySignal_CHB Or
                                             GlobalVariables.Flag_DisplaySignal_CHC Or
                                             GlobalVariables.Flag_DisplaySignal_CHD
        UpdateGUI_UserControls()
        If GlobalVariables.Flag_DAQStopped Then
            UpdateGUI_SignalDisplay()
        End If
    End Sub
    ''' <summary>
    ''' Channel C follows the same pattern as channel A.
    ''' </summary>
    Private Sub CheckBox_DisplaySignal_CHC_CheckedChanged(ByVal eventSender As System.Object,
                                                          ByVal eventArgs As System.EventArgs) _
                                                         Handles CheckBox_DisplaySignal_CHC.CheckedChanged
        GlobalVariables.Flag_DisplaySignal_CHC = CheckBox_DisplaySignal_CHC.Checked
        GlobalVariables.Flag_DisplaySignal = GlobalVariables.Flag_DisplaySignal_CHA Or
                                             GlobalVariables.Flag_DisplaySignal_CHB Or
                                             GlobalVariables.Flag_DisplaySignal_CHC Or
                                             GlobalVariables.Flag_DisplaySignal_CHD
        UpdateGUI_UserControls()
        If GlobalVariables.Flag_DAQStopped Then
            UpdateGUI_SignalDisplay()
        End If
    End Sub
    ''' <summary>
    ''' Channel D follows the same pattern as channel A.
    ''' </summary>
    Private Sub CheckBox_DisplaySignal_CHD_CheckedChanged(ByVal eventSender As System.Object,
                                                          ByVal eventArgs As System.EventArgs) _
                                                         Handles CheckBox_DisplaySignal_CHD.CheckedChanged
        GlobalVariables.Flag_DisplaySignal_CHD = CheckBox_DisplaySignal_CHD.Checked
        GlobalVariables.Flag_DisplaySignal = GlobalVariables.Flag_DisplaySignal_CHA Or
                                             GlobalVariables.Flag_DisplaySignal_CHB Or
                                             GlobalVariables.Flag_DisplaySignal_CHC Or
                                             GlobalVariables.Flag_DisplaySignal_CHD
        UpdateGUI_UserControls()
        If GlobalVariables.Flag_DAQStopped Then
            UpdateGUI_SignalDisplay()
        End If
    End Sub
#End Region
End Class
