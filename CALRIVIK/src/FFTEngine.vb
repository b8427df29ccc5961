''' <summary>
''' Wraps native FFT routines. The constructor allocates the buffers and builds the plans, the
''' Execute methods run a plan over those buffers, and ClearUp releases everything. Engine type 0
''' builds only a real-to-complex plan. Type 1 also builds complex forward and backward plans that
''' share the complex buffers. Input data goes into the buffers through the pointer fields before an
''' Execute call.
''' </summary>
Public Class FFTEngine
    Public FFTPlan As Integer
    Public FFTPlan_Forward As Integer
    Public FFTPlan_Backward As Integer
    Public InputRealArrayPtr As Long
    Public InputComplexArrayPtr As Long
    Public OutputComplexArrayPtr As Long
    Public FFTLength As Integer
    Public Flag_EngineInitalized As Boolean
    Public FFTTime As Single

    Public Sub ClearUp()
        If Flag_EngineInitalized Then
            Finalize_FFT(FFTPlan, FFTPlan_Forward, FFTPlan_Backward, InputRealArrayPtr, InputComplexArrayPtr, OutputComplexArrayPtr)
        End If
        ' The flag is cleared so that a second ClearUp does not finalize the same plans again.
        Flag_EngineInitalized = False
    End Sub

    Public Sub Execute()
        Execute_FFT(FFTPlan)
    End Sub

    Public Sub Execute_Backward()
        Execute_FFT(FFTPlan_Backward)
    End Sub

    Public Sub Execute_Forward()
        Execute_FFT(FFTPlan_Forward)
    End Sub

    Public Sub TestSpeed()
        Dim StartTime, EndTime, LoopCount As Integer
        Dim Counter As Integer

        LoopCount = 10
        StartTime = MeasureTime()
        For Counter = 1 To LoopCount
            Execute_FFT(FFTPlan)
        Next
        EndTime = MeasureTime()
        ' Dividing by LoopCount/1000 gives the average time per run times 1000. For example, 50
        ' ticks over 10 runs gives 50 / 0.01 = 5000.
        FFTTime = (EndTime - StartTime) / (LoopCount / 1000)
    End Sub

    Public Sub New(NewFFTLength As Long, FFTPatient As Boolean, Optional EngineType As Integer = 0)

        ClearUp()
        FFTLength = NewFFTLength
        If Flag_EngineInitalized Then
            Finalize_FFT(FFTPlan, FFTPlan_Forward, FFTPlan_Backward, InputRealArrayPtr, InputComplexArrayPtr, OutputComplexArrayPtr)
        End If
        Flag_EngineInitalized = False

        ' Any EngineType other than 0 or 1 allocates nothing and leaves the flag False, so ClearUp
        ' will skip Finalize_FFT.
        If EngineType = 0 Then
            InputRealArrayPtr = Malloc_FFT(FFTLength * 2)
            OutputComplexArrayPtr = Malloc_FFT(FFTLength * 2)
            FFTPlan = Initialize_FFT_R2C(FFTLength, InputRealArrayPtr, OutputComplexArrayPtr, FFTPatient)
            Flag_EngineInitalized = True
        End If

        If EngineType = 1 Then
            InputRealArrayPtr = Malloc_FFT(FFTLength * 2)
            InputComplexArrayPtr = Malloc_FFT(FFTLength * 2)
            OutputComplexArrayPtr = Malloc_FFT(FFTLength * 2)
            FFTPlan = Initialize_FFT_R2C(FFTLength, InputRealArrayPtr, OutputComplexArrayPtr, FFTPatient)
            FFTPlan_Forward = Initialize_FFT_C2C_Forward(FFTLength, InputComplexArrayPtr, OutputComplexArrayPtr)
            ' The backward plan reads the output buffer and writes the complex input buffer, which
            ' reverses the direction of the forward plan.
            FFTPlan_Backward = Initialize_FFT_C2C_Backward(FFTLength, OutputComplexArrayPtr, InputComplexArrayPtr)
            Flag_EngineInitalized = True
        End If
    End Sub

End Class
