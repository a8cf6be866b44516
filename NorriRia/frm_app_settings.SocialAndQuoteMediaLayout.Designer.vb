Partial Class frm_app_settings
    Inherits DevExpress.XtraEditors.XtraForm
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_app_settings))
        Me.CheckEdit1.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckEdit1.Properties.Appearance.Options.UseFont = True
        Me.CheckEdit1.Properties.Caption = "Send with media"
        Me.CheckEdit1.Size = New System.Drawing.Size(548, 45)
        Me.CheckEdit1.StyleController = Me.LayoutControl7
        Me.CheckEdit1.TabIndex = 10
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.LayoutControl9)
        Me.GroupControl2.Location = New System.Drawing.Point(12, 568)
        Me.GroupControl2.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(1112, 302)
        Me.GroupControl2.TabIndex = 12
        Me.GroupControl2.Text = "StockTwits Credentials"
        '
        'LayoutControl9
        '
        Me.LayoutControl9.Controls.Add(Me.TextEdit1)
        Me.LayoutControl9.Controls.Add(Me.SimpleButton9)
        Me.LayoutControl9.Controls.Add(Me.stck_twts_cde)
        Me.LayoutControl9.Controls.Add(Me.SimpleButton8)
        Me.LayoutControl9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl9.Location = New System.Drawing.Point(3, 55)
        Me.LayoutControl9.Margin = New System.Windows.Forms.Padding(6)
        Me.LayoutControl9.Name = "LayoutControl9"
        Me.LayoutControl9.Root = Me.LayoutControlGroup13
        Me.LayoutControl9.Size = New System.Drawing.Size(1106, 244)
        Me.LayoutControl9.TabIndex = 12
        Me.LayoutControl9.Text = "LayoutControl9"
        '
        'TextEdit1
        '
        Me.TextEdit1.Enabled = False
        Me.TextEdit1.Location = New System.Drawing.Point(319, 124)
        Me.TextEdit1.Margin = New System.Windows.Forms.Padding(6)
        Me.TextEdit1.Name = "TextEdit1"
        Me.TextEdit1.Size = New System.Drawing.Size(775, 54)
        Me.TextEdit1.StyleController = Me.LayoutControl9
        Me.TextEdit1.TabIndex = 15
        '
        'SimpleButton9
        '
        Me.SimpleButton9.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SimpleButton9.Appearance.Options.UseFont = True
        Me.SimpleButton9.Appearance.Options.UseTextOptions = True
        Me.SimpleButton9.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.SimpleButton9.Location = New System.Drawing.Point(12, 12)
        Me.SimpleButton9.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton9.Name = "SimpleButton9"
        Me.SimpleButton9.Size = New System.Drawing.Size(1082, 50)
        Me.SimpleButton9.StyleController = Me.LayoutControl9
        Me.SimpleButton9.TabIndex = 13
        Me.SimpleButton9.Text = "Step 1) Click Here to Connect to StockTwits"
        '
        'stck_twts_cde
        '
        Me.stck_twts_cde.Location = New System.Drawing.Point(319, 66)
        Me.stck_twts_cde.Margin = New System.Windows.Forms.Padding(6)
        Me.stck_twts_cde.Name = "stck_twts_cde"
        Me.stck_twts_cde.Size = New System.Drawing.Size(775, 54)
        Me.stck_twts_cde.StyleController = Me.LayoutControl9
        Me.stck_twts_cde.TabIndex = 12
        '
        'SimpleButton8
        '
        Me.SimpleButton8.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SimpleButton8.Appearance.Options.UseFont = True
        Me.SimpleButton8.Appearance.Options.UseTextOptions = True
        Me.SimpleButton8.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.SimpleButton8.Location = New System.Drawing.Point(12, 182)
        Me.SimpleButton8.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton8.Name = "SimpleButton8"
        Me.SimpleButton8.Size = New System.Drawing.Size(1082, 50)
        Me.SimpleButton8.StyleController = Me.LayoutControl9
        Me.SimpleButton8.TabIndex = 11
        Me.SimpleButton8.Text = "Step 2) Save StockTwits Credentials"
        '
        'LayoutControlGroup13
        '
        Me.LayoutControlGroup13.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup13.GroupBordersVisible = False
        Me.LayoutControlGroup13.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem34, Me.LayoutControlItem36, Me.LayoutControlItem37, Me.LayoutControlItem39})
        Me.LayoutControlGroup13.Name = "LayoutControlGroup13"
        Me.LayoutControlGroup13.Size = New System.Drawing.Size(1106, 244)
        Me.LayoutControlGroup13.TextVisible = False
        '
        'LayoutControlItem34
        '
        Me.LayoutControlItem34.Control = Me.SimpleButton8
        Me.LayoutControlItem34.Location = New System.Drawing.Point(0, 170)
        Me.LayoutControlItem34.Name = "LayoutControlItem34"
        Me.LayoutControlItem34.Size = New System.Drawing.Size(1086, 54)
        Me.LayoutControlItem34.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem34.TextVisible = False
        '
        'LayoutControlItem36
        '
        Me.LayoutControlItem36.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem36.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem36.Control = Me.stck_twts_cde
        Me.LayoutControlItem36.Location = New System.Drawing.Point(0, 54)
        Me.LayoutControlItem36.Name = "LayoutControlItem36"
        Me.LayoutControlItem36.Size = New System.Drawing.Size(1086, 58)
        Me.LayoutControlItem36.Text = "Paste the Code here"
        Me.LayoutControlItem36.TextSize = New System.Drawing.Size(304, 37)
        '
        'LayoutControlItem37
        '
        Me.LayoutControlItem37.Control = Me.SimpleButton9
        Me.LayoutControlItem37.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem37.Name = "LayoutControlItem37"
        Me.LayoutControlItem37.Size = New System.Drawing.Size(1086, 54)
        Me.LayoutControlItem37.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem37.TextVisible = False
        '
        'LayoutControlItem39
        '
        Me.LayoutControlItem39.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem39.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem39.Control = Me.TextEdit1
        Me.LayoutControlItem39.Location = New System.Drawing.Point(0, 112)
        Me.LayoutControlItem39.Name = "LayoutControlItem39"
        Me.LayoutControlItem39.Size = New System.Drawing.Size(1086, 58)
        Me.LayoutControlItem39.Text = "Access Code (Automatic)"
        Me.LayoutControlItem39.TextSize = New System.Drawing.Size(304, 37)
        '
        'twtr_txt_jnr
        '
        Me.twtr_txt_jnr.Location = New System.Drawing.Point(169, 77)
        Me.twtr_txt_jnr.Margin = New System.Windows.Forms.Padding(6)
        Me.twtr_txt_jnr.Name = "twtr_txt_jnr"
        Me.twtr_txt_jnr.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.twtr_txt_jnr.Properties.Appearance.Options.UseFont = True
        Me.twtr_txt_jnr.Properties.NullText = " "
        Me.twtr_txt_jnr.Size = New System.Drawing.Size(390, 52)
        Me.twtr_txt_jnr.StyleController = Me.LayoutControl7
        Me.twtr_txt_jnr.TabIndex = 9
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.LayoutControl8)
        Me.GroupControl1.Location = New System.Drawing.Point(12, 200)
        Me.GroupControl1.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(1112, 364)
        Me.GroupControl1.TabIndex = 9
        Me.GroupControl1.Text = "Twitter Credentials"
        '
        'LayoutControl8
        '
        Me.LayoutControl8.Controls.Add(Me.bt_twitter_settings)
        Me.LayoutControl8.Controls.Add(Me.twtr_accss_tkn)
        Me.LayoutControl8.Controls.Add(Me.twtr_cnsmr_scrt)
        Me.LayoutControl8.Controls.Add(Me.twtr_cnsmr_k)
        Me.LayoutControl8.Controls.Add(Me.twtr_accss_tkn_scrt)
        Me.LayoutControl8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl8.Location = New System.Drawing.Point(3, 55)
        Me.LayoutControl8.Margin = New System.Windows.Forms.Padding(6)
        Me.LayoutControl8.Name = "LayoutControl8"
        Me.LayoutControl8.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(610, 83, 650, 400))
        Me.LayoutControl8.Root = Me.LayoutControlGroup12
        Me.LayoutControl8.Size = New System.Drawing.Size(1106, 306)
        Me.LayoutControl8.TabIndex = 0
        Me.LayoutControl8.Text = "LayoutControl8"
        '
        'bt_twitter_settings
        '
        Me.bt_twitter_settings.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!)
        Me.bt_twitter_settings.Appearance.Options.UseFont = True
        Me.bt_twitter_settings.Location = New System.Drawing.Point(12, 244)
        Me.bt_twitter_settings.Margin = New System.Windows.Forms.Padding(6)
        Me.bt_twitter_settings.Name = "bt_twitter_settings"
        Me.bt_twitter_settings.Size = New System.Drawing.Size(1082, 50)
        Me.bt_twitter_settings.StyleController = Me.LayoutControl8
        Me.bt_twitter_settings.TabIndex = 8
        Me.bt_twitter_settings.Text = "Save Twitter Credentials"
        '
        'twtr_accss_tkn
        '
        Me.twtr_accss_tkn.Location = New System.Drawing.Point(264, 128)
        Me.twtr_accss_tkn.Margin = New System.Windows.Forms.Padding(6)
        Me.twtr_accss_tkn.Name = "twtr_accss_tkn"
        Me.twtr_accss_tkn.Size = New System.Drawing.Size(830, 54)
        Me.twtr_accss_tkn.StyleController = Me.LayoutControl8
        Me.twtr_accss_tkn.TabIndex = 7
        '
        'twtr_cnsmr_scrt
        '
        Me.twtr_cnsmr_scrt.Location = New System.Drawing.Point(264, 70)
        Me.twtr_cnsmr_scrt.Margin = New System.Windows.Forms.Padding(6)
        Me.twtr_cnsmr_scrt.Name = "twtr_cnsmr_scrt"
        Me.twtr_cnsmr_scrt.Size = New System.Drawing.Size(830, 54)
        Me.twtr_cnsmr_scrt.StyleController = Me.LayoutControl8
        Me.twtr_cnsmr_scrt.TabIndex = 6
        '
        'twtr_cnsmr_k
        '
        Me.twtr_cnsmr_k.Location = New System.Drawing.Point(264, 12)
        Me.twtr_cnsmr_k.Margin = New System.Windows.Forms.Padding(6)
        Me.twtr_cnsmr_k.Name = "twtr_cnsmr_k"
        Me.twtr_cnsmr_k.Size = New System.Drawing.Size(830, 54)
        Me.twtr_cnsmr_k.StyleController = Me.LayoutControl8
        Me.twtr_cnsmr_k.TabIndex = 5
        '
        'twtr_accss_tkn_scrt
        '
        Me.twtr_accss_tkn_scrt.Location = New System.Drawing.Point(264, 186)
        Me.twtr_accss_tkn_scrt.Margin = New System.Windows.Forms.Padding(6)
        Me.twtr_accss_tkn_scrt.Name = "twtr_accss_tkn_scrt"
        Me.twtr_accss_tkn_scrt.Size = New System.Drawing.Size(830, 54)
        Me.twtr_accss_tkn_scrt.StyleController = Me.LayoutControl8
        Me.twtr_accss_tkn_scrt.TabIndex = 4
        '
        'LayoutControlGroup12
        '
        Me.LayoutControlGroup12.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup12.GroupBordersVisible = False
        Me.LayoutControlGroup12.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem26, Me.LayoutControlItem27, Me.LayoutControlItem28, Me.LayoutControlItem29, Me.LayoutControlItem30})
        Me.LayoutControlGroup12.Name = "Root"
        Me.LayoutControlGroup12.Size = New System.Drawing.Size(1106, 306)
        Me.LayoutControlGroup12.TextVisible = False
        '
        'LayoutControlItem26
        '
        Me.LayoutControlItem26.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 11.25!)
        Me.LayoutControlItem26.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem26.Control = Me.twtr_accss_tkn_scrt
        Me.LayoutControlItem26.Location = New System.Drawing.Point(0, 174)
        Me.LayoutControlItem26.Name = "LayoutControlItem26"
        Me.LayoutControlItem26.Size = New System.Drawing.Size(1086, 58)
        Me.LayoutControlItem26.Text = "Access Token Secret"
        Me.LayoutControlItem26.TextSize = New System.Drawing.Size(249, 37)
        '
        'LayoutControlItem27
        '
        Me.LayoutControlItem27.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 11.25!)
        Me.LayoutControlItem27.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem27.Control = Me.twtr_cnsmr_k
        Me.LayoutControlItem27.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem27.Name = "LayoutControlItem27"
        Me.LayoutControlItem27.Size = New System.Drawing.Size(1086, 58)
        Me.LayoutControlItem27.Text = "Consumer Key"
        Me.LayoutControlItem27.TextSize = New System.Drawing.Size(249, 37)
        '
        'LayoutControlItem28
        '
        Me.LayoutControlItem28.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 11.25!)
        Me.LayoutControlItem28.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem28.Control = Me.twtr_cnsmr_scrt
        Me.LayoutControlItem28.Location = New System.Drawing.Point(0, 58)
        Me.LayoutControlItem28.Name = "LayoutControlItem28"
        Me.LayoutControlItem28.Size = New System.Drawing.Size(1086, 58)
        Me.LayoutControlItem28.Text = "Consumer Secret"
        Me.LayoutControlItem28.TextSize = New System.Drawing.Size(249, 37)
        '
        'LayoutControlItem29
        '
        Me.LayoutControlItem29.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 11.25!)
        Me.LayoutControlItem29.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem29.Control = Me.twtr_accss_tkn
        Me.LayoutControlItem29.Location = New System.Drawing.Point(0, 116)
        Me.LayoutControlItem29.Name = "LayoutControlItem29"
        Me.LayoutControlItem29.Size = New System.Drawing.Size(1086, 58)
        Me.LayoutControlItem29.Text = "Access Token"
        Me.LayoutControlItem29.TextSize = New System.Drawing.Size(249, 37)
        '
        'LayoutControlItem30
        '
        Me.LayoutControlItem30.Control = Me.bt_twitter_settings
        Me.LayoutControlItem30.Location = New System.Drawing.Point(0, 232)
        Me.LayoutControlItem30.Name = "LayoutControlItem30"
        Me.LayoutControlItem30.Size = New System.Drawing.Size(1086, 54)
        Me.LayoutControlItem30.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem30.TextVisible = False
        '
        'LayoutControlGroup11
        '
        Me.LayoutControlGroup11.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup11.GroupBordersVisible = False
        Me.LayoutControlGroup11.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem31, Me.LayoutControlItem35, Me.LayoutControlGroup14})
        Me.LayoutControlGroup11.Name = "Root"
        Me.LayoutControlGroup11.Size = New System.Drawing.Size(1136, 882)
        Me.LayoutControlGroup11.TextVisible = False
        '
        'LayoutControlItem31
        '
        Me.LayoutControlItem31.Control = Me.GroupControl1
        Me.LayoutControlItem31.Location = New System.Drawing.Point(0, 188)
        Me.LayoutControlItem31.Name = "LayoutControlItem31"
        Me.LayoutControlItem31.Size = New System.Drawing.Size(1116, 368)
        Me.LayoutControlItem31.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem31.TextVisible = False
        '
        'LayoutControlItem35
        '
        Me.LayoutControlItem35.Control = Me.GroupControl2
        Me.LayoutControlItem35.Location = New System.Drawing.Point(0, 556)
        Me.LayoutControlItem35.Name = "LayoutControlItem35"
        Me.LayoutControlItem35.Size = New System.Drawing.Size(1116, 306)
        Me.LayoutControlItem35.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem35.TextVisible = False
        '
        'LayoutControlGroup14
        '
        Me.LayoutControlGroup14.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem32, Me.LayoutControlItem33, Me.LayoutControlItem38})
        Me.LayoutControlGroup14.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup14.Name = "LayoutControlGroup14"
        Me.LayoutControlGroup14.Size = New System.Drawing.Size(1116, 188)
        Me.LayoutControlGroup14.Text = "General Settings"
        '
        'LayoutControlItem32
        '
        Me.LayoutControlItem32.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem32.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem32.Control = Me.twtr_txt_jnr
        Me.LayoutControlItem32.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem32.Name = "LayoutControlItem32"
        Me.LayoutControlItem32.Size = New System.Drawing.Size(538, 56)
        Me.LayoutControlItem32.Text = "Join text by"
        Me.LayoutControlItem32.TextSize = New System.Drawing.Size(141, 37)
        '
        'LayoutControlItem33
        '
        Me.LayoutControlItem33.Control = Me.CheckEdit1
        Me.LayoutControlItem33.Location = New System.Drawing.Point(538, 0)
        Me.LayoutControlItem33.Name = "LayoutControlItem33"
        Me.LayoutControlItem33.Size = New System.Drawing.Size(552, 56)
        Me.LayoutControlItem33.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem33.TextVisible = False
        '
        'LayoutControlItem38
        '
        Me.LayoutControlItem38.Control = Me.SimpleButton10
        Me.LayoutControlItem38.Location = New System.Drawing.Point(0, 56)
        Me.LayoutControlItem38.Name = "LayoutControlItem38"
        Me.LayoutControlItem38.Size = New System.Drawing.Size(1090, 54)
        Me.LayoutControlItem38.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem38.TextVisible = False
        '
        'AnalyticsTab
        '
        Me.AnalyticsTab.Controls.Add(Me.XtraTabControl2)
        Me.AnalyticsTab.Margin = New System.Windows.Forms.Padding(6)
        Me.AnalyticsTab.Name = "AnalyticsTab"
        Me.AnalyticsTab.PageVisible = False
        Me.AnalyticsTab.Size = New System.Drawing.Size(1136, 799)
        Me.AnalyticsTab.Text = "Analytics && Artificial Inteligence"
        '
        'XtraTabControl2
        '
        Me.XtraTabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl2.Location = New System.Drawing.Point(0, 0)
        Me.XtraTabControl2.Margin = New System.Windows.Forms.Padding(6)
        Me.XtraTabControl2.Name = "XtraTabControl2"
        Me.XtraTabControl2.SelectedTabPage = Me.UptrendDowntrendTab
        Me.XtraTabControl2.Size = New System.Drawing.Size(1136, 799)
        Me.XtraTabControl2.TabIndex = 0
        Me.XtraTabControl2.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.UptrendDowntrendTab})
        '
        'UptrendDowntrendTab
        '
        Me.UptrendDowntrendTab.Controls.Add(Me.LayoutControl15)
        Me.UptrendDowntrendTab.Controls.Add(Me.XtraUserControl1)
        Me.UptrendDowntrendTab.Margin = New System.Windows.Forms.Padding(6)
        Me.UptrendDowntrendTab.Name = "UptrendDowntrendTab"
        Me.UptrendDowntrendTab.Size = New System.Drawing.Size(1132, 740)
        Me.UptrendDowntrendTab.Text = "Uptrend/Downtrend"
        '
        'LayoutControl15
        '
        Me.LayoutControl15.Controls.Add(Me.UDDescriptionRichTextBox)
        Me.LayoutControl15.Controls.Add(Me.PictureBox5)
        Me.LayoutControl15.Controls.Add(Me.UDUserNameTextEdit)
        Me.LayoutControl15.Controls.Add(Me.UDPasswordTextEdit)
        Me.LayoutControl15.Controls.Add(Me.SaveUDSettingsButton)
        Me.LayoutControl15.Controls.Add(Me.TestUDConnectionButton)
        Me.LayoutControl15.Controls.Add(Me.GetUDSubscriptionButton)
        Me.LayoutControl15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl15.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl15.Margin = New System.Windows.Forms.Padding(6)
        Me.LayoutControl15.Name = "LayoutControl15"
        Me.LayoutControl15.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl15.Root = Me.LayoutControlGroup22
        Me.LayoutControl15.Size = New System.Drawing.Size(1132, 740)
        Me.LayoutControl15.TabIndex = 1
        Me.LayoutControl15.Text = "LayoutControl15"
        '
        'UDDescriptionRichTextBox
        '
        Me.UDDescriptionRichTextBox.Location = New System.Drawing.Point(12, 296)
        Me.UDDescriptionRichTextBox.Margin = New System.Windows.Forms.Padding(6)
        Me.UDDescriptionRichTextBox.Name = "UDDescriptionRichTextBox"
        Me.UDDescriptionRichTextBox.ReadOnly = True
        Me.UDDescriptionRichTextBox.Size = New System.Drawing.Size(1108, 432)
        Me.UDDescriptionRichTextBox.TabIndex = 10
        Me.UDDescriptionRichTextBox.Text = ""
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(495, 280)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox5.TabIndex = 4
        Me.PictureBox5.TabStop = False
        '
        'UDUserNameTextEdit
        '
        Me.UDUserNameTextEdit.Location = New System.Drawing.Point(656, 12)
        Me.UDUserNameTextEdit.Margin = New System.Windows.Forms.Padding(6)
        Me.UDUserNameTextEdit.Name = "UDUserNameTextEdit"
        Me.UDUserNameTextEdit.Size = New System.Drawing.Size(464, 54)
        Me.UDUserNameTextEdit.StyleController = Me.LayoutControl15
        Me.UDUserNameTextEdit.TabIndex = 5
        '
        'UDPasswordTextEdit
        '
        Me.UDPasswordTextEdit.Location = New System.Drawing.Point(656, 70)
        Me.UDPasswordTextEdit.Margin = New System.Windows.Forms.Padding(6)
        Me.UDPasswordTextEdit.Name = "UDPasswordTextEdit"
        Me.UDPasswordTextEdit.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.UDPasswordTextEdit.Size = New System.Drawing.Size(464, 54)
        Me.UDPasswordTextEdit.StyleController = Me.LayoutControl15
        Me.UDPasswordTextEdit.TabIndex = 6
        '
        'SaveUDSettingsButton
        '
        Me.SaveUDSettingsButton.Location = New System.Drawing.Point(511, 128)
        Me.SaveUDSettingsButton.Margin = New System.Windows.Forms.Padding(6)
        Me.SaveUDSettingsButton.Name = "SaveUDSettingsButton"
        Me.SaveUDSettingsButton.Size = New System.Drawing.Size(609, 52)
        Me.SaveUDSettingsButton.StyleController = Me.LayoutControl15
        Me.SaveUDSettingsButton.TabIndex = 7
        Me.SaveUDSettingsButton.Text = "Save"
        '
        'TestUDConnectionButton
        '
        Me.TestUDConnectionButton.Location = New System.Drawing.Point(511, 184)
        Me.TestUDConnectionButton.Margin = New System.Windows.Forms.Padding(6)
        Me.TestUDConnectionButton.Name = "TestUDConnectionButton"
        Me.TestUDConnectionButton.Size = New System.Drawing.Size(609, 52)
        Me.TestUDConnectionButton.StyleController = Me.LayoutControl15
        Me.TestUDConnectionButton.TabIndex = 8
        Me.TestUDConnectionButton.Text = "Test Connection"
        '
        'GetUDSubscriptionButton
        '
        Me.GetUDSubscriptionButton.Location = New System.Drawing.Point(511, 240)
        Me.GetUDSubscriptionButton.Margin = New System.Windows.Forms.Padding(6)
        Me.GetUDSubscriptionButton.Name = "GetUDSubscriptionButton"
        Me.GetUDSubscriptionButton.Size = New System.Drawing.Size(609, 52)
        Me.GetUDSubscriptionButton.StyleController = Me.LayoutControl15
        Me.GetUDSubscriptionButton.TabIndex = 9
        Me.GetUDSubscriptionButton.Text = "Get Subscription"
        '
        'LayoutControlGroup22
        '
        Me.LayoutControlGroup22.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup22.GroupBordersVisible = False
        Me.LayoutControlGroup22.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem80, Me.LayoutControlItem81, Me.LayoutControlItem82, Me.LayoutControlItem83, Me.LayoutControlItem84, Me.LayoutControlItem85, Me.LayoutControlItem86})
        Me.LayoutControlGroup22.Name = "LayoutControlGroup22"
        Me.LayoutControlGroup22.Size = New System.Drawing.Size(1132, 740)
        Me.LayoutControlGroup22.TextVisible = False
        '
        'LayoutControlItem80
        '
        Me.LayoutControlItem80.Control = Me.PictureBox5
        Me.LayoutControlItem80.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem80.Name = "LayoutControlItem80"
        Me.LayoutControlItem80.Size = New System.Drawing.Size(499, 284)
        Me.LayoutControlItem80.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem80.TextVisible = False
        '
        'LayoutControlItem81
        '
        Me.LayoutControlItem81.Control = Me.UDUserNameTextEdit
        Me.LayoutControlItem81.Location = New System.Drawing.Point(499, 0)
        Me.LayoutControlItem81.Name = "LayoutControlItem81"
        Me.LayoutControlItem81.Size = New System.Drawing.Size(613, 58)
        Me.LayoutControlItem81.Text = "User name"
        Me.LayoutControlItem81.TextSize = New System.Drawing.Size(142, 39)
        '
        'LayoutControlItem82
        '
        Me.LayoutControlItem82.Control = Me.UDPasswordTextEdit
        Me.LayoutControlItem82.Location = New System.Drawing.Point(499, 58)
        Me.LayoutControlItem82.Name = "LayoutControlItem82"
        Me.LayoutControlItem82.Size = New System.Drawing.Size(613, 58)
        Me.LayoutControlItem82.Text = "Password"
        Me.LayoutControlItem82.TextSize = New System.Drawing.Size(142, 39)
        '
        'LayoutControlItem83
        '
        Me.LayoutControlItem83.Control = Me.SaveUDSettingsButton
        Me.LayoutControlItem83.Location = New System.Drawing.Point(499, 116)
        Me.LayoutControlItem83.Name = "LayoutControlItem83"
        Me.LayoutControlItem83.Size = New System.Drawing.Size(613, 56)
        Me.LayoutControlItem83.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem83.TextVisible = False
        '
        'LayoutControlItem84
        '
        Me.LayoutControlItem84.Control = Me.TestUDConnectionButton
        Me.LayoutControlItem84.Location = New System.Drawing.Point(499, 172)
        Me.LayoutControlItem84.Name = "LayoutControlItem84"
        Me.LayoutControlItem84.Size = New System.Drawing.Size(613, 56)
        Me.LayoutControlItem84.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem84.TextVisible = False
        '
        'LayoutControlItem85
        '
        Me.LayoutControlItem85.Control = Me.GetUDSubscriptionButton
        Me.LayoutControlItem85.Location = New System.Drawing.Point(499, 228)
        Me.LayoutControlItem85.Name = "LayoutControlItem85"
        Me.LayoutControlItem85.Size = New System.Drawing.Size(613, 56)
        Me.LayoutControlItem85.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem85.TextVisible = False
        '
        'LayoutControlItem86
        '
        Me.LayoutControlItem86.Control = Me.UDDescriptionRichTextBox
        Me.LayoutControlItem86.Location = New System.Drawing.Point(0, 284)
        Me.LayoutControlItem86.Name = "LayoutControlItem86"
        Me.LayoutControlItem86.Size = New System.Drawing.Size(1112, 436)
        Me.LayoutControlItem86.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem86.TextVisible = False
        '
        'XtraUserControl1
        '
        Me.XtraUserControl1.Location = New System.Drawing.Point(4094, 3342)
        Me.XtraUserControl1.Margin = New System.Windows.Forms.Padding(6)
        Me.XtraUserControl1.Name = "XtraUserControl1"
        Me.XtraUserControl1.Size = New System.Drawing.Size(2292, 2292)
        Me.XtraUserControl1.TabIndex = 0
        '
        'DataSourcesTab
        '
        Me.DataSourcesTab.Appearance.PageClient.BackColor = System.Drawing.Color.White
        Me.DataSourcesTab.Appearance.PageClient.Options.UseBackColor = True
        Me.DataSourcesTab.Controls.Add(Me.XtraTabControl_DataSubscription)
        Me.DataSourcesTab.Margin = New System.Windows.Forms.Padding(6)
        Me.DataSourcesTab.Name = "DataSourcesTab"
        Me.DataSourcesTab.Size = New System.Drawing.Size(1136, 799)
        Me.DataSourcesTab.Text = "Data Subscriptions"
        '
        'XtraTabControl_DataSubscription
        '
        Me.XtraTabControl_DataSubscription.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(88, Byte), Integer))
        Me.XtraTabControl_DataSubscription.Appearance.Options.UseBackColor = True
        Me.XtraTabControl_DataSubscription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl_DataSubscription.Location = New System.Drawing.Point(0, 0)
        Me.XtraTabControl_DataSubscription.Margin = New System.Windows.Forms.Padding(6)
        Me.XtraTabControl_DataSubscription.Name = "XtraTabControl_DataSubscription"
        Me.XtraTabControl_DataSubscription.SelectedTabPage = Me.XtraTab_DSQuoteMedia
        Me.XtraTabControl_DataSubscription.Size = New System.Drawing.Size(1136, 799)
        Me.XtraTabControl_DataSubscription.TabIndex = 8
        Me.XtraTabControl_DataSubscription.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTab_DSQuoteMedia, Me.XtraTab_DSBarchart, Me.XtraTab_DSIntrinio, Me.XtraTab_Benzinga, Me.XtraTabPage2})
        '
        'XtraTab_DSQuoteMedia
        '
        Me.XtraTab_DSQuoteMedia.Controls.Add(Me.LayoutControl_QuoteMediaNew)
        Me.XtraTab_DSQuoteMedia.Margin = New System.Windows.Forms.Padding(6)
        Me.XtraTab_DSQuoteMedia.Name = "XtraTab_DSQuoteMedia"
        Me.XtraTab_DSQuoteMedia.Size = New System.Drawing.Size(1132, 740)
        Me.XtraTab_DSQuoteMedia.Text = "QuoteMedia"
        '
        'LayoutControl_QuoteMediaNew
        '
        Me.LayoutControl_QuoteMediaNew.Controls.Add(Me.LayoutControl10)
        Me.LayoutControl_QuoteMediaNew.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl_QuoteMediaNew.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl_QuoteMediaNew.Margin = New System.Windows.Forms.Padding(6)
        Me.LayoutControl_QuoteMediaNew.Name = "LayoutControl_QuoteMediaNew"
        Me.LayoutControl_QuoteMediaNew.Root = Me.LayoutControlGroup18
        Me.LayoutControl_QuoteMediaNew.Size = New System.Drawing.Size(1132, 740)
        Me.LayoutControl_QuoteMediaNew.TabIndex = 8
        Me.LayoutControl_QuoteMediaNew.Text = "LayoutControl5"
        '
        'LayoutControl10
        '
        Me.LayoutControl10.Controls.Add(Me.GroupControl4)
        Me.LayoutControl10.Location = New System.Drawing.Point(12, 12)
        Me.LayoutControl10.Margin = New System.Windows.Forms.Padding(6)
        Me.LayoutControl10.Name = "LayoutControl10"
        Me.LayoutControl10.Root = Me.LayoutControlGroup17
        Me.LayoutControl10.Size = New System.Drawing.Size(1108, 716)
        Me.LayoutControl10.TabIndex = 5
        Me.LayoutControl10.Text = "LayoutControl4"
        '
        'GroupControl4
        '
        Me.GroupControl4.Controls.Add(Me.LayoutControl11)
        Me.GroupControl4.Location = New System.Drawing.Point(12, 12)
        Me.GroupControl4.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupControl4.Name = "GroupControl4"
        Me.GroupControl4.Size = New System.Drawing.Size(1084, 692)
        Me.GroupControl4.TabIndex = 1
        Me.GroupControl4.Text = "QuoteMedia API Configuration"
        '
        'LayoutControl11
        '
        Me.LayoutControl11.Controls.Add(Me.DataCenterRadioGroup)
        Me.LayoutControl11.Controls.Add(Me.CheckEdit_professional_mode)
        Me.LayoutControl11.Controls.Add(Me.CheckEdit_QM_Data_Replace_Warning)
        Me.LayoutControl11.Controls.Add(Me.SimpleButton_QM_Knowledgebase)
        Me.LayoutControl11.Controls.Add(Me.SimpleButton_QM_GetSubscription)
        Me.LayoutControl11.Controls.Add(Me.Button_QM_Reset)
        Me.LayoutControl11.Controls.Add(Me.PictureBox1)
        Me.LayoutControl11.Controls.Add(Me.Button_QM_Test)
        Me.LayoutControl11.Controls.Add(Me.qm_password)
        Me.LayoutControl11.Controls.Add(Me.qm_username)
        Me.LayoutControl11.Controls.Add(Me.Button_QM_Save)
        Me.LayoutControl11.Controls.Add(Me.RichTextBox3)
        Me.LayoutControl11.Controls.Add(Me.RichTextBox4)
        Me.LayoutControl11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl11.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem50})
        Me.LayoutControl11.Location = New System.Drawing.Point(3, 55)
        Me.LayoutControl11.Margin = New System.Windows.Forms.Padding(6)
        Me.LayoutControl11.Name = "LayoutControl11"
        Me.LayoutControl11.Root = Me.LayoutControlGroup16
        Me.LayoutControl11.Size = New System.Drawing.Size(1078, 634)
        Me.LayoutControl11.TabIndex = 0
        Me.LayoutControl11.Text = "LayoutControl3"
        '
        'DataCenterRadioGroup
        '
        Me.DataCenterRadioGroup.Location = New System.Drawing.Point(164, 347)
        Me.DataCenterRadioGroup.Margin = New System.Windows.Forms.Padding(6)
        Me.DataCenterRadioGroup.Name = "DataCenterRadioGroup"
        Me.DataCenterRadioGroup.Properties.Columns = 2
        Me.DataCenterRadioGroup.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(1S, Short), "East Coast"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(0S, Short), "West Coast")})
        Me.DataCenterRadioGroup.Size = New System.Drawing.Size(902, 78)
        Me.DataCenterRadioGroup.StyleController = Me.LayoutControl11
        Me.DataCenterRadioGroup.TabIndex = 16
        '
        'CheckEdit_professional_mode
        '
        Me.CheckEdit_professional_mode.Location = New System.Drawing.Point(12, 429)
        Me.CheckEdit_professional_mode.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckEdit_professional_mode.Name = "CheckEdit_professional_mode"
        Me.CheckEdit_professional_mode.Properties.Caption = "Quotemedia - Professional User Mode"
        Me.CheckEdit_professional_mode.Size = New System.Drawing.Size(1054, 47)
        Me.CheckEdit_professional_mode.StyleController = Me.LayoutControl11
        Me.CheckEdit_professional_mode.TabIndex = 15
        Me.CheckEdit_professional_mode.ToolTip = "Select this checkbox and click on Save button, if you are a professional user acc" & "ount from Quotemedia"
        '
        'CheckEdit_QM_Data_Replace_Warning
        '
        Me.CheckEdit_QM_Data_Replace_Warning.Location = New System.Drawing.Point(12, 296)
        Me.CheckEdit_QM_Data_Replace_Warning.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckEdit_QM_Data_Replace_Warning.Name = "CheckEdit_QM_Data_Replace_Warning"
        Me.CheckEdit_QM_Data_Replace_Warning.Properties.Caption = "Show the warning when replacing the data in cells below the active cell"
        Me.CheckEdit_QM_Data_Replace_Warning.Size = New System.Drawing.Size(1054, 47)
        Me.CheckEdit_QM_Data_Replace_Warning.StyleController = Me.LayoutControl11
        Me.CheckEdit_QM_Data_Replace_Warning.TabIndex = 14
        '
        'SimpleButton_QM_Knowledgebase
        '
        Me.SimpleButton_QM_Knowledgebase.Location = New System.Drawing.Point(12, 240)
        Me.SimpleButton_QM_Knowledgebase.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton_QM_Knowledgebase.Name = "SimpleButton_QM_Knowledgebase"
        Me.SimpleButton_QM_Knowledgebase.Size = New System.Drawing.Size(523, 52)
        Me.SimpleButton_QM_Knowledgebase.StyleController = Me.LayoutControl11
        Me.SimpleButton_QM_Knowledgebase.TabIndex = 13
        Me.SimpleButton_QM_Knowledgebase.Text = "Knowledgebase"
        '
        'SimpleButton_QM_GetSubscription
        '
        Me.SimpleButton_QM_GetSubscription.Location = New System.Drawing.Point(539, 240)
        Me.SimpleButton_QM_GetSubscription.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton_QM_GetSubscription.Name = "SimpleButton_QM_GetSubscription"
        Me.SimpleButton_QM_GetSubscription.Size = New System.Drawing.Size(527, 52)
        Me.SimpleButton_QM_GetSubscription.StyleController = Me.LayoutControl11
        Me.SimpleButton_QM_GetSubscription.TabIndex = 12
        Me.SimpleButton_QM_GetSubscription.Text = "Get Subscription Here"
        '
        'Button_QM_Reset
        '
        Me.Button_QM_Reset.Location = New System.Drawing.Point(12, 296)
        Me.Button_QM_Reset.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_QM_Reset.Name = "Button_QM_Reset"
        Me.Button_QM_Reset.Size = New System.Drawing.Size(1054, 52)
        Me.Button_QM_Reset.StyleController = Me.LayoutControl11
        Me.Button_QM_Reset.TabIndex = 17
        Me.Button_QM_Reset.Text = "Reset QuoteMedia Connection"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(523, 224)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'Button_QM_Test
        '
        Me.Button_QM_Test.Location = New System.Drawing.Point(539, 184)
        Me.Button_QM_Test.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_QM_Test.Name = "Button_QM_Test"
        Me.Button_QM_Test.Size = New System.Drawing.Size(527, 52)
        Me.Button_QM_Test.StyleController = Me.LayoutControl11
        Me.Button_QM_Test.TabIndex = 5
        Me.Button_QM_Test.Text = "Test Connection"
        '
        'qm_password
        '
        Me.qm_password.EditValue = ""
        Me.qm_password.Location = New System.Drawing.Point(691, 70)
        Me.qm_password.Margin = New System.Windows.Forms.Padding(6)
        Me.qm_password.Name = "qm_password"
        Me.qm_password.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.qm_password.Properties.Buttons.Clear()
        Me.qm_password.Properties.Buttons.Add(New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Show", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), ""))
        Me.qm_password.Size = New System.Drawing.Size(375, 54)
        Me.qm_password.StyleController = Me.LayoutControl11
        Me.qm_password.TabIndex = 2
        '
        'qm_username
        '
        Me.qm_username.Location = New System.Drawing.Point(691, 12)
        Me.qm_username.Margin = New System.Windows.Forms.Padding(6)
        Me.qm_username.Name = "qm_username"
        Me.qm_username.Size = New System.Drawing.Size(375, 54)
        Me.qm_username.StyleController = Me.LayoutControl11
        Me.qm_username.TabIndex = 1
        '
        'Button_QM_Save
        '
        Me.Button_QM_Save.Location = New System.Drawing.Point(539, 128)
        Me.Button_QM_Save.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_QM_Save.Name = "Button_QM_Save"
        Me.Button_QM_Save.Size = New System.Drawing.Size(527, 52)
        Me.Button_QM_Save.StyleController = Me.LayoutControl11
        Me.Button_QM_Save.TabIndex = 0
        Me.Button_QM_Save.Text = "Save"
        '
        'RichTextBox3
        '
        Me.RichTextBox3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox3.Location = New System.Drawing.Point(12, 480)
        Me.RichTextBox3.Margin = New System.Windows.Forms.Padding(6)
        Me.RichTextBox3.Name = "RichTextBox3"
        Me.RichTextBox3.ReadOnly = True
        Me.RichTextBox3.Size = New System.Drawing.Size(1054, 142)
        Me.RichTextBox3.TabIndex = 8
        Me.RichTextBox3.Text = resources.GetString("RichTextBox3.Text")
        '
        'RichTextBox4
        '
        Me.RichTextBox4.Location = New System.Drawing.Point(234, 276)
        Me.RichTextBox4.Margin = New System.Windows.Forms.Padding(6)
        Me.RichTextBox4.Name = "RichTextBox4"
        Me.RichTextBox4.Size = New System.Drawing.Size(668, 740)
        Me.RichTextBox4.TabIndex = 7
        Me.RichTextBox4.Text = "RichTextBox1"
        '
        'LayoutControlItem50
        '
        Me.LayoutControlItem50.Control = Me.RichTextBox4
        Me.LayoutControlItem50.Location = New System.Drawing.Point(0, 126)
        Me.LayoutControlItem50.Name = "LayoutControlItem22"
        Me.LayoutControlItem50.Size = New System.Drawing.Size(445, 376)
        Me.LayoutControlItem50.TextSize = New System.Drawing.Size(100, 40)
        '
        'LayoutControlGroup16
        '
        Me.LayoutControlGroup16.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup16.GroupBordersVisible = False
        Me.LayoutControlGroup16.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem57, Me.qm_username_label, Me.qm_password_label, Me.LayoutControlItem45, Me.LayoutControlItem51, Me.LayoutControlItem48, Me.LayoutControlItem49, Me.LayoutControlItem56, Me.LayoutControlItem_QM_Reset, Me.LayoutControlItem43, Me.LayoutControlItem6, Me.DataCenter})
        Me.LayoutControlGroup16.Name = "Root"
        Me.LayoutControlGroup16.Size = New System.Drawing.Size(1078, 634)
        Me.LayoutControlGroup16.TextVisible = False
        '
        'LayoutControlItem57
        '
        Me.LayoutControlItem57.Control = Me.RichTextBox3
        Me.LayoutControlItem57.Location = New System.Drawing.Point(0, 468)
        Me.LayoutControlItem57.Name = "LayoutControlItem23"
        Me.LayoutControlItem57.Size = New System.Drawing.Size(1058, 146)
        Me.LayoutControlItem57.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem57.TextVisible = False
        '
        'qm_username_label
        '
        Me.qm_username_label.Control = Me.qm_username
        Me.qm_username_label.Location = New System.Drawing.Point(527, 0)
        Me.qm_username_label.Name = "qm_username_label"
        Me.qm_username_label.Size = New System.Drawing.Size(531, 58)
        Me.qm_username_label.Text = "Username"
        Me.qm_username_label.TextSize = New System.Drawing.Size(149, 39)
        '
        'qm_password_label
        '
        Me.qm_password_label.Control = Me.qm_password
        Me.qm_password_label.Location = New System.Drawing.Point(527, 58)
        Me.qm_password_label.Name = "qm_password_label"
        Me.qm_password_label.Size = New System.Drawing.Size(531, 58)
        Me.qm_password_label.Text = "Password"
        Me.qm_password_label.TextSize = New System.Drawing.Size(149, 39)
        '
        'LayoutControlItem45
        '
        Me.LayoutControlItem45.Control = Me.PictureBox1
    End Sub
End Class
