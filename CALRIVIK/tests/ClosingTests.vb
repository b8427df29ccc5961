''' <summary>Runs last: it closes the main window for good.</summary>
Public Class ClosingTests

    <Fact>
    Public Sub ClosingIsRefusedWhileAcquiringElseClosesTheCardAndTheWindow()
        ' The Later callback runs while Start's click is still acquiring, so Close is tried
        ' mid-capture; Stop then ends the capture and lets Start's PerformClick return to the
        ' assertions.
        UI.Run(Sub()
                   Dim f = UI.MainForm, openWhileAcquiring = False
                   UI.Later(300, Sub()
                                     f.Close()
                                     openWhileAcquiring = f.Visible AndAlso GlobalVariables.Flag_BoardOpened
                                     f.Button_Stop.PerformClick()
                                 End Sub)
                   f.Button_Start.PerformClick()
                   Assert.True(openWhileAcquiring)
                   Assert.Equal("Please stop the data acquisition process before closing the program.", UI.Messages.Last())

                   ' With acquisition stopped, Close goes through: the form is disposed and the
                   ' board flag is cleared.
                   f.Close()
                   Assert.True(f.IsDisposed)
                   Assert.False(GlobalVariables.Flag_BoardOpened)
                   Dim length As UInteger
                   Assert.Equal(-1, APIs.DAQ_GetRecordLength(length)) ' the card answers -1 once closed
               End Sub)
    End Sub

End Class
