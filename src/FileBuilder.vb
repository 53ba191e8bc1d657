' Turns a page name, a template name and a base folder into the PHP and HTML files for a new
' define page, along with a readme listing what was written. The names and folder live in fields
' inherited from DirectoryBuilder. build first calls the inherited build_directories, which
' validates the names, derives defineName_ and fileName_, and fills every folder path field.
' write_files runs only when that call returns True, because every path and name the content
' functions read comes from it. Each file's text comes from one of the string-returning content
' functions, which only join fields into fixed text.
Option Strict On
Imports System.IO
Public Class FileBuilder
    Inherits DirectoryBuilder
    'build function
    'directories must be built first, build_directories is inherited from the DirectoryBuilder class
    Sub build()
        'First build the directories
        If Not Me.build_directories Then
            ' When build_directories fails it has already shown its own message box, so build
            ' returns quietly and no file or readme line is written.
            Exit Sub
        End If

        'Then build the files
        Me.write_files()
    End Sub

    'Write files function
    'Write all files contained in the zen-cart directory structure for the new Define Page
    Private Sub write_files()
        'Stream structure.
        'We need a FileStream and a StreamWriter for each file that we create from the baseDirectory_
        Dim extra_datafile_writer As StreamWriter
        ' This starts as Nothing so the Finally block can tell whether any datafile stream was
        ' ever opened; the same writer and stream variables are reused for every generated file,
        ' so at most one is open at a time.
        Dim extra_datafile_stream As FileStream = Nothing

        'Open read me file at top level
        Dim readme_stream As New FileStream _
        (Me.baseDirectory_ & "/readme.txt", FileMode.Append, FileAccess.Write)
        ' readme_stream is opened in Append mode, so each run adds another header and file list to
        ' an existing readme.txt. An I/O error from here on leaves build as an exception, after
        ' the Finally below has closed the open streams, so the lines written so far are kept.
        Dim readme_writer As New StreamWriter(readme_stream)
        ' The Try has no Catch, so the success message at the end is reached only when every write
        ' in this block completed.
        Try
            'Write a header in the readme file
            readme_writer.WriteLine("ZenCart Define Page Generator")
            readme_writer.WriteLine("^^^^^^^^^^^^^^^^^^^^^^^^^^^^^")
            readme_writer.WriteLine()
            readme_writer.WriteLine()
            readme_writer.WriteLine("Files Generated:")

            '####################################################
            '########### EXTRA DATAFILES ########################
            '####################################################

            ' Initialise a file stream for the extra datafile.
            ' FileMode is create because the file shouldn't exit!
            extra_datafile_stream = New FileStream _
                (Me.extraDatafiles_ & "/" & Me.fileName_ & "_filenames.php", _
                 FileMode.Create, FileAccess.Write)
            ' The stream just opened is named from fileName_; for example, page name "About
            ' Us-Page" gives defineName_ "ABOUT_US_PAGE" and fileName_ "about_us_page", so this
            ' file is extra_datafiles/about_us_page_filenames.php.
            extra_datafile_writer = New StreamWriter(extra_datafile_stream)

            'Use the extra_datafile_name function to build the file contents
            extra_datafile_writer.Write(Me.extra_datafiles_name())

            'close writer and stream
            extra_datafile_writer.Close()
            ' Closing a StreamWriter flushes it and closes its underlying stream, so this second
            ' Close on the stream has nothing left to do.
            extra_datafile_stream.Close()

            'Write to the readme file, 
            readme_writer.WriteLine(Me.extraDatafiles_ & "/" & Me.fileName_ & "_filenames.php")


            '########################################################################
            '#### includes/languages/english/extra_definitions/[template]/[file.php]
            '########################################################################
            extra_datafile_stream = New FileStream _
                (Me.eng_extraDef_template_ & "/" & Me.fileName_ & ".php", _
                 FileMode.Create, FileAccess.Write)
            extra_datafile_writer = New StreamWriter(extra_datafile_stream)
            extra_datafile_writer.Write(Me.extra_defs)
            extra_datafile_writer.Close()
            extra_datafile_stream.Close()
            ' The readme line repeats the same path expression used to open the stream, so a
            ' change to either must be copied to the other.
            readme_writer.WriteLine(Me.eng_extraDef_template_ & "/" & Me.fileName_ & ".php")

            '########################################################################
            '#### includes/languages/english/html_includes/define_[file.php]
            '########################################################################
            extra_datafile_stream = New FileStream _
                (Me.eng_html_ & "/" & "define_" & Me.fileName_ & ".php", _
                FileMode.Create, FileAccess.Write)
            ' The eng_html_ folder exists even though build_directories never creates it by
            ' itself, because creating eng_html_template_ also creates its missing parent folders.
            extra_datafile_writer = New StreamWriter(extra_datafile_stream)
            extra_datafile_writer.Write(Me.html_includes)
            extra_datafile_writer.Close()
            extra_datafile_stream.Close()
            readme_writer.WriteLine(Me.eng_html_ & "/" & "define_" & Me.fileName_ & ".php")

            '########################################################################
            '#### includes/languages/english/html_includes/[ template ]/define_[file.php]
            '########################################################################

            extra_datafile_stream = New FileStream _
                (Me.eng_html_template_ & "/" & "define_" & Me.fileName_ & ".php", _
                FileMode.Create, FileAccess.Write)
            ' The same html_includes text goes to both the generic folder and the template folder;
            ' the generated text itself says the template copy overrides the other one.
            extra_datafile_writer = New StreamWriter(extra_datafile_stream)
            extra_datafile_writer.Write(Me.html_includes)
            extra_datafile_writer.Close()
            extra_datafile_stream.Close()
            readme_writer.WriteLine(Me.eng_html_template_ & "/" & "define_" & Me.fileName_ & ".php")

            '########################################################################
            '#### includes/languages/english/[ template ]/[file.php]
            '########################################################################
            extra_datafile_stream = New FileStream _
                (Me.eng_template_ & "/" & Me.fileName_ & ".php", _
                FileMode.Create, FileAccess.Write)
            ' eng_temp defines NAVBAR_TITLE and HEADING_TITLE, which the header and page template
            ' outputs below refer to by name.
            extra_datafile_writer = New StreamWriter(extra_datafile_stream)
            extra_datafile_writer.Write(Me.eng_temp)
            extra_datafile_writer.Close()
            extra_datafile_stream.Close()
            readme_writer.WriteLine(Me.eng_template_ & "/" & Me.fileName_ & ".php")

            '########################################################################
            '#### includes/modules/pages/[ page name ]/header_php.php
            '########################################################################
            extra_datafile_stream = New FileStream _
                (Me.mod_page_pageName_ & "/" & "header_php.php", _
                FileMode.Create, FileAccess.Write)
            ' The header goes into the modules/pages/<fileName_> folder, so the folder name
            ' matches the main_page value written to the readme link.
            extra_datafile_writer = New StreamWriter(extra_datafile_stream)
            extra_datafile_writer.Write(Me.header)
            extra_datafile_writer.Close()
            ' The writer's first Close also closes extra_datafile_stream, which the Finally block
            ' then closes again with no further effect.
            extra_datafile_writer.Close()
            readme_writer.WriteLine(Me.mod_page_pageName_ & "/" & "header_php.php")

            '########################################################################
            '#### includes/templates/[template]/templates/tpl_[pageName]_default.php
            '########################################################################
            extra_datafile_stream = New FileStream _
                (Me.tem_template_tem_ & "/" & "tpl_" & Me.fileName_ & "_default.php", _
                FileMode.Create, FileAccess.Write)
            ' The template file name is tpl_<fileName_>_default.php; for example, "about_us_page"
            ' gives tpl_about_us_page_default.php.
            extra_datafile_writer = New StreamWriter(extra_datafile_stream)
            extra_datafile_writer.Write(Me.page_template)
            extra_datafile_writer.Close()
            extra_datafile_writer.Close()
            readme_writer.WriteLine(Me.tem_template_tem_ & "/" & "tpl_" & _
                                         Me.fileName_ & "_default.php")

            'All files written, finalise readme file
            '########################################################################
            'readme.txt finishing information
            '########################################################################
            readme_writer.WriteLine()
            readme_writer.WriteLine()
            readme_writer.WriteLine("After copying these files to your zencart " & _
                                "installation directory, you can link to this page" & _
                                " using the following link:")
            ' The main_page value in the link is fileName_, the same value the extra datafile
            ' assigns to FILENAME_<defineName_>.
            readme_writer.WriteLine("http://yourdomain.com/zencart_directory/" & _
                                "index.php?main_page=" & Me.fileName_)

            readme_writer.WriteLine()
            readme_writer.WriteLine()

            ' Closing the writer here flushes the buffered readme text to disk before the success
            ' message is shown.
            readme_writer.Close()
            readme_stream.Close()
        Finally
            ' On success these are closed already; Close again does nothing.
            If extra_datafile_stream IsNot Nothing Then extra_datafile_stream.Close()
            ' On the error path the writer's Close also closes readme_stream, which the normal
            ' path closed explicitly before leaving the Try.
            readme_writer.Close()
        End Try

        ' Reached only when no exception left the Try block.
        MsgBox("Operation successful, files and directories built.", MsgBoxStyle.OkOnly, "Success")
    End Sub

    '#################################################################
    ' File Contents Functions
    '
    ' These functions are used to get the contents of the various 
    ' different files types that are used in the creation of a new 
    ' Define Page
    '#################################################################

    'Extra datafiles name, returns the contents of:
    'includes/extra_datafiles/[filename]_filenames.php
    Function extra_datafiles_name() As String
        ' Builds the extra datafile text, which maps the define constants to file names; every
        ' line ends in vbCrLf.
        Dim txt As String

        txt = "<?php" & vbCrLf
        txt &= "/**" & vbCrLf
        txt &= "* @package Pages" & vbCrLf
        txt &= "* @copyright Copyright 2003-2006 Zen Cart Development Team" & vbCrLf
        txt &= "* @copyright Portions Copyright 2003 osCommerce" & vbCrLf
        txt &= "* @license http://www.zen-cart.com/license/2_0.txt GNU Public License V2.0" & vbCrLf
        txt &= "* @version $Id: Define Generator v0.1 $" & vbCrLf
        txt &= "*/" & vbCrLf & vbCrLf

        txt &= "// DEFINTELY DON'T EDIT THIS FILE UNLESS YOU KNOW WHAT YOU ARE DOING!" _
            & vbCrLf & vbCrLf
        txt &= "// " & Me.pageName_ & " Filename Defines" & vbCrLf
        ' For defineName_ "ABOUT_US" and fileName_ "about_us", this line gives
        ' define('FILENAME_ABOUT_US', 'about_us'); and the next one gives
        ' define('FILENAME_DEFINE_ABOUT_US', 'define_about_us');.
        txt &= vbTab & "define('FILENAME_" & Me.defineName_ & "', '" & Me.fileName_ & "');" & vbCrLf
        txt &= vbTab & "define('FILENAME_DEFINE_" & Me.defineName_ & "', 'define_" & Me.fileName_ & "');" _
            & vbCrLf
        txt &= "?>" & vbCrLf

        Return txt
    End Function

    ''' <summary>
    ''' Builds the text for the sidebox link label, keyed by defineName_.
    ''' </summary>
    Function extra_defs() As String
        Dim txt As String
        txt = "<?php" & vbCrLf
        txt &= "/**" & vbCrLf
        txt &= "* @package languageDefines" & vbCrLf
        txt &= "* @copyright Copyright 2003-2006 Zen Cart Development Team" & vbCrLf
        txt &= "* @copyright Portions Copyright 2003 osCommerce" & vbCrLf
        txt &= "* @license http://www.zen-cart.com/license/2_0.txt GNU Public License V2.0" & vbCrLf
        txt &= "* @version $Id: Define Generator v0.1 $" & vbCrLf
        txt &= "*/" & vbCrLf & vbCrLf

        txt &= "// DON'T EDIT THIS FILE UNLESS YOU KNOW WHAT YOU ARE DOING!" & vbCrLf & vbCrLf
        txt &= "// This is used to display the text link in the 'information' or other sideboxes" & vbCrLf
        ' pageName_ is placed inside a single-quoted PHP string; the page name pattern in
        ' validate_inputs accepts no quote characters, so the string cannot be cut short.
        txt &= vbTab & "define('BOX_INFORMATION_" & Me.defineName_ & "', '" & Me.pageName_ & "');" & vbCrLf

        txt &= "?>" & vbCrLf

        Return txt
    End Function

    ''' <summary>
    ''' Builds the editable HTML body, which is written to both html_includes locations.
    ''' </summary>
    Function html_includes() As String
        Dim txt As String
        txt = "<!--" & vbCrLf
        txt &= " THIS FILE IS SAFE TO EDIT! This is the content for your new page." & vbCrLf
        txt &= " Note that the file in the template directory overrides the non-template file " & vbCrLf & vbCrLf
        txt &= "-->" & vbCrLf & vbCrLf

        ' The bof and eof markers repeat define_<fileName_>, the same name the output file gets in
        ' write_files.
        txt &= "<!-- bof define_" & Me.fileName_ & " -->" & vbCrLf
        txt &= vbTab & "<p>Your page text goes here</p>" & vbCrLf
        txt &= "<!-- eof define_" & Me.fileName_ & " -->" & vbCrLf

        Return txt
    End Function

    ''' <summary>
    ''' Builds the language file that supplies the navbar and heading titles, both set to the raw
    ''' page name.
    ''' </summary>
    Function eng_temp() As String
        Dim txt As String
        txt = "<?php" & vbCrLf
        txt &= "/**" & vbCrLf
        txt &= "* @package languageDefines" & vbCrLf
        txt &= "* @copyright Copyright 2003-2006 Zen Cart Development Team" & vbCrLf
        txt &= "* @copyright Portions Copyright 2003 osCommerce" & vbCrLf
        txt &= "* @license http://www.zen-cart.com/license/2_0.txt GNU Public License V2.0" & vbCrLf
        txt &= "* @version $Id: Define Generator v0.1 $" & vbCrLf
        txt &= "*/" & vbCrLf & vbCrLf

        txt &= "// DON'T EDIT THIS FILE UNLESS YOU KNOW WHAT YOU ARE DOING!" & vbCrLf & vbCrLf
        txt &= "// This is used to display the heading and the navigation bar" & vbCrLf
        txt &= vbTab & "define('NAVBAR_TITLE', '" & Me.pageName_ & "');" & vbCrLf
        txt &= vbTab & "define('HEADING_TITLE', '" & Me.pageName_ & "');" & vbCrLf

        txt &= "?>" & vbCrLf

        Return txt
    End Function

    ''' <summary>
    ''' Builds header_php.php, which prepares the page before its template is shown.
    ''' </summary>
    Function header() As String
        Dim txt As String
        txt = "<?php" & vbCrLf
        txt &= "/**" & vbCrLf
        txt &= "* @package page" & vbCrLf
        txt &= "* @copyright Copyright 2003-2006 Zen Cart Development Team" & vbCrLf
        txt &= "* @copyright Portions Copyright 2003 osCommerce" & vbCrLf
        txt &= "* @license http://www.zen-cart.com/license/2_0.txt GNU Public License V2.0" & vbCrLf
        txt &= "* @version $Id: Define Generator v0.1 $" & vbCrLf
        txt &= "*/" & vbCrLf & vbCrLf


        txt &= "// DEFINTELY DON'T EDIT THIS FILE UNLESS YOU KNOW WHAT YOU ARE DOING!" & vbCrLf & vbCrLf

        txt &= vbTab & "$_SESSION['navigation']->remove_current_page();" & vbCrLf
        txt &= vbTab & "require(DIR_WS_MODULES . zen_get_module_directory('require_languages.php'));" _
        & vbCrLf & vbCrLf
        txt &= vbTab & "// include template specific file name defines" & vbCrLf
        ' FILENAME_DEFINE_<defineName_> must match the constant written by extra_datafiles_name,
        ' since the generated PHP looks the html_includes file up through that constant and stores
        ' the path in $define_page.
        txt &= vbTab & "$define_page = zen_get_file_directory(DIR_WS_LANGUAGES . " & _
                        "$_SESSION['language'] . '/html_includes/', FILENAME_DEFINE_" & Me.defineName_ _
                        & ", 'false');" & vbCrLf

        ' NAVBAR_TITLE here is the constant written by eng_temp.
        txt &= vbTab & "$breadcrumb->add(NAVBAR_TITLE);" & vbCrLf
        txt &= "?>" & vbCrLf

        Return txt
    End Function

    ''' <summary>
    ''' Builds the default page template, which shows HEADING_TITLE and then includes the define
    ''' page body.
    ''' </summary>
    Function page_template() As String
        Dim txt As String
        txt = "<?php" & vbCrLf
        txt &= "/**" & vbCrLf
        txt &= "* @package page template" & vbCrLf
        txt &= "* @copyright Copyright 2003-2006 Zen Cart Development Team" & vbCrLf
        txt &= "* @copyright Portions Copyright 2003 osCommerce" & vbCrLf
        txt &= "* @license http://www.zen-cart.com/license/2_0.txt GNU Public License V2.0" & vbCrLf
        txt &= "* @version $Id: Define Generator v0.1 $" & vbCrLf
        txt &= "*/" & vbCrLf & vbCrLf

        txt &= "// THIS FILE IS SAFE TO EDIT! This is the template page for your new page " _
        & vbCrLf & vbCrLf
        txt &= "?>" & vbCrLf
        txt &= "<!-- bof tpl_" & fileName_ & "_default.php -->" & vbCrLf
        ' The element ids are built from fileName_; for example, "about_us" gives ids about_us,
        ' about_us-heading and about_us-content.
        txt &= vbTab & "<div class='centerColumn' id='" & fileName_ & "'>" & vbCrLf
        txt &= vbTab & vbTab & "<h1 id='" & fileName_ & "-heading'><?php echo HEADING_TITLE; ?></h1>" & vbCrLf
        txt &= vbTab & vbTab & "<div id='" & fileName_ & "-content' class='content'>" & vbCrLf
        txt &= vbTab & vbTab & "<?php" & vbCrLf
        txt &= vbTab & vbTab & "/**" & vbCrLf
        txt &= vbTab & vbTab & "* require the html_define for the " & fileName_ & " page" & vbCrLf
        txt &= vbTab & vbTab & "*/" & vbCrLf
        ' $define_page is the variable set by the generated header_php.php, so that file must run
        ' before this template.
        txt &= vbTab & vbTab & "require($define_page);" & vbCrLf
        txt &= vbTab & vbTab & "?>" & vbCrLf
        txt &= vbTab & vbTab & "</div>" & vbCrLf
        txt &= vbTab & "</div>" & vbCrLf
        txt &= "<!-- eof tpl_" & fileName_ & "_default.php -->" & vbCrLf

        Return txt
    End Function
End Class 'FileBuilder
'EOF file_builder.vb
