''' <summary>
''' Declares the native entry points the program calls. The digitizer engine DLL covers device
''' discovery, opening and closing, acquisition setup, per-channel front-end settings, trigger and
''' sampling-rate selection, register and DMA diagnostics, calibration and a waveform generator. The
''' signal-processing DLL covers FFT setup and execution, spectrum intensity, filtering, averaging
''' and record-number extraction, and Win32 supplies memory copy, bitmap blits and the multimedia
''' timer. Engine calls after opening pass no device handle, so the engine keeps the opened device
''' as its own state between calls. The FFT routines instead share native pointers that the caller
''' holds as numbers and passes back each time, and most calls return an Integer status beside their
''' ByRef outputs.
''' </summary>
Module APIs
#Region "CALRIVIKEngine.dll APIs"
    'Basic Configuration--------------------------------------------------------
    Public Declare Function DAQ_CheckSystem Lib "CALRIVIKEngine.dll" (ByRef DeviceNum As Integer) As Integer
    Public Declare Function DAQ_GetDeviceModel Lib "CALRIVIKEngine.dll" (ByVal DeviceID As Integer, ByRef DeviceModelValue As Integer) As Integer
    ''' <summary>
    ''' Only this call and the info queries take a device number; closing, acquisition, channel and
    ''' calibration calls act on the device the engine already holds.
    ''' </summary>
    Public Declare Function DAQ_OpenDevice Lib "CALRIVIKEngine.dll" (ByVal DeviceID As Integer) As Integer
    Public Declare Function DAQ_CloseDevice Lib "CALRIVIKEngine.dll" () As Integer
    ''' <summary>
    ''' Both sizes are unsigned 32-bit here, matching the UInt32 values DAQ_GetRecordLength and
    ''' DAQ_GetRecordNumber report back.
    ''' </summary>
    Public Declare Function DAQ_ConfigAcquisition Lib "CALRIVIKEngine.dll" (ByVal RecordLen As UInt32, ByVal RecordNum As UInt32) As Integer
    Public Declare Function DAQ_StartAcquisition Lib "CALRIVIKEngine.dll" () As Integer
    ''' <summary>
    ''' A Boolean return in a Declare statement is marshalled by default as a 4-byte Win32 BOOL.
    ''' </summary>
    Public Declare Function DAQ_NewDataFrameAvailable Lib "CALRIVIKEngine.dll" () As Boolean
    ''' <summary>
    ''' Each buffer is ByRef Short, so passing arr(0) gives the engine the address of that array's
    ''' first sample; the engine sees only that address, so the array must already be large enough
    ''' for the frame. An omitted channel makes VB pass a temporary Short holding 0, so the engine
    ''' gets the address of one value, not a frame buffer.
    ''' </summary>
    Public Declare Function DAQ_GetLatestFrame Lib "CALRIVIKEngine.dll" (ByRef DataBuffer_CHA As Short, Optional ByRef DataBuffer_CHB As Short = 0, Optional ByRef DataBuffer_CHC As Short = 0, Optional ByRef DataBuffer_CHD As Short = 0) As Integer

    Public Declare Function DAQ_StopAcquisition Lib "CALRIVIKEngine.dll" () As Integer
    Public Declare Function DAQ_GetRecordLength Lib "CALRIVIKEngine.dll" (ByRef RecordLength As UInt32) As Integer
    Public Declare Function DAQ_GetMaxRecordLength Lib "CALRIVIKEngine.dll" (ByRef MaxRecordLength As UInt32) As Integer
    Public Declare Function DAQ_GetRecordNumber Lib "CALRIVIKEngine.dll" (ByRef RecordNumber As UInt32) As Integer
    Public Declare Function DAQ_GetADCNumber Lib "CALRIVIKEngine.dll" (ByRef ChannelNum As UInt32) As Integer
    Public Declare Function DAQ_SetInputChannel Lib "CALRIVIKEngine.dll" (ByVal InputChannel As UInt32) As Integer
    Public Declare Function DAQ_GetInputChannel Lib "CALRIVIKEngine.dll" (ByRef InputChannel As UInt32) As Integer
    ''' <summary>
    ''' Coupling, termination, gain and attenuation each have a Set and Get pair indexed by channel
    ''' plus a Number call returning a count. All values are UInt32, so converting a negative
    ''' Integer for them raises an OverflowException in VB.
    ''' </summary>
    Public Declare Function DAQ_SetCoupling Lib "CALRIVIKEngine.dll" (ByVal Chan As UInt32, ByVal Coupling As UInt32) As Integer
    Public Declare Function DAQ_GetCoupling Lib "CALRIVIKEngine.dll" (ByVal Chan As UInt32, ByRef Coupling As UInt32) As Integer
    Public Declare Function DAQ_GetCouplingNumber Lib "CALRIVIKEngine.dll" (ByRef NumCoupling As UInt32) As Integer
    Public Declare Function DAQ_SetTermination Lib "CALRIVIKEngine.dll" (ByVal Chan As UInt32, ByVal Termination As UInt32) As Integer
    Public Declare Function DAQ_GetTermination Lib "CALRIVIKEngine.dll" (ByVal Chan As UInt32, ByRef Termination As UInt32) As Integer
    Public Declare Function DAQ_GetTerminationNumber Lib "CALRIVIKEngine.dll" (ByRef NumTermination As UInt32) As Integer
    Public Declare Function DAQ_SetGain Lib "CALRIVIKEngine.dll" (ByVal Chan As UInt32, ByVal Gain As UInt32) As Integer
    Public Declare Function DAQ_GetGain Lib "CALRIVIKEngine.dll" (ByVal Chan As UInt32, ByRef Gain As UInt32) As Integer
    Public Declare Function DAQ_GetGainNumber Lib "CALRIVIKEngine.dll" (ByRef NumGain As UInt32) As Integer
    Public Declare Function DAQ_SetAttenuation Lib "CALRIVIKEngine.dll" (ByVal Chan As UInt32, ByVal Attenuation As UInt32) As Integer
    Public Declare Function DAQ_GetAttenuation Lib "CALRIVIKEngine.dll" (ByVal Chan As UInt32, ByRef Attenuation As UInt32) As Integer
    Public Declare Function DAQ_GetAttenuationNumber Lib "CALRIVIKEngine.dll" (ByRef NumAttenuation As UInt32) As Integer
    ''' <summary>
    ''' The trigger setting is one UInt32 with no channel argument.
    ''' </summary>
    Public Declare Function DAQ_SetTrigger Lib "CALRIVIKEngine.dll" (ByVal Trigger As UInt32) As Integer
    Public Declare Function DAQ_GetTrigger Lib "CALRIVIKEngine.dll" (ByRef Trigger As UInt32) As Integer
    Public Declare Function DAQ_SetSamplingRate Lib "CALRIVIKEngine.dll" (ByVal SamplingRateID As UInt32) As Integer
    ''' <summary>
    ''' Reports both the rate ID and its value in MHz as a Single; its status comes back as UInt32,
    ''' unlike the Integer status of the neighbouring calls.
    ''' </summary>
    Public Declare Function DAQ_GetSamplingRate Lib "CALRIVIKEngine.dll" (ByRef SamplingRateID As UInt32, ByRef SamplingRate_MHz As Single) As UInt32
    ''' <summary>
    ''' For the given ID this returns a rate in MHz and the total number of rates, both through
    ''' references; the ID is a signed Integer here.
    ''' </summary>
    Public Declare Function DAQ_CheckSamplingRates Lib "CALRIVIKEngine.dll" (ByVal SamplingrateID As Integer, ByRef Samplingrate_MHz As Single, ByRef NumSamplingRates As UInt32) As Integer
    'Debug----------------------------------------------------------------------
    Public Declare Function TestFunction Lib "CALRIVIKEngine.dll" (ByVal i As Integer) As Integer
    ''' <summary>
    ''' The 16- and 32-bit variants differ only in the width of Data; reads fill the caller's
    ''' variable, writes pass the value itself.
    ''' </summary>
    Public Declare Function ReadMemory16 Lib "CALRIVIKEngine.dll" (ByVal DeviceAddress As Integer, ByRef Data As UInt16) As Integer
    Public Declare Function WriteMemory16 Lib "CALRIVIKEngine.dll" (ByVal DeviceAddress As Integer, ByVal Data As UInt16) As Integer
    Public Declare Function ReadMemory32 Lib "CALRIVIKEngine.dll" (ByVal DeviceAddress As Integer, ByRef Data As UInt32) As Integer
    Public Declare Function WriteMemory32 Lib "CALRIVIKEngine.dll" (ByVal DeviceAddress As Integer, ByVal Data As UInt32) As Integer


    ''' <summary>
    ''' The card is chosen by number and six Integer values come back through references.
    ''' </summary>
    Public Declare Function DAQ_GetDeviceInfo Lib "CALRIVIKEngine.dll" (ByVal CardID As Integer, ByRef VendorID As Integer, ByRef DeviceID As Integer, ByRef BusID As Integer, ByRef SlotID As Integer, ByRef FunctionID As Integer, ByRef IRQ As Integer) As Integer
    ''' <summary>
    ''' The buffer is passed as its first element's address and the throughput returns as a Single.
    ''' </summary>
    Public Declare Function DAQ_DMABandwidthTest Lib "CALRIVIKEngine.dll" (ByRef DataBuffer As Short, ByRef MBPerSec As Single) As Integer

    ''' <summary>
    ''' Record length and count are signed Integers here, while DAQ_ConfigAcquisition takes UInt32,
    ''' so callers convert between the two.
    ''' </summary>
    Public Declare Function DAQ_ProcessDMAPool Lib "CALRIVIKEngine.dll" (ByRef DataBuffer As Short, ByRef First_Record_ID As Integer, ByRef Records_Processed As Integer, ByVal RecordLen As Integer, ByVal RecordNum As Integer) As Integer
    Public Declare Function DAQ_CopyDMAPool Lib "CALRIVIKEngine.dll" (ByRef DataBuffer As Short) As Integer
    Public Declare Function DAQ_GetDebugValue Lib "CALRIVIKEngine.dll" (ByRef Debug As Integer) As Integer
    Public Declare Function DAQ_SetRecordCounters Lib "CALRIVIKEngine.dll" (ByVal Data1 As UInt32, ByVal Data2 As UInt32, ByVal Data3 As UInt32, ByVal Data4 As UInt32) As Integer

    Public Declare Function DAQ_SetLEDCode Lib "CALRIVIKEngine.dll" (ByVal Data As UInt32) As Integer
    Public Declare Function DAQ_GetDMATransferPoints Lib "CALRIVIKEngine.dll" (ByRef NumPoints As UInt32) As Integer
    Public Declare Function DAQ_GetRecordNumInMem Lib "CALRIVIKEngine.dll" (ByRef RcdNumInMem As UInt32) As Integer
    ''' <summary>
    ''' All three outputs are UInt16, so each reported value lies between 0 and 65535.
    ''' </summary>
    Public Declare Function DAQ_GetDMAInfo Lib "CALRIVIKEngine.dll" (ByRef ExtraPoints As UInt16, ByRef RecordNumWords As UInt16, ByRef DMA_NumTransfers As UInt16) As Integer

    ''' <summary>
    ''' The two counters are UInt64, so totals past the 32-bit range still arrive without wrapping
    ''' on the managed side.
    ''' </summary>
    Public Declare Function DAQ_CheckDMA Lib "CALRIVIKEngine.dll" (ByRef NumRecordsAcquired As UInt64, ByRef NumFramesAcquired As UInt64, ByRef MBPerSec As Single) As Integer
    'Calibration----------------------------------------------------------------
    Public Declare Function DAQ_Calibration_DCOffset Lib "CALRIVIKEngine.dll" () As Integer
    Public Declare Function DAQ_Calibration_VerticalScale Lib "CALRIVIKEngine.dll" () As Integer
    Public Declare Function DAQ_SelfCalibrationOnce Lib "CALRIVIKEngine.dll" () As Integer
    ''' <summary>
    ''' Length samples are read starting at the Signal reference; peak-to-peak, average and RMS
    ''' return as Singles through references.
    ''' </summary>
    Public Declare Function DAQ_MeasureSignal Lib "CALRIVIKEngine.dll" (ByRef Signal As Short, ByVal Length As Integer, ByRef SignalVpp As Single, ByRef SignalVavg As Single, ByRef SignalVrms As Single) As Integer
    Public Declare Function DAQ_GetVerticalInfo Lib "CALRIVIKEngine.dll" (ByRef VoltageRange_mV As Single, ByRef FullScalePoints As Integer) As Integer
    'Arbitrary Waveform Generator-----------------------------------------------
    Public Declare Function AWG_GetChannelNum Lib "CALRIVIKEngine.dll" (ByRef ChanNum As Integer) As Integer
    Public Declare Function AWG_GetWaveformType Lib "CALRIVIKEngine.dll" (ByVal Channel As Integer, ByRef WfmType As Integer) As Integer
    Public Declare Function AWG_SetWaveformType Lib "CALRIVIKEngine.dll" (ByVal Channel As Integer, ByVal WfmType As Integer) As Integer
    Public Declare Function AWG_GetAmplitude Lib "CALRIVIKEngine.dll" (ByVal Channel As Integer, ByRef Amplitude As Single) As Integer
    Public Declare Function AWG_SetAmplitude Lib "CALRIVIKEngine.dll" (ByVal Channel As Integer, ByVal Amplitude As Single) As Integer
    Public Declare Function AWG_GetOffset Lib "CALRIVIKEngine.dll" (ByVal Channel As Integer, ByRef Offset As Single) As Integer
    Public Declare Function AWG_SetOffset Lib "CALRIVIKEngine.dll" (ByVal Channel As Integer, ByVal Offset As Single) As Integer
    Public Declare Function AWG_GetPhase Lib "CALRIVIKEngine.dll" (ByVal Channel As Integer, ByRef Phase As Single) As Integer
    Public Declare Function AWG_SetPhase Lib "CALRIVIKEngine.dll" (ByVal Channel As Integer, ByVal Phase As Single) As Integer
    Public Declare Function AWG_GetDutycycle Lib "CALRIVIKEngine.dll" (ByVal Channel As Integer, ByRef Dutycycle As Single) As Integer
    Public Declare Function AWG_SetDutycycle Lib "CALRIVIKEngine.dll" (ByVal Channel As Integer, ByVal Dutycycle As Single) As Integer
    ''' <summary>
    ''' Frequency uses Double while the other waveform settings use Single, giving it more
    ''' significant digits.
    ''' </summary>
    Public Declare Function AWG_GetFrequency Lib "CALRIVIKEngine.dll" (ByVal Channel As Integer, ByRef Frequency As Double) As Integer
    Public Declare Function AWG_SetFrequency Lib "CALRIVIKEngine.dll" (ByVal Channel As Integer, ByVal Frequency As Double) As Integer
    ''' <summary>
    ''' On_Off is marshalled as a 4-byte BOOL like the Boolean return above.
    ''' </summary>
    Public Declare Function AWG_EnableOutput Lib "CALRIVIKEngine.dll" (ByVal Channel As Integer, ByVal On_Off As Boolean) As Integer
    Public Declare Function AWG_SyncAllChannels Lib "CALRIVIKEngine.dll" () As Integer
    '---------------------------------------------------------------------------
    Public Declare Function GetDeviceInfo Lib "CALRIVIKEngine.dll" (ByRef CardNum As Integer, ByRef CardVendorID As Integer, ByRef CardDeviceID As Integer, ByRef CardBusID As Integer, ByRef CardSlotID As Integer, ByRef CardFunctionID As Integer, ByRef CardIRQ As Integer) As Integer
    ''' <summary>
    ''' Addresses and sizes are UInt64, so 64-bit values fit.
    ''' </summary>
    Public Declare Function GetDeviceResource Lib "CALRIVIKEngine.dll" (ByRef MemoryAddressBar0 As UInt64, ByRef MemorySizeBar0 As UInt64, ByRef MemoryAddressBar2 As UInt64, ByRef MemorySizeBar2 As UInt64) As Integer
    Public Declare Function Test Lib "CALRIVIKEngine.dll" () As Integer
#End Region

#Region "LORVARA_Library.dll APIs"
    '#--------------------------------------------------------------------------------------------------------------------------#
    '# APIs for LorvaRa_Library.dll
    '#--------------------------------------------------------------------------------------------------------------------------#

    Public Declare Function Malloc_FFT Lib "LORVARA_Library.dll" (ByVal DMARecordSizeInPoint As Integer) As Integer
    Public Declare Function Execute_FFT Lib "LORVARA_Library.dll" (ByVal FFTPlanPtr As Integer) As Integer
    ''' <summary>
    ''' Plan and array pointers go in by value as Long, so the library receives the addresses
    ''' themselves rather than the address of a managed variable.
    ''' </summary>
    Public Declare Function Finalize_FFT Lib "LORVARA_Library.dll" (ByVal FFTPlanPtr As Long, ByVal FFTPlanForwardPtr As Long, ByVal FFTPlanBackwardPtr As Long, ByVal InputRealArrayPtr As Long, ByVal InputComplexArrayPtr As Long, ByVal OutputComplexPtr As Long) As Integer

    ''' <summary>
    ''' Input and output pointers are passed as numbers; FFTMeasure is a Boolean flag marshalled as
    ''' a 4-byte BOOL.
    ''' </summary>
    Public Declare Function Initialize_FFT_R2C Lib "LORVARA_Library.dll" (ByVal FFTLength As Integer, ByVal InputArrayPtr As Long, ByVal OutputArrayPtr As Long, ByVal FFTMeasure As Boolean) As Integer
    Public Declare Function Initialize_FFT_C2C_Forward Lib "LORVARA_Library.dll" (ByVal FFTLength As Integer, ByVal FFTInputComplexArrayPtr As Long, ByVal FFTOutputComplexArrayPtr As Long) As Integer
    Public Declare Function Initialize_FFT_C2C_Backward Lib "LORVARA_Library.dll" (ByVal FFTLength As Integer, ByVal FFTInputComplexArrayPtr As Long, ByVal FFTOutputComplexArrayPtr As Long) As Integer

    ''' <summary>
    ''' InputLength is passed separately from FFTLength, so the sample count loaded need not equal
    ''' the transform length; FFTWindow toggles windowing on load.
    ''' </summary>
    Public Declare Function FFT_LoadInputFromShortArray_Real Lib "LORVARA_Library.dll" (ByVal FFTLength As Integer, ByVal InputRealArrayPtr As Long, ByVal InputLength As Integer, ByRef RealIn As Short, ByVal FFTWindow As Boolean) As Integer
    ''' <summary>
    ''' This variant takes UInt16 samples, whereas the full load takes signed Short.
    ''' </summary>
    Public Declare Function FFT_PartiallyLoadInputFromShortArray_Real Lib "LORVARA_Library.dll" (ByVal FFTLength As Integer, ByVal InputRealArrayPtr As Long, ByVal RealInLength As Integer, ByRef RealIn As UInt16) As Integer

    Public Declare Function FFT_LoadInputFromFloatArray_Real Lib "LORVARA_Library.dll" (ByVal FFTLength As Integer, ByVal InputRealArrayPtr As Long, ByRef RealIn As Single) As Integer
    ''' <summary>
    ''' Real and imaginary parts come from two separate Single arrays, each passed by the address of
    ''' its first element.
    ''' </summary>
    Public Declare Function FFT_LoadInputFromFloatArray_Complex Lib "LORVARA_Library.dll" (ByVal FFTLength As Integer, ByVal InputComplexArrayPtr As Long, ByRef RealIn As Single, ByRef ImagIn As Single) As Integer
    Public Declare Function FFT_CalculateOutputIntensity_Log Lib "LORVARA_Library.dll" (ByVal FFTLength As Integer, ByRef Intensity As Single, ByVal OutputComplexArrayPtr As Long) As Integer


    ''' <summary>
    ''' The real and imaginary parts are copied out through separate calls, each into its own Single
    ''' array.
    ''' </summary>
    Public Declare Function FFT_GetRealComponent Lib "LORVARA_Library.dll" (ByVal FFTLength As Integer, ByRef Real As Single, ByVal ComplexArrayPtr As Long) As Integer
    Public Declare Function FFT_GetImagComponent Lib "LORVARA_Library.dll" (ByVal FFTLength As Integer, ByRef Imag As Single, ByVal ComplexArrayPtr As Long) As Integer

    ''' <summary>
    ''' The spectrum is reached only through its pointer, bounded by two integer edges.
    ''' </summary>
    Public Declare Function FFT_BandpassFilter Lib "LORVARA_Library.dll" (ByVal FFTLength As Integer, ByVal LeftEdge As Integer, ByVal RightEdge As Integer, ByVal ComplexSpectrumPtr As Long) As Integer

    Public Declare Function DSP_FFTNormalzationMethod Lib "LORVARA_Library.dll" (ByVal NormMethod As Integer, ByVal FFTLength As Integer, ByVal MaxDataValue As Integer) As Integer

    ''' <summary>
    ''' The ADC sampling rate arrives as a Single along with the FFT and raw-data lengths.
    ''' </summary>
    Public Declare Function DSP_Initialize Lib "LORVARA_Library.dll" (ByVal FFTLength As Integer, ByVal RawDataLength As Integer, ByVal ADCSamplingRate As Single) As Integer
    Public Declare Function DSP_FFTWindowFunction Lib "LORVARA_Library.dll" (ByVal WindowType As Integer) As Integer
    Public Declare Function DSP_Finalize Lib "LORVARA_Library.dll" () As Integer

    ''' <summary>
    ''' Three UShort buffers are passed by their first elements; the reset variant takes the same
    ''' buffers without the Lines count.
    ''' </summary>
    Public Declare Function MeasureDataEnvelop Lib "LORVARA_Library.dll" (ByRef Data As UShort, ByRef DataMax As UShort, ByRef DataMin As UShort, ByVal Length As Integer, ByVal Lines As Integer) As Integer
    Public Declare Function ResetDataEnvelop Lib "LORVARA_Library.dll" (ByRef Data As UShort, ByRef DataMax As UShort, ByRef DataMin As UShort, ByVal Length As Integer) As Integer

    ''' <summary>
    ''' The output complex array pointer here is an Integer, and the peak frequency, phase, SNR and
    ''' maximum intensity all return through references.
    ''' </summary>
    Public Declare Function DSP_CalculateFFTIntensity Lib "LORVARA_Library.dll" (ByRef OutputIntensity As Single, ByVal OutputComplexArrayPtr As Integer, ByVal Length As Integer, ByRef MaxIntensity As Single, ByVal Flag_Measurement As Boolean, ByRef Frequency As Single, ByRef PeakPhase As Single, ByRef MeasuredSNR As Single) As Integer
    ''' <summary>
    ''' If lines are stored one after another, LineLength 1024 and LineNum 8 make the input span
    ''' 8192 Singles.
    ''' </summary>
    Public Declare Function DSP_AverageFFTIntensity Lib "LORVARA_Library.dll" (ByRef AveragedIntensity As Single, ByRef ManyIntensity As Single, ByVal LineLength As Integer, ByVal LineNum As Integer) As Integer

    Public Declare Function DSP_AverageRawSignal Lib "LORVARA_Library.dll" (ByRef AveragedSignal As Short, ByRef Signal As Short, ByVal RecordLength As Integer, ByVal RecordNum As Integer) As Integer

    ''' <summary>
    ''' Its parameters are named after values the engine reports through DAQ_GetDMATransferPoints,
    ''' DAQ_GetRecordLength, DAQ_GetADCNumber and DAQ_GetDMAInfo.
    ''' </summary>
    Public Declare Function DSP_GetRecordNumFromCardData Lib "LORVARA_Library.dll" (ByRef DesLineID As UInt32, ByVal ID As Integer, ByRef CardData As Short, ByVal DisplayLineID As Integer, ByVal DAQDMATransferPoints As Integer, ByVal DAQRecordLength As Integer, ByVal DAQNumberADCs As Integer, ByVal DMA_ExtraPointsPerRecord As Integer) As Integer
    ''' <summary>
    ''' Four record numbers return through four references in one call.
    ''' </summary>
    Public Declare Function DSP_GetFirstRecordNumFromCardData Lib "LORVARA_Library.dll" (ByRef DesLineID1 As UInt32, ByRef DesLineID2 As UInt32, ByRef DesLineID3 As UInt32, ByRef DesLineID4 As UInt32, ByRef CardData As Short, ByVal DisplayLineID As Integer, ByVal DAQDMATransferPoints As Integer, ByVal DAQRecordLength As Integer, ByVal DAQNumberADCs As Integer, ByVal DMA_ExtraPointsPerRecord As Integer) As Integer

    ''' <summary>
    ''' Three overloads of RtlMoveMemory, picked by VB from the argument types: address to address,
    ''' address into a Single variable or array element, and Single to address. BytesCopy counts
    ''' bytes, so copying 256 Singles needs 1024. RtlMoveMemory also handles overlapping ranges.
    ''' </summary>
    Public Declare Sub CopyMemory Lib "kernel32" Alias "RtlMoveMemory" (ByVal DestPtr As Integer, ByVal SrcPtr As Integer, ByVal BytesCopy As Integer)
    Public Declare Sub CopyMemory Lib "kernel32" Alias "RtlMoveMemory" (ByRef Dest As Single, ByVal SrcPtr As Integer, ByVal BytesCopy As Integer)
    Public Declare Sub CopyMemory Lib "kernel32" Alias "RtlMoveMemory" (ByVal DestPtr As Integer, ByRef Src As Single, ByVal BytesCopy As Integer)
    ' Declare a function to draw a bitmap
    Public Declare Function BitBlt Lib "gdi32" (ByVal hDestDC As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer

    ''' <summary>
    ''' timeGetTime returns milliseconds since Windows started as an unsigned DWORD; read as Integer
    ''' it turns negative after about 24.8 days of uptime and wraps after about 49.7.
    ''' </summary>
    Public Declare Function timeGetTime Lib "winmm.dll" () As Integer
    Public Declare Function timeBeginPeriod Lib "winmm.dll" (ByVal uPeriod As Integer) As Integer
    Public Declare Function timeEndPeriod Lib "winmm.dll" (ByVal uPeriod As Integer) As Integer

    ''' <summary>
    ''' Returns a millisecond timestamp, so subtracting two readings gives elapsed time, for example
    ''' 10250 minus 10000 is 250 ms.
    ''' </summary>
    Public Function MeasureTime() As Integer
        ' The default timeGetTime precision can be five milliseconds or more; requesting a 1 ms
        ' period first makes the reading 1 ms granular.
        timeBeginPeriod(1)
        ' Assigning to the function name sets the return value without leaving the function, so
        ' the call below still runs.
        MeasureTime = timeGetTime
        ' Every timeBeginPeriod must be matched by timeEndPeriod with the same value, or the
        ' raised system-wide timer resolution stays in effect.
        timeEndPeriod(1)
    End Function
#End Region


End Module
