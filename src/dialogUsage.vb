''' <summary>
''' A dialog that shows usage instructions: its Load handler builds the text into the info field and
''' copies it into lbInfo, and the OK and Cancel buttons each set DialogResult and close the form.
''' </summary>
Public Class dialogUsage

    ''' <summary>
    ''' info is filled by build_info_string and read once by the Load handler; it is rebuilt each
    ''' time the dialog loads.
    ''' </summary>
    Dim info As String

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' When the form is shown with ShowDialog, setting DialogResult ends the modal loop and
        ' hands this value back to the caller.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This call has to come before the label assignment, because info is Nothing until
        ' build_info_string sets it.
        Me.build_info_string()
        lbInfo.Text = info
    End Sub

    Private Sub build_info_string()
        info = "This application helps you to generate a new define page for ZenCart. Be careful, it will overwrite files that it needs to; You should always generate your files / directories in a test directory and then check all the files by hand to ensure that your zencart installation isn't compromised. I accept no liability whatsoever for any damage that this program lets you do to your zencart installation." & vbCrLf & vbCrLf & vbCrLf
        ' The allowed characters described here and in the next step match the regex patterns in
        ' validate_inputs, so the text needs updating whenever those patterns change.
        info &= "1. Choose a name for the page and enter this in the 'Page Name' box. This name is only allowed to contain alphanumeric characters, spaces and '-' or '_'." & vbCrLf & vbCrLf
        info &= "2. In the 'Template Name' box type the name of the template that you are using. Only alphanumeric characters and '-_.()[]' allowed, no spaces." & vbCrLf & vbCrLf
        info &= "3. Choose a directory that you would like to generate the necessary files and directories in. I STRONGLY suggest that this should be some NEWLY CREATED TESTING DIRECTORY. NEVER select a path in your live zencart directory, or any other directory you care about even remotely!." & vbCrLf & vbCrLf
        info &= "4. Click generate. This will create all the files that you need to make a new define page." & vbCrLf & vbCrLf
        info &= "5. Take a look through the files in the directory, this will let you know what is being created and what you should edit. I've marked the files to let you know what you should change and what you shouldn't. (See below)." & vbCrLf & vbCrLf
        info &= "6. Copy the includes directory over to your zencart folder and hey presto, your new define page is ready to go!" & vbCrLf & vbCrLf & vbCrLf
        info &= "The files that you will want to edit are:" & vbCrLf
        ' In the real output, PAGE_NAME is fileName_, meaning the page name in lowercase with
        ' spaces and hyphens turned into underscores.
        info &= "includes\languages\english\html_includes\YOUR_TEMPLATE\define_PAGE_NAME.php" & vbCrLf
        info &= "includes\languages\english\html_includes\define_PAGE_NAME.php (not really necessary, above file overrides this)" & vbCrLf
        info &= "includes\templates\YOUR_TEMPLATE\templates\tpl_PAGE_NAME_default.php" & vbCrLf & vbCrLf
        info &= "After generating see the readme.txt file that is made in the directory that you specified for more information." & vbCrLf
    End Sub
End Class
