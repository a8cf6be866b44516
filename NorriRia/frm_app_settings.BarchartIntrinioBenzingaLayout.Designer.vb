Partial Class frm_app_settings
    Inherits DevExpress.XtraEditors.XtraForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_app_settings))
        '
        'LayoutControlItem45
        '
        Me.LayoutControlItem45.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem45.Name = "LayoutControlItem45"
        Me.LayoutControlItem45.Size = New System.Drawing.Size(527, 228)
        Me.LayoutControlItem45.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem45.TextVisible = False
        '
        'LayoutControlItem51
        '
        Me.LayoutControlItem51.Control = Me.SimpleButton_QM_GetSubscription
        Me.LayoutControlItem51.Location = New System.Drawing.Point(527, 228)
        Me.LayoutControlItem51.Name = "LayoutControlItem51"
        Me.LayoutControlItem51.Size = New System.Drawing.Size(531, 56)
        Me.LayoutControlItem51.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem51.TextVisible = False
        '
        'LayoutControlItem48
        '
        Me.LayoutControlItem48.Control = Me.Button_QM_Save
        Me.LayoutControlItem48.Location = New System.Drawing.Point(527, 116)
        Me.LayoutControlItem48.Name = "LayoutControlItem48"
        Me.LayoutControlItem48.Size = New System.Drawing.Size(531, 56)
        Me.LayoutControlItem48.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem48.TextVisible = False
        '
        'LayoutControlItem49
        '
        Me.LayoutControlItem49.Control = Me.Button_QM_Test
        Me.LayoutControlItem49.Location = New System.Drawing.Point(527, 172)
        Me.LayoutControlItem49.Name = "LayoutControlItem49"
        Me.LayoutControlItem49.Size = New System.Drawing.Size(531, 56)
        Me.LayoutControlItem49.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem49.TextVisible = False
        '
        'LayoutControlItem56
        '
        Me.LayoutControlItem56.Control = Me.SimpleButton_QM_Knowledgebase
        Me.LayoutControlItem56.Location = New System.Drawing.Point(0, 228)
        Me.LayoutControlItem56.Name = "LayoutControlItem56"
        Me.LayoutControlItem56.Size = New System.Drawing.Size(527, 56)
        Me.LayoutControlItem56.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem56.TextVisible = False
        '
        'LayoutControlItem_QM_Reset
        '
        Me.LayoutControlItem_QM_Reset.Control = Me.Button_QM_Reset
        Me.LayoutControlItem_QM_Reset.Location = New System.Drawing.Point(0, 284)
        Me.LayoutControlItem_QM_Reset.Name = "LayoutControlItem_QM_Reset"
        Me.LayoutControlItem_QM_Reset.Size = New System.Drawing.Size(1058, 56)
        Me.LayoutControlItem_QM_Reset.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem_QM_Reset.TextVisible = False
        '
        'LayoutControlItem43
        '
        Me.LayoutControlItem43.Control = Me.CheckEdit_QM_Data_Replace_Warning
        Me.LayoutControlItem43.Location = New System.Drawing.Point(0, 284)
        Me.LayoutControlItem43.Name = "LayoutControlItem43"
        Me.LayoutControlItem43.Size = New System.Drawing.Size(1058, 51)
        Me.LayoutControlItem43.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem43.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.CheckEdit_professional_mode
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 417)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(1058, 51)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'DataCenter
        '
        Me.DataCenter.Control = Me.DataCenterRadioGroup
        Me.DataCenter.Location = New System.Drawing.Point(0, 335)
        Me.DataCenter.MaxSize = New System.Drawing.Size(0, 82)
        Me.DataCenter.MinSize = New System.Drawing.Size(264, 82)
        Me.DataCenter.Name = "DataCenter"
        Me.DataCenter.Size = New System.Drawing.Size(1058, 82)
        Me.DataCenter.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.DataCenter.TextSize = New System.Drawing.Size(149, 39)
        '
        'LayoutControlGroup17
        '
        Me.LayoutControlGroup17.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup17.GroupBordersVisible = False
        Me.LayoutControlGroup17.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem61})
        Me.LayoutControlGroup17.Name = "Root"
        Me.LayoutControlGroup17.Size = New System.Drawing.Size(1108, 716)
        Me.LayoutControlGroup17.TextVisible = False
        '
        'LayoutControlItem61
        '
        Me.LayoutControlItem61.Control = Me.GroupControl4
        Me.LayoutControlItem61.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem61.Name = "LayoutControlItem17"
        Me.LayoutControlItem61.Size = New System.Drawing.Size(1088, 696)
        Me.LayoutControlItem61.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem61.TextVisible = False
        '
        'LayoutControlGroup18
        '
        Me.LayoutControlGroup18.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup18.GroupBordersVisible = False
        Me.LayoutControlGroup18.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem62})
        Me.LayoutControlGroup18.Name = "Root"
        Me.LayoutControlGroup18.Size = New System.Drawing.Size(1132, 740)
        Me.LayoutControlGroup18.TextVisible = False
        '
        'LayoutControlItem62
        '
        Me.LayoutControlItem62.Control = Me.LayoutControl10
        Me.LayoutControlItem62.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem62.Name = "LayoutControlItem21"
        Me.LayoutControlItem62.Size = New System.Drawing.Size(1112, 720)
        Me.LayoutControlItem62.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem62.TextVisible = False
        '
        'XtraTab_DSBarchart
        '
        Me.XtraTab_DSBarchart.Controls.Add(Me.LayoutControl_Barchart)
        Me.XtraTab_DSBarchart.Margin = New System.Windows.Forms.Padding(6)
        Me.XtraTab_DSBarchart.Name = "XtraTab_DSBarchart"
        Me.XtraTab_DSBarchart.Size = New System.Drawing.Size(1132, 740)
        Me.XtraTab_DSBarchart.Text = "Barchart"
        '
        'LayoutControl_Barchart
        '
        Me.LayoutControl_Barchart.Controls.Add(Me.LayoutControl4)
        Me.LayoutControl_Barchart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl_Barchart.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl_Barchart.Margin = New System.Windows.Forms.Padding(6)
        Me.LayoutControl_Barchart.Name = "LayoutControl_Barchart"
        Me.LayoutControl_Barchart.Root = Me.LayoutControlGroup10
        Me.LayoutControl_Barchart.Size = New System.Drawing.Size(1132, 740)
        Me.LayoutControl_Barchart.TabIndex = 7
        Me.LayoutControl_Barchart.Text = "LayoutControl5"
        '
        'LayoutControl4
        '
        Me.LayoutControl4.Controls.Add(Me.GroupControl3)
        Me.LayoutControl4.Location = New System.Drawing.Point(12, 12)
        Me.LayoutControl4.Margin = New System.Windows.Forms.Padding(6)
        Me.LayoutControl4.Name = "LayoutControl4"
        Me.LayoutControl4.Root = Me.LayoutControlGroup9
        Me.LayoutControl4.Size = New System.Drawing.Size(1108, 716)
        Me.LayoutControl4.TabIndex = 5
        Me.LayoutControl4.Text = "LayoutControl4"
        '
        'GroupControl3
        '
        Me.GroupControl3.Controls.Add(Me.LayoutControl3)
        Me.GroupControl3.Location = New System.Drawing.Point(12, 12)
        Me.GroupControl3.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(1084, 692)
        Me.GroupControl3.TabIndex = 1
        Me.GroupControl3.Text = "Tick By Tick Real Time Data. Historical  OHLC Bars with custom minute intervals"
        '
        'LayoutControl3
        '
        Me.LayoutControl3.Controls.Add(Me.CheckEdit_Barchart_RTD)
        Me.LayoutControl3.Controls.Add(Me.LabelControl1)
        Me.LayoutControl3.Controls.Add(Me.SimpleButton11)
        Me.LayoutControl3.Controls.Add(Me.barchartondemandapikey)
        Me.LayoutControl3.Controls.Add(Me.RichTextBox2)
        Me.LayoutControl3.Controls.Add(Me.RichTextBox1)
        Me.LayoutControl3.Controls.Add(Me.SimpleButton6)
        Me.LayoutControl3.Controls.Add(Me.PictureEdit1)
        Me.LayoutControl3.Controls.Add(Me.SimpleButton5)
        Me.LayoutControl3.Controls.Add(Me.SimpleButton4)
        Me.LayoutControl3.Controls.Add(Me.bt_barchartp)
        Me.LayoutControl3.Controls.Add(Me.bt_barchartu)
        Me.LayoutControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl3.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem22})
        Me.LayoutControl3.Location = New System.Drawing.Point(3, 55)
        Me.LayoutControl3.Margin = New System.Windows.Forms.Padding(6)
        Me.LayoutControl3.Name = "LayoutControl3"
        Me.LayoutControl3.Root = Me.LayoutControlGroup4
        Me.LayoutControl3.Size = New System.Drawing.Size(1078, 634)
        Me.LayoutControl3.TabIndex = 0
        Me.LayoutControl3.Text = "LayoutControl3"
        '
        'CheckEdit_Barchart_RTD
        '
        Me.CheckEdit_Barchart_RTD.Location = New System.Drawing.Point(12, 245)
        Me.CheckEdit_Barchart_RTD.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckEdit_Barchart_RTD.Name = "CheckEdit_Barchart_RTD"
        Me.CheckEdit_Barchart_RTD.Properties.Caption = "Real Time Mode"
        Me.CheckEdit_Barchart_RTD.Size = New System.Drawing.Size(653, 47)
        Me.CheckEdit_Barchart_RTD.StyleController = Me.LayoutControl3
        Me.CheckEdit_Barchart_RTD.TabIndex = 12
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(12, 296)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(6)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(375, 39)
        Me.LabelControl1.StyleController = Me.LayoutControl3
        Me.LabelControl1.TabIndex = 11
        Me.LabelControl1.Text = "Barchart on Demand API Key"
        '
        'SimpleButton11
        '
        Me.SimpleButton11.Location = New System.Drawing.Point(12, 339)
        Me.SimpleButton11.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton11.Name = "SimpleButton11"
        Me.SimpleButton11.Size = New System.Drawing.Size(365, 52)
        Me.SimpleButton11.StyleController = Me.LayoutControl3
        Me.SimpleButton11.TabIndex = 10
        Me.SimpleButton11.Text = "Save"
        '
        'barchartondemandapikey
        '
        Me.barchartondemandapikey.Location = New System.Drawing.Point(381, 339)
        Me.barchartondemandapikey.Margin = New System.Windows.Forms.Padding(6)
        Me.barchartondemandapikey.Name = "barchartondemandapikey"
        Me.barchartondemandapikey.Size = New System.Drawing.Size(685, 54)
        Me.barchartondemandapikey.StyleController = Me.LayoutControl3
        Me.barchartondemandapikey.TabIndex = 9
        '
        'RichTextBox2
        '
        Me.RichTextBox2.Enabled = False
        Me.RichTextBox2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox2.Location = New System.Drawing.Point(12, 397)
        Me.RichTextBox2.Margin = New System.Windows.Forms.Padding(6)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ReadOnly = True
        Me.RichTextBox2.Size = New System.Drawing.Size(1054, 225)
        Me.RichTextBox2.TabIndex = 8
        Me.RichTextBox2.Text = resources.GetString("RichTextBox2.Text")
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(234, 276)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(668, 740)
        Me.RichTextBox1.TabIndex = 7
        Me.RichTextBox1.Text = "RichTextBox1"
        '
        'SimpleButton6
        '
        Me.SimpleButton6.Location = New System.Drawing.Point(669, 240)
        Me.SimpleButton6.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton6.Name = "SimpleButton6"
        Me.SimpleButton6.Size = New System.Drawing.Size(397, 52)
        Me.SimpleButton6.StyleController = Me.LayoutControl3
        Me.SimpleButton6.TabIndex = 6
        Me.SimpleButton6.Text = "Get Subscription Here"
        '
        'PictureEdit1
        '
        Me.PictureEdit1.EditValue = CType(resources.GetObject("PictureEdit1.EditValue"), Object)
        Me.PictureEdit1.Location = New System.Drawing.Point(12, 12)
        Me.PictureEdit1.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureEdit1.MinimumSize = New System.Drawing.Size(500, 0)
        Me.PictureEdit1.Name = "PictureEdit1"
        Me.PictureEdit1.Properties.InitialImageOptions.Image = CType(resources.GetObject("PictureEdit1.Properties.InitialImageOptions.Image"), System.Drawing.Image)
        Me.PictureEdit1.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.[Auto]
        Me.PictureEdit1.Size = New System.Drawing.Size(653, 229)
        Me.PictureEdit1.StyleController = Me.LayoutControl3
        Me.PictureEdit1.TabIndex = 0
        '
        'SimpleButton5
        '
        Me.SimpleButton5.Location = New System.Drawing.Point(669, 184)
        Me.SimpleButton5.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton5.Name = "SimpleButton5"
        Me.SimpleButton5.Size = New System.Drawing.Size(397, 52)
        Me.SimpleButton5.StyleController = Me.LayoutControl3
        Me.SimpleButton5.TabIndex = 4
        Me.SimpleButton5.Text = "Test Connection"
        '
        'SimpleButton4
        '
        Me.SimpleButton4.Location = New System.Drawing.Point(669, 128)
        Me.SimpleButton4.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton4.Name = "SimpleButton4"
        Me.SimpleButton4.Size = New System.Drawing.Size(397, 52)
        Me.SimpleButton4.StyleController = Me.LayoutControl3
        Me.SimpleButton4.TabIndex = 3
        Me.SimpleButton4.Text = "Save"
        '
        'bt_barchartp
        '
        Me.bt_barchartp.Location = New System.Drawing.Point(807, 70)
        Me.bt_barchartp.Margin = New System.Windows.Forms.Padding(6)
        Me.bt_barchartp.Name = "bt_barchartp"
        Me.bt_barchartp.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.bt_barchartp.Size = New System.Drawing.Size(259, 54)
        Me.bt_barchartp.StyleController = Me.LayoutControl3
        Me.bt_barchartp.TabIndex = 5
        '
        'bt_barchartu
        '
        Me.bt_barchartu.Location = New System.Drawing.Point(807, 12)
        Me.bt_barchartu.Margin = New System.Windows.Forms.Padding(6)
        Me.bt_barchartu.Name = "bt_barchartu"
        Me.bt_barchartu.Size = New System.Drawing.Size(259, 54)
        Me.bt_barchartu.StyleController = Me.LayoutControl3
        Me.bt_barchartu.TabIndex = 4
        '
        'LayoutControlItem22
        '
        Me.LayoutControlItem22.Control = Me.RichTextBox1
        Me.LayoutControlItem22.Location = New System.Drawing.Point(0, 126)
        Me.LayoutControlItem22.Name = "LayoutControlItem22"
        Me.LayoutControlItem22.Size = New System.Drawing.Size(445, 376)
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(100, 40)
        '
        'LayoutControlGroup4
        '
        Me.LayoutControlGroup4.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup4.GroupBordersVisible = False
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem14, Me.LayoutControlItem15, Me.LayoutControlItem18, Me.LayoutControlItem19, Me.LayoutControlItem20, Me.LayoutControlItem12, Me.LayoutControlItem23, Me.LayoutControlItem40, Me.LayoutControlItem41, Me.LayoutControlItem42, Me.LayoutControlItem63})
        Me.LayoutControlGroup4.Name = "Root"
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(1078, 634)
        Me.LayoutControlGroup4.TextVisible = False
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.bt_barchartu
        Me.LayoutControlItem14.CustomizationFormText = "Username"
        Me.LayoutControlItem14.Location = New System.Drawing.Point(657, 0)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(401, 58)
        Me.LayoutControlItem14.Text = "Username"
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(135, 39)
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.bt_barchartp
        Me.LayoutControlItem15.Location = New System.Drawing.Point(657, 58)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(401, 58)
        Me.LayoutControlItem15.Text = "Password"
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(135, 39)
        '
        'LayoutControlItem18
        '
        Me.LayoutControlItem18.Control = Me.SimpleButton4
        Me.LayoutControlItem18.Location = New System.Drawing.Point(657, 116)
        Me.LayoutControlItem18.Name = "LayoutControlItem18"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(401, 56)
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem18.TextVisible = False
        '
        'LayoutControlItem19
        '
        Me.LayoutControlItem19.Control = Me.SimpleButton5
        Me.LayoutControlItem19.Location = New System.Drawing.Point(657, 172)
        Me.LayoutControlItem19.Name = "LayoutControlItem19"
        Me.LayoutControlItem19.Size = New System.Drawing.Size(401, 56)
        Me.LayoutControlItem19.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem19.TextVisible = False
        '
        'LayoutControlItem20
        '
        Me.LayoutControlItem20.Control = Me.SimpleButton6
        Me.LayoutControlItem20.Location = New System.Drawing.Point(657, 228)
        Me.LayoutControlItem20.Name = "LayoutControlItem20"
        Me.LayoutControlItem20.Size = New System.Drawing.Size(401, 56)
        Me.LayoutControlItem20.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem20.TextVisible = False
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.PictureEdit1
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(657, 233)
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem12.TextVisible = False
        '
        'LayoutControlItem23
        '
        Me.LayoutControlItem23.Control = Me.RichTextBox2
        Me.LayoutControlItem23.Location = New System.Drawing.Point(0, 385)
        Me.LayoutControlItem23.Name = "LayoutControlItem23"
        Me.LayoutControlItem23.Size = New System.Drawing.Size(1058, 229)
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem23.TextVisible = False
        '
        'LayoutControlItem40
        '
        Me.LayoutControlItem40.Control = Me.barchartondemandapikey
        Me.LayoutControlItem40.Location = New System.Drawing.Point(369, 327)
        Me.LayoutControlItem40.Name = "LayoutControlItem40"
        Me.LayoutControlItem40.Size = New System.Drawing.Size(689, 58)
        Me.LayoutControlItem40.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem40.TextVisible = False
        '
        'LayoutControlItem41
        '
        Me.LayoutControlItem41.Control = Me.SimpleButton11
        Me.LayoutControlItem41.Location = New System.Drawing.Point(0, 327)
        Me.LayoutControlItem41.Name = "LayoutControlItem41"
        Me.LayoutControlItem41.Size = New System.Drawing.Size(369, 58)
        Me.LayoutControlItem41.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem41.TextVisible = False
        '
        'LayoutControlItem42
        '
        Me.LayoutControlItem42.Control = Me.LabelControl1
        Me.LayoutControlItem42.Location = New System.Drawing.Point(0, 284)
        Me.LayoutControlItem42.Name = "LayoutControlItem42"
        Me.LayoutControlItem42.Size = New System.Drawing.Size(1058, 43)
        Me.LayoutControlItem42.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem42.TextVisible = False
        '
        'LayoutControlItem63
        '
        Me.LayoutControlItem63.Control = Me.CheckEdit_Barchart_RTD
        Me.LayoutControlItem63.Location = New System.Drawing.Point(0, 233)
        Me.LayoutControlItem63.Name = "LayoutControlItem63"
        Me.LayoutControlItem63.Size = New System.Drawing.Size(657, 51)
        Me.LayoutControlItem63.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem63.TextVisible = False
        '
        'LayoutControlGroup9
        '
        Me.LayoutControlGroup9.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup9.GroupBordersVisible = False
        Me.LayoutControlGroup9.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem17})
        Me.LayoutControlGroup9.Name = "LayoutControlGroup9"
        Me.LayoutControlGroup9.Size = New System.Drawing.Size(1108, 716)
        Me.LayoutControlGroup9.TextVisible = False
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.Control = Me.GroupControl3
        Me.LayoutControlItem17.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(1088, 696)
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem17.TextVisible = False
        '
        'LayoutControlGroup10
        '
        Me.LayoutControlGroup10.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup10.GroupBordersVisible = False
        Me.LayoutControlGroup10.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem21})
        Me.LayoutControlGroup10.Name = "Root"
        Me.LayoutControlGroup10.Size = New System.Drawing.Size(1132, 740)
        Me.LayoutControlGroup10.TextVisible = False
        '
        'LayoutControlItem21
        '
        Me.LayoutControlItem21.Control = Me.LayoutControl4
        Me.LayoutControlItem21.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem21.Name = "LayoutControlItem21"
        Me.LayoutControlItem21.Size = New System.Drawing.Size(1112, 720)
        Me.LayoutControlItem21.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem21.TextVisible = False
        '
        'XtraTab_DSIntrinio
        '
        Me.XtraTab_DSIntrinio.Controls.Add(Me.GroupControl5)
        Me.XtraTab_DSIntrinio.Margin = New System.Windows.Forms.Padding(6)
        Me.XtraTab_DSIntrinio.Name = "XtraTab_DSIntrinio"
        Me.XtraTab_DSIntrinio.Padding = New System.Windows.Forms.Padding(20)
        Me.XtraTab_DSIntrinio.PageVisible = False
        Me.XtraTab_DSIntrinio.Size = New System.Drawing.Size(1132, 740)
        Me.XtraTab_DSIntrinio.Text = "DXFeed"
        '
        'GroupControl5
        '
        Me.GroupControl5.Controls.Add(Me.LayoutControl5)
        Me.GroupControl5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl5.Location = New System.Drawing.Point(20, 20)
        Me.GroupControl5.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupControl5.Name = "GroupControl5"
        Me.GroupControl5.Size = New System.Drawing.Size(1092, 700)
        Me.GroupControl5.TabIndex = 2
        Me.GroupControl5.Text = "Intrinio API Configuration"
        '
        'LayoutControl5
        '
        Me.LayoutControl5.Controls.Add(Me.Button_Intrinio_Subscription)
        Me.LayoutControl5.Controls.Add(Me.PictureBox2)
        Me.LayoutControl5.Controls.Add(Me.Button_Intrinio_Test)
        Me.LayoutControl5.Controls.Add(Me.intrinio_password)
        Me.LayoutControl5.Controls.Add(Me.intrinio_username)
        Me.LayoutControl5.Controls.Add(Me.Button_Intrinio_Save)
        Me.LayoutControl5.Controls.Add(Me.RichTextBox5)
        Me.LayoutControl5.Controls.Add(Me.RichTextBox6)
        Me.LayoutControl5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl5.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem47})
        Me.LayoutControl5.Location = New System.Drawing.Point(3, 55)
        Me.LayoutControl5.Margin = New System.Windows.Forms.Padding(6)
        Me.LayoutControl5.Name = "LayoutControl5"
        Me.LayoutControl5.Root = Me.LayoutControlGroup15
        Me.LayoutControl5.Size = New System.Drawing.Size(1086, 642)
        Me.LayoutControl5.TabIndex = 0
        Me.LayoutControl5.Text = "LayoutControl3"
        '
        'Button_Intrinio_Subscription
        '
        Me.Button_Intrinio_Subscription.Location = New System.Drawing.Point(443, 240)
        Me.Button_Intrinio_Subscription.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_Intrinio_Subscription.Name = "Button_Intrinio_Subscription"
        Me.Button_Intrinio_Subscription.Size = New System.Drawing.Size(631, 52)
        Me.Button_Intrinio_Subscription.StyleController = Me.LayoutControl5
        Me.Button_Intrinio_Subscription.TabIndex = 12
        Me.Button_Intrinio_Subscription.Text = "Get Subscription Here"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Black
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(10)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(427, 280)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 9
        Me.PictureBox2.TabStop = False
        '
        'Button_Intrinio_Test
        '
        Me.Button_Intrinio_Test.Location = New System.Drawing.Point(443, 184)
        Me.Button_Intrinio_Test.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_Intrinio_Test.Name = "Button_Intrinio_Test"
        Me.Button_Intrinio_Test.Size = New System.Drawing.Size(631, 52)
        Me.Button_Intrinio_Test.StyleController = Me.LayoutControl5
        Me.Button_Intrinio_Test.TabIndex = 5
        Me.Button_Intrinio_Test.Text = "Test Connection"
        '
        'intrinio_password
        '
        Me.intrinio_password.EditValue = ""
        Me.intrinio_password.Location = New System.Drawing.Point(581, 70)
        Me.intrinio_password.Margin = New System.Windows.Forms.Padding(6)
        Me.intrinio_password.Name = "intrinio_password"
        Me.intrinio_password.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.intrinio_password.Size = New System.Drawing.Size(493, 54)
        Me.intrinio_password.StyleController = Me.LayoutControl5
        Me.intrinio_password.TabIndex = 2
        '
        'intrinio_username
        '
        Me.intrinio_username.Location = New System.Drawing.Point(581, 12)
        Me.intrinio_username.Margin = New System.Windows.Forms.Padding(6)
        Me.intrinio_username.Name = "intrinio_username"
        Me.intrinio_username.Size = New System.Drawing.Size(493, 54)
        Me.intrinio_username.StyleController = Me.LayoutControl5
        Me.intrinio_username.TabIndex = 1
        '
        'Button_Intrinio_Save
        '
        Me.Button_Intrinio_Save.Location = New System.Drawing.Point(443, 128)
        Me.Button_Intrinio_Save.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_Intrinio_Save.Name = "Button_Intrinio_Save"
        Me.Button_Intrinio_Save.Size = New System.Drawing.Size(631, 52)
        Me.Button_Intrinio_Save.StyleController = Me.LayoutControl5
        Me.Button_Intrinio_Save.TabIndex = 0
        Me.Button_Intrinio_Save.Text = "Save"
        '
        'RichTextBox5
        '
        Me.RichTextBox5.Enabled = False
        Me.RichTextBox5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox5.Location = New System.Drawing.Point(12, 296)
        Me.RichTextBox5.Margin = New System.Windows.Forms.Padding(6)
        Me.RichTextBox5.Name = "RichTextBox5"
        Me.RichTextBox5.Size = New System.Drawing.Size(1062, 334)
        Me.RichTextBox5.TabIndex = 8
        Me.RichTextBox5.Text = resources.GetString("RichTextBox5.Text")
        '
        'RichTextBox6
        '
        Me.RichTextBox6.Location = New System.Drawing.Point(234, 276)
        Me.RichTextBox6.Margin = New System.Windows.Forms.Padding(6)
        Me.RichTextBox6.Name = "RichTextBox6"
        Me.RichTextBox6.Size = New System.Drawing.Size(668, 740)
        Me.RichTextBox6.TabIndex = 7
        Me.RichTextBox6.Text = "RichTextBox1"
        '
        'LayoutControlItem47
        '
        Me.LayoutControlItem47.Control = Me.RichTextBox6
        Me.LayoutControlItem47.Location = New System.Drawing.Point(0, 126)
        Me.LayoutControlItem47.Name = "LayoutControlItem22"
        Me.LayoutControlItem47.Size = New System.Drawing.Size(445, 376)
        Me.LayoutControlItem47.TextSize = New System.Drawing.Size(100, 40)
        '
        'LayoutControlGroup15
        '
        Me.LayoutControlGroup15.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup15.GroupBordersVisible = False
        Me.LayoutControlGroup15.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem52, Me.LayoutControlItem53, Me.LayoutControlItem54, Me.LayoutControlItem55, Me.LayoutControlItem58, Me.LayoutControlItem59, Me.LayoutControlItem60})
        Me.LayoutControlGroup15.Name = "Root"
        Me.LayoutControlGroup15.Size = New System.Drawing.Size(1086, 642)
        Me.LayoutControlGroup15.TextVisible = False
        '
        'LayoutControlItem52
        '
        Me.LayoutControlItem52.Control = Me.RichTextBox5
        Me.LayoutControlItem52.Location = New System.Drawing.Point(0, 284)
        Me.LayoutControlItem52.Name = "LayoutControlItem23"
        Me.LayoutControlItem52.Size = New System.Drawing.Size(1066, 338)
        Me.LayoutControlItem52.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem52.TextVisible = False
        '
        'LayoutControlItem53
        '
        Me.LayoutControlItem53.Control = Me.intrinio_username
        Me.LayoutControlItem53.Location = New System.Drawing.Point(431, 0)
        Me.LayoutControlItem53.Name = "qm_username_label"
        Me.LayoutControlItem53.Size = New System.Drawing.Size(635, 58)
        Me.LayoutControlItem53.Text = "Username"
        Me.LayoutControlItem53.TextSize = New System.Drawing.Size(135, 39)
        '
        'LayoutControlItem54
        '
        Me.LayoutControlItem54.Control = Me.intrinio_password
        Me.LayoutControlItem54.Location = New System.Drawing.Point(431, 58)
        Me.LayoutControlItem54.Name = "qm_password_label"
        Me.LayoutControlItem54.Size = New System.Drawing.Size(635, 58)
        Me.LayoutControlItem54.Text = "Password"
        Me.LayoutControlItem54.TextSize = New System.Drawing.Size(135, 39)
        '
        'LayoutControlItem55
        '
        Me.LayoutControlItem55.Control = Me.PictureBox2
        Me.LayoutControlItem55.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem55.Name = "LayoutControlItem45"
        Me.LayoutControlItem55.Size = New System.Drawing.Size(431, 284)
        Me.LayoutControlItem55.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem55.TextVisible = False
        '
        'LayoutControlItem58
        '
        Me.LayoutControlItem58.Control = Me.Button_Intrinio_Subscription
        Me.LayoutControlItem58.Location = New System.Drawing.Point(431, 228)
        Me.LayoutControlItem58.Name = "LayoutControlItem51"
        Me.LayoutControlItem58.Size = New System.Drawing.Size(635, 56)
        Me.LayoutControlItem58.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem58.TextVisible = False
        '
        'LayoutControlItem59
        '
        Me.LayoutControlItem59.Control = Me.Button_Intrinio_Save
        Me.LayoutControlItem59.Location = New System.Drawing.Point(431, 116)
        Me.LayoutControlItem59.Name = "LayoutControlItem48"
        Me.LayoutControlItem59.Size = New System.Drawing.Size(635, 56)
        Me.LayoutControlItem59.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem59.TextVisible = False
        '
        'LayoutControlItem60
        '
        Me.LayoutControlItem60.Control = Me.Button_Intrinio_Test
        Me.LayoutControlItem60.Location = New System.Drawing.Point(431, 172)
        Me.LayoutControlItem60.Name = "LayoutControlItem49"
        Me.LayoutControlItem60.Size = New System.Drawing.Size(635, 56)
        Me.LayoutControlItem60.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem60.TextVisible = False
        '
        'XtraTab_Benzinga
        '
        Me.XtraTab_Benzinga.Controls.Add(Me.LayoutControl14)
        Me.XtraTab_Benzinga.Margin = New System.Windows.Forms.Padding(6)
        Me.XtraTab_Benzinga.Name = "XtraTab_Benzinga"
        Me.XtraTab_Benzinga.Size = New System.Drawing.Size(1132, 740)
        Me.XtraTab_Benzinga.Text = "Benzinga"
        Me.XtraTab_Benzinga.PageVisible = False
        '
        'LayoutControl14
        '
        Me.LayoutControl14.Controls.Add(Me.RichTextBox10)
        Me.LayoutControl14.Controls.Add(Me.PictureBox4)
        Me.LayoutControl14.Controls.Add(Me.BenzingaUserNameTextEdit)
        Me.LayoutControl14.Controls.Add(Me.SaveBenzingaSettingsButton)
        Me.LayoutControl14.Controls.Add(Me.TestBenzingaConnectionButton)
        Me.LayoutControl14.Controls.Add(Me.BenzingaPasswordTextEdit)
        Me.LayoutControl14.Controls.Add(Me.GetSubscriptionButton)
        Me.LayoutControl14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl14.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl14.Margin = New System.Windows.Forms.Padding(6)
        Me.LayoutControl14.Name = "LayoutControl14"
        Me.LayoutControl14.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(903, 220, 650, 400))
        Me.LayoutControl14.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl14.Root = Me.LayoutControlGroup6
        Me.LayoutControl14.Size = New System.Drawing.Size(1132, 740)
        Me.LayoutControl14.TabIndex = 0
        Me.LayoutControl14.Text = "LayoutControl14"
        '
        'RichTextBox10
        '
        Me.RichTextBox10.Location = New System.Drawing.Point(25, 361)
        Me.RichTextBox10.Margin = New System.Windows.Forms.Padding(6)
        Me.RichTextBox10.Name = "RichTextBox10"
        Me.RichTextBox10.ReadOnly = True
        Me.RichTextBox10.Size = New System.Drawing.Size(1082, 354)
        Me.RichTextBox10.TabIndex = 8
        Me.RichTextBox10.Text = resources.GetString("RichTextBox10.Text")
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(25, 77)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Padding = New System.Windows.Forms.Padding(10)
        Me.PictureBox4.Size = New System.Drawing.Size(433, 280)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.TabIndex = 4
        Me.PictureBox4.TabStop = False
        '
        'BenzingaUserNameTextEdit
        '
        Me.BenzingaUserNameTextEdit.Location = New System.Drawing.Point(607, 77)
        Me.BenzingaUserNameTextEdit.Margin = New System.Windows.Forms.Padding(6)
        Me.BenzingaUserNameTextEdit.Name = "BenzingaUserNameTextEdit"
        Me.BenzingaUserNameTextEdit.Size = New System.Drawing.Size(500, 54)
        Me.BenzingaUserNameTextEdit.StyleController = Me.LayoutControl14
        Me.BenzingaUserNameTextEdit.TabIndex = 5
        '
        'SaveBenzingaSettingsButton
        '
        Me.SaveBenzingaSettingsButton.Location = New System.Drawing.Point(462, 193)
        Me.SaveBenzingaSettingsButton.Margin = New System.Windows.Forms.Padding(6)
        Me.SaveBenzingaSettingsButton.Name = "SaveBenzingaSettingsButton"
        Me.SaveBenzingaSettingsButton.Size = New System.Drawing.Size(645, 52)
        Me.SaveBenzingaSettingsButton.StyleController = Me.LayoutControl14
        Me.SaveBenzingaSettingsButton.TabIndex = 6
        Me.SaveBenzingaSettingsButton.Text = "Save"
        '
        'TestBenzingaConnectionButton
        '
        Me.TestBenzingaConnectionButton.Location = New System.Drawing.Point(462, 249)
        Me.TestBenzingaConnectionButton.Margin = New System.Windows.Forms.Padding(6)
        Me.TestBenzingaConnectionButton.Name = "TestBenzingaConnectionButton"
        Me.TestBenzingaConnectionButton.Size = New System.Drawing.Size(645, 52)
        Me.TestBenzingaConnectionButton.StyleController = Me.LayoutControl14
        Me.TestBenzingaConnectionButton.TabIndex = 7
        Me.TestBenzingaConnectionButton.Text = "Test Connection"
        '
        'BenzingaPasswordTextEdit
        '
        Me.BenzingaPasswordTextEdit.Location = New System.Drawing.Point(607, 135)
        Me.BenzingaPasswordTextEdit.Margin = New System.Windows.Forms.Padding(6)
        Me.BenzingaPasswordTextEdit.Name = "BenzingaPasswordTextEdit"
        Me.BenzingaPasswordTextEdit.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.BenzingaPasswordTextEdit.Size = New System.Drawing.Size(500, 54)
        Me.BenzingaPasswordTextEdit.StyleController = Me.LayoutControl14
        Me.BenzingaPasswordTextEdit.TabIndex = 9
        '
        'GetSubscriptionButton
        '
        Me.GetSubscriptionButton.Location = New System.Drawing.Point(462, 305)
        Me.GetSubscriptionButton.Margin = New System.Windows.Forms.Padding(6)
        Me.GetSubscriptionButton.Name = "GetSubscriptionButton"
        Me.GetSubscriptionButton.Size = New System.Drawing.Size(645, 52)
        Me.GetSubscriptionButton.StyleController = Me.LayoutControl14
        Me.GetSubscriptionButton.TabIndex = 10
        Me.GetSubscriptionButton.Text = "Get Subscription Here"
        '
        'LayoutControlGroup6
        '
        Me.LayoutControlGroup6.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup6.GroupBordersVisible = False
        Me.LayoutControlGroup6.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup21})
        Me.LayoutControlGroup6.Name = "Root"
        Me.LayoutControlGroup6.Size = New System.Drawing.Size(1132, 740)
        Me.LayoutControlGroup6.TextVisible = False
        '
        'LayoutControlGroup21
        '
        Me.LayoutControlGroup21.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem69, Me.LayoutControlItem75, Me.LayoutControlItem76, Me.LayoutControlItem78, Me.LayoutControlItem79, Me.LayoutControlItem16, Me.LayoutControlItem77})
        Me.LayoutControlGroup21.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup21.Name = "LayoutControlGroup21"
        Me.LayoutControlGroup21.Size = New System.Drawing.Size(1112, 720)
        Me.LayoutControlGroup21.Text = "Benzinga Configuration"
        '
        'LayoutControlItem69
        '
        Me.LayoutControlItem69.Control = Me.BenzingaUserNameTextEdit
        Me.LayoutControlItem69.Location = New System.Drawing.Point(437, 0)
        Me.LayoutControlItem69.Name = "LayoutControlItem69"
        Me.LayoutControlItem69.Size = New System.Drawing.Size(649, 58)
        Me.LayoutControlItem69.Text = "User name"
        Me.LayoutControlItem69.TextSize = New System.Drawing.Size(142, 39)
        '
        'LayoutControlItem75
        '
        Me.LayoutControlItem75.Control = Me.SaveBenzingaSettingsButton
        Me.LayoutControlItem75.Location = New System.Drawing.Point(437, 116)
        Me.LayoutControlItem75.Name = "LayoutControlItem75"
        Me.LayoutControlItem75.Size = New System.Drawing.Size(649, 56)
        Me.LayoutControlItem75.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem75.TextVisible = False
        '
        'LayoutControlItem76
        '
        Me.LayoutControlItem76.Control = Me.TestBenzingaConnectionButton
        Me.LayoutControlItem76.Location = New System.Drawing.Point(437, 172)
        Me.LayoutControlItem76.Name = "LayoutControlItem76"
        Me.LayoutControlItem76.Size = New System.Drawing.Size(649, 56)
        Me.LayoutControlItem76.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem76.TextVisible = False
        '
        'LayoutControlItem78
        '
        Me.LayoutControlItem78.Control = Me.BenzingaPasswordTextEdit
        Me.LayoutControlItem78.Location = New System.Drawing.Point(437, 58)
        Me.LayoutControlItem78.Name = "LayoutControlItem78"
        Me.LayoutControlItem78.Size = New System.Drawing.Size(649, 58)
        Me.LayoutControlItem78.Text = "Password"
        Me.LayoutControlItem78.TextSize = New System.Drawing.Size(142, 39)
        '
        'LayoutControlItem79
        '
        Me.LayoutControlItem79.Control = Me.GetSubscriptionButton
        Me.LayoutControlItem79.Location = New System.Drawing.Point(437, 228)
        Me.LayoutControlItem79.Name = "LayoutControlItem79"
        Me.LayoutControlItem79.Size = New System.Drawing.Size(649, 56)
        Me.LayoutControlItem79.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem79.TextVisible = False
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.PictureBox4
        Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(437, 284)
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem16.TextVisible = False
        '
        'LayoutControlItem77
        '
        Me.LayoutControlItem77.Control = Me.RichTextBox10
        Me.LayoutControlItem77.Location = New System.Drawing.Point(0, 284)
        Me.LayoutControlItem77.Name = "LayoutControlItem77"
        Me.LayoutControlItem77.Size = New System.Drawing.Size(1086, 358)
        Me.LayoutControlItem77.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem77.TextVisible = False
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.LayoutControl12)
        Me.XtraTabPage2.Margin = New System.Windows.Forms.Padding(6)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.PageVisible = False
        Me.XtraTabPage2.Size = New System.Drawing.Size(1132, 740)
        Me.XtraTabPage2.Text = "BusinessQuant"
        '
        'LayoutControl12
        '
        Me.LayoutControl12.Controls.Add(Me.GroupControl6)
        Me.LayoutControl12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl12.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl12.Margin = New System.Windows.Forms.Padding(6)
        Me.LayoutControl12.Name = "LayoutControl12"
        Me.LayoutControl12.OptionsView.UseDefaultDragAndDropRendering = False
    End Sub
End Class
