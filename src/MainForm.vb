''' <summary>
''' Collects page name, template name and target folder, and hands them to FileBuilder when Generate
''' is clicked.
''' </summary>
Public Class MainForm

    Private Sub BtFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtFileBrowse.Click

        ' Show the FolderBrowserDialog.
        Dim result As DialogResult = FolderBrowserDialog1.ShowDialog()
        ' A cancelled dialog leaves any typed path in tbDirectory untouched.
        If (result = Windows.Forms.DialogResult.OK) Then
            tbDirectory.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Text box values reach FileBuilder as typed, including empty strings.
    ''' </summary>
    Private Sub btGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGo.Click

        ' Get page name (string))
        Dim name As String = Me.tbPageName.Text
        ' Get template name (string)
        Dim template As String = Me.tbTemplate.Text
        ' Get Base Directory for files (string)
        Dim Base_Directory As String = Me.tbDirectory.Text


        ' A new builder per click carries nothing over from earlier runs.
        Dim filer As New DefinePageGenerator.FileBuilder

        ' assign the base directory to the file builder
        filer.BaseDirectory = Base_Directory

        ' assign the template name
        filer.TemplateName = template

        ' assign the page name
        filer.PageName = name

        filer.build()

    End Sub

    Private Sub InstructionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InstructionsToolStripMenuItem.Click
        dialogUsage.Show()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        aboutBoxAbout.Show()
    End Sub
End Class
