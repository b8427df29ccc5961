<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form_CALRIVIK
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TrackBar_Voltage_CHC As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBar_Voltage_CHD As System.Windows.Forms.TrackBar
    Friend WithEvents Button_VerticalScale_CHA As System.Windows.Forms.Button
    Friend WithEvents Button_VerticalScale_CHB As System.Windows.Forms.Button
    Friend WithEvents Button_VerticalScale_CHC As System.Windows.Forms.Button
    Friend WithEvents Button_VerticalScale_CHD As System.Windows.Forms.Button
    Friend WithEvents Button_TimeScale As System.Windows.Forms.Button
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_FFTNormalizationMethod As System.Windows.Forms.ComboBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents ToolStripStatus_FrameRate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents NumUD_RecordCounter1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button_FrequencyScale As System.Windows.Forms.Button
    Friend WithEvents TrackBar_Frequency As System.Windows.Forms.TrackBar
    Friend WithEvents Label_VBar_CHA As System.Windows.Forms.Label
    Friend WithEvents Label_VBar_CHB As System.Windows.Forms.Label
    Friend WithEvents Label_VBar_CHC As System.Windows.Forms.Label
    Friend WithEvents Label_VBar_CHD As System.Windows.Forms.Label
    Friend WithEvents Label_DispFrequencyStart As System.Windows.Forms.Label
    Friend WithEvents Label_DispTimeStart As System.Windows.Forms.Label
    Friend WithEvents Label_DispFrequencyCenter As System.Windows.Forms.Label
    Friend WithEvents Label_DispTimeCenter As System.Windows.Forms.Label
    Friend WithEvents Label_DispTimeEnd As System.Windows.Forms.Label
    Friend WithEvents Label_DispFrequencyEnd As System.Windows.Forms.Label
    Friend WithEvents Button_VerticalScale_FFT As System.Windows.Forms.Button
    Friend WithEvents Button_Zoom As System.Windows.Forms.Button
    Friend WithEvents NumUD1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ToolStripStatus_FrameSize As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Button_Devices As System.Windows.Forms.Button
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents TextBox_MeasuredSignalPhase_CHA As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents TextBox_MeasuredSignalPhase_CHB As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents TextBox_MeasuredSignalPhase_CHC As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents TextBox_MeasuredSignalPhase_CHD As System.Windows.Forms.TextBox
    Friend WithEvents Button_StartStop As System.Windows.Forms.Button
    '####################################
    'Handling Missing Records And Errors
    '####################################
    Private MissingLineID As Integer
    Private NumMissingLines As Integer
    Private DebugValue As Integer()
    Private API_Status As Integer
    '#######################
    'General Display Window
    '#######################
    Private DisplayStyle As Integer
    ''' <summary>
    ''' Unlike the signal-domain vertical fields, these spectrum fields are scalars. Every channel
    ''' drawn as a spectrum shares one vertical pixel mapping.
    ''' </summary>
    Private disp_start_y_fft As Integer
    Private disp_stop_y_fft As Integer
    Private disp_range_y_fft As Integer
    Private a4x_fft As Single
    Private b4x_fft As Single
    Private a4y_fft As Single
    Private b4y_fft As Single
    '####################################################################################
    '####################################################################################
    '##################################
    'Zooming the signal display window
    '##################################
    Private ZoomWindow_X1 As Single
    Private ZoomWindow_Y1 As Single
    Private ZoomWindow_X2 As Single
    Private ZoomWindow_Y2 As Single
    Private ZoomWindow_Xmouse As Single
    Private ZoomWindow_Ymouse As Single
    Private ZoomOperationStepID As Integer
    '####################################################################################
    Private Disp_Frame_Size As Integer
    Private Disp_Window_Width As Integer
    Private Disp_Window_Height As Integer
    Public ZeroTriangleSize As Integer

    'Display Conversion Information
    'We have 1-4 signal channels per device
    'We need to control how the a4x, b4x, a4y, and b4y coefficients are
    'used on each of the channels: meaning that each channel can be zoomed
    'or shifted in a different way to give better visuals
    'This applies to both signal domain and frequency domain

    '####################
    'Signal Domain Scale
    '####################
    Public disp_start_x As Integer
    Public disp_stop_x As Integer
    Public disp_range_x As Integer
    ''' <summary>
    ''' These per-channel arrays start as Nothing. Each one must be allocated before any channel
    ''' index is read or written, or a NullReferenceException is thrown. The same holds for every
    ''' array field declared here.
    ''' </summary>
    Public disp_start_y As Integer()
    Public disp_stop_y As Integer()
    Public disp_range_y As Integer()
    Public disp_center_x As Integer
    Public disp_center_y As Integer()
    ''' <summary>
    ''' The horizontal coefficients are single values while the vertical ones are arrays. So all
    ''' channels share one time-axis mapping, and only the vertical scale and offset can differ from
    ''' channel to channel.
    ''' </summary>
    Public a4x As Single
    Public b4x As Single
    Public a4y As Single()
    Public b4y As Single()
    'Total number of data points to process, display, save
    'This includes all data records that combine into one full
    'data point array set
    Public TotalDataPoints As UInt32
    Public TotalVoltagePoints As UInt32
    Public Time_Range_Signal As Single     'Time range of data measured 
    Public Time_Range_Display As Single    'Time range of data displayed
    Public Display_StartTime As Single
    Public Display_CenterTime As Single
    Public Display_EndTime As Single
    ''' <summary>
    ''' There is one time scale ID for the whole display but a voltage scale ID per channel. All
    ''' channels therefore use the same TimeScales entry, while each channel picks its own entry
    ''' from VoltageScales.
    ''' </summary>
    Public TimeScaleNum As Integer    'Number of horizontal time scales(divisions)
    Public TimeScaleID As Integer     'Active timescale
    Public TimeScales As Single()    'Timebase settings
    Public TimeScaleText As String()   'Time scale labels
    Public Voltage_Range_Signal As Single  'PHYSICAL range of voltage measured
    ''' <summary>
    ''' The measured range is one value but the displayed range is kept per channel. Channels can
    ''' show different spans of the same acquired voltage range.
    ''' </summary>
    Public Voltage_Range_Display As Single() 'PHYSICAL Voltage range displayed
    Public VoltageScaleNum As Integer   'Number of vertical scales
    Public VoltageScales As Single()   'Voltage scale settings
    Public VoltageScaleText As String()  'Voltage scale label
    Public VoltageScaleID As Integer()   'Active Voltage scale

    '######################
    'Frequency Domain V.S
    '######################
    Public disp_start_x_fft As Integer
    Public disp_stop_x_fft As Integer
    Public disp_range_x_fft As Integer
    Public disp_center_x_fft As Integer
    ''' <summary>
    ''' This field is also unsigned, with the same rule about differences going below zero as
    ''' TotalDataPoints.
    ''' </summary>
    Public TotalDataPoints_fft As UInt32   'Total number of data points to process, display, save
    Public Frequency_Range_Signal As Single    'Frequency range of data measured
    Public Frequency_Range_Display As Single   'Frequency range of data displayed
    Public Display_StartFrequency As Single
    Public Display_CenterFrequency As Single
    Public Display_EndFrequency As Single
    ''' <summary>
    ''' Like the time base, the frequency scale has one active ID for all channels. Changing it
    ''' rescales every displayed spectrum together.
    ''' </summary>
    Public FrequencyScaleNum As Integer   'Number of frequency scales(divisions)
    Public FrequencyScaleID As Integer     'Active frequency scale
    Public FrequencyScales As Single()   'Frequency scale settings
    Public FrequencyScaleText As String()   'Frequency labels
    Public dBScaleNum As Integer  'Number of dB level scales
    ''' <summary>
    ''' The dB scale choice is kept per channel, even though the spectrum's vertical pixel range and
    ''' coefficients are shared by all channels.
    ''' </summary>
    Public dBScaleID As Integer()  'Active dB scale
    Public dBScales As Single()   'dB unit scale settings
    Public dBScaleText As String()   'dB unit label


    '##########################
    'For debug only
    '##########################
    Public debug_clicktime As Long
    Public debug_clickbutton As Integer
    Public Debug_FirstRecordID As Integer
    Public Debug_RecordsProcessed As Integer
    ''' <summary>
    ''' Dim at class level declares a Private field, so this flag is visible only inside
    ''' Form_CALRIVIK.
    ''' </summary>
    Dim Flag_TestButton As Boolean

End Class
