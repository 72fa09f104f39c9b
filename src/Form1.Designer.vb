<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.tpages = New System.Windows.Forms.TabControl
        Me.spage = New System.Windows.Forms.TabPage
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer
        Me.reslist = New System.Windows.Forms.TreeView
        Me.spanel = New System.Windows.Forms.Panel
        Me.exbox = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.progress = New System.Windows.Forms.ProgressBar
        Me.start = New System.Windows.Forms.Button
        Me.searchbox = New System.Windows.Forms.TextBox
        Me.epage = New System.Windows.Forms.TabPage
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.editbox = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.savebox = New System.Windows.Forms.CheckBox
        Me.save = New System.Windows.Forms.Button
        Me.ppage = New System.Windows.Forms.TabPage
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer
        Me.menuStrip = New System.Windows.Forms.MenuStrip
        Me.fileMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.openMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.saveAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer
        Me.typeList = New System.Windows.Forms.TreeView
        Me.fileList = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.prpage = New System.Windows.Forms.TabPage
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer
        Me.cprop = New System.Windows.Forms.Button
        Me.cxml = New System.Windows.Forms.Button
        Me.cresult = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.sopen = New System.Windows.Forms.Button
        Me.credits = New System.Windows.Forms.Button
        Me.spath = New System.Windows.Forms.Button
        Me.edit = New System.Windows.Forms.Button
        Me.oall = New System.Windows.Forms.Button
        Me.pathdialog = New System.Windows.Forms.FolderBrowserDialog
        Me.openDialog = New System.Windows.Forms.OpenFileDialog
        Me.saveAllFolderDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.cxmlbrowser = New System.Windows.Forms.FolderBrowserDialog
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.tpages.SuspendLayout()
        Me.spage.SuspendLayout()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.spanel.SuspendLayout()
        Me.epage.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ppage.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        Me.menuStrip.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.prpage.SuspendLayout()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.IsSplitterFixed = True
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.tpages)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer2.Size = New System.Drawing.Size(548, 388)
        Me.SplitContainer2.SplitterDistance = 454
        Me.SplitContainer2.TabIndex = 1
        '
        'tpages
        '
        Me.tpages.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.tpages.Controls.Add(Me.spage)
        Me.tpages.Controls.Add(Me.epage)
        Me.tpages.Controls.Add(Me.ppage)
        Me.tpages.Controls.Add(Me.prpage)
        Me.tpages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpages.Location = New System.Drawing.Point(0, 0)
        Me.tpages.Name = "tpages"
        Me.tpages.SelectedIndex = 0
        Me.tpages.ShowToolTips = True
        Me.tpages.Size = New System.Drawing.Size(454, 388)
        Me.tpages.TabIndex = 1
        '
        'spage
        '
        Me.spage.Controls.Add(Me.SplitContainer5)
        Me.spage.Location = New System.Drawing.Point(4, 25)
        Me.spage.Name = "spage"
        Me.spage.Padding = New System.Windows.Forms.Padding(3)
        Me.spage.Size = New System.Drawing.Size(446, 359)
        Me.spage.TabIndex = 0
        Me.spage.Text = "Search"
        Me.spage.ToolTipText = "This tab contains search results from searching through Spore's data files."
        Me.spage.UseVisualStyleBackColor = True
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer5.IsSplitterFixed = True
        Me.SplitContainer5.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.reslist)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.spanel)
        Me.SplitContainer5.Size = New System.Drawing.Size(440, 353)
        Me.SplitContainer5.SplitterDistance = 277
        Me.SplitContainer5.TabIndex = 0
        '
        'reslist
        '
        Me.reslist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.reslist.Location = New System.Drawing.Point(0, 0)
        Me.reslist.Name = "reslist"
        Me.reslist.Size = New System.Drawing.Size(440, 277)
        Me.reslist.TabIndex = 0
        '
        'spanel
        '
        Me.spanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.spanel.Controls.Add(Me.exbox)
        Me.spanel.Controls.Add(Me.Label2)
        Me.spanel.Controls.Add(Me.progress)
        Me.spanel.Controls.Add(Me.start)
        Me.spanel.Controls.Add(Me.searchbox)
        Me.spanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spanel.Location = New System.Drawing.Point(0, 0)
        Me.spanel.Name = "spanel"
        Me.spanel.Size = New System.Drawing.Size(440, 72)
        Me.spanel.TabIndex = 12
        '
        'exbox
        '
        Me.exbox.Location = New System.Drawing.Point(117, 47)
        Me.exbox.Name = "exbox"
        Me.exbox.Size = New System.Drawing.Size(319, 20)
        Me.exbox.TabIndex = 12
        Me.exbox.Text = ".trigger"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Search for extension:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'progress
        '
        Me.progress.Location = New System.Drawing.Point(3, 25)
        Me.progress.Name = "progress"
        Me.progress.Size = New System.Drawing.Size(432, 19)
        Me.progress.Step = 1
        Me.progress.TabIndex = 10
        '
        'start
        '
        Me.start.Location = New System.Drawing.Point(353, 2)
        Me.start.Name = "start"
        Me.start.Size = New System.Drawing.Size(82, 22)
        Me.start.TabIndex = 8
        Me.start.Text = "Search"
        Me.start.UseVisualStyleBackColor = True
        '
        'searchbox
        '
        Me.searchbox.Location = New System.Drawing.Point(3, 2)
        Me.searchbox.Name = "searchbox"
        Me.searchbox.Size = New System.Drawing.Size(344, 20)
        Me.searchbox.TabIndex = 9
        '
        'epage
        '
        Me.epage.Controls.Add(Me.SplitContainer3)
        Me.epage.Location = New System.Drawing.Point(4, 25)
        Me.epage.Name = "epage"
        Me.epage.Padding = New System.Windows.Forms.Padding(3)
        Me.epage.Size = New System.Drawing.Size(446, 359)
        Me.epage.TabIndex = 1
        Me.epage.Text = "Edit"
        Me.epage.ToolTipText = "This tab allows you to edit values found in the Spore data files."
        Me.epage.UseVisualStyleBackColor = True
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer3.IsSplitterFixed = True
        Me.SplitContainer3.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.editbox)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer3.Size = New System.Drawing.Size(440, 353)
        Me.SplitContainer3.SplitterDistance = 321
        Me.SplitContainer3.TabIndex = 0
        '
        'editbox
        '
        Me.editbox.AcceptsTab = True
        Me.editbox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.editbox.Location = New System.Drawing.Point(0, 0)
        Me.editbox.Multiline = True
        Me.editbox.Name = "editbox"
        Me.editbox.Size = New System.Drawing.Size(440, 321)
        Me.editbox.TabIndex = 6
        Me.editbox.WordWrap = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.savebox)
        Me.Panel1.Controls.Add(Me.save)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(440, 28)
        Me.Panel1.TabIndex = 0
        '
        'savebox
        '
        Me.savebox.AutoSize = True
        Me.savebox.Checked = True
        Me.savebox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.savebox.Location = New System.Drawing.Point(3, 7)
        Me.savebox.Name = "savebox"
        Me.savebox.Size = New System.Drawing.Size(118, 17)
        Me.savebox.TabIndex = 10
        Me.savebox.Text = "Save backup of file"
        Me.savebox.UseVisualStyleBackColor = True
        '
        'save
        '
        Me.save.Location = New System.Drawing.Point(263, 3)
        Me.save.Name = "save"
        Me.save.Size = New System.Drawing.Size(82, 22)
        Me.save.TabIndex = 9
        Me.save.Text = "Save"
        Me.save.UseVisualStyleBackColor = True
        '
        'ppage
        '
        Me.ppage.Controls.Add(Me.SplitContainer1)
        Me.ppage.Location = New System.Drawing.Point(4, 25)
        Me.ppage.Name = "ppage"
        Me.ppage.Padding = New System.Windows.Forms.Padding(3)
        Me.ppage.Size = New System.Drawing.Size(446, 359)
        Me.ppage.TabIndex = 2
        Me.ppage.Text = "Packages"
        Me.ppage.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer7)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer4)
        Me.SplitContainer1.Size = New System.Drawing.Size(440, 353)
        Me.SplitContainer1.SplitterDistance = 27
        Me.SplitContainer1.TabIndex = 0
        '
        'SplitContainer7
        '
        Me.SplitContainer7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer7.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer7.IsSplitterFixed = True
        Me.SplitContainer7.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer7.Name = "SplitContainer7"
        '
        'SplitContainer7.Panel1
        '
        Me.SplitContainer7.Panel1.Controls.Add(Me.menuStrip)
        '
        'SplitContainer7.Panel2
        '
        Me.SplitContainer7.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer7.Size = New System.Drawing.Size(440, 27)
        Me.SplitContainer7.SplitterDistance = 323
        Me.SplitContainer7.TabIndex = 0
        '
        'menuStrip
        '
        Me.menuStrip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.menuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.fileMenuItem})
        Me.menuStrip.Location = New System.Drawing.Point(0, 0)
        Me.menuStrip.Name = "menuStrip"
        Me.menuStrip.Size = New System.Drawing.Size(323, 27)
        Me.menuStrip.TabIndex = 1
        Me.menuStrip.Text = "menuStrip1"
        '
        'fileMenuItem
        '
        Me.fileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.openMenuItem, Me.toolStripMenuItem1, Me.saveAllToolStripMenuItem})
        Me.fileMenuItem.Name = "fileMenuItem"
        Me.fileMenuItem.Size = New System.Drawing.Size(35, 23)
        Me.fileMenuItem.Text = "&File"
        '
        'openMenuItem
        '
        Me.openMenuItem.Name = "openMenuItem"
        Me.openMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.openMenuItem.Text = "&Open"
        '
        'toolStripMenuItem1
        '
        Me.toolStripMenuItem1.Name = "toolStripMenuItem1"
        Me.toolStripMenuItem1.Size = New System.Drawing.Size(120, 6)
        '
        'saveAllToolStripMenuItem
        '
        Me.saveAllToolStripMenuItem.Name = "saveAllToolStripMenuItem"
        Me.saveAllToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.saveAllToolStripMenuItem.Text = "Save &All"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "<-- CLICK FILE, FFS"
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.typeList)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.fileList)
        Me.SplitContainer4.Size = New System.Drawing.Size(440, 322)
        Me.SplitContainer4.SplitterDistance = 146
        Me.SplitContainer4.TabIndex = 1
        '
        'typeList
        '
        Me.typeList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.typeList.Location = New System.Drawing.Point(0, 0)
        Me.typeList.Name = "typeList"
        Me.typeList.Size = New System.Drawing.Size(146, 322)
        Me.typeList.TabIndex = 4
        '
        'fileList
        '
        Me.fileList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.fileList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fileList.Font = New System.Drawing.Font("Courier New", 9.267326!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fileList.FullRowSelect = True
        Me.fileList.Location = New System.Drawing.Point(0, 0)
        Me.fileList.Name = "fileList"
        Me.fileList.Size = New System.Drawing.Size(290, 322)
        Me.fileList.TabIndex = 3
        Me.fileList.UseCompatibleStateImageBehavior = False
        Me.fileList.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Group"
        Me.ColumnHeader2.Width = 100
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Size"
        Me.ColumnHeader3.Width = 100
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Unknown"
        Me.ColumnHeader4.Width = 100
        '
        'prpage
        '
        Me.prpage.Controls.Add(Me.SplitContainer6)
        Me.prpage.Location = New System.Drawing.Point(4, 25)
        Me.prpage.Name = "prpage"
        Me.prpage.Padding = New System.Windows.Forms.Padding(3)
        Me.prpage.Size = New System.Drawing.Size(446, 359)
        Me.prpage.TabIndex = 3
        Me.prpage.Text = "Properties"
        Me.prpage.UseVisualStyleBackColor = True
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer6.IsSplitterFixed = True
        Me.SplitContainer6.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer6.Name = "SplitContainer6"
        Me.SplitContainer6.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.cprop)
        Me.SplitContainer6.Panel1.Controls.Add(Me.cxml)
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.cresult)
        Me.SplitContainer6.Size = New System.Drawing.Size(440, 353)
        Me.SplitContainer6.SplitterDistance = 30
        Me.SplitContainer6.TabIndex = 0
        '
        'cprop
        '
        Me.cprop.Location = New System.Drawing.Point(112, 4)
        Me.cprop.Name = "cprop"
        Me.cprop.Size = New System.Drawing.Size(101, 23)
        Me.cprop.TabIndex = 1
        Me.cprop.Text = "XML --> Prop"
        Me.cprop.UseVisualStyleBackColor = True
        '
        'cxml
        '
        Me.cxml.Location = New System.Drawing.Point(5, 4)
        Me.cxml.Name = "cxml"
        Me.cxml.Size = New System.Drawing.Size(101, 23)
        Me.cxml.TabIndex = 0
        Me.cxml.Text = "Prop --> XML"
        Me.cxml.UseVisualStyleBackColor = True
        '
        'cresult
        '
        Me.cresult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cresult.Location = New System.Drawing.Point(0, 0)
        Me.cresult.Multiline = True
        Me.cresult.Name = "cresult"
        Me.cresult.ReadOnly = True
        Me.cresult.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.cresult.Size = New System.Drawing.Size(440, 319)
        Me.cresult.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.sopen)
        Me.Panel2.Controls.Add(Me.credits)
        Me.Panel2.Controls.Add(Me.spath)
        Me.Panel2.Controls.Add(Me.edit)
        Me.Panel2.Controls.Add(Me.oall)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(90, 388)
        Me.Panel2.TabIndex = 2
        '
        'sopen
        '
        Me.sopen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sopen.Location = New System.Drawing.Point(3, 87)
        Me.sopen.Name = "sopen"
        Me.sopen.Size = New System.Drawing.Size(84, 22)
        Me.sopen.TabIndex = 6
        Me.sopen.Text = "Notepad"
        Me.sopen.UseVisualStyleBackColor = True
        '
        'credits
        '
        Me.credits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.credits.Location = New System.Drawing.Point(3, 115)
        Me.credits.Name = "credits"
        Me.credits.Size = New System.Drawing.Size(84, 22)
        Me.credits.TabIndex = 5
        Me.credits.Text = "Credits"
        Me.credits.UseVisualStyleBackColor = True
        '
        'spath
        '
        Me.spath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spath.Location = New System.Drawing.Point(3, 59)
        Me.spath.Name = "spath"
        Me.spath.Size = New System.Drawing.Size(84, 22)
        Me.spath.TabIndex = 4
        Me.spath.Text = "Set Path"
        Me.spath.UseVisualStyleBackColor = True
        '
        'edit
        '
        Me.edit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edit.Location = New System.Drawing.Point(3, 3)
        Me.edit.Name = "edit"
        Me.edit.Size = New System.Drawing.Size(84, 22)
        Me.edit.TabIndex = 3
        Me.edit.Text = "Edit"
        Me.edit.UseVisualStyleBackColor = True
        '
        'oall
        '
        Me.oall.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.oall.Location = New System.Drawing.Point(3, 31)
        Me.oall.Name = "oall"
        Me.oall.Size = New System.Drawing.Size(84, 22)
        Me.oall.TabIndex = 2
        Me.oall.Text = "Output"
        Me.oall.UseVisualStyleBackColor = True
        '
        'pathdialog
        '
        Me.pathdialog.Description = "Select the path to your extracted Spore data."
        Me.pathdialog.RootFolder = System.Environment.SpecialFolder.MyComputer
        Me.pathdialog.ShowNewFolderButton = False
        '
        'openDialog
        '
        Me.openDialog.FileName = "OpenFileDialog1"
        Me.openDialog.Filter = "Spore Data Files|*.package"
        '
        'cxmlbrowser
        '
        Me.cxmlbrowser.Description = "Select the directory that contains the .prop files you wish to convert. (.prop fil" & _
            "es in subdirectories will be converted also.)"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(548, 388)
        Me.Controls.Add(Me.SplitContainer2)
        Me.MinimumSize = New System.Drawing.Size(556, 380)
        Me.Name = "Form1"
        Me.ShowIcon = False
        Me.Text = "SporeEdit v1.8"
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.tpages.ResumeLayout(False)
        Me.spage.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.ResumeLayout(False)
        Me.spanel.ResumeLayout(False)
        Me.spanel.PerformLayout()
        Me.epage.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ppage.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel1.PerformLayout()
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        Me.SplitContainer7.Panel2.PerformLayout()
        Me.SplitContainer7.ResumeLayout(False)
        Me.menuStrip.ResumeLayout(False)
        Me.menuStrip.PerformLayout()
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        Me.prpage.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        Me.SplitContainer6.Panel2.PerformLayout()
        Me.SplitContainer6.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents tpages As System.Windows.Forms.TabControl
    Friend WithEvents spage As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents reslist As System.Windows.Forms.TreeView
    Friend WithEvents spanel As System.Windows.Forms.Panel
    Friend WithEvents start As System.Windows.Forms.Button
    Friend WithEvents searchbox As System.Windows.Forms.TextBox
    Friend WithEvents epage As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents editbox As System.Windows.Forms.TextBox
    Friend WithEvents savebox As System.Windows.Forms.CheckBox
    Friend WithEvents save As System.Windows.Forms.Button
    Friend WithEvents ppage As System.Windows.Forms.TabPage
    Friend WithEvents spath As System.Windows.Forms.Button
    Friend WithEvents edit As System.Windows.Forms.Button
    Friend WithEvents oall As System.Windows.Forms.Button
    Friend WithEvents progress As System.Windows.Forms.ProgressBar
    Friend WithEvents pathdialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents openDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Private WithEvents menuStrip As System.Windows.Forms.MenuStrip
    Private WithEvents fileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents openMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents toolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents saveAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Private WithEvents typeList As System.Windows.Forms.TreeView
    Private WithEvents fileList As System.Windows.Forms.ListView
    Private WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Private WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Private WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Private WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents saveAllFolderDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents prpage As System.Windows.Forms.TabPage
    Friend WithEvents cxml As System.Windows.Forms.Button
    Friend WithEvents cxmlbrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents SplitContainer6 As System.Windows.Forms.SplitContainer
    Friend WithEvents cresult As System.Windows.Forms.TextBox
    Friend WithEvents cprop As System.Windows.Forms.Button
    Friend WithEvents credits As System.Windows.Forms.Button
    Friend WithEvents SplitContainer7 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents exbox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents sopen As System.Windows.Forms.Button

End Class
