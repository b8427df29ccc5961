Module AWG

    'Purpose: This module contains AWG related subroutines. 
    '         All user defineable AWG parameters are stored in this module. If a 
    '         system later on will be used to save these parameters to file, then
    '         they need to be stored using data types allowed by .NET, there is no
    '         effect with strings.

    'Last modified: 12/27/2012

    'AWG data types
    Public Const MaxDACSamplingRate As Single = 300000000      '300Msps maximum DAC sampling rate
    ''' <summary>
    ''' 2 ^ 14 is a Double (16384); subtracting 1 and converting gives 16383.
    ''' </summary>
    Public Const MaxDACValue As Integer = 2 ^ 14 - 1           '14-bit DAC,maximum 16383
    Public Const TotalWfmPoints As Integer = 4096              '4K

    ''' <summary>
    ''' Arrays declared with this bound hold MaxChaNum + 1 entries (indices 0 to 8), so a reported
    ''' channel count above 9 would index past the end.
    ''' </summary>
    Public Const MaxChaNum As Integer = 8

    'Current active channel
    Public AWG_ActiveControlID As Integer
    Public AWG_ActiveChannel As Integer
    Public AWG_TotalChannelNum As Integer

    'Waveform setup
    Public WFM_Frequency(MaxChaNum) As Single         'Waveform frequency / Hz
    Public WFM_Enable(MaxChaNum) As Integer           'Waveform state of current channel
    Public WFM_Type(MaxChaNum) As Integer             'Waveform type of currect channel
    Public WFM_Amplitude(MaxChaNum) As Single         'Waveform Amplitude of current channel
    Public WFM_Offset(MaxChaNum) As Single            'Waveform DC Offset of current channel
    Public WFM_Phase(MaxChaNum) As Single             'Waveform Phase delay in degrees, 
    Public WFM_Dutycycle(MaxChaNum) As Single         'Waveform dutycycle for pulse and square wave types

    Public Sub Init_AWG()
        'Read the current AWG channel number of the device
        APIs.AWG_GetChannelNum(AWG_TotalChannelNum)

        ' With zero channels reported, nothing is written to the device and the AWG tab is
        ' disabled.
        If AWG_TotalChannelNum > 0 Then
            Form_CALRIVIK.TabPage_AWG.Enabled = True

            'Set amplitude for all AWG channels
            For ii = 0 To AWG_TotalChannelNum - 1
                ' The default goes to both the cache and the device, so later read-backs start
                ' from 0.1 Vpp.
                WFM_Amplitude(ii) = 0.1      'default amplitude,Vpp
                APIs.AWG_SetAmplitude(ii, WFM_Amplitude(ii))
            Next

            'Put the lastest channel information into GUI
            Update_GUI_AWG()

            'Initialize the AWG GUI
            UpdateGUIForAWGChannel(AWG_ActiveChannel)
        Else
            Form_CALRIVIK.TabPage_AWG.Enabled = False
        End If
    End Sub

    Private Sub AWG_OutputAllChannels()
        'This subroutine can synchronously output all channels (Ch1/ch2/ch3) of waveform
        'when a sync(software trigger) or hardware trigger input

        'Set Frequency for All AWG ch1/ch2/../chn channels (n=0 to 7)
        For ii = 0 To AWG_TotalChannelNum - 1
            'Set frequency for all AWG channels
            APIs.AWG_SetFrequency(ii, WFM_Frequency(ii))
        Next

    End Sub

    Private Sub Update_GUI_AWG()
        'Put the lastest AWG channel information into GUI

        Form_CALRIVIK.ComboBox_AWGChannel.Items.Clear()

        For ii = 0 To AWG_TotalChannelNum - 1
            ' Channel 0 shows as "CH A" and channel 7 as "CH H", so list position equals channel
            ' index.
            Form_CALRIVIK.ComboBox_AWGChannel.Items.Add("CH " & Chr(ii + 65))
        Next

    End Sub

    ''' <summary>
    ''' Channel must be below AWG_TotalChannelNum, since it indexes both the arrays and the device.
    ''' </summary>
    Public Sub UpdateGUIForAWGChannel(ByVal Channel As Integer)
        'This subroutine updates all GUI elements for a desired channel.

        'Update waveform type 
        APIs.AWG_GetWaveformType(Channel, WFM_Type(Channel))
        ' Values read back must lie in each control's range; SelectedIndex and NumericUpDown.Value
        ' throw otherwise.
        Form_CALRIVIK.ComboBox_WFMType.SelectedIndex = WFM_Type(Channel)

        'Update amplitude
        APIs.AWG_GetAmplitude(Channel, WFM_Amplitude(Channel))
        Form_CALRIVIK.NumUD_AWG_WFMAmplitude.Value = WFM_Amplitude(Channel)

        'Update offset
        APIs.AWG_GetOffset(Channel, WFM_Offset(Channel))
        Form_CALRIVIK.NumUD_AWG_WFMOffset.Value = WFM_Offset(Channel)

        'Update phase
        APIs.AWG_GetPhase(Channel, WFM_Phase(Channel))
        WFM_Phase(Channel) = WFM_Phase(Channel) / Math.PI * 180    'Convert to degrees
        Form_CALRIVIK.NumUD_AWG_WFMPhase.Value = WFM_Phase(Channel)

        'Update duty cycle
        Dim WFM_DutyCycleTemp As Single
        APIs.AWG_GetDutycycle(Channel, WFM_DutyCycleTemp)
        ' The device reports a fraction, so 0.25 is stored and shown as 25.
        WFM_Dutycycle(Channel) = WFM_DutyCycleTemp * 100    'Convert to %
        Form_CALRIVIK.NumUD_AWG_WFMDutycycle.Value = WFM_Dutycycle(Channel)


        'Update frequency
        APIs.AWG_GetFrequency(Channel, WFM_Frequency(Channel))
        Form_CALRIVIK.NumUD_AWG_WFMFrequency.Value = WFM_Frequency(Channel)

    End Sub

End Module
