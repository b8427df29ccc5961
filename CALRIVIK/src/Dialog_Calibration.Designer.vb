<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Calibration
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
        Me.Label_Status = New System.Windows.Forms.Label()
        Me.Button_VerticalScale_Cal = New System.Windows.Forms.Button()
        Me.Button_DCOffset_Cal = New System.Windows.Forms.Button()
        Me.Button_Close = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label_Status
        '
        Me.Label_Status.AutoSize = True
        Me.Label_Status.Location = New System.Drawing.Point(21, 102)
        Me.Label_Status.Name = "Label_Status"
        Me.Label_Status.Size = New System.Drawing.Size(122, 13)
        Me.Label_Status.TabIndex = 0
        Me.Label_Status.Text = "Calibration in progress ..."
        '
        'Button_VerticalScale_Cal
        '
        Me.Button_VerticalScale_Cal.Location = New System.Drawing.Point(120, 51)
        Me.Button_VerticalScale_Cal.Name = "Button_VerticalScale_Cal"
        Me.Button_VerticalScale_Cal.Size = New System.Drawing.Size(70, 24)
        Me.Button_VerticalScale_Cal.TabIndex = 5
        Me.Button_VerticalScale_Cal.Text = "Calibrate"
        Me.Button_VerticalScale_Cal.UseVisualStyleBackColor = True
        '
        'Button_DCOffset_Cal
        '
        Me.Button_DCOffset_Cal.Location = New System.Drawing.Point(120, 20)
        Me.Button_DCOffset_Cal.Name = "Button_DCOffset_Cal"
        Me.Button_DCOffset_Cal.Size = New System.Drawing.Size(70, 24)
        Me.Button_DCOffset_Cal.TabIndex = 4
        Me.Button_DCOffset_Cal.Text = "Calibrate"
        Me.Button_DCOffset_Cal.UseVisualStyleBackColor = True
        '
        'Button_Close
        '
        Me.Button_Close.Location = New System.Drawing.Point(120, 190)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.Size = New System.Drawing.Size(70, 24)
        Me.Button_Close.TabIndex = 5
        Me.Button_Close.Text = "Close"
        Me.Button_Close.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "DC offset"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Vertical scale"
        '
        'Dialog_Calibration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(226, 226)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button_VerticalScale_Cal)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button_DCOffset_Cal)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button_Close)
        Me.Controls.Add(Me.Label_Status)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Calibration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Calibration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_Status As System.Windows.Forms.Label
    Friend WithEvents Button_DCOffset_Cal As System.Windows.Forms.Button
    Friend WithEvents Button_Close As System.Windows.Forms.Button
    Friend WithEvents Button_VerticalScale_Cal As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
