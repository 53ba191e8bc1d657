<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Me.tbPageName = New System.Windows.Forms.TextBox
        Me.lbPageName = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.tbDirectory = New System.Windows.Forms.TextBox
        Me.BtFileBrowse = New System.Windows.Forms.Button
        Me.lbDirectory = New System.Windows.Forms.Label
        Me.btGo = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbTemplate = New System.Windows.Forms.TextBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InstructionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbPageName
        '
        Me.tbPageName.Location = New System.Drawing.Point(95, 95)
        Me.tbPageName.Name = "tbPageName"
        Me.tbPageName.Size = New System.Drawing.Size(275, 20)
        Me.tbPageName.TabIndex = 0
        '
        'lbPageName
        '
        Me.lbPageName.AutoSize = True
        Me.lbPageName.Location = New System.Drawing.Point(26, 98)
        Me.lbPageName.Name = "lbPageName"
        Me.lbPageName.Size = New System.Drawing.Size(63, 13)
        Me.lbPageName.TabIndex = 1
        Me.lbPageName.Text = "Page Name"
        '
        'tbDirectory
        '
        Me.tbDirectory.Location = New System.Drawing.Point(95, 147)
        Me.tbDirectory.Name = "tbDirectory"
        Me.tbDirectory.Size = New System.Drawing.Size(194, 20)
        Me.tbDirectory.TabIndex = 2
        '
        'BtFileBrowse
        '
        Me.BtFileBrowse.Location = New System.Drawing.Point(295, 145)
        Me.BtFileBrowse.Name = "BtFileBrowse"
        Me.BtFileBrowse.Size = New System.Drawing.Size(75, 22)
        Me.BtFileBrowse.TabIndex = 3
        Me.BtFileBrowse.Text = "Browse"
        Me.BtFileBrowse.UseVisualStyleBackColor = True
        '
        'lbDirectory
        '
        Me.lbDirectory.AutoSize = True
        Me.lbDirectory.Location = New System.Drawing.Point(40, 150)
        Me.lbDirectory.Name = "lbDirectory"
        Me.lbDirectory.Size = New System.Drawing.Size(49, 13)
        Me.lbDirectory.TabIndex = 4
        Me.lbDirectory.Text = "Directory"
        '
        'btGo
        '
        Me.btGo.Location = New System.Drawing.Point(295, 182)
        Me.btGo.Name = "btGo"
        Me.btGo.Size = New System.Drawing.Size(75, 23)
        Me.btGo.TabIndex = 4
        Me.btGo.Text = "Generate"
        Me.btGo.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 124)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Template Name"
        '
        'tbTemplate
        '
        Me.tbTemplate.Location = New System.Drawing.Point(95, 121)
        Me.tbTemplate.Name = "tbTemplate"
        Me.tbTemplate.Size = New System.Drawing.Size(275, 20)
        Me.tbTemplate.TabIndex = 1
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(382, 24)
        Me.MenuStrip1.TabIndex = 8
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InstructionsToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'InstructionsToolStripMenuItem
        '
        Me.InstructionsToolStripMenuItem.Name = "InstructionsToolStripMenuItem"
        Me.InstructionsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.InstructionsToolStripMenuItem.Text = "Instructions"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Firebrick
        Me.Label1.Location = New System.Drawing.Point(7, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(363, 34)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "PLEASE read the instructions in Help->Instructions before using."
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(382, 217)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbTemplate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btGo)
        Me.Controls.Add(Me.lbDirectory)
        Me.Controls.Add(Me.BtFileBrowse)
        Me.Controls.Add(Me.tbDirectory)
        Me.Controls.Add(Me.lbPageName)
        Me.Controls.Add(Me.tbPageName)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.Text = "ZenCart Define Page Generator"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbPageName As System.Windows.Forms.TextBox
    Friend WithEvents lbPageName As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents tbDirectory As System.Windows.Forms.TextBox
    Friend WithEvents BtFileBrowse As System.Windows.Forms.Button
    Friend WithEvents lbDirectory As System.Windows.Forms.Label
    Friend WithEvents btGo As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbTemplate As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InstructionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
