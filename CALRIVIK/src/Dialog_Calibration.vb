''' <summary>
''' Runs two DAQ calibrations. Each one starts only after the user answers Yes to a setup prompt. It
''' then disables its button, runs the routine on the UI thread, and re-enables the button once the
''' routine returns.
''' </summary>
Public Class Dialog_Calibration

    Private Sub Button_DCOffset_Cal_Click(sender As System.Object, e As System.EventArgs) Handles Button_DCOffset_Cal.Click
        If MsgBox("Are all the inputs to the DAQ disconnected?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' The button stays disabled while the calibration routine runs.
            Button_DCOffset_Cal.Enabled = False
            DAQ_Calibration_DCOffset()
            ' The status text is set only after the routine returns.
            Label_Status.Text = "Calibration finished."
            Button_DCOffset_Cal.Enabled = True
        End If
    End Sub

    Private Sub Button_Close_Click(sender As System.Object, e As System.EventArgs) Handles Button_Close.Click
        Close()
    End Sub

    Private Sub Button_VerticalScale_Cal_Click(sender As System.Object, e As System.EventArgs) Handles Button_VerticalScale_Cal.Click
        ' Answering No skips the vertical-scale calibration.
        If MsgBox("Please connect a 1MHz, 2.0Vpp sine wave to CH A with 1MOhm termination.", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Button_VerticalScale_Cal.Enabled = False
            DAQ_Calibration_VerticalScale()
            Label_Status.Text = "Calibration finished."
            Button_VerticalScale_Cal.Enabled = True
        End If
    End Sub
End Class
