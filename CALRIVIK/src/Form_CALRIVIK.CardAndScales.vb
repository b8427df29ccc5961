' Opens and closes the acquisition card and turns zoom and scale state into display settings.
' OpenDAQ acts on the status from DAQ_OpenDevice and, on success, runs card info, GUI and AWG
' setup in sequence. The Select functions pick an index from a scale table ordered largest to
' smallest. AdjustDisplayRange sets the time and frequency labels and the linear sample-to-pixel
' coefficients a4x, b4x, a4y, b4y and their FFT pair, all kept in form fields.
Imports System.Math
Partial Public Class Form_CALRIVIK
    Inherits System.Windows.Forms.Form

    Sub OpenDAQ(ByVal CardID As Integer)
        Dim status As Integer


        status = DAQ_OpenDevice(CardID)

        ' A zero status means the card opened; any other value leaves CardSelected unchanged and
        ' disables both configuration and start.
        If status = 0 Then
            CardSelected = CardID
            Call GetDAQInfo()
            Call CustomizeGUIforCard()
            Call UpdateCardParamstoGUI()
            Init_AWG()

            ToolStripStatusLabel_BoardStatus.Text = "[Status: OK]"
            Flag_BoardOpened = True

            Btn_BoardConfiguration.Enabled = True
        Else
            ToolStripStatusLabel_BoardStatus.Text = "[Card not found. Please check the driver is installed properly]"
            Flag_BoardOpened = False

            Btn_BoardConfiguration.Enabled = False
            Button_Start.Enabled = False
        End If

    End Sub

    Sub CloseDAQ()
        DAQ_CloseDevice()
        ' The capture came from this card; no redraw may read it with the next card's sizes.
        Flag_DataAvailable = False
        Flag_BoardOpened = False
        ToolStripStatusLabel_BoardStatus.Text = "[Status: Card closed]"
    End Sub
    ''' <summary>
    ''' Finds the adjacent pair with TimeScales(i-1) &gt;= NewTimeScale &gt; TimeScales(i) and
    ''' returns i, e.g. with {10, 5, 2} a request of 6 gives 1. A request above the first entry, or
    ''' at or below the last, keeps TimeScaleID.
    ''' </summary>
    Private Function SelectTimeScale(ByVal NewTimeScale As Single)
        Dim i As Integer

        SelectTimeScale = TimeScaleID
        For i = 1 To TimeScaleNum - 1
            If NewTimeScale <= TimeScales(i - 1) And NewTimeScale > TimeScales(i) Then
                SelectTimeScale = i
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Same bracket search as SelectTimeScale but returns the upper index i-1, so with {10, 5, 2} a
    ''' request of 6 gives 0; no match keeps FrequencyScaleID.
    ''' </summary>
    Private Function SelectFrequencyScale(ByVal NewFrequencyScale As Single)
        Dim i As Integer

        SelectFrequencyScale = FrequencyScaleID
        For i = 1 To FrequencyScaleNum - 1
            If NewFrequencyScale <= FrequencyScales(i - 1) And NewFrequencyScale > FrequencyScales(i) Then
                SelectFrequencyScale = i - 1
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Per-channel form of the frequency search; with no bracketing pair it returns that channel's
    ''' current VoltageScaleID.
    ''' </summary>
    Private Function SelectVoltageScale(ByVal Chan As Integer, ByVal NewVoltageScale_mV As Single)
        Dim i As Integer

        SelectVoltageScale = VoltageScaleID(Chan)
        For i = 1 To VoltageScaleNum - 1
            If NewVoltageScale_mV <= VoltageScales(i - 1) And NewVoltageScale_mV > VoltageScales(i) Then
                SelectVoltageScale = i - 1
                Exit For
            End If
        Next
    End Function

    Private Sub AdjustDisplayRange()

        If Flag_DataAvailable = True Then
            'determine the display range
            Display_StartTime = CSng(disp_start_x / (TotalDataPoints - 1) * Time_Range_Signal)
            ' Sample indices become microseconds as a fraction of the last index: 1001 points over
            ' 10 µs puts index 250 at 2.5 µs. The end time adds the display span instead of
            ' converting an end index.
            Display_CenterTime = CSng(disp_center_x / (TotalDataPoints - 1) * Time_Range_Signal)
            Display_EndTime = Display_StartTime + Time_Range_Display

            Button_TimeScale.Text = " Time: " & TimeScaleText(TimeScaleID)

            Label_DispTimeStart.Text = Format(Display_StartTime, "0.000") & " µs"

            Label_DispTimeCenter.Text = Format(Display_CenterTime, "0.000") & " µs"

            Label_DispTimeEnd.Text = Format(Display_EndTime, "0.000") & " µs"

            Button_VerticalScale_CHA.Text = " CH A: " & VoltageScaleText(VoltageScaleID(0))
            Button_VerticalScale_CHB.Text = " CH B: " & VoltageScaleText(VoltageScaleID(1))
            Button_VerticalScale_CHC.Text = " CH C: " & VoltageScaleText(VoltageScaleID(2))
            Button_VerticalScale_CHD.Text = " CH D: " & VoltageScaleText(VoltageScaleID(3))

            'mapping start point
            a4x = Disp_Window_Width / disp_range_x
            ' Screen x is a4x times sample index plus b4x, so disp_start_x lands on
            ' Disp_Frame_Size and disp_start_x + disp_range_x on the window's far edge.
            b4x = -disp_start_x * Disp_Window_Width / disp_range_x + Disp_Frame_Size

            a4y(0) = Disp_Window_Height / disp_range_y(0)
            ' The offset counts from mid-scale code TotalVoltagePoints/2 to the channel's view
            ' start, so each channel pans and zooms on its own.
            b4y(0) = (TotalVoltagePoints / 2 - disp_start_y(0)) * Disp_Window_Height / disp_range_y(0) + Disp_Frame_Size

            a4y(1) = Disp_Window_Height / disp_range_y(1)
            b4y(1) = (TotalVoltagePoints / 2 - disp_start_y(1)) * Disp_Window_Height / disp_range_y(1) + Disp_Frame_Size

            a4y(2) = Disp_Window_Height / disp_range_y(2)
            b4y(2) = (TotalVoltagePoints / 2 - disp_start_y(2)) * Disp_Window_Height / disp_range_y(2) + Disp_Frame_Size

            a4y(3) = Disp_Window_Height / disp_range_y(3)
            b4y(3) = (TotalVoltagePoints / 2 - disp_start_y(3)) * Disp_Window_Height / disp_range_y(3) + Disp_Frame_Size

            'updating FFT frame
            a4x_fft = Disp_Window_Width / PSF_FFTLength * 2
            b4x_fft = Disp_Frame_Size

            Display_StartFrequency = CSng(disp_start_x_fft / (TotalDataPoints_fft - 1) * Frequency_Range_Signal)
            Display_CenterFrequency = CSng(disp_center_x_fft / (TotalDataPoints_fft - 1) * Frequency_Range_Signal)
            Display_EndFrequency = Display_StartFrequency + Frequency_Range_Display

            Button_FrequencyScale.Text = " Frequency: " & FrequencyScaleText(FrequencyScaleID)

            Label_DispFrequencyStart.Text = Format(Display_StartFrequency, "0.00") & " MHz"

            Label_DispFrequencyCenter.Text = Format(Display_CenterFrequency, "0.00") & " MHz"

            Label_DispFrequencyEnd.Text = Format(Display_EndFrequency, "0.00") & " MHz"

            Button_VerticalScale_CHA.Text = " CH A: " & VoltageScaleText(VoltageScaleID(0))
            Button_VerticalScale_CHB.Text = " CH B: " & VoltageScaleText(VoltageScaleID(1))
            Button_VerticalScale_CHC.Text = " CH C: " & VoltageScaleText(VoltageScaleID(2))
            Button_VerticalScale_CHD.Text = " CH D: " & VoltageScaleText(VoltageScaleID(3))


            a4x_fft = Disp_Window_Width / disp_range_x_fft
            ' Bin disp_start_x_fft sits at the frame edge and disp_range_x_fft bins fill the
            ' window width.
            b4x_fft = -disp_start_x_fft / disp_range_x_fft * Disp_Window_Width + Disp_Frame_Size

            ' Here the x scale spans the whole record (800 pixels over 1000 points gives 0.8), and
            ' channel A's offset drops the mid-scale centering and frame margin.
            If Flag_DMABandwidthTest = True Then
                a4x = (Disp_Window_Width) / TotalDataPoints
                b4x = (-disp_start_x * Disp_Window_Width) / TotalDataPoints + Disp_Frame_Size

                a4y(0) = (Disp_Window_Height) / disp_range_y(0)
                b4y(0) = -disp_start_y(0) * Disp_Window_Height / disp_range_y(0)
            End If
        End If
    End Sub
End Class
