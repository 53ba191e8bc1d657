Option Strict On
Imports System.IO
Imports System.Text.RegularExpressions
''' <summary>
''' Base of FileBuilder. It validates the names and creates the folder tree the generated files go
''' into. Each path field is set by build_directories and read later by FileBuilder.
''' </summary>
Public Class DirectoryBuilder
    Protected baseDirectory_, templateName_, pageName_, defineName_, fileName_ As String

    'Built directories
    'These hold the paths to the folders that we are building
    Protected extraDatafiles_, eng_template_, _
        eng_extraDef_template_, eng_html_, eng_html_template_, _
    mod_page_pageName_, tem_template_tem_ As String

    Public Property BaseDirectory() As String
        Get
            Return baseDirectory_
        End Get
        Set(ByVal Value As String)
            baseDirectory_ = Value
        End Set
    End Property

    Public Property TemplateName() As String
        Get
            Return templateName_
        End Get
        Set(ByVal Value As String)
            templateName_ = Value
        End Set
    End Property

    Public Property PageName() As String
        Get
            Return pageName_
        End Get
        Set(ByVal Value As String)
            pageName_ = Value
        End Set
    End Property

    'Build directories function
    'builds all directories necessary for the Define page
    'returns true if operation successful, and false otherwise.
    Protected Function build_directories() As Boolean
        ' Validation must run first because it also sets defineName_ and fileName_, which the
        ' modules/pages path below uses. Both name properties must be set, because a Nothing value
        ' makes IsMatch throw, and this call sits outside the Try.
        If Not Me.validate_inputs Then
            Return False
        End If
        'Check if the base directory exists
        If Not Directory.Exists(baseDirectory_) Then
            MsgBox("That directory does not exist.", MsgBoxStyle.Exclamation, "Error")
            Return False
        End If

        'Everything seems to be fine, try creating the directories:
        Dim includes, langs As String
        includes = baseDirectory_ & "/includes"
        langs = includes & "/languages/english"
        ' Any failure while creating folders gives one generic message and returns False, so
        ' FileBuilder writes no files.
        Try
            extraDatafiles_ = includes & "/extra_datafiles"
            'Create Extra datafiles directory
            If Not Directory.Exists(extraDatafiles_) Then
                Directory.CreateDirectory(extraDatafiles_)
            End If

            eng_template_ = langs & "/" & templateName_
            'Create engligh/[template] directory
            If Not Directory.Exists(eng_template_) Then
                Directory.CreateDirectory(eng_template_)
            End If

            eng_extraDef_template_ = langs & "/extra_definitions/" & templateName_
            'Create engligh/extra_definitions/[template] directory
            If Not Directory.Exists(eng_extraDef_template_) Then
                Directory.CreateDirectory(eng_extraDef_template_)
            End If

            eng_html_ = langs & "/html_includes"
            'Create engligh/html_includes directory
            'No check on whether it exists due to the next line which is going to check anyway

            eng_html_template_ = eng_html_ & "/" & templateName_
            'Create engligh/html_includes/[template] directory
            If Not Directory.Exists(eng_html_template_) Then
                ' CreateDirectory also makes every missing parent, so this creates eng_html_ too,
                ' which FileBuilder writes into.
                Directory.CreateDirectory(eng_html_template_)
            End If

            mod_page_pageName_ = includes & "/modules/pages/" & fileName_
            'Create modules/pages/[page name] directory
            If Not Directory.Exists(mod_page_pageName_) Then
                Directory.CreateDirectory(mod_page_pageName_)
            End If

            tem_template_tem_ = includes & "/templates/" & templateName_ & "/templates"
            'Create templates/[template]/templates directory
            If Not Directory.Exists(tem_template_tem_) Then
                Directory.CreateDirectory(tem_template_tem_)
            End If
        Catch
            MsgBox("Oops, something went wrong!", MsgBoxStyle.Exclamation, "Error")
            Return False
        End Try
        Return True
    End Function

    'Validate info
    'get called from the filebuilder (we're only concerned
    'with the page name and template name here)
    Protected Function validate_inputs() As Boolean
        Dim pattern As New Regex("^[a-zA-Z0-9-_\.\(\)\[\]]+$")
        'First the template name
        If Not pattern.IsMatch(templateName_) Then
            MsgBox("Invalid Template Name!", MsgBoxStyle.Exclamation, "Error")
            Return False
        End If

        'Next the page name
        Dim PatternPageName As New Regex("^[a-zA-Z0-9-_\s]+$")
        If Not PatternPageName.IsMatch(pageName_) Then
            MsgBox("Invalid Page Name!", MsgBoxStyle.Exclamation, "Error")
            Return False
        End If

        'Checks completed successfully
        'We now want to make the define name from the page name and the filename

        defineName_ = pageName_.Replace(" ", "_").Replace("-", "_").ToUpper()
        fileName_ = defineName_.ToLower()

        Return True
    End Function
End Class 'DirectoryBuilder
'EOF directory_builder.vb
