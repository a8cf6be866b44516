Partial Class frm_app_settings
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_app_settings))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.LayoutControl12.Root = Me.LayoutControlGroup19
        Me.LayoutControl12.Size = New System.Drawing.Size(1132, 740)
        Me.LayoutControl12.TabIndex = 0
        Me.LayoutControl12.Text = "LayoutControl12"
        '
        'GroupControl6
        '
        Me.GroupControl6.Controls.Add(Me.LayoutControl13)
        Me.GroupControl6.Location = New System.Drawing.Point(12, 12)
        Me.GroupControl6.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupControl6.Name = "GroupControl6"
        Me.GroupControl6.Size = New System.Drawing.Size(1108, 716)
        Me.GroupControl6.TabIndex = 4
        Me.GroupControl6.Text = "Business Quant Configuration"
        '
        'LayoutControl13
        '
        Me.LayoutControl13.Controls.Add(Me.SimpleButton18)
        Me.LayoutControl13.Controls.Add(Me.PictureBox3)
        Me.LayoutControl13.Controls.Add(Me.SimpleButton19)
        Me.LayoutControl13.Controls.Add(Me.TextEdit3)
        Me.LayoutControl13.Controls.Add(Me.SimpleButton20)
        Me.LayoutControl13.Controls.Add(Me.RichTextBox8)
        Me.LayoutControl13.Controls.Add(Me.RichTextBox9)
        Me.LayoutControl13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl13.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem66})
        Me.LayoutControl13.Location = New System.Drawing.Point(3, 55)
        Me.LayoutControl13.Margin = New System.Windows.Forms.Padding(6)
        Me.LayoutControl13.Name = "LayoutControl13"
        Me.LayoutControl13.Root = Me.LayoutControlGroup20
        Me.LayoutControl13.Size = New System.Drawing.Size(1102, 658)
        Me.LayoutControl13.TabIndex = 0
        Me.LayoutControl13.Text = "LayoutControl3"
        '
        'SimpleButton18
        '
        Me.SimpleButton18.Location = New System.Drawing.Point(415, 182)
        Me.SimpleButton18.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton18.Name = "SimpleButton18"
        Me.SimpleButton18.Size = New System.Drawing.Size(675, 52)
        Me.SimpleButton18.StyleController = Me.LayoutControl13
        Me.SimpleButton18.TabIndex = 12
        Me.SimpleButton18.Text = "Get Subscription Here"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Maroon
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(10)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(399, 222)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 9
        Me.PictureBox3.TabStop = False
        '
        'SimpleButton19
        '
        Me.SimpleButton19.Location = New System.Drawing.Point(415, 126)
        Me.SimpleButton19.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton19.Name = "SimpleButton19"
        Me.SimpleButton19.Size = New System.Drawing.Size(675, 52)
        Me.SimpleButton19.StyleController = Me.LayoutControl13
        Me.SimpleButton19.TabIndex = 5
        Me.SimpleButton19.Text = "Test Connection"
        '
        'TextEdit3
        '
        Me.TextEdit3.Location = New System.Drawing.Point(658, 12)
        Me.TextEdit3.Margin = New System.Windows.Forms.Padding(6)
        Me.TextEdit3.Name = "TextEdit3"
        Me.TextEdit3.Size = New System.Drawing.Size(432, 54)
        Me.TextEdit3.StyleController = Me.LayoutControl13
        Me.TextEdit3.TabIndex = 1
        '
        'SimpleButton20
        '
        Me.SimpleButton20.Location = New System.Drawing.Point(415, 70)
        Me.SimpleButton20.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton20.Name = "SimpleButton20"
        Me.SimpleButton20.Size = New System.Drawing.Size(675, 52)
        Me.SimpleButton20.StyleController = Me.LayoutControl13
        Me.SimpleButton20.TabIndex = 0
        Me.SimpleButton20.Text = "Save"
        '
        'RichTextBox8
        '
        Me.RichTextBox8.Enabled = False
        Me.RichTextBox8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox8.Location = New System.Drawing.Point(12, 238)
        Me.RichTextBox8.Margin = New System.Windows.Forms.Padding(6)
        Me.RichTextBox8.Name = "RichTextBox8"
        Me.RichTextBox8.Size = New System.Drawing.Size(1078, 408)
        Me.RichTextBox8.TabIndex = 8
        Me.RichTextBox8.Text = resources.GetString("RichTextBox8.Text")
        '
        'RichTextBox9
        '
        Me.RichTextBox9.Location = New System.Drawing.Point(234, 276)
        Me.RichTextBox9.Margin = New System.Windows.Forms.Padding(6)
        Me.RichTextBox9.Name = "RichTextBox9"
        Me.RichTextBox9.Size = New System.Drawing.Size(668, 740)
        Me.RichTextBox9.TabIndex = 7
        Me.RichTextBox9.Text = "RichTextBox1"
        '
        'LayoutControlItem66
        '
        Me.LayoutControlItem66.Control = Me.RichTextBox9
        Me.LayoutControlItem66.Location = New System.Drawing.Point(0, 126)
        Me.LayoutControlItem66.Name = "LayoutControlItem22"
        Me.LayoutControlItem66.Size = New System.Drawing.Size(445, 376)
        Me.LayoutControlItem66.TextSize = New System.Drawing.Size(100, 40)
        '
        'LayoutControlGroup20
        '
        Me.LayoutControlGroup20.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup20.GroupBordersVisible = False
        Me.LayoutControlGroup20.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem67, Me.LayoutControlItem68, Me.LayoutControlItem70, Me.LayoutControlItem71, Me.LayoutControlItem72, Me.LayoutControlItem73})
        Me.LayoutControlGroup20.Name = "Root"
        Me.LayoutControlGroup20.Size = New System.Drawing.Size(1102, 658)
        Me.LayoutControlGroup20.TextVisible = False
        '
        'LayoutControlItem67
        '
        Me.LayoutControlItem67.Control = Me.RichTextBox8
        Me.LayoutControlItem67.Location = New System.Drawing.Point(0, 226)
        Me.LayoutControlItem67.Name = "LayoutControlItem23"
        Me.LayoutControlItem67.Size = New System.Drawing.Size(1082, 412)
        Me.LayoutControlItem67.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem67.TextVisible = False
        '
        'LayoutControlItem68
        '
        Me.LayoutControlItem68.Control = Me.TextEdit3
        Me.LayoutControlItem68.Location = New System.Drawing.Point(403, 0)
        Me.LayoutControlItem68.Name = "qm_username_label"
        Me.LayoutControlItem68.Size = New System.Drawing.Size(679, 58)
        Me.LayoutControlItem68.Text = "Enter your License"
        Me.LayoutControlItem68.TextSize = New System.Drawing.Size(240, 39)
        '
        'LayoutControlItem70
        '
        Me.LayoutControlItem70.Control = Me.PictureBox3
        Me.LayoutControlItem70.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem70.Name = "LayoutControlItem45"
        Me.LayoutControlItem70.Size = New System.Drawing.Size(403, 226)
        Me.LayoutControlItem70.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem70.TextVisible = False
        '
        'LayoutControlItem71
        '
        Me.LayoutControlItem71.Control = Me.SimpleButton18
        Me.LayoutControlItem71.Location = New System.Drawing.Point(403, 170)
        Me.LayoutControlItem71.Name = "LayoutControlItem51"
        Me.LayoutControlItem71.Size = New System.Drawing.Size(679, 56)
        Me.LayoutControlItem71.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem71.TextVisible = False
        '
        'LayoutControlItem72
        '
        Me.LayoutControlItem72.Control = Me.SimpleButton20
        Me.LayoutControlItem72.Location = New System.Drawing.Point(403, 58)
        Me.LayoutControlItem72.Name = "LayoutControlItem48"
        Me.LayoutControlItem72.Size = New System.Drawing.Size(679, 56)
        Me.LayoutControlItem72.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem72.TextVisible = False
        '
        'LayoutControlItem73
        '
        Me.LayoutControlItem73.Control = Me.SimpleButton19
        Me.LayoutControlItem73.Location = New System.Drawing.Point(403, 114)
        Me.LayoutControlItem73.Name = "LayoutControlItem49"
        Me.LayoutControlItem73.Size = New System.Drawing.Size(679, 56)
        Me.LayoutControlItem73.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem73.TextVisible = False
        '
        'LayoutControlGroup19
        '
        Me.LayoutControlGroup19.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup19.GroupBordersVisible = False
        Me.LayoutControlGroup19.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem74})
        Me.LayoutControlGroup19.Name = "LayoutControlGroup19"
        Me.LayoutControlGroup19.Size = New System.Drawing.Size(1132, 740)
        Me.LayoutControlGroup19.TextVisible = False
        '
        'LayoutControlItem74
        '
        Me.LayoutControlItem74.Control = Me.GroupControl6
        Me.LayoutControlItem74.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem74.Name = "LayoutControlItem74"
        Me.LayoutControlItem74.Size = New System.Drawing.Size(1112, 720)
        Me.LayoutControlItem74.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem74.TextVisible = False
        '
        'Social
        '
        Me.Social.Controls.Add(Me.LayoutControl2)
        Me.Social.Margin = New System.Windows.Forms.Padding(6)
        Me.Social.Name = "Social"
        Me.Social.Size = New System.Drawing.Size(1136, 799)
        Me.Social.Text = "Basic Settings"
        '
        'LayoutControl2
        '
        Me.LayoutControl2.Controls.Add(Me.LayoutControl1)
        Me.LayoutControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl2.Margin = New System.Windows.Forms.Padding(6)
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.Root = Me.LayoutControlGroup8
        Me.LayoutControl2.Size = New System.Drawing.Size(1136, 799)
        Me.LayoutControl2.TabIndex = 1
        Me.LayoutControl2.Text = "LayoutControl2"
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.SimpleButton17)
        Me.LayoutControl1.Controls.Add(Me.SimpleButton16)
        Me.LayoutControl1.Controls.Add(Me.SimpleButton15)
        Me.LayoutControl1.Controls.Add(Me.tb_portfolio_database_path)
        Me.LayoutControl1.Controls.Add(Me.SimpleButton_ClearCacheFile)
        Me.LayoutControl1.Controls.Add(Me.LayoutControl6)
        Me.LayoutControl1.Controls.Add(Me.SimpleButton_ClearCache)
        Me.LayoutControl1.Controls.Add(Me.SimpleButton1)
        Me.LayoutControl1.Controls.Add(Me.cbMultiMode)
        Me.LayoutControl1.Controls.Add(Me.cbPlaceHeaders)
        Me.LayoutControl1.Controls.Add(Me.cbCheckUpdates)
        Me.LayoutControl1.Controls.Add(Me.cbUseDefault)
        Me.LayoutControl1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem44})
        Me.LayoutControl1.Location = New System.Drawing.Point(12, 12)
        Me.LayoutControl1.Margin = New System.Windows.Forms.Padding(8)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(533, 329, 714, 350))
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(1078, 801)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'SimpleButton17
        '
        Me.SimpleButton17.Location = New System.Drawing.Point(25, 459)
        Me.SimpleButton17.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton17.Name = "SimpleButton17"
        Me.SimpleButton17.Size = New System.Drawing.Size(306, 52)
        Me.SimpleButton17.StyleController = Me.LayoutControl1
        Me.SimpleButton17.TabIndex = 23
        Me.SimpleButton17.Text = "Click for Help"
        '
        'SimpleButton16
        '
        Me.SimpleButton16.Location = New System.Drawing.Point(742, 459)
        Me.SimpleButton16.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton16.Name = "SimpleButton16"
        Me.SimpleButton16.Size = New System.Drawing.Size(311, 52)
        Me.SimpleButton16.StyleController = Me.LayoutControl1
        Me.SimpleButton16.TabIndex = 22
        Me.SimpleButton16.Text = "Save Database Path"
        '
        'SimpleButton15
        '
        Me.SimpleButton15.Location = New System.Drawing.Point(335, 459)
        Me.SimpleButton15.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton15.Name = "SimpleButton15"
        Me.SimpleButton15.Size = New System.Drawing.Size(403, 52)
        Me.SimpleButton15.StyleController = Me.LayoutControl1
        Me.SimpleButton15.TabIndex = 21
        Me.SimpleButton15.Text = "Download Blank Database"
        '
        'tb_portfolio_database_path
        '
        Me.tb_portfolio_database_path.Location = New System.Drawing.Point(217, 415)
        Me.tb_portfolio_database_path.Margin = New System.Windows.Forms.Padding(6)
        Me.tb_portfolio_database_path.Name = "tb_portfolio_database_path"
        Me.tb_portfolio_database_path.Size = New System.Drawing.Size(836, 40)
        Me.tb_portfolio_database_path.TabIndex = 20
        '
        'SimpleButton_ClearCacheFile
        '
        Me.SimpleButton_ClearCacheFile.Location = New System.Drawing.Point(744, 100)
        Me.SimpleButton_ClearCacheFile.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton_ClearCacheFile.Name = "SimpleButton_ClearCacheFile"
        Me.SimpleButton_ClearCacheFile.Size = New System.Drawing.Size(262, 52)
        Me.SimpleButton_ClearCacheFile.StyleController = Me.LayoutControl1
        Me.SimpleButton_ClearCacheFile.TabIndex = 19
        Me.SimpleButton_ClearCacheFile.Text = "Clear Cache File"
        Me.SimpleButton_ClearCacheFile.Visible = False
        '
        'LayoutControl6
        '
        Me.LayoutControl6.Controls.Add(Me.RadioGroup1)
        Me.LayoutControl6.Location = New System.Drawing.Point(12, 528)
        Me.LayoutControl6.Margin = New System.Windows.Forms.Padding(6)
        Me.LayoutControl6.Name = "LayoutControl6"
        Me.LayoutControl6.Root = Me.Root
        Me.LayoutControl6.Size = New System.Drawing.Size(1054, 195)
        Me.LayoutControl6.TabIndex = 18
        Me.LayoutControl6.Text = "LayoutControl6"
        '
        'RadioGroup1
        '
        Me.RadioGroup1.Location = New System.Drawing.Point(12, 54)
        Me.RadioGroup1.Margin = New System.Windows.Forms.Padding(6)
        Me.RadioGroup1.Name = "RadioGroup1"
        Me.RadioGroup1.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioGroup1.Properties.Appearance.Options.UseFont = True
        Me.RadioGroup1.Properties.Columns = 1
        Me.RadioGroup1.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.RadioGroup1.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem("Selection", "Selection (data will be inserted to the currently selected cell)", True, "Selection"), New DevExpress.XtraEditors.Controls.RadioGroupItem("Ask", "Ask me (you will be promted to select where to insert data)"), New DevExpress.XtraEditors.Controls.RadioGroupItem("Sheet", "New Sheet (data will be placed on a new sheet)")})
        Me.RadioGroup1.Size = New System.Drawing.Size(1030, 129)
        Me.RadioGroup1.StyleController = Me.LayoutControl6
        Me.RadioGroup1.TabIndex = 12
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem9})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(1054, 195)
        Me.Root.TextVisible = False
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.RadioGroup1
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(1034, 175)
        Me.LayoutControlItem9.Text = "Data Placement"
        Me.LayoutControlItem9.TextLocation = DevExpress.Utils.Locations.Right
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(207, 39)
        '
        'SimpleButton_ClearCache
        '
        Me.SimpleButton_ClearCache.Location = New System.Drawing.Point(497, 77)
        Me.SimpleButton_ClearCache.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton_ClearCache.Name = "SimpleButton_ClearCache"
        Me.SimpleButton_ClearCache.Size = New System.Drawing.Size(556, 52)
        Me.SimpleButton_ClearCache.StyleController = Me.LayoutControl1
        ToolTipTitleItem1.Text = "Clear Cache"
        ToolTipItem1.LeftIndent = 6
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.SimpleButton_ClearCache.SuperTip = SuperToolTip1
        Me.SimpleButton_ClearCache.TabIndex = 17
        Me.SimpleButton_ClearCache.Text = "Clear Cache"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Appearance.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SimpleButton1.Appearance.Options.UseFont = True
        Me.SimpleButton1.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        Me.SimpleButton1.ImageOptions.Image = CType(resources.GetObject("SimpleButton1.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton1.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.SimpleButton1.ImageOptions.ImageToTextIndent = 20
        Me.SimpleButton1.Location = New System.Drawing.Point(12, 737)
        Me.SimpleButton1.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(1054, 52)
        Me.SimpleButton1.StyleController = Me.LayoutControl1
        Me.SimpleButton1.TabIndex = 6
        Me.SimpleButton1.Text = "Save"
        '
        'cbMultiMode
        '
        Me.cbMultiMode.Location = New System.Drawing.Point(25, 295)
        Me.cbMultiMode.Margin = New System.Windows.Forms.Padding(6)
        Me.cbMultiMode.Name = "cbMultiMode"
        Me.cbMultiMode.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMultiMode.Properties.Appearance.Options.UseFont = True
        Me.cbMultiMode.Properties.Caption = "Run technical analysis in Multiple Mode"
        Me.cbMultiMode.Size = New System.Drawing.Size(1028, 38)
        Me.cbMultiMode.StyleController = Me.LayoutControl1
        Me.cbMultiMode.TabIndex = 8
        '
        'cbPlaceHeaders
        '
        Me.cbPlaceHeaders.Location = New System.Drawing.Point(25, 253)
        Me.cbPlaceHeaders.Margin = New System.Windows.Forms.Padding(6)
        Me.cbPlaceHeaders.Name = "cbPlaceHeaders"
        Me.cbPlaceHeaders.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPlaceHeaders.Properties.Appearance.Options.UseFont = True
        Me.cbPlaceHeaders.Properties.Caption = "Place headers on Technical Analysis results"
        Me.cbPlaceHeaders.Size = New System.Drawing.Size(1028, 38)
        Me.cbPlaceHeaders.StyleController = Me.LayoutControl1
        Me.cbPlaceHeaders.TabIndex = 7
        '
        'cbCheckUpdates
        '
        Me.cbCheckUpdates.Location = New System.Drawing.Point(25, 77)
        Me.cbCheckUpdates.Margin = New System.Windows.Forms.Padding(6)
        Me.cbCheckUpdates.Name = "cbCheckUpdates"
        Me.cbCheckUpdates.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCheckUpdates.Properties.Appearance.Options.UseFont = True
        Me.cbCheckUpdates.Properties.Caption = "Check for updates when app loads"
        Me.cbCheckUpdates.Size = New System.Drawing.Size(468, 38)
        Me.cbCheckUpdates.StyleController = Me.LayoutControl1
        Me.cbCheckUpdates.TabIndex = 5
        '
        'cbUseDefault
        '
        Me.cbUseDefault.Location = New System.Drawing.Point(25, 211)
        Me.cbUseDefault.Margin = New System.Windows.Forms.Padding(6)
        Me.cbUseDefault.Name = "cbUseDefault"
        Me.cbUseDefault.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbUseDefault.Properties.Appearance.Options.UseFont = True
        Me.cbUseDefault.Properties.Caption = "Use default values for Technical Analysis inputs"
        Me.cbUseDefault.Size = New System.Drawing.Size(1028, 38)
        Me.cbUseDefault.StyleController = Me.LayoutControl1
        Me.cbUseDefault.TabIndex = 4
        '
        'LayoutControlItem44
        '
        Me.LayoutControlItem44.Control = Me.SimpleButton_ClearCacheFile
        Me.LayoutControlItem44.Location = New System.Drawing.Point(348, 0)
        Me.LayoutControlItem44.Name = "LayoutControlItem44"
        Me.LayoutControlItem44.Size = New System.Drawing.Size(135, 30)
        Me.LayoutControlItem44.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem44.TextVisible = False
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2, Me.LayoutControlGroup3, Me.LayoutControlGroup5, Me.LayoutControlItem3, Me.LayoutControlItem25, Me.EmptySpaceItem2})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(1078, 801)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.CustomizationFormText = "Technical Analysis"
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem4, Me.LayoutControlItem5})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 134)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(1058, 204)
        Me.LayoutControlGroup2.Text = "Technical Analysis"
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.cbUseDefault
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(1032, 42)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.cbPlaceHeaders
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 42)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(1032, 42)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.cbMultiMode
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 84)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(1032, 42)
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem8, Me.LayoutControlItem64, Me.LayoutControlItem7, Me.LayoutControlItem65})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 338)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(1058, 178)
        Me.LayoutControlGroup3.Text = "Portfolio Management Database"
        Me.LayoutControlGroup3.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.tb_portfolio_database_path
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(1032, 44)
        Me.LayoutControlItem8.Text = "Database Path"
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(189, 39)
        '
        'LayoutControlItem64
        '
        Me.LayoutControlItem64.Control = Me.SimpleButton15
        Me.LayoutControlItem64.Location = New System.Drawing.Point(310, 44)
        Me.LayoutControlItem64.Name = "LayoutControlItem64"
        Me.LayoutControlItem64.Size = New System.Drawing.Size(407, 56)
        Me.LayoutControlItem64.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem64.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.SimpleButton16
        Me.LayoutControlItem7.Location = New System.Drawing.Point(717, 44)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(315, 56)
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextVisible = False
        '
        'LayoutControlItem65
        '
        Me.LayoutControlItem65.Control = Me.SimpleButton17
        Me.LayoutControlItem65.Location = New System.Drawing.Point(0, 44)
        Me.LayoutControlItem65.Name = "LayoutControlItem65"
        Me.LayoutControlItem65.Size = New System.Drawing.Size(310, 56)
        Me.LayoutControlItem65.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem65.TextVisible = False
        '
        'LayoutControlGroup5
        '
        Me.LayoutControlGroup5.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutControlItem24})
        Me.LayoutControlGroup5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup5.Name = "LayoutControlGroup5"
        Me.LayoutControlGroup5.Size = New System.Drawing.Size(1058, 134)
        Me.LayoutControlGroup5.Text = "General Settings"
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.cbCheckUpdates
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(472, 56)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem24
        '
        Me.LayoutControlItem24.Control = Me.SimpleButton_ClearCache
        Me.LayoutControlItem24.Location = New System.Drawing.Point(472, 0)
        Me.LayoutControlItem24.Name = "LayoutControlItem24"
        Me.LayoutControlItem24.Size = New System.Drawing.Size(560, 56)
        Me.LayoutControlItem24.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem24.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.SimpleButton1
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 725)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(1058, 56)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutControlItem25
        '
        Me.LayoutControlItem25.Control = Me.LayoutControl6
        Me.LayoutControlItem25.Location = New System.Drawing.Point(0, 516)
        Me.LayoutControlItem25.Name = "LayoutControlItem25"
        Me.LayoutControlItem25.Size = New System.Drawing.Size(1058, 199)
        Me.LayoutControlItem25.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem25.TextVisible = False
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 715)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(1058, 10)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlGroup8
        '
        Me.LayoutControlGroup8.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup8.GroupBordersVisible = False
        Me.LayoutControlGroup8.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem11})
        Me.LayoutControlGroup8.Name = "LayoutControlGroup8"
        Me.LayoutControlGroup8.Size = New System.Drawing.Size(1102, 825)
        Me.LayoutControlGroup8.TextVisible = False
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.LayoutControl1
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(1082, 805)
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.TextVisible = False
        '
        'OpenAITabControl
        '
        Me.OpenAITabControl.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpenAITabControl.Appearance.Options.UseFont = True
        Me.OpenAITabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OpenAITabControl.Location = New System.Drawing.Point(0, 0)
        Me.OpenAITabControl.Margin = New System.Windows.Forms.Padding(6)
        Me.OpenAITabControl.Name = "OpenAITabControl"
        Me.OpenAITabControl.SelectedTabPage = Me.Social
        Me.OpenAITabControl.Size = New System.Drawing.Size(1140, 858)
        Me.OpenAITabControl.TabIndex = 1
        Me.OpenAITabControl.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.Social, Me.DataSourcesTab, Me.AnalyticsTab, Me.frm_social, Me.XtraTabPage1, Me.XtraTabPage3})
        '
        'frm_app_settings
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(192.0!, 192.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1140, 858)
        Me.Controls.Add(Me.OpenAITabControl)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(1000, 1000)
        Me.Margin = New System.Windows.Forms.Padding(8)
        Me.MinimumSize = New System.Drawing.Size(580, 413)
        Me.Name = "frm_app_settings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NorriRia Settings"
        Me.XtraTabPage3.ResumeLayout(False)
        CType(Me.GroupControl7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl7.ResumeLayout(False)
        CType(Me.LayoutControl16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl16.ResumeLayout(False)
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chatgpt_text.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gptmodel_text.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem87, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem88, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem90, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem91, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem46, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage1.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.frm_social.ResumeLayout(False)
        CType(Me.LayoutControl7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl7.ResumeLayout(False)
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        CType(Me.LayoutControl9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl9.ResumeLayout(False)
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stck_twts_cde.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.twtr_txt_jnr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        CType(Me.LayoutControl8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl8.ResumeLayout(False)
        CType(Me.twtr_accss_tkn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.twtr_cnsmr_scrt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.twtr_cnsmr_k.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.twtr_accss_tkn_scrt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup11, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
