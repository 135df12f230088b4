Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.List3 = New System.Windows.Forms.ListBox()
        Me.Text2 = New System.Windows.Forms.TextBox()
        Me.Check6 = New System.Windows.Forms.CheckBox()
        Me.Tim0 = New System.Windows.Forms.Timer(Me.components)
        Me.osm = New System.Windows.Forms.CheckBox()
        Me.lv1 = New System.Windows.Forms.ListView()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlightRadarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaxHeightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportAirportDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModelConfigFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripSeparator()
        Me.NonMatchingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TypesFoundToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowAirportListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortAirportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowTitlesLocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchCommunityFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripSeparator()
        Me.CompileListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WebsiteHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Text3 = New System.Windows.Forms.TextBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.List6 = New System.Windows.Forms.ListBox()
        Me.list5 = New System.Windows.Forms.ListBox()
        Me.lv2 = New System.Windows.Forms.ListView()
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher()
        Me.List4 = New System.Windows.Forms.ListBox()
        Me.List10 = New System.Windows.Forms.ListBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Text40 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2_0 = New System.Windows.Forms.Label()
        Me.Check5 = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 19
        Me.ListBox1.Location = New System.Drawing.Point(12, 94)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(228, 422)
        Me.ListBox1.TabIndex = 0
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 16
        Me.ListBox2.Location = New System.Drawing.Point(965, 328)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(228, 516)
        Me.ListBox2.TabIndex = 1
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(0, 109)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(615, 22)
        Me.TextBox1.TabIndex = 2
        Me.TextBox1.Visible = False
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(511, 520)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(648, 218)
        Me.WebBrowser1.TabIndex = 3
        '
        'List3
        '
        Me.List3.BackColor = System.Drawing.SystemColors.Info
        Me.List3.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.List3.FormattingEnabled = True
        Me.List3.ItemHeight = 19
        Me.List3.Location = New System.Drawing.Point(1310, 116)
        Me.List3.Name = "List3"
        Me.List3.Size = New System.Drawing.Size(166, 422)
        Me.List3.TabIndex = 6
        Me.List3.Visible = False
        '
        'Text2
        '
        Me.Text2.Location = New System.Drawing.Point(125, 579)
        Me.Text2.Name = "Text2"
        Me.Text2.Size = New System.Drawing.Size(35, 22)
        Me.Text2.TabIndex = 7
        Me.Text2.Visible = False
        '
        'Check6
        '
        Me.Check6.AutoSize = True
        Me.Check6.Location = New System.Drawing.Point(58, 622)
        Me.Check6.Name = "Check6"
        Me.Check6.Size = New System.Drawing.Size(94, 20)
        Me.Check6.TabIndex = 8
        Me.Check6.Text = "Add Airline"
        Me.Check6.UseVisualStyleBackColor = True
        Me.Check6.Visible = False
        '
        'osm
        '
        Me.osm.AutoSize = True
        Me.osm.Location = New System.Drawing.Point(58, 537)
        Me.osm.Name = "osm"
        Me.osm.Size = New System.Drawing.Size(92, 20)
        Me.osm.TabIndex = 13
        Me.osm.Text = "Show Map"
        Me.osm.UseVisualStyleBackColor = True
        Me.osm.Visible = False
        '
        'lv1
        '
        Me.lv1.HideSelection = False
        Me.lv1.Location = New System.Drawing.Point(246, 94)
        Me.lv1.Name = "lv1"
        Me.lv1.Size = New System.Drawing.Size(1013, 576)
        Me.lv1.TabIndex = 17
        Me.lv1.UseCompatibleStateImageBehavior = False
        Me.lv1.View = System.Windows.Forms.View.Details
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(45, 680)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(150, 35)
        Me.Button4.TabIndex = 18
        Me.Button4.Text = "Add"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(45, 738)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(150, 35)
        Me.Button5.TabIndex = 19
        Me.Button5.Text = "Edit"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(45, 798)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(150, 35)
        Me.Button6.TabIndex = 20
        Me.Button6.Text = "Remove"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.FileToolStripMenuItem1, Me.FlightRadarToolStripMenuItem, Me.ToolStripMenuItem15, Me.ToolStripMenuItem16, Me.ToolStripMenuItem17, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1543, 30)
        Me.MenuStrip1.TabIndex = 21
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.FileToolStripMenuItem2, Me.ToolStripMenuItem1, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(46, 26)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(130, 6)
        '
        'FileToolStripMenuItem2
        '
        Me.FileToolStripMenuItem2.Name = "FileToolStripMenuItem2"
        Me.FileToolStripMenuItem2.Size = New System.Drawing.Size(133, 26)
        Me.FileToolStripMenuItem2.Text = "About"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(130, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(133, 26)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'FileToolStripMenuItem1
        '
        Me.FileToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LogToolStripMenuItem})
        Me.FileToolStripMenuItem1.Name = "FileToolStripMenuItem1"
        Me.FileToolStripMenuItem1.Size = New System.Drawing.Size(75, 26)
        Me.FileToolStripMenuItem1.Text = "Options"
        '
        'LogToolStripMenuItem
        '
        Me.LogToolStripMenuItem.Name = "LogToolStripMenuItem"
        Me.LogToolStripMenuItem.Size = New System.Drawing.Size(182, 26)
        Me.LogToolStripMenuItem.Text = "Main Settings"
        '
        'FlightRadarToolStripMenuItem
        '
        Me.FlightRadarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RangeToolStripMenuItem, Me.MaxHeightToolStripMenuItem, Me.ExportAirportDataToolStripMenuItem})
        Me.FlightRadarToolStripMenuItem.Name = "FlightRadarToolStripMenuItem"
        Me.FlightRadarToolStripMenuItem.Size = New System.Drawing.Size(96, 26)
        Me.FlightRadarToolStripMenuItem.Text = "Live-Traffic"
        '
        'RangeToolStripMenuItem
        '
        Me.RangeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripMenuItem8})
        Me.RangeToolStripMenuItem.Name = "RangeToolStripMenuItem"
        Me.RangeToolStripMenuItem.Size = New System.Drawing.Size(222, 26)
        Me.RangeToolStripMenuItem.Text = "Range"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(119, 26)
        Me.ToolStripMenuItem4.Text = "0.07"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(119, 26)
        Me.ToolStripMenuItem5.Text = "0.08"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(119, 26)
        Me.ToolStripMenuItem6.Text = "0.1"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(119, 26)
        Me.ToolStripMenuItem7.Text = "0.15"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(119, 26)
        Me.ToolStripMenuItem8.Text = "0.5"
        '
        'MaxHeightToolStripMenuItem
        '
        Me.MaxHeightToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem9, Me.ToolStripMenuItem10, Me.ToolStripMenuItem11, Me.ToolStripMenuItem12, Me.ToolStripMenuItem13, Me.ToolStripMenuItem14})
        Me.MaxHeightToolStripMenuItem.Name = "MaxHeightToolStripMenuItem"
        Me.MaxHeightToolStripMenuItem.Size = New System.Drawing.Size(222, 26)
        Me.MaxHeightToolStripMenuItem.Text = "Max Height"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(132, 26)
        Me.ToolStripMenuItem9.Text = "0"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(132, 26)
        Me.ToolStripMenuItem10.Text = "1000"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(132, 26)
        Me.ToolStripMenuItem11.Text = "2000"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(132, 26)
        Me.ToolStripMenuItem12.Text = "3000"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(132, 26)
        Me.ToolStripMenuItem13.Text = "4000"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(132, 26)
        Me.ToolStripMenuItem14.Text = "60000"
        '
        'ExportAirportDataToolStripMenuItem
        '
        Me.ExportAirportDataToolStripMenuItem.Name = "ExportAirportDataToolStripMenuItem"
        Me.ExportAirportDataToolStripMenuItem.Size = New System.Drawing.Size(222, 26)
        Me.ExportAirportDataToolStripMenuItem.Text = "Export Airport Data"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModelConfigFileToolStripMenuItem, Me.ToolStripMenuItem18, Me.NonMatchingToolStripMenuItem, Me.ToolStripMenuItem2, Me.ToolStripMenuItem19, Me.ToolStripMenuItem20, Me.ToolStripMenuItem21, Me.ToolStripMenuItem22, Me.TypesFoundToolStripMenuItem})
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(74, 26)
        Me.ToolStripMenuItem15.Text = "Reports"
        '
        'ModelConfigFileToolStripMenuItem
        '
        Me.ModelConfigFileToolStripMenuItem.Name = "ModelConfigFileToolStripMenuItem"
        Me.ModelConfigFileToolStripMenuItem.Size = New System.Drawing.Size(252, 26)
        Me.ModelConfigFileToolStripMenuItem.Text = "ModelConfig File"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(249, 6)
        '
        'NonMatchingToolStripMenuItem
        '
        Me.NonMatchingToolStripMenuItem.Name = "NonMatchingToolStripMenuItem"
        Me.NonMatchingToolStripMenuItem.Size = New System.Drawing.Size(252, 26)
        Me.NonMatchingToolStripMenuItem.Text = "Export Current Log Data"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(249, 6)
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(252, 26)
        Me.ToolStripMenuItem19.Text = "Not Matched"
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(252, 26)
        Me.ToolStripMenuItem20.Text = "Matched"
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(252, 26)
        Me.ToolStripMenuItem21.Text = "Files not Found"
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(252, 26)
        Me.ToolStripMenuItem22.Text = "SimConnect Errors"
        '
        'TypesFoundToolStripMenuItem
        '
        Me.TypesFoundToolStripMenuItem.Name = "TypesFoundToolStripMenuItem"
        Me.TypesFoundToolStripMenuItem.Size = New System.Drawing.Size(252, 26)
        Me.TypesFoundToolStripMenuItem.Text = "Types Found"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowAirportListToolStripMenuItem, Me.SortAirportsToolStripMenuItem})
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(76, 26)
        Me.ToolStripMenuItem16.Text = "Airports"
        '
        'ShowAirportListToolStripMenuItem
        '
        Me.ShowAirportListToolStripMenuItem.Name = "ShowAirportListToolStripMenuItem"
        Me.ShowAirportListToolStripMenuItem.Size = New System.Drawing.Size(176, 26)
        Me.ShowAirportListToolStripMenuItem.Text = "Edit Airports"
        '
        'SortAirportsToolStripMenuItem
        '
        Me.SortAirportsToolStripMenuItem.Name = "SortAirportsToolStripMenuItem"
        Me.SortAirportsToolStripMenuItem.Size = New System.Drawing.Size(176, 26)
        Me.SortAirportsToolStripMenuItem.Text = "Sort Airports"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowTitlesLocationToolStripMenuItem, Me.SearchToolStripMenuItem, Me.SearchCommunityFolderToolStripMenuItem, Me.ToolStripMenuItem23, Me.CompileListToolStripMenuItem})
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(72, 26)
        Me.ToolStripMenuItem17.Text = "Aircraft"
        '
        'ShowTitlesLocationToolStripMenuItem
        '
        Me.ShowTitlesLocationToolStripMenuItem.Name = "ShowTitlesLocationToolStripMenuItem"
        Me.ShowTitlesLocationToolStripMenuItem.Size = New System.Drawing.Size(262, 26)
        Me.ShowTitlesLocationToolStripMenuItem.Text = "Show ICAO/Models/Titles"
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(262, 26)
        Me.SearchToolStripMenuItem.Text = "Search Titles"
        '
        'SearchCommunityFolderToolStripMenuItem
        '
        Me.SearchCommunityFolderToolStripMenuItem.Name = "SearchCommunityFolderToolStripMenuItem"
        Me.SearchCommunityFolderToolStripMenuItem.Size = New System.Drawing.Size(262, 26)
        Me.SearchCommunityFolderToolStripMenuItem.Text = "Search Community Folder"
        '
        'ToolStripMenuItem23
        '
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Size = New System.Drawing.Size(259, 6)
        '
        'CompileListToolStripMenuItem
        '
        Me.CompileListToolStripMenuItem.Name = "CompileListToolStripMenuItem"
        Me.CompileListToolStripMenuItem.Size = New System.Drawing.Size(262, 26)
        Me.CompileListToolStripMenuItem.Text = "Compile List"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WebsiteHelpToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(55, 26)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'WebsiteHelpToolStripMenuItem
        '
        Me.WebsiteHelpToolStripMenuItem.Name = "WebsiteHelpToolStripMenuItem"
        Me.WebsiteHelpToolStripMenuItem.Size = New System.Drawing.Size(181, 26)
        Me.WebsiteHelpToolStripMenuItem.Text = "Website Help"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(1012, 38)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 27)
        Me.Button1.TabIndex = 23
        Me.Button1.Text = "Search"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Text3
        '
        Me.Text3.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text3.Location = New System.Drawing.Point(876, 38)
        Me.Text3.Name = "Text3"
        Me.Text3.Size = New System.Drawing.Size(130, 27)
        Me.Text3.TabIndex = 24
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(33, 49)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(58, 20)
        Me.RadioButton1.TabIndex = 25
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Logs"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(116, 49)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(93, 20)
        Me.RadioButton2.TabIndex = 26
        Me.RadioButton2.Text = "Live Traffic"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.List6)
        Me.Panel1.Controls.Add(Me.list5)
        Me.Panel1.Controls.Add(Me.lv2)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Location = New System.Drawing.Point(559, 77)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(671, 424)
        Me.Panel1.TabIndex = 27
        '
        'List6
        '
        Me.List6.BackColor = System.Drawing.Color.Tomato
        Me.List6.FormattingEnabled = True
        Me.List6.ItemHeight = 16
        Me.List6.Location = New System.Drawing.Point(435, 235)
        Me.List6.Name = "List6"
        Me.List6.Size = New System.Drawing.Size(180, 132)
        Me.List6.Sorted = True
        Me.List6.TabIndex = 30
        Me.List6.Visible = False
        '
        'list5
        '
        Me.list5.FormattingEnabled = True
        Me.list5.ItemHeight = 16
        Me.list5.Location = New System.Drawing.Point(59, 64)
        Me.list5.Name = "list5"
        Me.list5.Size = New System.Drawing.Size(195, 180)
        Me.list5.TabIndex = 29
        Me.list5.Visible = False
        '
        'lv2
        '
        Me.lv2.HideSelection = False
        Me.lv2.Location = New System.Drawing.Point(-23, -157)
        Me.lv2.Name = "lv2"
        Me.lv2.Size = New System.Drawing.Size(560, 417)
        Me.lv2.TabIndex = 39
        Me.lv2.UseCompatibleStateImageBehavior = False
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'List4
        '
        Me.List4.BackColor = System.Drawing.Color.Beige
        Me.List4.FormattingEnabled = True
        Me.List4.ItemHeight = 16
        Me.List4.Location = New System.Drawing.Point(33, 257)
        Me.List4.Name = "List4"
        Me.List4.Size = New System.Drawing.Size(186, 212)
        Me.List4.TabIndex = 28
        Me.List4.Visible = False
        '
        'List10
        '
        Me.List10.BackColor = System.Drawing.Color.Snow
        Me.List10.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.List10.FormattingEnabled = True
        Me.List10.ItemHeight = 19
        Me.List10.Location = New System.Drawing.Point(1257, 116)
        Me.List10.Name = "List10"
        Me.List10.Size = New System.Drawing.Size(245, 175)
        Me.List10.TabIndex = 29
        Me.List10.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1323, 443)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(166, 45)
        Me.Button2.TabIndex = 32
        Me.Button2.Text = "Add Model to Config"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Text40
        '
        Me.Text40.BackColor = System.Drawing.Color.White
        Me.Text40.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text40.Location = New System.Drawing.Point(1323, 310)
        Me.Text40.Name = "Text40"
        Me.Text40.Size = New System.Drawing.Size(166, 27)
        Me.Text40.TabIndex = 33
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(1319, 368)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(170, 19)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Suggested Type"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2_0
        '
        Me.Label2_0.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2_0.Location = New System.Drawing.Point(1319, 288)
        Me.Label2_0.Name = "Label2_0"
        Me.Label2_0.Size = New System.Drawing.Size(170, 19)
        Me.Label2_0.TabIndex = 37
        Me.Label2_0.Text = "Type"
        Me.Label2_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Check5
        '
        Me.Check5.AutoSize = True
        Me.Check5.Location = New System.Drawing.Point(1093, 38)
        Me.Check5.Name = "Check5"
        Me.Check5.Size = New System.Drawing.Size(100, 20)
        Me.Check5.TabIndex = 38
        Me.Check5.Text = "Match Case"
        Me.Check5.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(1319, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(157, 19)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Click Model"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(66, 581)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 16)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "Zoom"
        Me.Label2.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.BackColor = System.Drawing.Color.Ivory
        Me.ComboBox1.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(1323, 390)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(166, 27)
        Me.ComboBox1.TabIndex = 43
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(1338, 621)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(151, 19)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "Missing Liveries"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListBox3
        '
        Me.ListBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ListBox3.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.ItemHeight = 19
        Me.ListBox3.Location = New System.Drawing.Point(1265, 648)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(245, 213)
        Me.ListBox3.TabIndex = 45
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(710, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(94, 16)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "File Not Found"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(578, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(111, 16)
        Me.Label6.TabIndex = 47
        Me.Label6.Text = "SimConnect Error"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1543, 855)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ListBox3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Check5)
        Me.Controls.Add(Me.Label2_0)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Text40)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.List10)
        Me.Controls.Add(Me.List4)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.Text3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.lv1)
        Me.Controls.Add(Me.osm)
        Me.Controls.Add(Me.Check6)
        Me.Controls.Add(Me.Text2)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.List3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents ListBox2 As ListBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents WebBrowser1 As WebBrowser
    Friend WithEvents List3 As ListBox
    Friend WithEvents Text2 As TextBox
    Friend WithEvents Check6 As CheckBox
    Friend WithEvents Tim0 As Timer
    Friend WithEvents osm As CheckBox
    Friend WithEvents lv1 As ListView
    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents FileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FileToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents LogToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FileToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Button1 As Button
    Friend WithEvents Text3 As TextBox
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents FileSystemWatcher1 As IO.FileSystemWatcher
    Friend WithEvents List4 As ListBox
    Friend WithEvents list5 As ListBox
    Friend WithEvents List10 As ListBox
    Friend WithEvents List6 As ListBox
    Friend WithEvents Button2 As Button
    Friend WithEvents Text40 As TextBox
    Friend WithEvents Label2_0 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Check5 As CheckBox
    Friend WithEvents lv2 As ListView
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents FlightRadarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RangeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As ToolStripMenuItem
    Friend WithEvents MaxHeightToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripSeparator
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents HelpToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WebsiteHelpToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As ToolStripMenuItem
    Friend WithEvents ModelConfigFileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NonMatchingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents ToolStripMenuItem16 As ToolStripMenuItem
    Friend WithEvents ShowAirportListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SortAirportsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TypesFoundToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As ToolStripMenuItem
    Friend WithEvents ShowTitlesLocationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ListBox3 As ListBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ExportAirportDataToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem19 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem21 As ToolStripMenuItem
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents ToolStripMenuItem22 As ToolStripMenuItem
    Friend WithEvents SearchToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SearchCommunityFolderToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem23 As ToolStripSeparator
    Friend WithEvents CompileListToolStripMenuItem As ToolStripMenuItem
End Class
