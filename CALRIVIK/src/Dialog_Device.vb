''' <summary>
''' Shows the system tree fully expanded. Double-clicking a second-level node switches the program
''' to that DAQ card, using the node's index as the card number.
''' </summary>
Public Class Dialog_Device

    Private Sub Dialog_Device_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        TreeView_System.ExpandAll()
    End Sub

    Private Sub Button_OK_Click(sender As System.Object, e As System.EventArgs) Handles Button_OK.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub TreeView_System_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView_System.NodeMouseDoubleClick
        ' Level 1 nodes are children of the root nodes. A node's index is its position under its
        ' parent, so the third child selects card 2.
        If e.Node.Level = 1 Then
            Dim SelectedCard As Integer = e.Node.Index
            ' Double-clicking the card already in use does nothing.
            If SelectedCard <> CardSelected Then
                If MsgBox("Do you want to reconfigure the system to use the selected DAQ device?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' The current device is closed before the chosen one is opened.
                    Form_CALRIVIK.CloseDAQ()
                    Form_CALRIVIK.OpenDAQ(SelectedCard)
                    ' Setting DialogResult closes the dialog when it is shown modally.
                    Me.DialogResult = DialogResult.OK
                End If
            End If
        End If
    End Sub

End Class
