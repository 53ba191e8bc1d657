Imports System.Reflection

''' <summary>
''' One test per job of the program, through its own forms. All window tests sit in
''' this one class, so xunit runs them one after another on one thread.
''' </summary>
Public Class JobTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a fresh instance (xunit creates one per test), so each test also gets its own
    ''' empty temporary folder and its own MainForm.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly main As New MainForm

    Public Sub New()
        Directory.CreateDirectory(folder)
        ' The form is shown before any test runs, so its buttons and menu items can be clicked as
        ' a user would click them.
        main.Show()
    End Sub

    ''' <summary>
    ''' Closes the form, then deletes the folder recursively, including everything Generate wrote
    ''' into it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        main.Close()
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Runs click, and answers the first modal window that it opens with answer, as a user would.
    ''' </summary>
    Private Shared Sub Answer(click As Action, answer As Action(Of Form))
        ' A Windows Forms timer ticks on the UI thread. The modal loop inside click keeps pumping
        ' messages, so the ticks still arrive while click is blocked. If click opens no modal
        ' window, the timer never ticks and is disposed once click returns.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
                                   ' The timer is stopped before answering, so answer runs only
                                   ' once, even if the window stays open past the next tick.
                                   If box IsNot Nothing Then timer.Stop() : answer(box)
                               End Sub
        timer.Start()
        click()
        timer.Dispose()
    End Sub

    ''' <summary>
    ''' Clicks the button with this text, on the form or one panel down.
    ''' </summary>
    Private Shared Sub Press(box As Form, text As String)
        ' Searches the form's own controls, then their children one level down. It clicks the
        ' first button whose text matches exactly, and First throws if no button matches.
        box.Controls.Cast(Of Control).Concat(box.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control))) _
            .OfType(Of Button).First(Function(b) b.Text = text).PerformClick()
    End Sub

    ''' <summary>
    ''' Fills in the three boxes, clicks Generate and returns the text of the message box it shows.
    ''' </summary>
    Private Function Generate(page As String, template As String, directory As String) As String
        main.tbPageName.Text = page
        main.tbTemplate.Text = template
        main.tbDirectory.Text = directory
        ' Stays Nothing if the click shows no modal window, because the answer callback then never
        ' runs.
        Dim message As String = Nothing
        Answer(AddressOf main.btGo.PerformClick,
               Sub(box)
                   ' Mono's message box draws its text itself and keeps it in this field.
                   message = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                   Press(box, "OK")
               End Sub)
        Return message
    End Function

    <Fact>
    Public Sub Start_ShowsTheSplashThenTheMainForm()
        ' The timer keeps overwriting splash while the splash box is open, so splash ends up
        ' holding the last version text it read.
        Dim splash As String = Nothing, title As String = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim about = Application.OpenForms.OfType(Of aboutBoxAbout).FirstOrDefault()
                                   If about IsNot Nothing Then splash = about.LabelVersion.Text
                                   Dim shown = Application.OpenForms.OfType(Of MainForm).FirstOrDefault(Function(f) f IsNot main AndAlso f.Visible)
                                   ' The title is taken only once the splash is gone and a visible
                                   ' MainForm other than the test's own has appeared. Closing that
                                   ' form ends Run.
                                   If shown IsNot Nothing AndAlso about Is Nothing Then title = shown.Text : shown.Close()
                               End Sub
        timer.Start()
        ' This blocks until the startup's main form closes, which happens inside the tick handler.
        DefinePageGenerator.My.Application.Run(New String() {})
        timer.Dispose()
        Assert.Equal("v0.3", splash)
        Assert.Equal("ZenCart Define Page Generator", title)
    End Sub

    <Fact>
    Public Sub Browse_OkFillsDirectoryAndCancelLeavesIt()
        ' With SelectedPath preset, pressing OK should copy exactly this folder into the directory
        ' box.
        main.FolderBrowserDialog1.SelectedPath = folder
        Answer(AddressOf main.BtFileBrowse.PerformClick, Sub(box) Press(box, "OK"))
        Assert.Equal(folder, main.tbDirectory.Text)
        ' The box gets a known value first, so the Cancel check can show that the text was left
        ' alone.
        main.tbDirectory.Text = "typed"
        Answer(AddressOf main.BtFileBrowse.PerformClick, Sub(box) Press(box, "Cancel"))
        Assert.Equal("typed", main.tbDirectory.Text)
    End Sub

    <Fact>
    Public Sub Generate_WritesTheSevenFilesAndTheReadme()
        ' "About Us" becomes the slug about_us in every path below. For example, with template
        ' custom it gives templates/custom/templates/tpl_about_us_default.php.
        Assert.Equal("Operation successful, files and directories built.", Generate("About Us", "custom", folder))
        Dim files = {"extra_datafiles/about_us_filenames.php", "languages/english/extra_definitions/custom/about_us.php",
                     "languages/english/html_includes/define_about_us.php", "languages/english/html_includes/custom/define_about_us.php",
                     "languages/english/custom/about_us.php", "modules/pages/about_us/header_php.php",
                     "templates/custom/templates/tpl_about_us_default.php"}
        Dim readme = File.ReadAllText(Path.Combine(folder, "readme.txt"))
        For Each name In files
            Assert.True(File.Exists(Path.Combine(folder, "includes", name)), name)
            ' The readme lists each file as the folder joined to includes/ and the name with
            ' forward slashes.
            Assert.Contains(folder & "/includes/" & name, readme)
        Next
        Assert.Contains("index.php?main_page=about_us", readme)
        ' files(0) is the filenames file and files(1) is the extra definitions file. The page name
        ' shows up upper-cased in the constant names and unchanged in the box text.
        Assert.Contains("define('FILENAME_DEFINE_ABOUT_US', 'define_about_us');", File.ReadAllText(Path.Combine(folder, "includes", files(0))))
        Assert.Contains("define('BOX_INFORMATION_ABOUT_US', 'About Us');", File.ReadAllText(Path.Combine(folder, "includes", files(1))))
    End Sub

    <Theory>
    <InlineData("About Us", "", "", "Invalid Template Name!")>
    <InlineData("About Us", "my template", "", "Invalid Template Name!")>
    <InlineData("About/Us", "custom", "", "Invalid Page Name!")>
    <InlineData("About Us", "custom", "missing", "That directory does not exist.")>
    Public Sub Generate_RefusesAMistakeAndWritesNothing(page As String, template As String, directory As String, message As String)
        ' Path.Combine with an empty directory returns folder itself, so the first three cases
        ' point at a folder that exists and fail only on their names. The last case points at a
        ' subfolder that was never created.
        Assert.Equal(message, Generate(page, template, Path.Combine(folder, directory)))
        ' The folder must stay empty, so a refused request may not create even a partial tree.
        Assert.Empty(IO.Directory.GetFileSystemEntries(folder))
    End Sub

    <Fact>
    Public Sub Instructions_ShowsTheStepsAndOkOrCancelCloses()
        ' On the second pass, Single needs one of two things: the first dialog is no longer in
        ' OpenForms, or the same instance is shown again.
        For Each button In {"OK", "Cancel"}
            main.InstructionsToolStripMenuItem.PerformClick()
            Dim usage = Application.OpenForms.OfType(Of dialogUsage).Single()
            Assert.Contains("1. Choose a name for the page", usage.lbInfo.Text)
            Assert.Contains("6. Copy the includes directory", usage.lbInfo.Text)
            Press(usage, button)
            Assert.False(usage.Visible)
        Next
    End Sub

    <Fact>
    Public Sub About_ShowsNameAndVersionAndOpensAgainAfterOk()
        ' Opening the box a second time checks that OK only hides it or frees it, and that it can
        ' be shown again with the same labels.
        For Each time In {1, 2}
            main.AboutToolStripMenuItem.PerformClick()
            Dim about = Application.OpenForms.OfType(Of aboutBoxAbout).Single()
            Assert.Equal("About Define Pages Generator v0.3", about.Text)
            Assert.Equal("Define Pages Generator", about.LabelProductName.Text)
            Assert.Equal("v0.3", about.LabelVersion.Text)
            about.OKButton.PerformClick()
            Assert.False(about.Visible)
        Next
    End Sub
End Class
