''' <summary>
''' Checks the first screen on the window thread through UI.Run: the main window's size and status
''' labels, the two cards in the device tree, and pixels where the data window draws its grid.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub MainWindowOpensCard0ListsBothCardsAndDrawsTheGrid()
        UI.Run(Sub()
                   Dim f = UI.MainForm
                   Assert.True(f.Width >= 1200 AndAlso f.Height >= 780)
                   Assert.Equal("LORVARA DAQ0754S", f.ToolStripStatusLabel_DAQModel.Text)
                   Assert.Equal("[Status: OK]", f.ToolStripStatusLabel_BoardStatus.Text)

                   Dim cards = Global.CALRIVIK.My.MyProject.Forms.Dialog_Device.TreeView_System.Nodes(0)
                   Assert.Equal("DAQ System", cards.Text)
                   Assert.Equal(2, cards.Nodes.Count)
                   Assert.EndsWith("LORVARA DAQ0754S", cards.Nodes(0).Text)
                   Assert.EndsWith("LORVARA DAQ0504M", cards.Nodes(1).Text)

                   ' Inner reads this private field by reflection; the pixel checks below use its
                   ' value as an x position.
                   Dim frame = CInt(UI.Inner(f, "Disp_Frame_Size"))
                   Dim w = f.DataWindow
                   Using shot As New Bitmap(w.Width, w.Height)
                       w.DrawToBitmap(shot, New Rectangle(0, 0, w.Width, w.Height))
                       ' A third of the way down, column frame must be gray and the column three
                       ' pixels to its right black.
                       Assert.Equal(Color.FromArgb(64, 64, 64).ToArgb(), shot.GetPixel(frame, w.Height \ 3).ToArgb())
                       Assert.Equal(Color.Black.ToArgb(), shot.GetPixel(frame + 3, w.Height \ 3).ToArgb())
                   End Using
               End Sub)
    End Sub

End Class
