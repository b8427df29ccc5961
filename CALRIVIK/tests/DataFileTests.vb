Imports System.IO

Public Class DataFileTests

    ''' <summary>
    ''' Directory.CreateDirectory returns the existing folder when it is already there, so files
    ''' from earlier runs may remain; Save deletes its target first for that reason.
    ''' </summary>
    Private Shared ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "calrivik-datafiles")).FullName

    ''' <summary>Save... answered with a new file (an existing one would ask to overwrite).</summary>
    Private Shared Function Save(f As Form_CALRIVIK, name As String) As String()
        Dim file = Path.Combine(Folder, name)
        IO.File.Delete(file)
        ' The queued OK and path are taken by the save dialog that Button_Save opens; the lines
        ' read back let tests check both header and rows.
        UI.Answer(DialogResult.OK, file)
        f.Button_Save.PerformClick()
        Return IO.File.ReadAllLines(file)
    End Function

    Private Shared Sub Open(f As Form_CALRIVIK, name As String)
        UI.Answer(DialogResult.OK, Path.Combine(Folder, name))
        f.Button_Open.PerformClick()
    End Sub

    ''' <summary>
    ''' Builds the six header lines a saved file starts with, in order; tests compare it with Save's
    ''' first six lines and also write it to build files for Open.
    ''' </summary>
    Private Shared Function Header(model As String, records As Integer, length As Integer, rate As String, range As Integer) As String()
        Return {"LORVARA DAQ acquired data file", "Hardware model: " & model, "Record Number: " & records, "Record Length: " & length, "Sampling Rate (MHz): " & rate, "Signal voltage range (mV): " & range}
    End Function

    <Fact>
    Public Sub FourADCRecordsSavedAndOpenedComeBackWithSpectraBoxesAndTimeLabels()
        UI.Run(Sub()
                   Dim f = UI.MainForm
                   f.ComboBox_SamplingRate.SelectedIndex = 1                   '37.5 MS/s
                   f.NumUD_DAQRecordLength.Value = 3000
                   f.NumUD_DAQRecordNumber.Value = 2
                   f.NumUD_DisplayLine.Value = 1
                   f.CheckBox_DisplaySpectrum_CHB.Checked = True
                   ' The copies taken next cover 2 records × 3000 samples = 6000 values per
                   ' channel, plus the first 2048 spectrum points of channel B.
                   Acquire(300)
                   Dim records = {RawData_CHA, RawData_CHB, RawData_CHC, RawData_CHD}.Select(Function(r) r.Take(6000).ToArray()).ToArray()
                   Dim spectrum = PSFIntensity_CHB.Take(2048).ToArray()
                   ' The time-axis end label starts with a number; it is kept to check that Open
                   ' brings back the same time scale.
                   Dim timeEnd = CDbl(f.Label_DispTimeEnd.Text.Split(" "c)(0))

                   Dim lines = Save(f, "four.txt")
                   Assert.Equal(Header("LORVARA DAQ0754S", 2, 3000, "37.5", 2000), lines.Take(6))
                   ' Rows are per sample index, not per record: 6 header lines plus one row for
                   ' each of the 3000 samples.
                   Assert.Equal(6 + 3000, lines.Length)
                   Dim last = lines.Last().Split(","c)                       'index, then A,B,C,D per record
                   ' Columns are the index, then A,B,C,D of record 0, then of record 1. So last(4)
                   ' is D of record 0 (records(3)(2999)), and last(5) is A of record 1
                   ' (records(0)(3000+2999=5999)).
                   Assert.Equal({"2999", CStr(records(3)(2999)), CStr(records(0)(5999))}, {last(0), last(4), last(5)})
                   ' 1 index column + 4 channels × 2 records = 9 fields.
                   Assert.Equal(1 + 4 * 2, last.Length)

                   ' Another run at the other rate, shorter records but more of them, the last shown.
                   f.ComboBox_SamplingRate.SelectedIndex = 0
                   f.NumUD_DAQRecordLength.Value = 1000
                   f.NumUD_DAQRecordNumber.Value = 3
                   ' This capture overwrites the buffers and settings, so anything matching the
                   ' first run afterwards can only come from Open.
                   Acquire(300)
                   f.NumUD_DisplayLine.Value = 2                            'Open pulls it back to 1
                   Open(f, "four.txt")
                   Assert.Equal(records, {RawData_CHA, RawData_CHB, RawData_CHC, RawData_CHD}.Select(Function(r) r.Take(6000).ToArray()))
                   Assert.Equal(spectrum, PSFIntensity_CHB.Take(2048))
                   ' The header's length 3000 and count 2 replace the 1000 and 3 of the last
                   ' capture.
                   Assert.Equal({3000D, 2D, 1D}, {f.NumUD_DAQRecordLength.Value, f.NumUD_DAQRecordNumber.Value, f.NumUD_DisplayLine.Value})
                   ' The time end is parsed from formatted text, so it is compared within ±0.1 of
                   ' the value seen before the second capture.
                   Assert.InRange(CDbl(f.Label_DispTimeEnd.Text.Split(" "c)(0)), timeEnd - 0.1, timeEnd + 0.1)

                   ' A board with two ADCs (no stand-in card has them) saves and opens A and B per record.
                   DAQNumberADCs = 2
                   ' With two ADCs each record gives two columns, A then B: index 2999, record 0's
                   ' A and B at 2999, then record 1's at 5999, five fields in all.
                   Assert.Equal({"2999", CStr(records(0)(2999)), CStr(records(1)(2999)), CStr(records(0)(5999)), CStr(records(1)(5999))}, Save(f, "two.txt").Last().Split(","c))
                   Open(f, "two.txt")
                   DAQNumberADCs = 4
                   ' Only A and B are compared, as a two-ADC file carries no C or D columns.
                   Assert.Equal(records.Take(2), {RawData_CHA, RawData_CHB})

                   ' These settings are put back to what later tests start from.
                   f.CheckBox_DisplaySpectrum_CHB.Checked = False
                   f.NumUD_DisplayLine.Value = 0
                   f.NumUD_DAQRecordLength.Value = 4096
                   f.NumUD_DAQRecordNumber.Value = 4
               End Sub)
    End Sub

    <Fact>
    Public Sub OneADCFileHoldsTheActiveChannelAtMost256RecordsAndOpensIntoIt()
        UI.Run(Sub()
                   Dim f = UI.MainForm
                   SwitchCard(1)
                   f.ComboBox_InputChannel.SelectedIndex = 1                   'CH B
                   f.NumUD_DAQRecordLength.Value = 64
                   ' 300 records are asked for, but a file keeps at most 256, so saved holds 256 ×
                   ' 64 = 16384 samples.
                   f.NumUD_DAQRecordNumber.Value = 300
                   Acquire(300)
                   Dim saved = RawData_CHB.Take(256 * 64).ToArray()

                   Dim lines = Save(f, "one.txt")
                   Assert.Equal(Header("LORVARA DAQ0504M", 256, 64, "50", 1000), lines.Take(6))
                   ' 6 header lines plus one row for each of the 64 samples.
                   Assert.Equal(6 + 64, lines.Length)
                   ' The last row is 63, then for each record r of 256 the sample r*64+63 of
                   ' channel B; with a single channel there is one column per record.
                   Assert.Equal("63," & String.Join(",", Enumerable.Range(0, 256).Select(Function(r) saved(r * 64 + 63))), lines.Last())

                   Acquire(300)
                   Open(f, "one.txt")
                   Assert.Equal(saved, RawData_CHB.Take(256 * 64))
                   ' Open sets the count to 256, not the 300 asked for before saving.
                   Assert.Equal({64D, 256D}, {f.NumUD_DAQRecordLength.Value, f.NumUD_DAQRecordNumber.Value})

                   f.ComboBox_InputChannel.SelectedIndex = 0
                   f.NumUD_DAQRecordLength.Value = 4096
                   f.NumUD_DAQRecordNumber.Value = 4
                   ' Switching back to card 0 is confirmed by the model label, so later tests run
                   ' on it.
                   SwitchCard(0)
                   Assert.Equal("LORVARA DAQ0754S", f.ToolStripStatusLabel_DAQModel.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenRefusesOtherFilesWithoutTouchingTheCaptureAndReportsEachBadRow()
        UI.Run(Sub()
                   Dim f = UI.MainForm
                   Acquire(300)
                   ' These labels are snapshotted to show that refused opens leave the display
                   ' unchanged.
                   Dim shown = {f.Button_TimeScale.Text, f.Button_VerticalScale_CHA.Text, f.NumUD_DAQRecordLength.Text}
                   File.WriteAllLines(Path.Combine(Folder, "notes.txt"), {"LORVARA DAQ notes", "Hardware model: LORVARA DAQ0754S"})
                   File.WriteAllLines(Path.Combine(Folder, "card1.txt"), Header("LORVARA DAQ0504M", 2, 8192, "50", 1000))
                   ' badrow.txt declares 1 record of 3 samples; its middle row has 4 fields
                   ' instead of 5.
                   File.WriteAllLines(Path.Combine(Folder, "badrow.txt"), Header("LORVARA DAQ0754S", 1, 3, "75", 2000).Concat({"0,1,2,3,4", "1,1,2,3", "2,5,6,7,8"}))
                   UI.Messages.Clear()

                   Open(f, "notes.txt")
                   Open(f, "card1.txt")
                   ' notes.txt fails the header check; card1.txt has a valid header but names the
                   ' 0504M model while card 0 is open.
                   Assert.Equal({"Not a valid data file.", "File saved by different hardware."}, UI.Messages)
                   f.Button_Zoom.PerformClick()
                   ' The scale buttons and length text still match after a Zoom click, so neither
                   ' refused file reached the capture.
                   Assert.Equal(shown, {f.Button_TimeScale.Text, f.Button_VerticalScale_CHA.Text, f.NumUD_DAQRecordLength.Text})

                   Open(f, "badrow.txt")
                   ' One read error is reported for the short row; Skip(2) passes the two earlier
                   ' messages.
                   Assert.Equal({"File read error!"}, UI.Messages.Skip(2))
                   ' Rows 0 and 2 still load: A of sample 0 is 1, A of sample 2 is 5 and D of
                   ' sample 2 is 8.
                   Assert.Equal({1S, 5S, 8S}, {RawData_CHA(0), RawData_CHA(2), RawData_CHD(2)})

                   ' More records than the 512 kept: each row still holds all of them, and the first 512 load.
                   Dim row = Function(a As Integer) a & "," & String.Join(",", Enumerable.Range(a, 4 * 600).Select(Function(v) v Mod 1000))
                   File.WriteAllLines(Path.Combine(Folder, "many.txt"), Header("LORVARA DAQ0754S", 600, 16, "75", 2000).Concat(Enumerable.Range(0, 16).Select(row)))
                   Open(f, "many.txt")
                   ' The count stays 3: loading more records than are kept raises no message.
                   Assert.Equal(3, UI.Messages.Count)
                   ' The count is capped at 512. D of record 511 is column 511*4+3 = 2047; in
                   ' sample row 1 it holds (1+2047) mod 1000 = 48, read at 511*16+1.
                   Assert.Equal({512D, 48D}, {f.NumUD_DAQRecordNumber.Value, CDec(RawData_CHD(511 * 16 + 1))})

                   f.NumUD_DAQRecordLength.Value = 4096
                   f.NumUD_DAQRecordNumber.Value = 4
               End Sub)
    End Sub

End Class
