Public NotInheritable Class Dialog_About

    '--------------------------------------------------------------------------------
    'File name   : Dialog_About.vb
    'Created     : 9/6/2013
    'Description :Provides program version info to users.
    '--------------------------------------------------------------------------------

    Private Sub AboutBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Set the title of the form.
        Me.Text = "About"

        ' Initialize all of the text displayed on the About Box.
        LabelProductName.Text = My.Application.Info.ProductName
        LabelSWVersion.Text = String.Format("Software Version: {0}", My.Application.Info.Version.ToString)
        ' This is read on every load, so the model shown is the value current when the dialog
        ' opens.
        LabelModelNumber.Text = "Device Model: " & GlobalVariables.CardModelString
        LabelCopyright.Text = My.Application.Info.Copyright
        LabelCompanyName.Text = My.Application.Info.CompanyName
        TextBoxDescription.Text = My.Application.Info.Description
    End Sub

#Region "Control Events"
    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' The button is also the form's CancelButton with DialogResult Cancel, so Esc closes the
        ' dialog with the same result.
        Me.Close()
    End Sub

#End Region

End Class
