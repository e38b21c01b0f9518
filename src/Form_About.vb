''' <summary>
''' Shows an About dialog whose window title and labels are filled from the assembly metadata in
''' My.Application.Info when the form loads. The OK button closes the dialog, and clicking the
''' picture box opens a fixed web address.
''' </summary>
Public NotInheritable Class Form_About

    Private Sub Form_About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the title of the form.
        Dim applicationTitle As String
        ' An empty Title falls back to the assembly name, with any text after its last dot dropped
        ' as if it were an extension.
        If My.Application.Info.Title <> "" Then
            applicationTitle = My.Application.Info.Title
        Else
            applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("About {0}", applicationTitle)
        ' Initialize all of the text displayed on the About Box.
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        Me.TextBoxDescription.Text = My.Application.Info.Description
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

    Private Sub PB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB.Click

        ' Process.Start hands the address to the shell, which opens it in the default browser.
        System.Diagnostics.Process.Start("https://www.paypal.com/cgi-bin/webscr?business=donations@mail.example&cmd=_xclick&currency_code=EUR&item_name=TB-Logger")

    End Sub

End Class
