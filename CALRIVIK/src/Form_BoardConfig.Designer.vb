<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_BoardConfig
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumUD_RegVal_RecordLength = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox_CardType = New System.Windows.Forms.TextBox()
        Me.Btn_UpdateBoardInfo = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.NumUD_RegVal_ClockDivider = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.NumUD_RegVal_ChanSelection = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Btn_WriteMemory = New System.Windows.Forms.Button()
        Me.Btn_ReadMemory = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.NumericUpDown_Data = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown_Address = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TextBox_IRQ = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_Bar2Mem = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox_Bar0Mem = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox_LocationInfo = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox_DeviceInfo = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.NumUD_RegVal_TrigSelection = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.NumUD_RegVal_GainSelection = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.NumUD_RegVal_RecordNumber = New System.Windows.Forms.NumericUpDown()
        CType(Me.NumUD_RegVal_RecordLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUD_RegVal_ClockDivider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUD_RegVal_ChanSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumericUpDown_Data, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Address, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.NumUD_RegVal_TrigSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUD_RegVal_GainSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUD_RegVal_RecordNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Record Length:"
        '
        'NumUD_RegVal_RecordLength
        '
        Me.NumUD_RegVal_RecordLength.Location = New System.Drawing.Point(102, 32)
        Me.NumUD_RegVal_RecordLength.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumUD_RegVal_RecordLength.Minimum = New Decimal(New Integer() {65535, 0, 0, -2147483648})
        Me.NumUD_RegVal_RecordLength.Name = "NumUD_RegVal_RecordLength"
        Me.NumUD_RegVal_RecordLength.Size = New System.Drawing.Size(75, 20)
        Me.NumUD_RegVal_RecordLength.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 13)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Board Type:"
        '
        'TextBox_CardType
        '
        Me.TextBox_CardType.Location = New System.Drawing.Point(83, 21)
        Me.TextBox_CardType.Name = "TextBox_CardType"
        Me.TextBox_CardType.Size = New System.Drawing.Size(109, 20)
        Me.TextBox_CardType.TabIndex = 20
        '
        'Btn_UpdateBoardInfo
        '
        Me.Btn_UpdateBoardInfo.Location = New System.Drawing.Point(213, 18)
        Me.Btn_UpdateBoardInfo.Name = "Btn_UpdateBoardInfo"
        Me.Btn_UpdateBoardInfo.Size = New System.Drawing.Size(66, 25)
        Me.Btn_UpdateBoardInfo.TabIndex = 21
        Me.Btn_UpdateBoardInfo.Text = "Update"
        Me.Btn_UpdateBoardInfo.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 84)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Clock Divider:"
        '
        'NumUD_RegVal_ClockDivider
        '
        Me.NumUD_RegVal_ClockDivider.Location = New System.Drawing.Point(102, 84)
        Me.NumUD_RegVal_ClockDivider.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumUD_RegVal_ClockDivider.Minimum = New Decimal(New Integer() {65535, 0, 0, -2147483648})
        Me.NumUD_RegVal_ClockDivider.Name = "NumUD_RegVal_ClockDivider"
        Me.NumUD_RegVal_ClockDivider.Size = New System.Drawing.Size(75, 20)
        Me.NumUD_RegVal_ClockDivider.TabIndex = 24
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 13)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "Chan Select:"
        '
        'NumUD_RegVal_ChanSelection
        '
        Me.NumUD_RegVal_ChanSelection.Location = New System.Drawing.Point(102, 110)
        Me.NumUD_RegVal_ChanSelection.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumUD_RegVal_ChanSelection.Minimum = New Decimal(New Integer() {65535, 0, 0, -2147483648})
        Me.NumUD_RegVal_ChanSelection.Name = "NumUD_RegVal_ChanSelection"
        Me.NumUD_RegVal_ChanSelection.Size = New System.Drawing.Size(75, 20)
        Me.NumUD_RegVal_ChanSelection.TabIndex = 26
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Btn_WriteMemory)
        Me.GroupBox1.Controls.Add(Me.Btn_ReadMemory)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown_Data)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown_Address)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 448)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(274, 92)
        Me.GroupBox1.TabIndex = 27
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Direct Memory Operation"
        '
        'Btn_WriteMemory
        '
        Me.Btn_WriteMemory.Location = New System.Drawing.Point(200, 52)
        Me.Btn_WriteMemory.Name = "Btn_WriteMemory"
        Me.Btn_WriteMemory.Size = New System.Drawing.Size(56, 26)
        Me.Btn_WriteMemory.TabIndex = 22
        Me.Btn_WriteMemory.Text = "Write"
        Me.Btn_WriteMemory.UseVisualStyleBackColor = True
        '
        'Btn_ReadMemory
        '
        Me.Btn_ReadMemory.Location = New System.Drawing.Point(200, 20)
        Me.Btn_ReadMemory.Name = "Btn_ReadMemory"
        Me.Btn_ReadMemory.Size = New System.Drawing.Size(56, 26)
        Me.Btn_ReadMemory.TabIndex = 21
        Me.Btn_ReadMemory.Text = "Read"
        Me.Btn_ReadMemory.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(14, 52)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 13)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Data:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 27)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 13)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Address:"
        '
        'NumericUpDown_Data
        '
        Me.NumericUpDown_Data.Location = New System.Drawing.Point(102, 52)
        Me.NumericUpDown_Data.Maximum = New Decimal(New Integer() {-1, 0, 0, 0})
        Me.NumericUpDown_Data.Name = "NumericUpDown_Data"
        Me.NumericUpDown_Data.Size = New System.Drawing.Size(75, 20)
        Me.NumericUpDown_Data.TabIndex = 18
        '
        'NumericUpDown_Address
        '
        Me.NumericUpDown_Address.Location = New System.Drawing.Point(102, 25)
        Me.NumericUpDown_Address.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumericUpDown_Address.Minimum = New Decimal(New Integer() {65535, 0, 0, -2147483648})
        Me.NumericUpDown_Address.Name = "NumericUpDown_Address"
        Me.NumericUpDown_Address.Size = New System.Drawing.Size(75, 20)
        Me.NumericUpDown_Address.TabIndex = 17
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.NumUD_RegVal_TrigSelection)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.NumUD_RegVal_GainSelection)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.NumUD_RegVal_RecordNumber)
        Me.GroupBox2.Controls.Add(Me.NumUD_RegVal_ChanSelection)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.NumUD_RegVal_ClockDivider)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.NumUD_RegVal_RecordLength)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 218)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(274, 200)
        Me.GroupBox2.TabIndex = 28
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Registers"
        '
        'TextBox_IRQ
        '
        Me.TextBox_IRQ.Location = New System.Drawing.Point(78, 126)
        Me.TextBox_IRQ.Name = "TextBox_IRQ"
        Me.TextBox_IRQ.Size = New System.Drawing.Size(168, 20)
        Me.TextBox_IRQ.TabIndex = 48
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 129)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Interrupt:"
        '
        'TextBox_Bar2Mem
        '
        Me.TextBox_Bar2Mem.Location = New System.Drawing.Point(78, 100)
        Me.TextBox_Bar2Mem.Name = "TextBox_Bar2Mem"
        Me.TextBox_Bar2Mem.Size = New System.Drawing.Size(168, 20)
        Me.TextBox_Bar2Mem.TabIndex = 46
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 103)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 45
        Me.Label3.Text = "BAR2 Mem:"
        '
        'TextBox_Bar0Mem
        '
        Me.TextBox_Bar0Mem.Location = New System.Drawing.Point(78, 74)
        Me.TextBox_Bar0Mem.Name = "TextBox_Bar0Mem"
        Me.TextBox_Bar0Mem.Size = New System.Drawing.Size(168, 20)
        Me.TextBox_Bar0Mem.TabIndex = 44
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 13)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "BAR0 Mem:"
        '
        'TextBox_LocationInfo
        '
        Me.TextBox_LocationInfo.Location = New System.Drawing.Point(78, 48)
        Me.TextBox_LocationInfo.Name = "TextBox_LocationInfo"
        Me.TextBox_LocationInfo.Size = New System.Drawing.Size(168, 20)
        Me.TextBox_LocationInfo.TabIndex = 42
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(15, 51)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(51, 13)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "Location:"
        '
        'TextBox_DeviceInfo
        '
        Me.TextBox_DeviceInfo.Location = New System.Drawing.Point(78, 22)
        Me.TextBox_DeviceInfo.Name = "TextBox_DeviceInfo"
        Me.TextBox_DeviceInfo.Size = New System.Drawing.Size(168, 20)
        Me.TextBox_DeviceInfo.TabIndex = 40
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 13)
        Me.Label11.TabIndex = 39
        Me.Label11.Text = "Device:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextBox_IRQ)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.TextBox_Bar2Mem)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.TextBox_Bar0Mem)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.TextBox_LocationInfo)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.TextBox_DeviceInfo)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 49)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(274, 163)
        Me.GroupBox3.TabIndex = 49
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Hardware Information"
        '
        'NumUD_RegVal_TrigSelection
        '
        Me.NumUD_RegVal_TrigSelection.Location = New System.Drawing.Point(102, 164)
        Me.NumUD_RegVal_TrigSelection.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumUD_RegVal_TrigSelection.Minimum = New Decimal(New Integer() {65535, 0, 0, -2147483648})
        Me.NumUD_RegVal_TrigSelection.Name = "NumUD_RegVal_TrigSelection"
        Me.NumUD_RegVal_TrigSelection.Size = New System.Drawing.Size(75, 20)
        Me.NumUD_RegVal_TrigSelection.TabIndex = 32
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(15, 166)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(76, 13)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "Trigger Select:"
        '
        'NumUD_RegVal_GainSelection
        '
        Me.NumUD_RegVal_GainSelection.Location = New System.Drawing.Point(102, 137)
        Me.NumUD_RegVal_GainSelection.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumUD_RegVal_GainSelection.Minimum = New Decimal(New Integer() {65535, 0, 0, -2147483648})
        Me.NumUD_RegVal_GainSelection.Name = "NumUD_RegVal_GainSelection"
        Me.NumUD_RegVal_GainSelection.Size = New System.Drawing.Size(75, 20)
        Me.NumUD_RegVal_GainSelection.TabIndex = 30
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(15, 139)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(63, 13)
        Me.Label13.TabIndex = 29
        Me.Label13.Text = "Gan Select:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(14, 58)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(85, 13)
        Me.Label14.TabIndex = 28
        Me.Label14.Text = "Record Number:"
        '
        'NumUD_RegVal_RecordNumber
        '
        Me.NumUD_RegVal_RecordNumber.Location = New System.Drawing.Point(102, 58)
        Me.NumUD_RegVal_RecordNumber.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumUD_RegVal_RecordNumber.Minimum = New Decimal(New Integer() {65535, 0, 0, -2147483648})
        Me.NumUD_RegVal_RecordNumber.Name = "NumUD_RegVal_RecordNumber"
        Me.NumUD_RegVal_RecordNumber.Size = New System.Drawing.Size(75, 20)
        Me.NumUD_RegVal_RecordNumber.TabIndex = 27
        '
        'Form_BoardConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 552)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Btn_UpdateBoardInfo)
        Me.Controls.Add(Me.TextBox_CardType)
        Me.Controls.Add(Me.Label4)
        Me.Name = "Form_BoardConfig"
        Me.Text = "Board Configurations"
        CType(Me.NumUD_RegVal_RecordLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUD_RegVal_ClockDivider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUD_RegVal_ChanSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NumericUpDown_Data, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Address, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.NumUD_RegVal_TrigSelection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUD_RegVal_GainSelection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUD_RegVal_RecordNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumUD_RegVal_RecordLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox_CardType As System.Windows.Forms.TextBox
    Friend WithEvents Btn_UpdateBoardInfo As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NumUD_RegVal_ClockDivider As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents NumUD_RegVal_ChanSelection As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_WriteMemory As System.Windows.Forms.Button
    Friend WithEvents Btn_ReadMemory As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_Data As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown_Address As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_IRQ As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Bar2Mem As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Bar0Mem As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox_LocationInfo As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox_DeviceInfo As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents NumUD_RegVal_TrigSelection As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents NumUD_RegVal_GainSelection As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents NumUD_RegVal_RecordNumber As System.Windows.Forms.NumericUpDown
End Class
