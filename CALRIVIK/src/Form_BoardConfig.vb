''' <summary>
''' Shows what the data-acquisition card reports about itself and lets the user peek and poke single
''' memory words on it. On load and on each refresh click, the model code is read first, then the
''' PCI identity and the two memory windows, and all are written to text boxes. The model code is
''' kept in the shared DAQTypeID, and the memory buttons later use it to choose 16- or 32-bit
''' transfers. Reads and writes do nothing unless the shared Flag_BoardOpened is set.
''' </summary>
Public Class Form_BoardConfig

    Private Sub Form_BoardConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UpdateDAQBoardInfo()
    End Sub

    Private Sub UpdateDAQBoardInfo()
        GetDAQBoardType()
        GetHardwareInformation()
    End Sub

    ''' <summary>
    ''' Asks the driver for the model code of the card in CardSelected. Codes 3, 4 and any value not
    ''' listed show as an unknown card.
    ''' </summary>
    Private Sub GetDAQBoardType()
        APIs.DAQ_GetDeviceModel(CardSelected, DAQTypeID)
        Select Case DAQTypeID
            Case 1
                TextBox_CardType.Text = "Altera demo card"
            Case 2
                TextBox_CardType.Text = "Thorlabs QEPAS DAQ"
            Case 5
                TextBox_CardType.Text = "LORVARA DAQ 0504M"
            Case 6
                TextBox_CardType.Text = "LORVARA DAQ 1502S"
            Case 7
                TextBox_CardType.Text = "LORVARA DAQ 5004M"
            Case Else
                TextBox_CardType.Text = "Unknown card"
        End Select
    End Sub

    ''' <summary>
    ''' Both driver queries run before the card count is checked. Values are shown as lowercase hex,
    ''' so a vendor ID of 4660 appears as 1234. When no card is counted, only the message remains
    ''' and the other boxes are cleared.
    ''' </summary>
    Private Sub GetHardwareInformation()
        APIs.GetDeviceInfo(NumCardInSystem, CardVendorID, CardDeviceID, CardBusID, CardSlotID, CardFunctionID, CardIRQ)
        APIs.GetDeviceResource(CardBar0MemAddress, CardBar0MemSize, CardBar2MemAddress, CardBar2MemSize)
        If NumCardInSystem > 0 Then
            TextBox_DeviceInfo.Text = "Vendor: " & Format(CardVendorID, "x") & "; Device: " & Format(CardDeviceID, "x")
            TextBox_LocationInfo.Text = "Bus: " & Format(CardBusID, "x") & "; Slot: " & _
                                        Format(CardSlotID, "x") & "; Function: " & Format(CardFunctionID, "x")
            TextBox_Bar0Mem.Text = "Addr: " & Format(CardBar0MemAddress, "x") & "; Size: " & Format(CardBar0MemSize, "x")
            TextBox_Bar2Mem.Text = "Addr: " & Format(CardBar2MemAddress, "x") & "; Size: " & Format(CardBar2MemSize, "x")
            TextBox_IRQ.Text = Format(CardIRQ, "x")
        Else
            TextBox_DeviceInfo.Text = "No matching card found!"
            TextBox_LocationInfo.Text = ""
            TextBox_Bar0Mem.Text = ""
            TextBox_Bar2Mem.Text = ""
            TextBox_IRQ.Text = ""
        End If
    End Sub

    Private Sub Btn_UpdateBoardInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_UpdateBoardInfo.Click
        UpdateDAQBoardInfo()
    End Sub

#Region "DirectMemoryAccess"

    Private Sub Btn_ReadMemory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ReadMemory.Click
        If Flag_BoardOpened Then
            Dim Addr As Int32 = NumericUpDown_Address.Value
            Dim Data32 As UInt32
            Dim Data16 As UInt16

            ' Model code 5 uses 16-bit access and every other code uses 32-bit access. The code is
            ' the one read at the last refresh, not at this click.
            If DAQTypeID = 5 Then
                APIs.ReadMemory16(Addr, Data16)
                NumericUpDown_Data.Value = Data16
            Else
                APIs.ReadMemory32(Addr, Data32)
                NumericUpDown_Data.Value = Data32
            End If
        End If
    End Sub

    Private Sub Btn_WriteMemory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_WriteMemory.Click
        If Flag_BoardOpened Then
            Dim Addr As Int32 = NumericUpDown_Address.Value
            Dim Data32 As UInt32 = NumericUpDown_Data.Value

            If DAQTypeID = 5 Then
                ' CUShort raises OverflowException for data above 65535 instead of dropping the
                ' high bits.
                APIs.WriteMemory16(Addr, CUShort(Data32))
            Else
                APIs.WriteMemory32(Addr, Data32)
            End If
        End If
    End Sub

#End Region

End Class
