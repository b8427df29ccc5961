''' <summary>
''' Checks that the data window's canvas has a bottom-left origin: a red line at y=5 from x=10 to 30
''' is rendered and captured, showing red at bitmap row Height-1-5, black at row 5 and black just
''' past the line at x=31.
''' </summary>
Public Class DataWindowTests

    <Fact>
    Public Sub LineDrawnOnCanvasLandsAtPixelsCountedFromBottomLeft()
        UI.Run(Sub()
                   Dim w = UI.MainForm.DataWindow
                   w.Canvas.Clear(0, 0, 0)
                   w.Canvas.Line(10, 5, 30, 5, 255, 0, 0)
                   w.LORVARA_Render()
                   Using shot As New Bitmap(w.Width, w.Height)
                       w.DrawToBitmap(shot, New Rectangle(0, 0, w.Width, w.Height))
                       Assert.Equal(Color.Red.ToArgb(), shot.GetPixel(20, w.Height - 1 - 5).ToArgb())
                       Assert.Equal(Color.Black.ToArgb(), shot.GetPixel(20, 5).ToArgb())
                       Assert.Equal(Color.Black.ToArgb(), shot.GetPixel(31, w.Height - 1 - 5).ToArgb())
                   End Using
               End Sub)
    End Sub

End Class
