Partial Class Form_CALRIVIK
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_DelayDraw = New System.Windows.Forms.Timer(Me.components)
        Me.Label_VBar_CHA = New System.Windows.Forms.Label()
        Me.Label_VBar_CHB = New System.Windows.Forms.Label()
        Me.Label_VBar_CHC = New System.Windows.Forms.Label()
        Me.Label_VBar_CHD = New System.Windows.Forms.Label()
        Me.Label_DispTimeStart = New System.Windows.Forms.Label()
        Me.Label_DispTimeCenter = New System.Windows.Forms.Label()
        Me.Label_DispTimeEnd = New System.Windows.Forms.Label()
        Me.Label_DispFrequencyStart = New System.Windows.Forms.Label()
        Me.Label_DispFrequencyCenter = New System.Windows.Forms.Label()
        Me.Label_DispFrequencyEnd = New System.Windows.Forms.Label()
        Me.Button_VerticalScale_FFT = New System.Windows.Forms.Button()
        Me.Button_VerticalScale_CHA = New System.Windows.Forms.Button()
        Me.Button_VerticalScale_CHB = New System.Windows.Forms.Button()
        Me.Button_VerticalScale_CHC = New System.Windows.Forms.Button()
        Me.Button_VerticalScale_CHD = New System.Windows.Forms.Button()
        Me.Button_TimeScale = New System.Windows.Forms.Button()
        Me.Button_FrequencyScale = New System.Windows.Forms.Button()
        Me.TrackBar_Time = New System.Windows.Forms.TrackBar()
        Me.TrackBar_Frequency = New System.Windows.Forms.TrackBar()
        Me.TrackBar_Voltage_CHA = New System.Windows.Forms.TrackBar()
        Me.TrackBar_Voltage_CHB = New System.Windows.Forms.TrackBar()
        Me.TrackBar_Voltage_CHC = New System.Windows.Forms.TrackBar()
        Me.TrackBar_Voltage_CHD = New System.Windows.Forms.TrackBar()
        Me.DataWindow = New IxmeVia.IxmeVia()
        Me.Button_About = New System.Windows.Forms.Button()
        Me.Button_Devices = New System.Windows.Forms.Button()
        Me.Button_Calibrate = New System.Windows.Forms.Button()
        Me.Button_StartStop = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage_DAQ = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox_SamplingRate = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBox_Trigger = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox_InputChannel = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBox_Coupling = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ComboBox_Termination = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox_Gain = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ComboBox_Attenuation = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.NumUD_DisplayLine = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.NumUD_DAQRecordLength = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.NumUD_DAQRecordNumber = New System.Windows.Forms.NumericUpDown()
        Me.Button_Start = New System.Windows.Forms.Button()
        Me.Button_Stop = New System.Windows.Forms.Button()
        Me.Button_Open = New System.Windows.Forms.Button()
        Me.Button_Save = New System.Windows.Forms.Button()
        Me.Btn_BoardConfiguration = New System.Windows.Forms.Button()
        Me.TabPage_AWG = New System.Windows.Forms.TabPage()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ComboBox_AWGChannel = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.ComboBox_WFMType = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.NumUD_AWG_WFMAmplitude = New System.Windows.Forms.NumericUpDown()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.NumUD_AWG_WFMOffset = New System.Windows.Forms.NumericUpDown()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.NumUD_AWG_WFMPhase = New System.Windows.Forms.NumericUpDown()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.NumUD_AWG_WFMDutycycle = New System.Windows.Forms.NumericUpDown()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.NumUD_AWG_WFMFrequency = New System.Windows.Forms.NumericUpDown()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.NumUD_Increment = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox_AWG_ChanOnOff = New System.Windows.Forms.CheckBox()
        Me.Btn_AWGSyncAllChannels = New System.Windows.Forms.Button()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage_Display = New System.Windows.Forms.TabPage()
        Me.CheckBox_DisplaySignal_CHA = New System.Windows.Forms.CheckBox()
        Me.CheckBox_DisplaySpectrum_CHA = New System.Windows.Forms.CheckBox()
        Me.CheckBox_DisplaySignal_CHB = New System.Windows.Forms.CheckBox()
        Me.CheckBox_DisplaySpectrum_CHB = New System.Windows.Forms.CheckBox()
        Me.CheckBox_DisplaySignal_CHC = New System.Windows.Forms.CheckBox()
        Me.CheckBox_DisplaySpectrum_CHC = New System.Windows.Forms.CheckBox()
        Me.CheckBox_DisplaySignal_CHD = New System.Windows.Forms.CheckBox()
        Me.CheckBox_DisplaySpectrum_CHD = New System.Windows.Forms.CheckBox()
        Me.Button_Zoom = New System.Windows.Forms.Button()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.ComboBox_DisplayStyle = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.ComboBox_AverageMethod = New System.Windows.Forms.ComboBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.ComboBox_FFTWindowType = New System.Windows.Forms.ComboBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.ComboBox_FFTNormalizationMethod = New System.Windows.Forms.ComboBox()
        Me.TabPage_Measurement = New System.Windows.Forms.TabPage()
        Me.Button_Measure = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabControl_Measurement = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredVpp_CHA = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredSignalAverage_CHA = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredSignalVrms_CHA = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredSignalFreq_CHA = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredSignalPhase_CHA = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredSNR_CHA = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredVpp_CHB = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredSignalAverage_CHB = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredSignalVrms_CHB = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredSignalFreq_CHB = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredSignalPhase_CHB = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredSNR_CHB = New System.Windows.Forms.TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredVpp_CHC = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredSignalAverage_CHC = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredSignalVrms_CHC = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredSignalFreq_CHC = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredSignalPhase_CHC = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredSNR_CHC = New System.Windows.Forms.TextBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredVpp_CHD = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredSignalVavg_CHD = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredSignalVrms_CHD = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredSignalFreq_CHD = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredSignalPhase_CHD = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TextBox_MeasuredSNR_CHD = New System.Windows.Forms.TextBox()
        Me.GroupBox_Debug = New System.Windows.Forms.GroupBox()
        Me.Button_BandwidthTest = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.NumUD_LEDCode = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.NumUD1 = New System.Windows.Forms.NumericUpDown()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.NumUD_RecordCounter1 = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox_DebugInfo = New System.Windows.Forms.TextBox()
        Me.StatusStrip_Main = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel_DAQModel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel_BoardStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatus_Acquisition = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatus_FrameRate = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatus_FrameSize = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatus_DataRate = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar_DataRate = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatus_DutyCycle = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel_Debug = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PictureBox_Corner = New System.Windows.Forms.PictureBox()
        CType(Me.TrackBar_Time, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar_Frequency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar_Voltage_CHA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar_Voltage_CHB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar_Voltage_CHC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar_Voltage_CHD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage_DAQ.SuspendLayout()
        CType(Me.NumUD_DisplayLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUD_DAQRecordLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUD_DAQRecordNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_AWG.SuspendLayout()
        CType(Me.NumUD_AWG_WFMAmplitude, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUD_AWG_WFMOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUD_AWG_WFMPhase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUD_AWG_WFMDutycycle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUD_AWG_WFMFrequency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUD_Increment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        Me.TabPage_Display.SuspendLayout()
        Me.TabPage_Measurement.SuspendLayout()
        Me.TabControl_Measurement.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox_Debug.SuspendLayout()
        CType(Me.NumUD_LEDCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUD1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUD_RecordCounter1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip_Main.SuspendLayout()
        CType(Me.PictureBox_Corner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Timer_DelayDraw
        '
        Me.Timer_DelayDraw.Interval = 100
        '
        'Label_VBar_CHA
        '
        Me.Label_VBar_CHA.BackColor = System.Drawing.Color.Black
        Me.Label_VBar_CHA.ForeColor = System.Drawing.Color.Yellow
        Me.Label_VBar_CHA.Location = New System.Drawing.Point(1185, 190)
        Me.Label_VBar_CHA.Name = "Label_VBar_CHA"
        Me.Label_VBar_CHA.Size = New System.Drawing.Size(16, 16)
        Me.Label_VBar_CHA.TabIndex = 0
        Me.Label_VBar_CHA.Text = "A"
        Me.Label_VBar_CHA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_VBar_CHB
        '
        Me.Label_VBar_CHB.BackColor = System.Drawing.Color.Black
        Me.Label_VBar_CHB.ForeColor = System.Drawing.Color.Cyan
        Me.Label_VBar_CHB.Location = New System.Drawing.Point(1185, 350)
        Me.Label_VBar_CHB.Name = "Label_VBar_CHB"
        Me.Label_VBar_CHB.Size = New System.Drawing.Size(16, 16)
        Me.Label_VBar_CHB.TabIndex = 1
        Me.Label_VBar_CHB.Text = "B"
        Me.Label_VBar_CHB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_VBar_CHC
        '
        Me.Label_VBar_CHC.BackColor = System.Drawing.Color.Black
        Me.Label_VBar_CHC.ForeColor = System.Drawing.Color.Magenta
        Me.Label_VBar_CHC.Location = New System.Drawing.Point(1185, 510)
        Me.Label_VBar_CHC.Name = "Label_VBar_CHC"
        Me.Label_VBar_CHC.Size = New System.Drawing.Size(16, 16)
        Me.Label_VBar_CHC.TabIndex = 2
        Me.Label_VBar_CHC.Text = "C"
        Me.Label_VBar_CHC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_VBar_CHD
        '
        Me.Label_VBar_CHD.BackColor = System.Drawing.Color.Black
        Me.Label_VBar_CHD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label_VBar_CHD.Location = New System.Drawing.Point(1185, 670)
        Me.Label_VBar_CHD.Name = "Label_VBar_CHD"
        Me.Label_VBar_CHD.Size = New System.Drawing.Size(16, 16)
        Me.Label_VBar_CHD.TabIndex = 3
        Me.Label_VBar_CHD.Text = "D"
        Me.Label_VBar_CHD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_DispTimeStart
        '
        Me.Label_DispTimeStart.AutoSize = True
        Me.Label_DispTimeStart.BackColor = System.Drawing.Color.Black
        Me.Label_DispTimeStart.ForeColor = System.Drawing.Color.Gainsboro
        Me.Label_DispTimeStart.Location = New System.Drawing.Point(358, 685)
        Me.Label_DispTimeStart.Name = "Label_DispTimeStart"
        Me.Label_DispTimeStart.Size = New System.Drawing.Size(54, 13)
        Me.Label_DispTimeStart.TabIndex = 4
        Me.Label_DispTimeStart.Text = "0.000 µs"
        '
        'Label_DispTimeCenter
        '
        Me.Label_DispTimeCenter.AutoSize = True
        Me.Label_DispTimeCenter.BackColor = System.Drawing.Color.Black
        Me.Label_DispTimeCenter.ForeColor = System.Drawing.Color.Gainsboro
        Me.Label_DispTimeCenter.Location = New System.Drawing.Point(740, 685)
        Me.Label_DispTimeCenter.Name = "Label_DispTimeCenter"
        Me.Label_DispTimeCenter.Size = New System.Drawing.Size(54, 13)
        Me.Label_DispTimeCenter.TabIndex = 5
        Me.Label_DispTimeCenter.Text = "0.000 µs"
        '
        'Label_DispTimeEnd
        '
        Me.Label_DispTimeEnd.AutoSize = True
        Me.Label_DispTimeEnd.BackColor = System.Drawing.Color.Black
        Me.Label_DispTimeEnd.ForeColor = System.Drawing.Color.Gainsboro
        Me.Label_DispTimeEnd.Location = New System.Drawing.Point(1127, 685)
        Me.Label_DispTimeEnd.Name = "Label_DispTimeEnd"
        Me.Label_DispTimeEnd.Size = New System.Drawing.Size(54, 13)
        Me.Label_DispTimeEnd.TabIndex = 6
        Me.Label_DispTimeEnd.Text = "0.000 µs"
        '
        'Label_DispFrequencyStart
        '
        Me.Label_DispFrequencyStart.AutoSize = True
        Me.Label_DispFrequencyStart.BackColor = System.Drawing.Color.Black
        Me.Label_DispFrequencyStart.ForeColor = System.Drawing.Color.LightGreen
        Me.Label_DispFrequencyStart.Location = New System.Drawing.Point(358, 700)
        Me.Label_DispFrequencyStart.Name = "Label_DispFrequencyStart"
        Me.Label_DispFrequencyStart.Size = New System.Drawing.Size(54, 13)
        Me.Label_DispFrequencyStart.TabIndex = 7
        Me.Label_DispFrequencyStart.Text = "0.00 MHz"
        '
        'Label_DispFrequencyCenter
        '
        Me.Label_DispFrequencyCenter.AutoSize = True
        Me.Label_DispFrequencyCenter.BackColor = System.Drawing.Color.Black
        Me.Label_DispFrequencyCenter.ForeColor = System.Drawing.Color.LightGreen
        Me.Label_DispFrequencyCenter.Location = New System.Drawing.Point(740, 700)
        Me.Label_DispFrequencyCenter.Name = "Label_DispFrequencyCenter"
        Me.Label_DispFrequencyCenter.Size = New System.Drawing.Size(54, 13)
        Me.Label_DispFrequencyCenter.TabIndex = 8
        Me.Label_DispFrequencyCenter.Text = "0.00 MHz"
        '
        'Label_DispFrequencyEnd
        '
        Me.Label_DispFrequencyEnd.AutoSize = True
        Me.Label_DispFrequencyEnd.BackColor = System.Drawing.Color.Black
        Me.Label_DispFrequencyEnd.ForeColor = System.Drawing.Color.LightGreen
        Me.Label_DispFrequencyEnd.Location = New System.Drawing.Point(1127, 700)
        Me.Label_DispFrequencyEnd.Name = "Label_DispFrequencyEnd"
        Me.Label_DispFrequencyEnd.Size = New System.Drawing.Size(54, 13)
        Me.Label_DispFrequencyEnd.TabIndex = 9
        Me.Label_DispFrequencyEnd.Text = "0.00 MHz"
        '
        'Button_VerticalScale_FFT
        '
        Me.Button_VerticalScale_FFT.BackColor = System.Drawing.Color.Black
        Me.Button_VerticalScale_FFT.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.Button_VerticalScale_FFT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_VerticalScale_FFT.ForeColor = System.Drawing.Color.LightGreen
        Me.Button_VerticalScale_FFT.Location = New System.Drawing.Point(358, 36)
        Me.Button_VerticalScale_FFT.Name = "Button_VerticalScale_FFT"
        Me.Button_VerticalScale_FFT.Size = New System.Drawing.Size(110, 22)
        Me.Button_VerticalScale_FFT.TabIndex = 10
        Me.Button_VerticalScale_FFT.Text = " FFT: 20 dB"
        Me.Button_VerticalScale_FFT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_VerticalScale_FFT.UseVisualStyleBackColor = False
        '
        'Button_VerticalScale_CHA
        '
        Me.Button_VerticalScale_CHA.BackColor = System.Drawing.Color.Black
        Me.Button_VerticalScale_CHA.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.Button_VerticalScale_CHA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_VerticalScale_CHA.ForeColor = System.Drawing.Color.Yellow
        Me.Button_VerticalScale_CHA.Location = New System.Drawing.Point(521, 36)
        Me.Button_VerticalScale_CHA.Name = "Button_VerticalScale_CHA"
        Me.Button_VerticalScale_CHA.Size = New System.Drawing.Size(110, 22)
        Me.Button_VerticalScale_CHA.TabIndex = 11
        Me.Button_VerticalScale_CHA.Text = " CH A"
        Me.Button_VerticalScale_CHA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_VerticalScale_CHA.UseVisualStyleBackColor = False
        '
        'Button_VerticalScale_CHB
        '
        Me.Button_VerticalScale_CHB.BackColor = System.Drawing.Color.Black
        Me.Button_VerticalScale_CHB.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.Button_VerticalScale_CHB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_VerticalScale_CHB.ForeColor = System.Drawing.Color.Cyan
        Me.Button_VerticalScale_CHB.Location = New System.Drawing.Point(685, 36)
        Me.Button_VerticalScale_CHB.Name = "Button_VerticalScale_CHB"
        Me.Button_VerticalScale_CHB.Size = New System.Drawing.Size(110, 22)
        Me.Button_VerticalScale_CHB.TabIndex = 12
        Me.Button_VerticalScale_CHB.Text = " CH B"
        Me.Button_VerticalScale_CHB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_VerticalScale_CHB.UseVisualStyleBackColor = False
        '
        'Button_VerticalScale_CHC
        '
        Me.Button_VerticalScale_CHC.BackColor = System.Drawing.Color.Black
        Me.Button_VerticalScale_CHC.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.Button_VerticalScale_CHC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_VerticalScale_CHC.ForeColor = System.Drawing.Color.Magenta
        Me.Button_VerticalScale_CHC.Location = New System.Drawing.Point(849, 36)
        Me.Button_VerticalScale_CHC.Name = "Button_VerticalScale_CHC"
        Me.Button_VerticalScale_CHC.Size = New System.Drawing.Size(110, 22)
        Me.Button_VerticalScale_CHC.TabIndex = 13
        Me.Button_VerticalScale_CHC.Text = " CH C"
        Me.Button_VerticalScale_CHC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_VerticalScale_CHC.UseVisualStyleBackColor = False
        '
        'Button_VerticalScale_CHD
        '
        Me.Button_VerticalScale_CHD.BackColor = System.Drawing.Color.Black
        Me.Button_VerticalScale_CHD.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.Button_VerticalScale_CHD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_VerticalScale_CHD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Button_VerticalScale_CHD.Location = New System.Drawing.Point(1013, 36)
        Me.Button_VerticalScale_CHD.Name = "Button_VerticalScale_CHD"
        Me.Button_VerticalScale_CHD.Size = New System.Drawing.Size(110, 22)
        Me.Button_VerticalScale_CHD.TabIndex = 14
        Me.Button_VerticalScale_CHD.Text = " CH D"
        Me.Button_VerticalScale_CHD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_VerticalScale_CHD.UseVisualStyleBackColor = False
        '
        'Button_TimeScale
        '
        Me.Button_TimeScale.BackColor = System.Drawing.Color.Black
        Me.Button_TimeScale.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.Button_TimeScale.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_TimeScale.ForeColor = System.Drawing.Color.Gainsboro
        Me.Button_TimeScale.Location = New System.Drawing.Point(500, 685)
        Me.Button_TimeScale.Name = "Button_TimeScale"
        Me.Button_TimeScale.Size = New System.Drawing.Size(110, 22)
        Me.Button_TimeScale.TabIndex = 15
        Me.Button_TimeScale.Text = " Time"
        Me.Button_TimeScale.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_TimeScale.UseVisualStyleBackColor = False
        '
        'Button_FrequencyScale
        '
        Me.Button_FrequencyScale.BackColor = System.Drawing.Color.Black
        Me.Button_FrequencyScale.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.Button_FrequencyScale.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_FrequencyScale.ForeColor = System.Drawing.Color.LightGreen
        Me.Button_FrequencyScale.Location = New System.Drawing.Point(814, 685)
        Me.Button_FrequencyScale.Name = "Button_FrequencyScale"
        Me.Button_FrequencyScale.Size = New System.Drawing.Size(140, 22)
        Me.Button_FrequencyScale.TabIndex = 16
        Me.Button_FrequencyScale.Text = " Frequency"
        Me.Button_FrequencyScale.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_FrequencyScale.UseVisualStyleBackColor = False
        '
        'TrackBar_Time
        '
        Me.TrackBar_Time.BackColor = System.Drawing.Color.Black
        Me.TrackBar_Time.Location = New System.Drawing.Point(612, 685)
        Me.TrackBar_Time.Maximum = 100
        Me.TrackBar_Time.Name = "TrackBar_Time"
        Me.TrackBar_Time.Size = New System.Drawing.Size(110, 45)
        Me.TrackBar_Time.TabIndex = 17
        Me.TrackBar_Time.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'TrackBar_Frequency
        '
        Me.TrackBar_Frequency.BackColor = System.Drawing.Color.Black
        Me.TrackBar_Frequency.Location = New System.Drawing.Point(956, 685)
        Me.TrackBar_Frequency.Maximum = 100
        Me.TrackBar_Frequency.Name = "TrackBar_Frequency"
        Me.TrackBar_Frequency.Size = New System.Drawing.Size(110, 45)
        Me.TrackBar_Frequency.TabIndex = 18
        Me.TrackBar_Frequency.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'TrackBar_Voltage_CHA
        '
        Me.TrackBar_Voltage_CHA.BackColor = System.Drawing.Color.Black
        Me.TrackBar_Voltage_CHA.Location = New System.Drawing.Point(1203, 51)
        Me.TrackBar_Voltage_CHA.Maximum = 100
        Me.TrackBar_Voltage_CHA.Name = "TrackBar_Voltage_CHA"
        Me.TrackBar_Voltage_CHA.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar_Voltage_CHA.Size = New System.Drawing.Size(45, 160)
        Me.TrackBar_Voltage_CHA.TabIndex = 19
        Me.TrackBar_Voltage_CHA.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'TrackBar_Voltage_CHB
        '
        Me.TrackBar_Voltage_CHB.BackColor = System.Drawing.Color.Black
        Me.TrackBar_Voltage_CHB.Location = New System.Drawing.Point(1203, 211)
        Me.TrackBar_Voltage_CHB.Maximum = 100
        Me.TrackBar_Voltage_CHB.Name = "TrackBar_Voltage_CHB"
        Me.TrackBar_Voltage_CHB.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar_Voltage_CHB.Size = New System.Drawing.Size(45, 160)
        Me.TrackBar_Voltage_CHB.TabIndex = 20
        Me.TrackBar_Voltage_CHB.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'TrackBar_Voltage_CHC
        '
        Me.TrackBar_Voltage_CHC.BackColor = System.Drawing.Color.Black
        Me.TrackBar_Voltage_CHC.Location = New System.Drawing.Point(1203, 371)
        Me.TrackBar_Voltage_CHC.Maximum = 100
        Me.TrackBar_Voltage_CHC.Name = "TrackBar_Voltage_CHC"
        Me.TrackBar_Voltage_CHC.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar_Voltage_CHC.Size = New System.Drawing.Size(45, 160)
        Me.TrackBar_Voltage_CHC.TabIndex = 21
        Me.TrackBar_Voltage_CHC.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'TrackBar_Voltage_CHD
        '
        Me.TrackBar_Voltage_CHD.BackColor = System.Drawing.Color.Black
        Me.TrackBar_Voltage_CHD.Location = New System.Drawing.Point(1203, 531)
        Me.TrackBar_Voltage_CHD.Maximum = 100
        Me.TrackBar_Voltage_CHD.Name = "TrackBar_Voltage_CHD"
        Me.TrackBar_Voltage_CHD.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar_Voltage_CHD.Size = New System.Drawing.Size(45, 160)
        Me.TrackBar_Voltage_CHD.TabIndex = 22
        Me.TrackBar_Voltage_CHD.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'DataWindow
        '
        Me.DataWindow.BackColor = System.Drawing.Color.Black
        Me.DataWindow.Location = New System.Drawing.Point(332, 36)
        Me.DataWindow.Name = "DataWindow"
        Me.DataWindow.Size = New System.Drawing.Size(871, 671)
        Me.DataWindow.TabIndex = 23
        '
        'Button_About
        '
        Me.Button_About.Location = New System.Drawing.Point(1168, 5)
        Me.Button_About.Name = "Button_About"
        Me.Button_About.Size = New System.Drawing.Size(80, 26)
        Me.Button_About.TabIndex = 24
        Me.Button_About.Text = "About"
        Me.Button_About.UseVisualStyleBackColor = True
        '
        'Button_Devices
        '
        Me.Button_Devices.Location = New System.Drawing.Point(1082, 5)
        Me.Button_Devices.Name = "Button_Devices"
        Me.Button_Devices.Size = New System.Drawing.Size(80, 26)
        Me.Button_Devices.TabIndex = 25
        Me.Button_Devices.Text = "Devices"
        Me.Button_Devices.UseVisualStyleBackColor = True
        '
        'Button_Calibrate
        '
        Me.Button_Calibrate.Location = New System.Drawing.Point(996, 5)
        Me.Button_Calibrate.Name = "Button_Calibrate"
        Me.Button_Calibrate.Size = New System.Drawing.Size(80, 26)
        Me.Button_Calibrate.TabIndex = 26
        Me.Button_Calibrate.Text = "Calibrate"
        Me.Button_Calibrate.UseVisualStyleBackColor = True
        Me.Button_Calibrate.Visible = False
        '
        'Button_StartStop
        '
        Me.Button_StartStop.Location = New System.Drawing.Point(332, 5)
        Me.Button_StartStop.Name = "Button_StartStop"
        Me.Button_StartStop.Size = New System.Drawing.Size(90, 26)
        Me.Button_StartStop.TabIndex = 27
        Me.Button_StartStop.Text = "Start/Stop"
        Me.Button_StartStop.UseVisualStyleBackColor = True
        Me.Button_StartStop.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage_DAQ)
        Me.TabControl1.Controls.Add(Me.TabPage_AWG)
        Me.TabControl1.Location = New System.Drawing.Point(4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(320, 312)
        Me.TabControl1.TabIndex = 28
        '
        'TabPage_DAQ
        '
        Me.TabPage_DAQ.Controls.Add(Me.Label1)
        Me.TabPage_DAQ.Controls.Add(Me.ComboBox_SamplingRate)
        Me.TabPage_DAQ.Controls.Add(Me.Label6)
        Me.TabPage_DAQ.Controls.Add(Me.ComboBox_Trigger)
        Me.TabPage_DAQ.Controls.Add(Me.Label10)
        Me.TabPage_DAQ.Controls.Add(Me.ComboBox_InputChannel)
        Me.TabPage_DAQ.Controls.Add(Me.Label11)
        Me.TabPage_DAQ.Controls.Add(Me.ComboBox_Coupling)
        Me.TabPage_DAQ.Controls.Add(Me.Label13)
        Me.TabPage_DAQ.Controls.Add(Me.ComboBox_Termination)
        Me.TabPage_DAQ.Controls.Add(Me.Label5)
        Me.TabPage_DAQ.Controls.Add(Me.ComboBox_Gain)
        Me.TabPage_DAQ.Controls.Add(Me.Label19)
        Me.TabPage_DAQ.Controls.Add(Me.ComboBox_Attenuation)
        Me.TabPage_DAQ.Controls.Add(Me.Label16)
        Me.TabPage_DAQ.Controls.Add(Me.NumUD_DisplayLine)
        Me.TabPage_DAQ.Controls.Add(Me.Label12)
        Me.TabPage_DAQ.Controls.Add(Me.NumUD_DAQRecordLength)
        Me.TabPage_DAQ.Controls.Add(Me.Label9)
        Me.TabPage_DAQ.Controls.Add(Me.NumUD_DAQRecordNumber)
        Me.TabPage_DAQ.Controls.Add(Me.Button_Start)
        Me.TabPage_DAQ.Controls.Add(Me.Button_Stop)
        Me.TabPage_DAQ.Controls.Add(Me.Button_Open)
        Me.TabPage_DAQ.Controls.Add(Me.Button_Save)
        Me.TabPage_DAQ.Controls.Add(Me.Btn_BoardConfiguration)
        Me.TabPage_DAQ.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_DAQ.Name = "TabPage_DAQ"
        Me.TabPage_DAQ.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_DAQ.Size = New System.Drawing.Size(312, 286)
        Me.TabPage_DAQ.TabIndex = 0
        Me.TabPage_DAQ.Text = "DAQ"
        Me.TabPage_DAQ.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Sampling rate:"
        '
        'ComboBox_SamplingRate
        '
        Me.ComboBox_SamplingRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_SamplingRate.FormattingEnabled = True
        Me.ComboBox_SamplingRate.Location = New System.Drawing.Point(8, 26)
        Me.ComboBox_SamplingRate.Name = "ComboBox_SamplingRate"
        Me.ComboBox_SamplingRate.Size = New System.Drawing.Size(146, 21)
        Me.ComboBox_SamplingRate.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(162, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Trigger:"
        '
        'ComboBox_Trigger
        '
        Me.ComboBox_Trigger.Items.AddRange(New Object() {"Free run", "External rising edge", "External falling edge"})
        Me.ComboBox_Trigger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Trigger.FormattingEnabled = True
        Me.ComboBox_Trigger.Location = New System.Drawing.Point(162, 26)
        Me.ComboBox_Trigger.Name = "ComboBox_Trigger"
        Me.ComboBox_Trigger.Size = New System.Drawing.Size(142, 21)
        Me.ComboBox_Trigger.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 50)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(86, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Input channel:"
        '
        'ComboBox_InputChannel
        '
        Me.ComboBox_InputChannel.Items.AddRange(New Object() {"CH A", "CH B", "CH C", "CH D"})
        Me.ComboBox_InputChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_InputChannel.FormattingEnabled = True
        Me.ComboBox_InputChannel.Location = New System.Drawing.Point(8, 68)
        Me.ComboBox_InputChannel.Name = "ComboBox_InputChannel"
        Me.ComboBox_InputChannel.Size = New System.Drawing.Size(146, 21)
        Me.ComboBox_InputChannel.TabIndex = 5
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(162, 50)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Coupling:"
        '
        'ComboBox_Coupling
        '
        Me.ComboBox_Coupling.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Coupling.FormattingEnabled = True
        Me.ComboBox_Coupling.Location = New System.Drawing.Point(162, 68)
        Me.ComboBox_Coupling.Name = "ComboBox_Coupling"
        Me.ComboBox_Coupling.Size = New System.Drawing.Size(142, 21)
        Me.ComboBox_Coupling.TabIndex = 7
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 92)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(74, 13)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "Termination:"
        '
        'ComboBox_Termination
        '
        Me.ComboBox_Termination.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Termination.FormattingEnabled = True
        Me.ComboBox_Termination.Location = New System.Drawing.Point(8, 110)
        Me.ComboBox_Termination.Name = "ComboBox_Termination"
        Me.ComboBox_Termination.Size = New System.Drawing.Size(146, 21)
        Me.ComboBox_Termination.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(162, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Gain:"
        '
        'ComboBox_Gain
        '
        Me.ComboBox_Gain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Gain.FormattingEnabled = True
        Me.ComboBox_Gain.Location = New System.Drawing.Point(162, 110)
        Me.ComboBox_Gain.Name = "ComboBox_Gain"
        Me.ComboBox_Gain.Size = New System.Drawing.Size(142, 21)
        Me.ComboBox_Gain.TabIndex = 11
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 134)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(74, 13)
        Me.Label19.TabIndex = 12
        Me.Label19.Text = "Attenuation:"
        '
        'ComboBox_Attenuation
        '
        Me.ComboBox_Attenuation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Attenuation.FormattingEnabled = True
        Me.ComboBox_Attenuation.Location = New System.Drawing.Point(8, 152)
        Me.ComboBox_Attenuation.Name = "ComboBox_Attenuation"
        Me.ComboBox_Attenuation.Size = New System.Drawing.Size(146, 21)
        Me.ComboBox_Attenuation.TabIndex = 13
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(162, 134)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 13)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "Display line:"
        '
        'NumUD_DisplayLine
        '
        Me.NumUD_DisplayLine.Location = New System.Drawing.Point(162, 152)
        Me.NumUD_DisplayLine.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.NumUD_DisplayLine.Name = "NumUD_DisplayLine"
        Me.NumUD_DisplayLine.Size = New System.Drawing.Size(142, 20)
        Me.NumUD_DisplayLine.TabIndex = 15
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 176)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(86, 13)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "Record length:"
        '
        'NumUD_DAQRecordLength
        '
        Me.NumUD_DAQRecordLength.Location = New System.Drawing.Point(8, 194)
        Me.NumUD_DAQRecordLength.Maximum = New Decimal(New Integer() {65536, 0, 0, 0})
        Me.NumUD_DAQRecordLength.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumUD_DAQRecordLength.Name = "NumUD_DAQRecordLength"
        Me.NumUD_DAQRecordLength.Size = New System.Drawing.Size(146, 20)
        Me.NumUD_DAQRecordLength.TabIndex = 17
        Me.NumUD_DAQRecordLength.ThousandsSeparator = False
        Me.NumUD_DAQRecordLength.Value = New Decimal(New Integer() {4096, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(162, 176)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(86, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Record number:"
        '
        'NumUD_DAQRecordNumber
        '
        Me.NumUD_DAQRecordNumber.Location = New System.Drawing.Point(162, 194)
        Me.NumUD_DAQRecordNumber.Maximum = New Decimal(New Integer() {1024, 0, 0, 0})
        Me.NumUD_DAQRecordNumber.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumUD_DAQRecordNumber.Name = "NumUD_DAQRecordNumber"
        Me.NumUD_DAQRecordNumber.Size = New System.Drawing.Size(142, 20)
        Me.NumUD_DAQRecordNumber.TabIndex = 19
        Me.NumUD_DAQRecordNumber.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Button_Start
        '
        Me.Button_Start.Location = New System.Drawing.Point(8, 224)
        Me.Button_Start.Name = "Button_Start"
        Me.Button_Start.Size = New System.Drawing.Size(70, 26)
        Me.Button_Start.TabIndex = 20
        Me.Button_Start.Text = "Start"
        Me.Button_Start.UseVisualStyleBackColor = True
        '
        'Button_Stop
        '
        Me.Button_Stop.Enabled = False
        Me.Button_Stop.Location = New System.Drawing.Point(82, 224)
        Me.Button_Stop.Name = "Button_Stop"
        Me.Button_Stop.Size = New System.Drawing.Size(70, 26)
        Me.Button_Stop.TabIndex = 21
        Me.Button_Stop.Text = "Stop"
        Me.Button_Stop.UseVisualStyleBackColor = True
        '
        'Button_Open
        '
        Me.Button_Open.Location = New System.Drawing.Point(162, 224)
        Me.Button_Open.Name = "Button_Open"
        Me.Button_Open.Size = New System.Drawing.Size(69, 26)
        Me.Button_Open.TabIndex = 22
        Me.Button_Open.Text = "Open..."
        Me.Button_Open.UseVisualStyleBackColor = True
        '
        'Button_Save
        '
        Me.Button_Save.Location = New System.Drawing.Point(235, 224)
        Me.Button_Save.Name = "Button_Save"
        Me.Button_Save.Size = New System.Drawing.Size(69, 26)
        Me.Button_Save.TabIndex = 23
        Me.Button_Save.Text = "Save..."
        Me.Button_Save.UseVisualStyleBackColor = True
        '
        'Btn_BoardConfiguration
        '
        Me.Btn_BoardConfiguration.Enabled = False
        Me.Btn_BoardConfiguration.Location = New System.Drawing.Point(8, 256)
        Me.Btn_BoardConfiguration.Name = "Btn_BoardConfiguration"
        Me.Btn_BoardConfiguration.Size = New System.Drawing.Size(144, 26)
        Me.Btn_BoardConfiguration.TabIndex = 24
        Me.Btn_BoardConfiguration.Text = "Board configuration..."
        Me.Btn_BoardConfiguration.UseVisualStyleBackColor = True
        '
        'TabPage_AWG
        '
        Me.TabPage_AWG.Controls.Add(Me.Label20)
        Me.TabPage_AWG.Controls.Add(Me.ComboBox_AWGChannel)
        Me.TabPage_AWG.Controls.Add(Me.Label39)
        Me.TabPage_AWG.Controls.Add(Me.ComboBox_WFMType)
        Me.TabPage_AWG.Controls.Add(Me.Label31)
        Me.TabPage_AWG.Controls.Add(Me.NumUD_AWG_WFMAmplitude)
        Me.TabPage_AWG.Controls.Add(Me.Label42)
        Me.TabPage_AWG.Controls.Add(Me.NumUD_AWG_WFMOffset)
        Me.TabPage_AWG.Controls.Add(Me.Label33)
        Me.TabPage_AWG.Controls.Add(Me.NumUD_AWG_WFMPhase)
        Me.TabPage_AWG.Controls.Add(Me.Label34)
        Me.TabPage_AWG.Controls.Add(Me.NumUD_AWG_WFMDutycycle)
        Me.TabPage_AWG.Controls.Add(Me.Label24)
        Me.TabPage_AWG.Controls.Add(Me.NumUD_AWG_WFMFrequency)
        Me.TabPage_AWG.Controls.Add(Me.Label21)
        Me.TabPage_AWG.Controls.Add(Me.NumUD_Increment)
        Me.TabPage_AWG.Controls.Add(Me.CheckBox_AWG_ChanOnOff)
        Me.TabPage_AWG.Controls.Add(Me.Btn_AWGSyncAllChannels)
        Me.TabPage_AWG.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_AWG.Name = "TabPage_AWG"
        Me.TabPage_AWG.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_AWG.Size = New System.Drawing.Size(312, 286)
        Me.TabPage_AWG.TabIndex = 1
        Me.TabPage_AWG.Text = "AWG"
        Me.TabPage_AWG.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(8, 14)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(50, 13)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Channel:"
        '
        'ComboBox_AWGChannel
        '
        Me.ComboBox_AWGChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_AWGChannel.FormattingEnabled = True
        Me.ComboBox_AWGChannel.Location = New System.Drawing.Point(138, 11)
        Me.ComboBox_AWGChannel.Name = "ComboBox_AWGChannel"
        Me.ComboBox_AWGChannel.Size = New System.Drawing.Size(166, 21)
        Me.ComboBox_AWGChannel.TabIndex = 1
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(8, 41)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(56, 13)
        Me.Label39.TabIndex = 2
        Me.Label39.Text = "Waveform:"
        '
        'ComboBox_WFMType
        '
        Me.ComboBox_WFMType.Items.AddRange(New Object() {"Sine", "Square", "Triangle", "Sawtooth", "Pulse", "DC"})
        Me.ComboBox_WFMType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_WFMType.FormattingEnabled = True
        Me.ComboBox_WFMType.Location = New System.Drawing.Point(138, 38)
        Me.ComboBox_WFMType.Name = "ComboBox_WFMType"
        Me.ComboBox_WFMType.Size = New System.Drawing.Size(166, 21)
        Me.ComboBox_WFMType.TabIndex = 3
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(8, 68)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(98, 13)
        Me.Label31.TabIndex = 4
        Me.Label31.Text = "Amplitude (Vpp):"
        '
        'NumUD_AWG_WFMAmplitude
        '
        Me.NumUD_AWG_WFMAmplitude.DecimalPlaces = 3
        Me.NumUD_AWG_WFMAmplitude.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumUD_AWG_WFMAmplitude.Location = New System.Drawing.Point(138, 65)
        Me.NumUD_AWG_WFMAmplitude.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumUD_AWG_WFMAmplitude.Name = "NumUD_AWG_WFMAmplitude"
        Me.NumUD_AWG_WFMAmplitude.Size = New System.Drawing.Size(166, 20)
        Me.NumUD_AWG_WFMAmplitude.TabIndex = 5
        Me.NumUD_AWG_WFMAmplitude.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(8, 95)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(68, 13)
        Me.Label42.TabIndex = 6
        Me.Label42.Text = "Offset (V):"
        '
        'NumUD_AWG_WFMOffset
        '
        Me.NumUD_AWG_WFMOffset.DecimalPlaces = 3
        Me.NumUD_AWG_WFMOffset.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumUD_AWG_WFMOffset.Location = New System.Drawing.Point(138, 92)
        Me.NumUD_AWG_WFMOffset.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumUD_AWG_WFMOffset.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
        Me.NumUD_AWG_WFMOffset.Name = "NumUD_AWG_WFMOffset"
        Me.NumUD_AWG_WFMOffset.Size = New System.Drawing.Size(166, 20)
        Me.NumUD_AWG_WFMOffset.TabIndex = 7
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(8, 122)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(98, 13)
        Me.Label33.TabIndex = 8
        Me.Label33.Text = "Phase (degrees):"
        '
        'NumUD_AWG_WFMPhase
        '
        Me.NumUD_AWG_WFMPhase.DecimalPlaces = 2
        Me.NumUD_AWG_WFMPhase.Location = New System.Drawing.Point(138, 119)
        Me.NumUD_AWG_WFMPhase.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.NumUD_AWG_WFMPhase.Name = "NumUD_AWG_WFMPhase"
        Me.NumUD_AWG_WFMPhase.Size = New System.Drawing.Size(166, 20)
        Me.NumUD_AWG_WFMPhase.TabIndex = 9
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(8, 149)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(92, 13)
        Me.Label34.TabIndex = 10
        Me.Label34.Text = "Duty cycle (%):"
        '
        'NumUD_AWG_WFMDutycycle
        '
        Me.NumUD_AWG_WFMDutycycle.DecimalPlaces = 1
        Me.NumUD_AWG_WFMDutycycle.Location = New System.Drawing.Point(138, 146)
        Me.NumUD_AWG_WFMDutycycle.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.NumUD_AWG_WFMDutycycle.Name = "NumUD_AWG_WFMDutycycle"
        Me.NumUD_AWG_WFMDutycycle.Size = New System.Drawing.Size(166, 20)
        Me.NumUD_AWG_WFMDutycycle.TabIndex = 11
        Me.NumUD_AWG_WFMDutycycle.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(8, 176)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(92, 13)
        Me.Label24.TabIndex = 12
        Me.Label24.Text = "Frequency (Hz):"
        '
        'NumUD_AWG_WFMFrequency
        '
        Me.NumUD_AWG_WFMFrequency.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumUD_AWG_WFMFrequency.Location = New System.Drawing.Point(138, 173)
        Me.NumUD_AWG_WFMFrequency.Maximum = New Decimal(New Integer() {150000000, 0, 0, 0})
        Me.NumUD_AWG_WFMFrequency.Name = "NumUD_AWG_WFMFrequency"
        Me.NumUD_AWG_WFMFrequency.Size = New System.Drawing.Size(166, 20)
        Me.NumUD_AWG_WFMFrequency.TabIndex = 13
        Me.NumUD_AWG_WFMFrequency.ThousandsSeparator = True
        Me.NumUD_AWG_WFMFrequency.Value = New Decimal(New Integer() {1000000, 0, 0, 0})
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(8, 203)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(104, 13)
        Me.Label21.TabIndex = 14
        Me.Label21.Text = "Step (increment):"
        '
        'NumUD_Increment
        '
        Me.NumUD_Increment.DecimalPlaces = 3
        Me.NumUD_Increment.Location = New System.Drawing.Point(138, 200)
        Me.NumUD_Increment.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.NumUD_Increment.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumUD_Increment.Name = "NumUD_Increment"
        Me.NumUD_Increment.Size = New System.Drawing.Size(166, 20)
        Me.NumUD_Increment.TabIndex = 15
        Me.NumUD_Increment.ThousandsSeparator = True
        Me.NumUD_Increment.Value = New Decimal(New Integer() {1, 0, 0, 131072})
        '
        'CheckBox_AWG_ChanOnOff
        '
        Me.CheckBox_AWG_ChanOnOff.AutoSize = True
        Me.CheckBox_AWG_ChanOnOff.Location = New System.Drawing.Point(8, 236)
        Me.CheckBox_AWG_ChanOnOff.Name = "CheckBox_AWG_ChanOnOff"
        Me.CheckBox_AWG_ChanOnOff.Size = New System.Drawing.Size(74, 17)
        Me.CheckBox_AWG_ChanOnOff.TabIndex = 16
        Me.CheckBox_AWG_ChanOnOff.Text = "Output on"
        Me.CheckBox_AWG_ChanOnOff.UseVisualStyleBackColor = True
        '
        'Btn_AWGSyncAllChannels
        '
        Me.Btn_AWGSyncAllChannels.Location = New System.Drawing.Point(138, 231)
        Me.Btn_AWGSyncAllChannels.Name = "Btn_AWGSyncAllChannels"
        Me.Btn_AWGSyncAllChannels.Size = New System.Drawing.Size(166, 26)
        Me.Btn_AWGSyncAllChannels.TabIndex = 17
        Me.Btn_AWGSyncAllChannels.Text = "Sync all channels"
        Me.Btn_AWGSyncAllChannels.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage_Display)
        Me.TabControl2.Controls.Add(Me.TabPage_Measurement)
        Me.TabControl2.Location = New System.Drawing.Point(4, 320)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(320, 256)
        Me.TabControl2.TabIndex = 29
        '
        'TabPage_Display
        '
        Me.TabPage_Display.Controls.Add(Me.CheckBox_DisplaySignal_CHA)
        Me.TabPage_Display.Controls.Add(Me.CheckBox_DisplaySpectrum_CHA)
        Me.TabPage_Display.Controls.Add(Me.CheckBox_DisplaySignal_CHB)
        Me.TabPage_Display.Controls.Add(Me.CheckBox_DisplaySpectrum_CHB)
        Me.TabPage_Display.Controls.Add(Me.CheckBox_DisplaySignal_CHC)
        Me.TabPage_Display.Controls.Add(Me.CheckBox_DisplaySpectrum_CHC)
        Me.TabPage_Display.Controls.Add(Me.CheckBox_DisplaySignal_CHD)
        Me.TabPage_Display.Controls.Add(Me.CheckBox_DisplaySpectrum_CHD)
        Me.TabPage_Display.Controls.Add(Me.Button_Zoom)
        Me.TabPage_Display.Controls.Add(Me.Label46)
        Me.TabPage_Display.Controls.Add(Me.ComboBox_DisplayStyle)
        Me.TabPage_Display.Controls.Add(Me.Label45)
        Me.TabPage_Display.Controls.Add(Me.ComboBox_AverageMethod)
        Me.TabPage_Display.Controls.Add(Me.Label44)
        Me.TabPage_Display.Controls.Add(Me.ComboBox_FFTWindowType)
        Me.TabPage_Display.Controls.Add(Me.Label47)
        Me.TabPage_Display.Controls.Add(Me.ComboBox_FFTNormalizationMethod)
        Me.TabPage_Display.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Display.Name = "TabPage_Display"
        Me.TabPage_Display.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Display.Size = New System.Drawing.Size(312, 230)
        Me.TabPage_Display.TabIndex = 0
        Me.TabPage_Display.Text = "Display"
        Me.TabPage_Display.UseVisualStyleBackColor = True
        '
        'CheckBox_DisplaySignal_CHA
        '
        Me.CheckBox_DisplaySignal_CHA.BackColor = System.Drawing.Color.Yellow
        Me.CheckBox_DisplaySignal_CHA.Checked = True
        Me.CheckBox_DisplaySignal_CHA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_DisplaySignal_CHA.ForeColor = System.Drawing.Color.Black
        Me.CheckBox_DisplaySignal_CHA.Location = New System.Drawing.Point(8, 8)
        Me.CheckBox_DisplaySignal_CHA.Name = "CheckBox_DisplaySignal_CHA"
        Me.CheckBox_DisplaySignal_CHA.Size = New System.Drawing.Size(104, 21)
        Me.CheckBox_DisplaySignal_CHA.TabIndex = 0
        Me.CheckBox_DisplaySignal_CHA.Text = "Signal CH A"
        Me.CheckBox_DisplaySignal_CHA.UseVisualStyleBackColor = False
        '
        'CheckBox_DisplaySpectrum_CHA
        '
        Me.CheckBox_DisplaySpectrum_CHA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.CheckBox_DisplaySpectrum_CHA.ForeColor = System.Drawing.Color.Black
        Me.CheckBox_DisplaySpectrum_CHA.Location = New System.Drawing.Point(118, 8)
        Me.CheckBox_DisplaySpectrum_CHA.Name = "CheckBox_DisplaySpectrum_CHA"
        Me.CheckBox_DisplaySpectrum_CHA.Size = New System.Drawing.Size(116, 21)
        Me.CheckBox_DisplaySpectrum_CHA.TabIndex = 1
        Me.CheckBox_DisplaySpectrum_CHA.Text = "Spectrum CH A"
        Me.CheckBox_DisplaySpectrum_CHA.UseVisualStyleBackColor = False
        '
        'CheckBox_DisplaySignal_CHB
        '
        Me.CheckBox_DisplaySignal_CHB.BackColor = System.Drawing.Color.Cyan
        Me.CheckBox_DisplaySignal_CHB.Checked = True
        Me.CheckBox_DisplaySignal_CHB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_DisplaySignal_CHB.ForeColor = System.Drawing.Color.Black
        Me.CheckBox_DisplaySignal_CHB.Location = New System.Drawing.Point(8, 32)
        Me.CheckBox_DisplaySignal_CHB.Name = "CheckBox_DisplaySignal_CHB"
        Me.CheckBox_DisplaySignal_CHB.Size = New System.Drawing.Size(104, 21)
        Me.CheckBox_DisplaySignal_CHB.TabIndex = 2
        Me.CheckBox_DisplaySignal_CHB.Text = "Signal CH B"
        Me.CheckBox_DisplaySignal_CHB.UseVisualStyleBackColor = False
        '
        'CheckBox_DisplaySpectrum_CHB
        '
        Me.CheckBox_DisplaySpectrum_CHB.BackColor = System.Drawing.Color.LightSkyBlue
        Me.CheckBox_DisplaySpectrum_CHB.ForeColor = System.Drawing.Color.Black
        Me.CheckBox_DisplaySpectrum_CHB.Location = New System.Drawing.Point(118, 32)
        Me.CheckBox_DisplaySpectrum_CHB.Name = "CheckBox_DisplaySpectrum_CHB"
        Me.CheckBox_DisplaySpectrum_CHB.Size = New System.Drawing.Size(116, 21)
        Me.CheckBox_DisplaySpectrum_CHB.TabIndex = 3
        Me.CheckBox_DisplaySpectrum_CHB.Text = "Spectrum CH B"
        Me.CheckBox_DisplaySpectrum_CHB.UseVisualStyleBackColor = False
        '
        'CheckBox_DisplaySignal_CHC
        '
        Me.CheckBox_DisplaySignal_CHC.BackColor = System.Drawing.Color.Magenta
        Me.CheckBox_DisplaySignal_CHC.Checked = True
        Me.CheckBox_DisplaySignal_CHC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_DisplaySignal_CHC.ForeColor = System.Drawing.Color.Black
        Me.CheckBox_DisplaySignal_CHC.Location = New System.Drawing.Point(8, 56)
        Me.CheckBox_DisplaySignal_CHC.Name = "CheckBox_DisplaySignal_CHC"
        Me.CheckBox_DisplaySignal_CHC.Size = New System.Drawing.Size(104, 21)
        Me.CheckBox_DisplaySignal_CHC.TabIndex = 4
        Me.CheckBox_DisplaySignal_CHC.Text = "Signal CH C"
        Me.CheckBox_DisplaySignal_CHC.UseVisualStyleBackColor = False
        '
        'CheckBox_DisplaySpectrum_CHC
        '
        Me.CheckBox_DisplaySpectrum_CHC.BackColor = System.Drawing.Color.Violet
        Me.CheckBox_DisplaySpectrum_CHC.ForeColor = System.Drawing.Color.Black
        Me.CheckBox_DisplaySpectrum_CHC.Location = New System.Drawing.Point(118, 56)
        Me.CheckBox_DisplaySpectrum_CHC.Name = "CheckBox_DisplaySpectrum_CHC"
        Me.CheckBox_DisplaySpectrum_CHC.Size = New System.Drawing.Size(116, 21)
        Me.CheckBox_DisplaySpectrum_CHC.TabIndex = 5
        Me.CheckBox_DisplaySpectrum_CHC.Text = "Spectrum CH C"
        Me.CheckBox_DisplaySpectrum_CHC.UseVisualStyleBackColor = False
        '
        'CheckBox_DisplaySignal_CHD
        '
        Me.CheckBox_DisplaySignal_CHD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.CheckBox_DisplaySignal_CHD.Checked = True
        Me.CheckBox_DisplaySignal_CHD.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_DisplaySignal_CHD.ForeColor = System.Drawing.Color.Black
        Me.CheckBox_DisplaySignal_CHD.Location = New System.Drawing.Point(8, 80)
        Me.CheckBox_DisplaySignal_CHD.Name = "CheckBox_DisplaySignal_CHD"
        Me.CheckBox_DisplaySignal_CHD.Size = New System.Drawing.Size(104, 21)
        Me.CheckBox_DisplaySignal_CHD.TabIndex = 6
        Me.CheckBox_DisplaySignal_CHD.Text = "Signal CH D"
        Me.CheckBox_DisplaySignal_CHD.UseVisualStyleBackColor = False
        '
        'CheckBox_DisplaySpectrum_CHD
        '
        Me.CheckBox_DisplaySpectrum_CHD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.CheckBox_DisplaySpectrum_CHD.ForeColor = System.Drawing.Color.Black
        Me.CheckBox_DisplaySpectrum_CHD.Location = New System.Drawing.Point(118, 80)
        Me.CheckBox_DisplaySpectrum_CHD.Name = "CheckBox_DisplaySpectrum_CHD"
        Me.CheckBox_DisplaySpectrum_CHD.Size = New System.Drawing.Size(116, 21)
        Me.CheckBox_DisplaySpectrum_CHD.TabIndex = 7
        Me.CheckBox_DisplaySpectrum_CHD.Text = "Spectrum CH D"
        Me.CheckBox_DisplaySpectrum_CHD.UseVisualStyleBackColor = False
        '
        'Button_Zoom
        '
        Me.Button_Zoom.Location = New System.Drawing.Point(240, 8)
        Me.Button_Zoom.Name = "Button_Zoom"
        Me.Button_Zoom.Size = New System.Drawing.Size(66, 45)
        Me.Button_Zoom.TabIndex = 8
        Me.Button_Zoom.Text = "Reset zoom"
        Me.Button_Zoom.UseVisualStyleBackColor = True
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(8, 113)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(86, 13)
        Me.Label46.TabIndex = 9
        Me.Label46.Text = "Display style:"
        '
        'ComboBox_DisplayStyle
        '
        Me.ComboBox_DisplayStyle.Items.AddRange(New Object() {"Lines", "Lines + points"})
        Me.ComboBox_DisplayStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_DisplayStyle.FormattingEnabled = True
        Me.ComboBox_DisplayStyle.Location = New System.Drawing.Point(116, 110)
        Me.ComboBox_DisplayStyle.Name = "ComboBox_DisplayStyle"
        Me.ComboBox_DisplayStyle.Size = New System.Drawing.Size(190, 21)
        Me.ComboBox_DisplayStyle.TabIndex = 10
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(8, 140)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(92, 13)
        Me.Label45.TabIndex = 11
        Me.Label45.Text = "Average method:"
        '
        'ComboBox_AverageMethod
        '
        Me.ComboBox_AverageMethod.Items.AddRange(New Object() {"Record at display line", "Mean of record spectra", "Spectrum of mean record"})
        Me.ComboBox_AverageMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_AverageMethod.FormattingEnabled = True
        Me.ComboBox_AverageMethod.Location = New System.Drawing.Point(116, 137)
        Me.ComboBox_AverageMethod.Name = "ComboBox_AverageMethod"
        Me.ComboBox_AverageMethod.Size = New System.Drawing.Size(190, 21)
        Me.ComboBox_AverageMethod.TabIndex = 12
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(8, 167)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(68, 13)
        Me.Label44.TabIndex = 13
        Me.Label44.Text = "FFT window:"
        '
        'ComboBox_FFTWindowType
        '
        Me.ComboBox_FFTWindowType.Items.AddRange(New Object() {"Rectangular", "Hanning", "Hamming", "Blackman"})
        Me.ComboBox_FFTWindowType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_FFTWindowType.FormattingEnabled = True
        Me.ComboBox_FFTWindowType.Location = New System.Drawing.Point(116, 164)
        Me.ComboBox_FFTWindowType.Name = "ComboBox_FFTWindowType"
        Me.ComboBox_FFTWindowType.Size = New System.Drawing.Size(190, 21)
        Me.ComboBox_FFTWindowType.TabIndex = 14
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(8, 194)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(86, 13)
        Me.Label47.TabIndex = 15
        Me.Label47.Text = "Normalization:"
        '
        'ComboBox_FFTNormalizationMethod
        '
        Me.ComboBox_FFTNormalizationMethod.Items.AddRange(New Object() {"Peak amplitude (dBFS)", "RMS amplitude (dBFS)", "Power (dBFS)"})
        Me.ComboBox_FFTNormalizationMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_FFTNormalizationMethod.FormattingEnabled = True
        Me.ComboBox_FFTNormalizationMethod.Location = New System.Drawing.Point(116, 191)
        Me.ComboBox_FFTNormalizationMethod.Name = "ComboBox_FFTNormalizationMethod"
        Me.ComboBox_FFTNormalizationMethod.Size = New System.Drawing.Size(190, 21)
        Me.ComboBox_FFTNormalizationMethod.TabIndex = 16
        '
        'TabPage_Measurement
        '
        Me.TabPage_Measurement.Controls.Add(Me.Button_Measure)
        Me.TabPage_Measurement.Controls.Add(Me.Label8)
        Me.TabPage_Measurement.Controls.Add(Me.TabControl_Measurement)
        Me.TabPage_Measurement.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Measurement.Name = "TabPage_Measurement"
        Me.TabPage_Measurement.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Measurement.Size = New System.Drawing.Size(312, 230)
        Me.TabPage_Measurement.TabIndex = 1
        Me.TabPage_Measurement.Text = "Measurement"
        Me.TabPage_Measurement.UseVisualStyleBackColor = True
        '
        'Button_Measure
        '
        Me.Button_Measure.Location = New System.Drawing.Point(8, 6)
        Me.Button_Measure.Name = "Button_Measure"
        Me.Button_Measure.Size = New System.Drawing.Size(90, 26)
        Me.Button_Measure.TabIndex = 0
        Me.Button_Measure.Text = "Measure"
        Me.Button_Measure.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(104, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(182, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Single-tone measurement on/off"
        '
        'TabControl_Measurement
        '
        Me.TabControl_Measurement.Controls.Add(Me.TabPage1)
        Me.TabControl_Measurement.Controls.Add(Me.TabPage2)
        Me.TabControl_Measurement.Controls.Add(Me.TabPage3)
        Me.TabControl_Measurement.Controls.Add(Me.TabPage4)
        Me.TabControl_Measurement.Location = New System.Drawing.Point(6, 36)
        Me.TabControl_Measurement.Name = "TabControl_Measurement"
        Me.TabControl_Measurement.SelectedIndex = 0
        Me.TabControl_Measurement.Size = New System.Drawing.Size(300, 190)
        Me.TabControl_Measurement.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.TextBox_MeasuredVpp_CHA)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.TextBox_MeasuredSignalAverage_CHA)
        Me.TabPage1.Controls.Add(Me.Label37)
        Me.TabPage1.Controls.Add(Me.TextBox_MeasuredSignalVrms_CHA)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.TextBox_MeasuredSignalFreq_CHA)
        Me.TabPage1.Controls.Add(Me.Label43)
        Me.TabPage1.Controls.Add(Me.TextBox_MeasuredSignalPhase_CHA)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.TextBox_MeasuredSNR_CHA)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(292, 164)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "CH A"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Vpp (V):"
        '
        'TextBox_MeasuredVpp_CHA
        '
        Me.TextBox_MeasuredVpp_CHA.Location = New System.Drawing.Point(128, 7)
        Me.TextBox_MeasuredVpp_CHA.Name = "TextBox_MeasuredVpp_CHA"
        Me.TextBox_MeasuredVpp_CHA.ReadOnly = True
        Me.TextBox_MeasuredVpp_CHA.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredVpp_CHA.TabIndex = 1
        Me.TextBox_MeasuredVpp_CHA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Average (V):"
        '
        'TextBox_MeasuredSignalAverage_CHA
        '
        Me.TextBox_MeasuredSignalAverage_CHA.Location = New System.Drawing.Point(128, 33)
        Me.TextBox_MeasuredSignalAverage_CHA.Name = "TextBox_MeasuredSignalAverage_CHA"
        Me.TextBox_MeasuredSignalAverage_CHA.ReadOnly = True
        Me.TextBox_MeasuredSignalAverage_CHA.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredSignalAverage_CHA.TabIndex = 3
        Me.TextBox_MeasuredSignalAverage_CHA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(8, 62)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(56, 13)
        Me.Label37.TabIndex = 4
        Me.Label37.Text = "Vrms (V):"
        '
        'TextBox_MeasuredSignalVrms_CHA
        '
        Me.TextBox_MeasuredSignalVrms_CHA.Location = New System.Drawing.Point(128, 59)
        Me.TextBox_MeasuredSignalVrms_CHA.Name = "TextBox_MeasuredSignalVrms_CHA"
        Me.TextBox_MeasuredSignalVrms_CHA.ReadOnly = True
        Me.TextBox_MeasuredSignalVrms_CHA.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredSignalVrms_CHA.TabIndex = 5
        Me.TextBox_MeasuredSignalVrms_CHA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Frequency (kHz):"
        '
        'TextBox_MeasuredSignalFreq_CHA
        '
        Me.TextBox_MeasuredSignalFreq_CHA.Location = New System.Drawing.Point(128, 85)
        Me.TextBox_MeasuredSignalFreq_CHA.Name = "TextBox_MeasuredSignalFreq_CHA"
        Me.TextBox_MeasuredSignalFreq_CHA.ReadOnly = True
        Me.TextBox_MeasuredSignalFreq_CHA.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredSignalFreq_CHA.TabIndex = 7
        Me.TextBox_MeasuredSignalFreq_CHA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(8, 114)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(98, 13)
        Me.Label43.TabIndex = 8
        Me.Label43.Text = "Phase (degrees):"
        '
        'TextBox_MeasuredSignalPhase_CHA
        '
        Me.TextBox_MeasuredSignalPhase_CHA.Location = New System.Drawing.Point(128, 111)
        Me.TextBox_MeasuredSignalPhase_CHA.Name = "TextBox_MeasuredSignalPhase_CHA"
        Me.TextBox_MeasuredSignalPhase_CHA.ReadOnly = True
        Me.TextBox_MeasuredSignalPhase_CHA.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredSignalPhase_CHA.TabIndex = 9
        Me.TextBox_MeasuredSignalPhase_CHA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 140)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "SNR (dB):"
        '
        'TextBox_MeasuredSNR_CHA
        '
        Me.TextBox_MeasuredSNR_CHA.Location = New System.Drawing.Point(128, 137)
        Me.TextBox_MeasuredSNR_CHA.Name = "TextBox_MeasuredSNR_CHA"
        Me.TextBox_MeasuredSNR_CHA.ReadOnly = True
        Me.TextBox_MeasuredSNR_CHA.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredSNR_CHA.TabIndex = 11
        Me.TextBox_MeasuredSNR_CHA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.TextBox_MeasuredVpp_CHB)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.TextBox_MeasuredSignalAverage_CHB)
        Me.TabPage2.Controls.Add(Me.Label38)
        Me.TabPage2.Controls.Add(Me.TextBox_MeasuredSignalVrms_CHB)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.TextBox_MeasuredSignalFreq_CHB)
        Me.TabPage2.Controls.Add(Me.Label49)
        Me.TabPage2.Controls.Add(Me.TextBox_MeasuredSignalPhase_CHB)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.TextBox_MeasuredSNR_CHB)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(292, 164)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "CH B"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(8, 10)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(50, 13)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Vpp (V):"
        '
        'TextBox_MeasuredVpp_CHB
        '
        Me.TextBox_MeasuredVpp_CHB.Location = New System.Drawing.Point(128, 7)
        Me.TextBox_MeasuredVpp_CHB.Name = "TextBox_MeasuredVpp_CHB"
        Me.TextBox_MeasuredVpp_CHB.ReadOnly = True
        Me.TextBox_MeasuredVpp_CHB.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredVpp_CHB.TabIndex = 1
        Me.TextBox_MeasuredVpp_CHB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(8, 36)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(74, 13)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Average (V):"
        '
        'TextBox_MeasuredSignalAverage_CHB
        '
        Me.TextBox_MeasuredSignalAverage_CHB.Location = New System.Drawing.Point(128, 33)
        Me.TextBox_MeasuredSignalAverage_CHB.Name = "TextBox_MeasuredSignalAverage_CHB"
        Me.TextBox_MeasuredSignalAverage_CHB.ReadOnly = True
        Me.TextBox_MeasuredSignalAverage_CHB.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredSignalAverage_CHB.TabIndex = 3
        Me.TextBox_MeasuredSignalAverage_CHB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(8, 62)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(56, 13)
        Me.Label38.TabIndex = 4
        Me.Label38.Text = "Vrms (V):"
        '
        'TextBox_MeasuredSignalVrms_CHB
        '
        Me.TextBox_MeasuredSignalVrms_CHB.Location = New System.Drawing.Point(128, 59)
        Me.TextBox_MeasuredSignalVrms_CHB.Name = "TextBox_MeasuredSignalVrms_CHB"
        Me.TextBox_MeasuredSignalVrms_CHB.ReadOnly = True
        Me.TextBox_MeasuredSignalVrms_CHB.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredSignalVrms_CHB.TabIndex = 5
        Me.TextBox_MeasuredSignalVrms_CHB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(8, 88)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(98, 13)
        Me.Label22.TabIndex = 6
        Me.Label22.Text = "Frequency (kHz):"
        '
        'TextBox_MeasuredSignalFreq_CHB
        '
        Me.TextBox_MeasuredSignalFreq_CHB.Location = New System.Drawing.Point(128, 85)
        Me.TextBox_MeasuredSignalFreq_CHB.Name = "TextBox_MeasuredSignalFreq_CHB"
        Me.TextBox_MeasuredSignalFreq_CHB.ReadOnly = True
        Me.TextBox_MeasuredSignalFreq_CHB.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredSignalFreq_CHB.TabIndex = 7
        Me.TextBox_MeasuredSignalFreq_CHB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(8, 114)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(98, 13)
        Me.Label49.TabIndex = 8
        Me.Label49.Text = "Phase (degrees):"
        '
        'TextBox_MeasuredSignalPhase_CHB
        '
        Me.TextBox_MeasuredSignalPhase_CHB.Location = New System.Drawing.Point(128, 111)
        Me.TextBox_MeasuredSignalPhase_CHB.Name = "TextBox_MeasuredSignalPhase_CHB"
        Me.TextBox_MeasuredSignalPhase_CHB.ReadOnly = True
        Me.TextBox_MeasuredSignalPhase_CHB.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredSignalPhase_CHB.TabIndex = 9
        Me.TextBox_MeasuredSignalPhase_CHB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(8, 140)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(56, 13)
        Me.Label25.TabIndex = 10
        Me.Label25.Text = "SNR (dB):"
        '
        'TextBox_MeasuredSNR_CHB
        '
        Me.TextBox_MeasuredSNR_CHB.Location = New System.Drawing.Point(128, 137)
        Me.TextBox_MeasuredSNR_CHB.Name = "TextBox_MeasuredSNR_CHB"
        Me.TextBox_MeasuredSNR_CHB.ReadOnly = True
        Me.TextBox_MeasuredSNR_CHB.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredSNR_CHB.TabIndex = 11
        Me.TextBox_MeasuredSNR_CHB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label28)
        Me.TabPage3.Controls.Add(Me.TextBox_MeasuredVpp_CHC)
        Me.TabPage3.Controls.Add(Me.Label26)
        Me.TabPage3.Controls.Add(Me.TextBox_MeasuredSignalAverage_CHC)
        Me.TabPage3.Controls.Add(Me.Label40)
        Me.TabPage3.Controls.Add(Me.TextBox_MeasuredSignalVrms_CHC)
        Me.TabPage3.Controls.Add(Me.Label27)
        Me.TabPage3.Controls.Add(Me.TextBox_MeasuredSignalFreq_CHC)
        Me.TabPage3.Controls.Add(Me.Label50)
        Me.TabPage3.Controls.Add(Me.TextBox_MeasuredSignalPhase_CHC)
        Me.TabPage3.Controls.Add(Me.Label29)
        Me.TabPage3.Controls.Add(Me.TextBox_MeasuredSNR_CHC)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(292, 164)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "CH C"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(8, 10)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(50, 13)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Vpp (V):"
        '
        'TextBox_MeasuredVpp_CHC
        '
        Me.TextBox_MeasuredVpp_CHC.Location = New System.Drawing.Point(128, 7)
        Me.TextBox_MeasuredVpp_CHC.Name = "TextBox_MeasuredVpp_CHC"
        Me.TextBox_MeasuredVpp_CHC.ReadOnly = True
        Me.TextBox_MeasuredVpp_CHC.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredVpp_CHC.TabIndex = 1
        Me.TextBox_MeasuredVpp_CHC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(8, 36)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(74, 13)
        Me.Label26.TabIndex = 2
        Me.Label26.Text = "Average (V):"
        '
        'TextBox_MeasuredSignalAverage_CHC
        '
        Me.TextBox_MeasuredSignalAverage_CHC.Location = New System.Drawing.Point(128, 33)
        Me.TextBox_MeasuredSignalAverage_CHC.Name = "TextBox_MeasuredSignalAverage_CHC"
        Me.TextBox_MeasuredSignalAverage_CHC.ReadOnly = True
        Me.TextBox_MeasuredSignalAverage_CHC.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredSignalAverage_CHC.TabIndex = 3
        Me.TextBox_MeasuredSignalAverage_CHC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(8, 62)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(56, 13)
        Me.Label40.TabIndex = 4
        Me.Label40.Text = "Vrms (V):"
        '
        'TextBox_MeasuredSignalVrms_CHC
        '
        Me.TextBox_MeasuredSignalVrms_CHC.Location = New System.Drawing.Point(128, 59)
        Me.TextBox_MeasuredSignalVrms_CHC.Name = "TextBox_MeasuredSignalVrms_CHC"
        Me.TextBox_MeasuredSignalVrms_CHC.ReadOnly = True
        Me.TextBox_MeasuredSignalVrms_CHC.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredSignalVrms_CHC.TabIndex = 5
        Me.TextBox_MeasuredSignalVrms_CHC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(8, 88)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(98, 13)
        Me.Label27.TabIndex = 6
        Me.Label27.Text = "Frequency (kHz):"
        '
        'TextBox_MeasuredSignalFreq_CHC
        '
        Me.TextBox_MeasuredSignalFreq_CHC.Location = New System.Drawing.Point(128, 85)
        Me.TextBox_MeasuredSignalFreq_CHC.Name = "TextBox_MeasuredSignalFreq_CHC"
        Me.TextBox_MeasuredSignalFreq_CHC.ReadOnly = True
        Me.TextBox_MeasuredSignalFreq_CHC.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredSignalFreq_CHC.TabIndex = 7
        Me.TextBox_MeasuredSignalFreq_CHC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(8, 114)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(98, 13)
        Me.Label50.TabIndex = 8
        Me.Label50.Text = "Phase (degrees):"
        '
        'TextBox_MeasuredSignalPhase_CHC
        '
        Me.TextBox_MeasuredSignalPhase_CHC.Location = New System.Drawing.Point(128, 111)
        Me.TextBox_MeasuredSignalPhase_CHC.Name = "TextBox_MeasuredSignalPhase_CHC"
        Me.TextBox_MeasuredSignalPhase_CHC.ReadOnly = True
        Me.TextBox_MeasuredSignalPhase_CHC.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredSignalPhase_CHC.TabIndex = 9
        Me.TextBox_MeasuredSignalPhase_CHC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(8, 140)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(56, 13)
        Me.Label29.TabIndex = 10
        Me.Label29.Text = "SNR (dB):"
        '
        'TextBox_MeasuredSNR_CHC
        '
        Me.TextBox_MeasuredSNR_CHC.Location = New System.Drawing.Point(128, 137)
        Me.TextBox_MeasuredSNR_CHC.Name = "TextBox_MeasuredSNR_CHC"
        Me.TextBox_MeasuredSNR_CHC.ReadOnly = True
        Me.TextBox_MeasuredSNR_CHC.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredSNR_CHC.TabIndex = 11
        Me.TextBox_MeasuredSNR_CHC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label35)
        Me.TabPage4.Controls.Add(Me.TextBox_MeasuredVpp_CHD)
        Me.TabPage4.Controls.Add(Me.Label30)
        Me.TabPage4.Controls.Add(Me.TextBox_MeasuredSignalVavg_CHD)
        Me.TabPage4.Controls.Add(Me.Label41)
        Me.TabPage4.Controls.Add(Me.TextBox_MeasuredSignalVrms_CHD)
        Me.TabPage4.Controls.Add(Me.Label32)
        Me.TabPage4.Controls.Add(Me.TextBox_MeasuredSignalFreq_CHD)
        Me.TabPage4.Controls.Add(Me.Label51)
        Me.TabPage4.Controls.Add(Me.TextBox_MeasuredSignalPhase_CHD)
        Me.TabPage4.Controls.Add(Me.Label36)
        Me.TabPage4.Controls.Add(Me.TextBox_MeasuredSNR_CHD)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(292, 164)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "CH D"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(8, 10)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(50, 13)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "Vpp (V):"
        '
        'TextBox_MeasuredVpp_CHD
        '
        Me.TextBox_MeasuredVpp_CHD.Location = New System.Drawing.Point(128, 7)
        Me.TextBox_MeasuredVpp_CHD.Name = "TextBox_MeasuredVpp_CHD"
        Me.TextBox_MeasuredVpp_CHD.ReadOnly = True
        Me.TextBox_MeasuredVpp_CHD.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredVpp_CHD.TabIndex = 1
        Me.TextBox_MeasuredVpp_CHD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(8, 36)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(74, 13)
        Me.Label30.TabIndex = 2
        Me.Label30.Text = "Average (V):"
        '
        'TextBox_MeasuredSignalVavg_CHD
        '
        Me.TextBox_MeasuredSignalVavg_CHD.Location = New System.Drawing.Point(128, 33)
        Me.TextBox_MeasuredSignalVavg_CHD.Name = "TextBox_MeasuredSignalVavg_CHD"
        Me.TextBox_MeasuredSignalVavg_CHD.ReadOnly = True
        Me.TextBox_MeasuredSignalVavg_CHD.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredSignalVavg_CHD.TabIndex = 3
        Me.TextBox_MeasuredSignalVavg_CHD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(8, 62)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(56, 13)
        Me.Label41.TabIndex = 4
        Me.Label41.Text = "Vrms (V):"
        '
        'TextBox_MeasuredSignalVrms_CHD
        '
        Me.TextBox_MeasuredSignalVrms_CHD.Location = New System.Drawing.Point(128, 59)
        Me.TextBox_MeasuredSignalVrms_CHD.Name = "TextBox_MeasuredSignalVrms_CHD"
        Me.TextBox_MeasuredSignalVrms_CHD.ReadOnly = True
        Me.TextBox_MeasuredSignalVrms_CHD.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredSignalVrms_CHD.TabIndex = 5
        Me.TextBox_MeasuredSignalVrms_CHD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(8, 88)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(98, 13)
        Me.Label32.TabIndex = 6
        Me.Label32.Text = "Frequency (kHz):"
        '
        'TextBox_MeasuredSignalFreq_CHD
        '
        Me.TextBox_MeasuredSignalFreq_CHD.Location = New System.Drawing.Point(128, 85)
        Me.TextBox_MeasuredSignalFreq_CHD.Name = "TextBox_MeasuredSignalFreq_CHD"
        Me.TextBox_MeasuredSignalFreq_CHD.ReadOnly = True
        Me.TextBox_MeasuredSignalFreq_CHD.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredSignalFreq_CHD.TabIndex = 7
        Me.TextBox_MeasuredSignalFreq_CHD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(8, 114)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(98, 13)
        Me.Label51.TabIndex = 8
        Me.Label51.Text = "Phase (degrees):"
        '
        'TextBox_MeasuredSignalPhase_CHD
        '
        Me.TextBox_MeasuredSignalPhase_CHD.Location = New System.Drawing.Point(128, 111)
        Me.TextBox_MeasuredSignalPhase_CHD.Name = "TextBox_MeasuredSignalPhase_CHD"
        Me.TextBox_MeasuredSignalPhase_CHD.ReadOnly = True
        Me.TextBox_MeasuredSignalPhase_CHD.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredSignalPhase_CHD.TabIndex = 9
        Me.TextBox_MeasuredSignalPhase_CHD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(8, 140)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(56, 13)
        Me.Label36.TabIndex = 10
        Me.Label36.Text = "SNR (dB):"
        '
        'TextBox_MeasuredSNR_CHD
        '
        Me.TextBox_MeasuredSNR_CHD.Location = New System.Drawing.Point(128, 137)
        Me.TextBox_MeasuredSNR_CHD.Name = "TextBox_MeasuredSNR_CHD"
        Me.TextBox_MeasuredSNR_CHD.ReadOnly = True
        Me.TextBox_MeasuredSNR_CHD.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_MeasuredSNR_CHD.TabIndex = 11
        Me.TextBox_MeasuredSNR_CHD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox_Debug
        '
        Me.GroupBox_Debug.Controls.Add(Me.Button_BandwidthTest)
        Me.GroupBox_Debug.Controls.Add(Me.Button1)
        Me.GroupBox_Debug.Controls.Add(Me.Button3)
        Me.GroupBox_Debug.Controls.Add(Me.Label18)
        Me.GroupBox_Debug.Controls.Add(Me.NumUD_LEDCode)
        Me.GroupBox_Debug.Controls.Add(Me.Label15)
        Me.GroupBox_Debug.Controls.Add(Me.NumUD1)
        Me.GroupBox_Debug.Controls.Add(Me.Label48)
        Me.GroupBox_Debug.Controls.Add(Me.NumUD_RecordCounter1)
        Me.GroupBox_Debug.Controls.Add(Me.Label14)
        Me.GroupBox_Debug.Controls.Add(Me.TextBox_DebugInfo)
        Me.GroupBox_Debug.Location = New System.Drawing.Point(4, 580)
        Me.GroupBox_Debug.Name = "GroupBox_Debug"
        Me.GroupBox_Debug.Size = New System.Drawing.Size(320, 130)
        Me.GroupBox_Debug.TabIndex = 30
        Me.GroupBox_Debug.TabStop = False
        Me.GroupBox_Debug.Text = "Debug"
        '
        'Button_BandwidthTest
        '
        Me.Button_BandwidthTest.Location = New System.Drawing.Point(8, 17)
        Me.Button_BandwidthTest.Name = "Button_BandwidthTest"
        Me.Button_BandwidthTest.Size = New System.Drawing.Size(104, 26)
        Me.Button_BandwidthTest.TabIndex = 0
        Me.Button_BandwidthTest.Text = "Bandwidth Test"
        Me.Button_BandwidthTest.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(116, 17)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(96, 26)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Record info"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(216, 17)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(96, 26)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "Start timer"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(8, 52)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(56, 13)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "LED code:"
        '
        'NumUD_LEDCode
        '
        Me.NumUD_LEDCode.Location = New System.Drawing.Point(120, 49)
        Me.NumUD_LEDCode.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NumUD_LEDCode.Name = "NumUD_LEDCode"
        Me.NumUD_LEDCode.Size = New System.Drawing.Size(60, 20)
        Me.NumUD_LEDCode.TabIndex = 4
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(190, 52)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(32, 13)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "Test:"
        '
        'NumUD1
        '
        Me.NumUD1.Location = New System.Drawing.Point(232, 49)
        Me.NumUD1.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumUD1.Name = "NumUD1"
        Me.NumUD1.Size = New System.Drawing.Size(80, 20)
        Me.NumUD1.TabIndex = 6
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(8, 78)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(104, 13)
        Me.Label48.TabIndex = 7
        Me.Label48.Text = "Record counter 1:"
        '
        'NumUD_RecordCounter1
        '
        Me.NumUD_RecordCounter1.Location = New System.Drawing.Point(120, 75)
        Me.NumUD_RecordCounter1.Maximum = New Decimal(New Integer() {-1, 0, 0, 0})
        Me.NumUD_RecordCounter1.Name = "NumUD_RecordCounter1"
        Me.NumUD_RecordCounter1.Size = New System.Drawing.Size(192, 20)
        Me.NumUD_RecordCounter1.TabIndex = 8
        Me.NumUD_RecordCounter1.ThousandsSeparator = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 104)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(68, 13)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "Debug info:"
        '
        'TextBox_DebugInfo
        '
        Me.TextBox_DebugInfo.Location = New System.Drawing.Point(120, 101)
        Me.TextBox_DebugInfo.Name = "TextBox_DebugInfo"
        Me.TextBox_DebugInfo.Size = New System.Drawing.Size(192, 20)
        Me.TextBox_DebugInfo.TabIndex = 10
        '
        'StatusStrip_Main
        '
        Me.StatusStrip_Main.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel_DAQModel, Me.ToolStripStatusLabel_BoardStatus, Me.ToolStripStatus_Acquisition, Me.ToolStripStatus_FrameRate, Me.ToolStripStatus_FrameSize, Me.ToolStripStatus_DataRate, Me.ToolStripProgressBar_DataRate, Me.ToolStripStatus_DutyCycle, Me.ToolStripStatusLabel_Debug})
        Me.StatusStrip_Main.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusStrip_Main.Location = New System.Drawing.Point(0, 739)
        Me.StatusStrip_Main.Name = "StatusStrip_Main"
        Me.StatusStrip_Main.Size = New System.Drawing.Size(1264, 22)
        Me.StatusStrip_Main.TabIndex = 31
        Me.StatusStrip_Main.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel_DAQModel
        '
        Me.ToolStripStatusLabel_DAQModel.Name = "ToolStripStatusLabel_DAQModel"
        Me.ToolStripStatusLabel_DAQModel.Size = New System.Drawing.Size(46, 17)
        Me.ToolStripStatusLabel_DAQModel.Text = "No card"
        '
        'ToolStripStatusLabel_BoardStatus
        '
        Me.ToolStripStatusLabel_BoardStatus.Name = "ToolStripStatusLabel_BoardStatus"
        Me.ToolStripStatusLabel_BoardStatus.Size = New System.Drawing.Size(136, 17)
        Me.ToolStripStatusLabel_BoardStatus.Text = "[Status: Opening card]"
        '
        'ToolStripStatus_Acquisition
        '
        Me.ToolStripStatus_Acquisition.Name = "ToolStripStatus_Acquisition"
        Me.ToolStripStatus_Acquisition.Size = New System.Drawing.Size(118, 17)
        Me.ToolStripStatus_Acquisition.Text = "[Frame/record: 0/0]"
        '
        'ToolStripStatus_FrameRate
        '
        Me.ToolStripStatus_FrameRate.Name = "ToolStripStatus_FrameRate"
        Me.ToolStripStatus_FrameRate.Size = New System.Drawing.Size(118, 17)
        Me.ToolStripStatus_FrameRate.Text = "[Frame rate: - fps]"
        '
        'ToolStripStatus_FrameSize
        '
        Me.ToolStripStatus_FrameSize.Name = "ToolStripStatus_FrameSize"
        Me.ToolStripStatus_FrameSize.Size = New System.Drawing.Size(112, 17)
        Me.ToolStripStatus_FrameSize.Text = "[Frame size: - MB]"
        '
        'ToolStripStatus_DataRate
        '
        Me.ToolStripStatus_DataRate.Name = "ToolStripStatus_DataRate"
        Me.ToolStripStatus_DataRate.Size = New System.Drawing.Size(118, 17)
        Me.ToolStripStatus_DataRate.Text = "[Data rate: - MB/s]"
        '
        'ToolStripProgressBar_DataRate
        '
        Me.ToolStripProgressBar_DataRate.Name = "ToolStripProgressBar_DataRate"
        Me.ToolStripProgressBar_DataRate.Size = New System.Drawing.Size(100, 16)
        Me.ToolStripProgressBar_DataRate.ToolTipText = "Duty cycle"
        '
        'ToolStripStatus_DutyCycle
        '
        Me.ToolStripStatus_DutyCycle.Name = "ToolStripStatus_DutyCycle"
        Me.ToolStripStatus_DutyCycle.Size = New System.Drawing.Size(106, 17)
        Me.ToolStripStatus_DutyCycle.Text = "[Duty cycle: - %]"
        '
        'ToolStripStatusLabel_Debug
        '
        Me.ToolStripStatusLabel_Debug.Name = "ToolStripStatusLabel_Debug"
        Me.ToolStripStatusLabel_Debug.Size = New System.Drawing.Size(46, 17)
        Me.ToolStripStatusLabel_Debug.Spring = True
        Me.ToolStripStatusLabel_Debug.Text = "[Debug]"
        Me.ToolStripStatusLabel_Debug.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox_Corner
        '
        Me.PictureBox_Corner.BackColor = System.Drawing.Color.Black
        Me.PictureBox_Corner.Location = New System.Drawing.Point(332, 36)
        Me.PictureBox_Corner.Name = "PictureBox_Corner"
        Me.PictureBox_Corner.Size = New System.Drawing.Size(916, 694)
        Me.PictureBox_Corner.TabIndex = 32
        Me.PictureBox_Corner.TabStop = False
        '
        'Form_CALRIVIK
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1264, 761)
        Me.Controls.Add(Me.Label_VBar_CHA)
        Me.Controls.Add(Me.Label_VBar_CHB)
        Me.Controls.Add(Me.Label_VBar_CHC)
        Me.Controls.Add(Me.Label_VBar_CHD)
        Me.Controls.Add(Me.Label_DispTimeStart)
        Me.Controls.Add(Me.Label_DispTimeCenter)
        Me.Controls.Add(Me.Label_DispTimeEnd)
        Me.Controls.Add(Me.Label_DispFrequencyStart)
        Me.Controls.Add(Me.Label_DispFrequencyCenter)
        Me.Controls.Add(Me.Label_DispFrequencyEnd)
        Me.Controls.Add(Me.Button_VerticalScale_FFT)
        Me.Controls.Add(Me.Button_VerticalScale_CHA)
        Me.Controls.Add(Me.Button_VerticalScale_CHB)
        Me.Controls.Add(Me.Button_VerticalScale_CHC)
        Me.Controls.Add(Me.Button_VerticalScale_CHD)
        Me.Controls.Add(Me.Button_TimeScale)
        Me.Controls.Add(Me.Button_FrequencyScale)
        Me.Controls.Add(Me.TrackBar_Time)
        Me.Controls.Add(Me.TrackBar_Frequency)
        Me.Controls.Add(Me.TrackBar_Voltage_CHA)
        Me.Controls.Add(Me.TrackBar_Voltage_CHB)
        Me.Controls.Add(Me.TrackBar_Voltage_CHC)
        Me.Controls.Add(Me.TrackBar_Voltage_CHD)
        Me.Controls.Add(Me.DataWindow)
        Me.Controls.Add(Me.Button_About)
        Me.Controls.Add(Me.Button_Devices)
        Me.Controls.Add(Me.Button_Calibrate)
        Me.Controls.Add(Me.Button_StartStop)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.GroupBox_Debug)
        Me.Controls.Add(Me.StatusStrip_Main)
        Me.Controls.Add(Me.PictureBox_Corner)
        Me.MinimumSize = New System.Drawing.Size(1200, 780)
        Me.Name = "Form_CALRIVIK"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CALRIVIK"
        CType(Me.TrackBar_Time, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar_Frequency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar_Voltage_CHA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar_Voltage_CHB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar_Voltage_CHC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar_Voltage_CHD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage_DAQ.ResumeLayout(False)
        Me.TabPage_DAQ.PerformLayout()
        CType(Me.NumUD_DisplayLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUD_DAQRecordLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUD_DAQRecordNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_AWG.ResumeLayout(False)
        Me.TabPage_AWG.PerformLayout()
        CType(Me.NumUD_AWG_WFMAmplitude, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUD_AWG_WFMOffset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUD_AWG_WFMPhase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUD_AWG_WFMDutycycle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUD_AWG_WFMFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUD_Increment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage_Display.ResumeLayout(False)
        Me.TabPage_Display.PerformLayout()
        Me.TabPage_Measurement.ResumeLayout(False)
        Me.TabPage_Measurement.PerformLayout()
        Me.TabControl_Measurement.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox_Debug.ResumeLayout(False)
        Me.GroupBox_Debug.PerformLayout()
        CType(Me.NumUD_LEDCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUD1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUD_RecordCounter1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip_Main.ResumeLayout(False)
        Me.StatusStrip_Main.PerformLayout()
        CType(Me.PictureBox_Corner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Button_BandwidthTest As System.Windows.Forms.Button
    Friend WithEvents DataWindow As IxmeVia.IxmeVia
    Friend WithEvents GroupBox_Debug As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents NumUD_DAQRecordLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents NumUD_DisplayLine As System.Windows.Forms.NumericUpDown
    Friend WithEvents Btn_BoardConfiguration As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Gain As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Trigger As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents StatusStrip_Main As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel_DAQModel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel_BoardStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CheckBox_DisplaySpectrum_CHA As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NumUD_DAQRecordNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button_Start As System.Windows.Forms.Button
    Friend WithEvents Button_Stop As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ComboBox_InputChannel As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ToolStripStatus_Acquisition As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatus_DataRate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel_Debug As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar_DataRate As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents CheckBox_DisplaySignal_CHA As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox_SamplingRate As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStripStatus_DutyCycle As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Button_Open As System.Windows.Forms.Button
    Friend WithEvents TextBox_MeasuredSNR_CHA As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox_MeasuredSignalFreq_CHA As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_MeasuredVpp_CHA As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox_MeasuredSignalAverage_CHA As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Termination As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Coupling As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox_DebugInfo As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_DisplaySignal_CHB As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_DisplaySpectrum_CHB As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents NumUD_LEDCode As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox_DisplaySpectrum_CHD As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_DisplaySpectrum_CHC As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_DisplaySignal_CHD As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_DisplaySignal_CHC As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox_Attenuation As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_DAQ As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_AWG As System.Windows.Forms.TabPage
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_Display As System.Windows.Forms.TabPage

End Class
