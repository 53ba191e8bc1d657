''' <summary>
''' Fills an About dialog's title, labels and description with fixed text on load, and closes it
''' when OK is clicked.
''' </summary>
Public NotInheritable Class aboutBoxAbout

    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the title of the form.
        Me.Text = "About " & "Define Pages Generator v0.3"
        ' Initialize all of the text displayed on the About Box.
        Me.LabelProductName.Text = "Define Pages Generator"
        ' The version also appears in the title literal above, so both must change together.
        Me.LabelVersion.Text = "v0.3"
        Me.LabelCopyright.Text = "Provided as is without any kind of warranty."
        Me.LabelCompanyName.Text = "Sample Studio"
        ' Ends with two line breaks so the appended sentence follows a blank line.
        Me.TextBoxDescription.Text = "A little application to take the pain out of making new define pages in ZenCart" & vbCrLf & vbCrLf
        Me.TextBoxDescription.Text &= "You have permission to use this freely for good or evil!"

    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
