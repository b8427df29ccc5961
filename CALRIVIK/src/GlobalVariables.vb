''' <summary>
''' Holds the program's shared state as public module fields: the chosen card and its PCI resources,
''' acquisition settings and derived rates, DMA test counters, run and display flags, a raw and an
''' averaged sample buffer per channel, a spectrum per channel, and the measured values per channel.
''' No locking is done here, so any reader sees whatever the filling code wrote last. The tests read
''' several of these fields directly to check the window's work. Among them are Flag_Measurement,
''' Flag_DataAvailable, CardSelected, the RawData buffers and PSFIntensity_CHA.
''' </summary>
Module GlobalVariables

    'Purpose: Values shared by the main window, the dialogs and the AWG module.
    '         Types follow the card and library calls that fill them.

    '#######################
    'Card in the system
    '#######################
    Public CardSelected As Integer
    Public CardModelString As String = ""
    Public NumCardInSystem As Integer
    Public CardVendorID As Integer
    Public CardDeviceID As Integer
    Public CardBusID As Integer
    Public CardSlotID As Integer
    Public CardFunctionID As Integer
    Public CardIRQ As Integer
    ''' <summary>
    ''' Base addresses and sizes are UInt64 so that a 64-bit PCI base address register fits without
    ''' truncation. The IDs above are plain Integers.
    ''' </summary>
    Public CardBar0MemAddress As UInt64
    Public CardBar0MemSize As UInt64
    Public CardBar2MemAddress As UInt64
    Public CardBar2MemSize As UInt64

    '#######################
    'DAQ settings
    '#######################
    Public DAQTypeID As Integer
    Public DAQNumberADCs As UInt32
    Public DAQMaxRecordLength As UInt32
    Public DAQMaxSamplingRateMHz As UInt32
    ''' <summary>
    ''' Record length and record count are unsigned, like the values DAQ_GetRecordLength and
    ''' DAQ_GetRecordNumber hand back in the tests. The tests' default is 4 records of 4096 samples
    ''' per frame.
    ''' </summary>
    Public DAQRecordLength As UInt32
    Public DAQRecordNumber As UInt32
    Public DAQTrigger As UInt32
    Public DAQSamplingRateID As UInt32
    ''' <summary>
    ''' Kept in MHz as a Single, so time spans come straight from sample counts. At the 75 MHz the
    ''' display tests assume, a 4096-sample record lasts 4096 / 75 ≈ 54.6 µs.
    ''' </summary>
    Public DAQSamplingRate As Single            'MHz
    Public DAQCoupling As UInt32
    Public DAQTermination As UInt32
    Public DAQGainID As UInt32
    Public DAQAttenuation As UInt32
    Public DAQNumCoupling As UInt32
    Public DAQNumTermination As UInt32
    Public DAQNumGain As UInt32
    Public DAQNumAttenuation As UInt32
    Public DAQTheoreticalDataRate_MBPerSec As Single
    Public DAQActualDataRate_MBPerSec As Single
    Public MeasurementDutyCycle As Single       '%
    Public ActiveCtrlChan As Integer
    Public DisplayLineID As Long

    '#######################
    'DMA bandwidth test
    '#######################
    Public DAQDMATransferPoints As UInt32
    Public DMA_ExtraPointsPerRecord As UInt16
    Public DMA_RecordNumWords As UInt16
    Public DMA_NumTransfers As UInt16
    Public CardData As Short()
    Public DMACounts As Integer
    Public DMAErrorTimes As Integer
    Public DMARate As Single

    '#######################
    'Flags (an idle program: acquisition stopped)
    '#######################
    Public Flag_BoardOpened As Boolean
    ''' <summary>
    ''' The AWG test polls this every 5 ms and presses Stop as soon as it is True. It therefore
    ''' counts on it marking a frame's samples as ready in the channel buffers.
    ''' </summary>
    Public Flag_DataAvailable As Boolean
    Public Flag_DAQStopped As Boolean = True
    Public Flag_StopAcquisition As Boolean = True
    Public Flag_DAQParametersChanged As Boolean
    Public Flag_DataLengthChanged As Boolean
    Public Flag_SystemError As Boolean
    Public Flag_DMABandwidthTest As Boolean
    ''' <summary>
    ''' The test session presses the Measure button whenever this is True, to turn measuring off. So
    ''' it follows the on/off state that the button toggles.
    ''' </summary>
    Public Flag_Measurement As Boolean
    Public Flag_FFTApplyWindowFunction As Boolean = True
    Public Flag_DisplayZoomSelected As Boolean
    Public Flag_DisplaySignal As Boolean
    Public Flag_DisplaySignal_CHA As Boolean
    Public Flag_DisplaySignal_CHB As Boolean
    Public Flag_DisplaySignal_CHC As Boolean
    Public Flag_DisplaySignal_CHD As Boolean
    Public Flag_DisplayFFTSpectrum As Boolean
    Public Flag_DisplayFFTSpectrum_CHA As Boolean
    Public Flag_DisplayFFTSpectrum_CHB As Boolean
    Public Flag_DisplayFFTSpectrum_CHC As Boolean
    Public Flag_DisplayFFTSpectrum_CHD As Boolean
    Public DebugMode As Boolean

    '#######################
    'Data buffers, one per channel
    '#######################
    Public RawData_CHA As Short()
    ''' <summary>
    ''' Each channel buffer holds a frame's records back to back. Record r starts at r times the
    ''' record length: with 4096-sample records, the tests read record 2 of CH A from index 8192 and
    ''' record 1 from 4096.
    ''' </summary>
    Public RawData_CHB As Short()
    Public RawData_CHC As Short()
    Public RawData_CHD As Short()
    Public RawData_CHA_Averaged As Short()
    Public RawData_CHB_Averaged As Short()
    Public RawData_CHC_Averaged As Short()
    Public RawData_CHD_Averaged As Short()

    '#######################
    'Spectrum
    '#######################
    Public PSF_FFTEngine As FFTEngine
    Public PSF_FFTLength As Integer
    Public AverageMethod As Integer
    Public FFTNormalzationMethod As Integer
    ''' <summary>
    ''' One intensity per FFT bin. For a sine of exactly 64 cycles in a 4096-sample record, the peak
    ''' is at index 64. In the tests, silent bins read 1E-8 rather than 0.
    ''' </summary>
    Public PSFIntensity_CHA As Single()
    Public PSFIntensity_CHB As Single()
    Public PSFIntensity_CHC As Single()
    Public PSFIntensity_CHD As Single()
    Public MaxFFTIntensity_CHA As Single
    Public MaxFFTIntensity_CHB As Single
    Public MaxFFTIntensity_CHC As Single
    Public MaxFFTIntensity_CHD As Single

    '#######################
    'Measurement results
    '#######################
    Public MeasuredSignalVpp_CHA As Single
    Public MeasuredSignalVpp_CHB As Single
    Public MeasuredSignalVpp_CHC As Single
    Public MeasuredSignalVpp_CHD As Single
    Public MeasuredSignalVavg_CHA As Single
    Public MeasuredSignalVavg_CHB As Single
    Public MeasuredSignalVavg_CHC As Single
    Public MeasuredSignalVavg_CHD As Single
    Public MeasuredSignalVrms_CHA As Single
    Public MeasuredSignalVrms_CHB As Single
    Public MeasuredSignalVrms_CHC As Single
    Public MeasuredSignalVrms_CHD As Single
    Public MeasuredSignalFrequency_CHA As Single    'MHz
    Public MeasuredSignalFrequency_CHB As Single
    Public MeasuredSignalFrequency_CHC As Single
    Public MeasuredSignalFrequency_CHD As Single
    Public MeasuredSignalPhase_CHA As Single
    Public MeasuredSignalPhase_CHB As Single
    Public MeasuredSignalPhase_CHC As Single
    Public MeasuredSignalPhase_CHD As Single
    Public MeasuredSNR_CHA As Single
    Public MeasuredSNR_CHB As Single
    Public MeasuredSNR_CHC As Single
    Public MeasuredSNR_CHD As Single

End Module
