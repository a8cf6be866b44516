Partial Class frm_app_settings
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_app_settings))
        Me.cbCheckForUpdates = New System.Windows.Forms.CheckBox()
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.GroupControl7 = New DevExpress.XtraEditors.GroupControl()
        Me.LayoutControl16 = New DevExpress.XtraLayout.LayoutControl()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Chatgpt_TestConnection_Btn = New DevExpress.XtraEditors.SimpleButton()
        Me.chatgpt_text = New DevExpress.XtraEditors.TextEdit()
        Me.Chatgpt_Save_Btn = New DevExpress.XtraEditors.SimpleButton()
        Me.RichTextBox11 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox13 = New System.Windows.Forms.RichTextBox()
        Me.gptmodel_text = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup7 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem87 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem88 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem90 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem91 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem46 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.RichTextBox7 = New System.Windows.Forms.RichTextBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.python_path = New System.Windows.Forms.TextBox()
        Me.SimpleButton12 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton7 = New DevExpress.XtraEditors.SimpleButton()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.SimpleButton13 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton14 = New DevExpress.XtraEditors.SimpleButton()
        Me.frm_social = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl7 = New DevExpress.XtraLayout.LayoutControl()
        Me.SimpleButton10 = New DevExpress.XtraEditors.SimpleButton()
        Me.CheckEdit1 = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.LayoutControl9 = New DevExpress.XtraLayout.LayoutControl()
        Me.TextEdit1 = New DevExpress.XtraEditors.TextEdit()
        Me.SimpleButton9 = New DevExpress.XtraEditors.SimpleButton()
        Me.stck_twts_cde = New DevExpress.XtraEditors.TextEdit()
        Me.SimpleButton8 = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroup13 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem34 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem36 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem37 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem39 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.twtr_txt_jnr = New DevExpress.XtraEditors.TextEdit()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.LayoutControl8 = New DevExpress.XtraLayout.LayoutControl()
        Me.bt_twitter_settings = New DevExpress.XtraEditors.SimpleButton()
        Me.twtr_accss_tkn = New DevExpress.XtraEditors.TextEdit()
        Me.twtr_cnsmr_scrt = New DevExpress.XtraEditors.TextEdit()
        Me.twtr_cnsmr_k = New DevExpress.XtraEditors.TextEdit()
        Me.twtr_accss_tkn_scrt = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup12 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem26 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem27 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem28 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem29 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem30 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup11 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem31 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem35 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup14 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem32 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem33 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem38 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.AnalyticsTab = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabControl2 = New DevExpress.XtraTab.XtraTabControl()
        Me.UptrendDowntrendTab = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl15 = New DevExpress.XtraLayout.LayoutControl()
        Me.UDDescriptionRichTextBox = New System.Windows.Forms.RichTextBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.UDUserNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.UDPasswordTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.SaveUDSettingsButton = New DevExpress.XtraEditors.SimpleButton()
        Me.TestUDConnectionButton = New DevExpress.XtraEditors.SimpleButton()
        Me.GetUDSubscriptionButton = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroup22 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem80 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem81 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem82 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem83 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem84 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem85 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem86 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.XtraUserControl1 = New DevExpress.XtraEditors.XtraUserControl()
        Me.DataSourcesTab = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabControl_DataSubscription = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTab_DSQuoteMedia = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl_QuoteMediaNew = New DevExpress.XtraLayout.LayoutControl()
        Me.LayoutControl10 = New DevExpress.XtraLayout.LayoutControl()
        Me.GroupControl4 = New DevExpress.XtraEditors.GroupControl()
        Me.LayoutControl11 = New DevExpress.XtraLayout.LayoutControl()
        Me.DataCenterRadioGroup = New DevExpress.XtraEditors.RadioGroup()
        Me.CheckEdit_professional_mode = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit_QM_Data_Replace_Warning = New DevExpress.XtraEditors.CheckEdit()
        Me.SimpleButton_QM_Knowledgebase = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton_QM_GetSubscription = New DevExpress.XtraEditors.SimpleButton()
        Me.Button_QM_Reset = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlItem_QM_Reset = New DevExpress.XtraLayout.LayoutControlItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button_QM_Test = New DevExpress.XtraEditors.SimpleButton()
        Me.qm_password = New DevExpress.XtraEditors.ButtonEdit()
        Me.qm_username = New DevExpress.XtraEditors.TextEdit()
        Me.Button_QM_Save = New DevExpress.XtraEditors.SimpleButton()
        Me.RichTextBox3 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox4 = New System.Windows.Forms.RichTextBox()
        Me.LayoutControlItem50 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup16 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem57 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.qm_username_label = New DevExpress.XtraLayout.LayoutControlItem()
        Me.qm_password_label = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem45 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem51 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem48 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem49 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem56 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem43 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.DataCenter = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup17 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem61 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup18 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem62 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.XtraTab_DSBarchart = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl_Barchart = New DevExpress.XtraLayout.LayoutControl()
        Me.LayoutControl4 = New DevExpress.XtraLayout.LayoutControl()
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl()
        Me.LayoutControl3 = New DevExpress.XtraLayout.LayoutControl()
        Me.CheckEdit_Barchart_RTD = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButton11 = New DevExpress.XtraEditors.SimpleButton()
        Me.barchartondemandapikey = New DevExpress.XtraEditors.TextEdit()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.SimpleButton6 = New DevExpress.XtraEditors.SimpleButton()
        Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit()
        Me.SimpleButton5 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton4 = New DevExpress.XtraEditors.SimpleButton()
        Me.bt_barchartp = New DevExpress.XtraEditors.TextEdit()
        Me.bt_barchartu = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem20 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem40 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem41 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem42 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem63 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup9 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup10 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem21 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.XtraTab_DSIntrinio = New DevExpress.XtraTab.XtraTabPage()
        Me.GroupControl5 = New DevExpress.XtraEditors.GroupControl()
        Me.LayoutControl5 = New DevExpress.XtraLayout.LayoutControl()
        Me.Button_Intrinio_Subscription = New DevExpress.XtraEditors.SimpleButton()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Button_Intrinio_Test = New DevExpress.XtraEditors.SimpleButton()
        Me.intrinio_password = New DevExpress.XtraEditors.TextEdit()
        Me.intrinio_username = New DevExpress.XtraEditors.TextEdit()
        Me.Button_Intrinio_Save = New DevExpress.XtraEditors.SimpleButton()
        Me.RichTextBox5 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox6 = New System.Windows.Forms.RichTextBox()
        Me.LayoutControlItem47 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup15 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem52 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem53 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem54 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem55 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem58 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem59 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem60 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.XtraTab_Benzinga = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl14 = New DevExpress.XtraLayout.LayoutControl()
        Me.RichTextBox10 = New System.Windows.Forms.RichTextBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.BenzingaUserNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.SaveBenzingaSettingsButton = New DevExpress.XtraEditors.SimpleButton()
        Me.TestBenzingaConnectionButton = New DevExpress.XtraEditors.SimpleButton()
        Me.BenzingaPasswordTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.GetSubscriptionButton = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroup6 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup21 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem69 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem75 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem76 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem78 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem79 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem77 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl12 = New DevExpress.XtraLayout.LayoutControl()
        Me.GroupControl6 = New DevExpress.XtraEditors.GroupControl()
        Me.LayoutControl13 = New DevExpress.XtraLayout.LayoutControl()
        Me.SimpleButton18 = New DevExpress.XtraEditors.SimpleButton()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.SimpleButton19 = New DevExpress.XtraEditors.SimpleButton()
        Me.TextEdit3 = New DevExpress.XtraEditors.TextEdit()
        Me.SimpleButton20 = New DevExpress.XtraEditors.SimpleButton()
        Me.RichTextBox8 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox9 = New System.Windows.Forms.RichTextBox()
        Me.LayoutControlItem66 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup20 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem67 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem68 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem70 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem71 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem72 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem73 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup19 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem74 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.Social = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.SimpleButton17 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton16 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton15 = New DevExpress.XtraEditors.SimpleButton()
        Me.tb_portfolio_database_path = New System.Windows.Forms.TextBox()
        Me.SimpleButton_ClearCacheFile = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControl6 = New DevExpress.XtraLayout.LayoutControl()
        Me.RadioGroup1 = New DevExpress.XtraEditors.RadioGroup()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleButton_ClearCache = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.cbMultiMode = New DevExpress.XtraEditors.CheckEdit()
        Me.cbPlaceHeaders = New DevExpress.XtraEditors.CheckEdit()
        Me.cbCheckUpdates = New DevExpress.XtraEditors.CheckEdit()
        Me.cbUseDefault = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControlItem44 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem64 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem65 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup5 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem24 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem25 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlGroup8 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.OpenAITabControl = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage3.SuspendLayout()
        CType(Me.GroupControl7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl7.SuspendLayout()
        CType(Me.LayoutControl16, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl16.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chatgpt_text.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gptmodel_text.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem87, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem88, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem90, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem91, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem46, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.frm_social.SuspendLayout()
        CType(Me.LayoutControl7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl7.SuspendLayout()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.LayoutControl9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl9.SuspendLayout()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stck_twts_cde.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.twtr_txt_jnr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.LayoutControl8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl8.SuspendLayout()
        CType(Me.twtr_accss_tkn.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.twtr_cnsmr_scrt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.twtr_cnsmr_k.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.twtr_accss_tkn_scrt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem38, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AnalyticsTab.SuspendLayout()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl2.SuspendLayout()
        Me.UptrendDowntrendTab.SuspendLayout()
        CType(Me.LayoutControl15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl15.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UDUserNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UDPasswordTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem80, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem81, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem82, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem83, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem84, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem85, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem86, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataSourcesTab.SuspendLayout()
        CType(Me.XtraTabControl_DataSubscription, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl_DataSubscription.SuspendLayout()
        Me.XtraTab_DSQuoteMedia.SuspendLayout()
        CType(Me.LayoutControl_QuoteMediaNew, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl_QuoteMediaNew.SuspendLayout()
        CType(Me.LayoutControl10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl10.SuspendLayout()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl4.SuspendLayout()
        CType(Me.LayoutControl11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl11.SuspendLayout()
        CType(Me.DataCenterRadioGroup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit_professional_mode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit_QM_Data_Replace_Warning.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.qm_password.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.qm_username.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem57, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.qm_username_label, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.qm_password_label, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem_QM_Reset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataCenter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem62, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTab_DSBarchart.SuspendLayout()
        CType(Me.LayoutControl_Barchart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl_Barchart.SuspendLayout()
        CType(Me.LayoutControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl4.SuspendLayout()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl3.SuspendLayout()
        CType(Me.CheckEdit_Barchart_RTD.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barchartondemandapikey.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bt_barchartp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bt_barchartu.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem63, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTab_DSIntrinio.SuspendLayout()
        CType(Me.GroupControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl5.SuspendLayout()
        CType(Me.LayoutControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl5.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.intrinio_password.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.intrinio_username.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem53, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem55, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem58, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem59, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem60, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTab_Benzinga.SuspendLayout()
        CType(Me.LayoutControl14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl14.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BenzingaUserNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BenzingaPasswordTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem69, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem75, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem76, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem78, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem79, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem77, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage2.SuspendLayout()
        CType(Me.LayoutControl12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl12.SuspendLayout()
        CType(Me.GroupControl6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl6.SuspendLayout()
        CType(Me.LayoutControl13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl13.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem66, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem67, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem68, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem70, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem71, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem72, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem73, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem74, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Social.SuspendLayout()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.LayoutControl6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl6.SuspendLayout()
        CType(Me.RadioGroup1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbMultiMode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbPlaceHeaders.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbCheckUpdates.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbUseDefault.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem65, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OpenAITabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OpenAITabControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbCheckForUpdates
        '
        Me.cbCheckForUpdates.Location = New System.Drawing.Point(12, 12)
        Me.cbCheckForUpdates.Name = "cbCheckForUpdates"
        Me.cbCheckForUpdates.Size = New System.Drawing.Size(232, 20)
        Me.cbCheckForUpdates.TabIndex = 0
        Me.cbCheckForUpdates.Text = "Check for updates when addin loads"
        Me.cbCheckForUpdates.UseVisualStyleBackColor = True
        '
        'DefaultLookAndFeel1
        '
        Me.DefaultLookAndFeel1.LookAndFeel.SkinName = "Sharp"
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Controls.Add(Me.GroupControl7)
        Me.XtraTabPage3.Margin = New System.Windows.Forms.Padding(6)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Size = New System.Drawing.Size(1136, 799)
        Me.XtraTabPage3.Text = "OpenAI"
        '
        'GroupControl7
        '
        Me.GroupControl7.Controls.Add(Me.LayoutControl16)
        Me.GroupControl7.Location = New System.Drawing.Point(11, 17)
        Me.GroupControl7.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupControl7.Name = "GroupControl7"
        Me.GroupControl7.Size = New System.Drawing.Size(546, 378)
        Me.GroupControl7.TabIndex = 2
        Me.GroupControl7.Text = "Open API Configuration"
        '
        'LayoutControl16
        '
        Me.LayoutControl16.Controls.Add(Me.PictureBox6)
        Me.LayoutControl16.Controls.Add(Me.Chatgpt_TestConnection_Btn)
        Me.LayoutControl16.Controls.Add(Me.chatgpt_text)
        Me.LayoutControl16.Controls.Add(Me.Chatgpt_Save_Btn)
        Me.LayoutControl16.Controls.Add(Me.RichTextBox11)
        Me.LayoutControl16.Controls.Add(Me.RichTextBox13)
        Me.LayoutControl16.Controls.Add(Me.gptmodel_text)
        Me.LayoutControl16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl16.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem10})
        Me.LayoutControl16.Location = New System.Drawing.Point(3, 55)
        Me.LayoutControl16.Margin = New System.Windows.Forms.Padding(6)
        Me.LayoutControl16.Name = "LayoutControl16"
        Me.LayoutControl16.Root = Me.LayoutControlGroup7
        Me.LayoutControl16.Size = New System.Drawing.Size(540, 320)
        Me.LayoutControl16.TabIndex = 0
        Me.LayoutControl16.Text = "LayoutControl3"
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.White
        Me.PictureBox6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(10)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(207, 224)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox6.TabIndex = 9
        Me.PictureBox6.TabStop = False
        '
        'Chatgpt_TestConnection_Btn
        '
        Me.Chatgpt_TestConnection_Btn.Location = New System.Drawing.Point(223, 184)
        Me.Chatgpt_TestConnection_Btn.Margin = New System.Windows.Forms.Padding(6)
        Me.Chatgpt_TestConnection_Btn.Name = "Chatgpt_TestConnection_Btn"
        Me.Chatgpt_TestConnection_Btn.Size = New System.Drawing.Size(305, 52)
        Me.Chatgpt_TestConnection_Btn.StyleController = Me.LayoutControl16
        Me.Chatgpt_TestConnection_Btn.TabIndex = 5
        Me.Chatgpt_TestConnection_Btn.Text = "Test Connection"
        '
        'chatgpt_text
        '
        Me.chatgpt_text.EditValue = ""
        Me.chatgpt_text.Location = New System.Drawing.Point(370, 12)
        Me.chatgpt_text.Margin = New System.Windows.Forms.Padding(6)
        Me.chatgpt_text.Name = "chatgpt_text"
        Me.chatgpt_text.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.chatgpt_text.Size = New System.Drawing.Size(158, 54)
        Me.chatgpt_text.StyleController = Me.LayoutControl16
        Me.chatgpt_text.TabIndex = 2
        '
        'Chatgpt_Save_Btn
        '
        Me.Chatgpt_Save_Btn.Location = New System.Drawing.Point(223, 128)
        Me.Chatgpt_Save_Btn.Margin = New System.Windows.Forms.Padding(6)
        Me.Chatgpt_Save_Btn.Name = "Chatgpt_Save_Btn"
        Me.Chatgpt_Save_Btn.Size = New System.Drawing.Size(305, 52)
        Me.Chatgpt_Save_Btn.StyleController = Me.LayoutControl16
        Me.Chatgpt_Save_Btn.TabIndex = 0
        Me.Chatgpt_Save_Btn.Text = "Save"
        '
        'RichTextBox11
        '
        Me.RichTextBox11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox11.Location = New System.Drawing.Point(12, 240)
        Me.RichTextBox11.Margin = New System.Windows.Forms.Padding(6)
        Me.RichTextBox11.Name = "RichTextBox11"
        Me.RichTextBox11.ReadOnly = True
        Me.RichTextBox11.Size = New System.Drawing.Size(516, 68)
        Me.RichTextBox11.TabIndex = 8
        Me.RichTextBox11.Text = resources.GetString("RichTextBox11.Text")
        '
        'RichTextBox13
        '
        Me.RichTextBox13.Location = New System.Drawing.Point(234, 276)
        Me.RichTextBox13.Margin = New System.Windows.Forms.Padding(6)
        Me.RichTextBox13.Name = "RichTextBox13"
        Me.RichTextBox13.Size = New System.Drawing.Size(668, 740)
        Me.RichTextBox13.TabIndex = 7
        Me.RichTextBox13.Text = "RichTextBox1"
        '
        'gptmodel_text
        '
        Me.gptmodel_text.EditValue = "gpt-4o"
        Me.gptmodel_text.Location = New System.Drawing.Point(370, 70)
        Me.gptmodel_text.Margin = New System.Windows.Forms.Padding(6)
        Me.gptmodel_text.Name = "gptmodel_text"
        Me.gptmodel_text.Properties.AutoComplete = False
        Me.gptmodel_text.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.gptmodel_text.Properties.DropDownRows = 4
        Me.gptmodel_text.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.gptmodel_text.Size = New System.Drawing.Size(158, 54)
        Me.gptmodel_text.StyleController = Me.LayoutControl16
        Me.gptmodel_text.TabIndex = 10
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.RichTextBox13
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 126)
        Me.LayoutControlItem10.Name = "LayoutControlItem22"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(445, 376)
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(100, 40)
        '
        'LayoutControlGroup7
        '
        Me.LayoutControlGroup7.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup7.GroupBordersVisible = False
        Me.LayoutControlGroup7.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem13, Me.LayoutControlItem87, Me.LayoutControlItem88, Me.LayoutControlItem90, Me.LayoutControlItem91, Me.LayoutControlItem46})
        Me.LayoutControlGroup7.Name = "Root"
        Me.LayoutControlGroup7.Size = New System.Drawing.Size(540, 320)
        Me.LayoutControlGroup7.TextVisible = False
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.RichTextBox11
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 228)
        Me.LayoutControlItem13.Name = "LayoutControlItem23"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(520, 72)
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextVisible = False
        '
        'LayoutControlItem87
        '
        Me.LayoutControlItem87.Control = Me.chatgpt_text
        Me.LayoutControlItem87.Location = New System.Drawing.Point(211, 0)
        Me.LayoutControlItem87.Name = "qm_password_label"
        Me.LayoutControlItem87.Size = New System.Drawing.Size(309, 58)
        Me.LayoutControlItem87.Text = "API Key"
        Me.LayoutControlItem87.TextSize = New System.Drawing.Size(144, 39)
        '
        'LayoutControlItem88
        '
        Me.LayoutControlItem88.Control = Me.PictureBox6
        Me.LayoutControlItem88.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem88.Name = "LayoutControlItem45"
        Me.LayoutControlItem88.Size = New System.Drawing.Size(211, 228)
        Me.LayoutControlItem88.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem88.TextVisible = False
        '
        'LayoutControlItem90
        '
        Me.LayoutControlItem90.Control = Me.Chatgpt_Save_Btn
        Me.LayoutControlItem90.Location = New System.Drawing.Point(211, 116)
        Me.LayoutControlItem90.Name = "LayoutControlItem48"
        Me.LayoutControlItem90.Size = New System.Drawing.Size(309, 56)
        Me.LayoutControlItem90.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem90.TextVisible = False
        '
        'LayoutControlItem91
        '
        Me.LayoutControlItem91.Control = Me.Chatgpt_TestConnection_Btn
        Me.LayoutControlItem91.Location = New System.Drawing.Point(211, 172)
        Me.LayoutControlItem91.Name = "LayoutControlItem49"
        Me.LayoutControlItem91.Size = New System.Drawing.Size(309, 56)
        Me.LayoutControlItem91.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem91.TextVisible = False
        '
        'LayoutControlItem46
        '
        Me.LayoutControlItem46.Control = Me.gptmodel_text
        Me.LayoutControlItem46.Location = New System.Drawing.Point(211, 58)
        Me.LayoutControlItem46.Name = "LayoutControlItem46"
        Me.LayoutControlItem46.Size = New System.Drawing.Size(309, 58)
        Me.LayoutControlItem46.Text = "GPT Model"
        Me.LayoutControlItem46.TextSize = New System.Drawing.Size(144, 39)
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.RichTextBox7)
        Me.XtraTabPage1.Controls.Add(Me.FlowLayoutPanel1)
        Me.XtraTabPage1.Margin = New System.Windows.Forms.Padding(6)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.PageVisible = False
        Me.XtraTabPage1.Size = New System.Drawing.Size(1136, 799)
        Me.XtraTabPage1.Text = "Python Integration"
        '
        'RichTextBox7
        '
        Me.RichTextBox7.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox7.Location = New System.Drawing.Point(10, 30)
        Me.RichTextBox7.Margin = New System.Windows.Forms.Padding(6)
        Me.RichTextBox7.Name = "RichTextBox7"
        Me.RichTextBox7.ReadOnly = True
        Me.RichTextBox7.Size = New System.Drawing.Size(62, 43)
        Me.RichTextBox7.TabIndex = 0
        Me.RichTextBox7.Text = resources.GetString("RichTextBox7.Text")
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.python_path)
        Me.FlowLayoutPanel1.Controls.Add(Me.SimpleButton12)
        Me.FlowLayoutPanel1.Controls.Add(Me.SimpleButton7)
        Me.FlowLayoutPanel1.Controls.Add(Me.FlowLayoutPanel2)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(21, 28)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(6)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(944, 1116)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'python_path
        '
        Me.python_path.Location = New System.Drawing.Point(6, 6)
        Me.python_path.Margin = New System.Windows.Forms.Padding(6)
        Me.python_path.Name = "python_path"
        Me.python_path.Size = New System.Drawing.Size(776, 47)
        Me.python_path.TabIndex = 1
        Me.python_path.Text = "Enter python interpreters path. Like C:\ProgramData\Anaconda2\python.exe"
        '
        'SimpleButton12
        '
        Me.SimpleButton12.Location = New System.Drawing.Point(6, 65)
        Me.SimpleButton12.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton12.Name = "SimpleButton12"
        Me.SimpleButton12.Size = New System.Drawing.Size(304, 46)
        Me.SimpleButton12.TabIndex = 3
        Me.SimpleButton12.Text = "Test Python"
        '
        'SimpleButton7
        '
        Me.SimpleButton7.Location = New System.Drawing.Point(322, 65)
        Me.SimpleButton7.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton7.Name = "SimpleButton7"
        Me.SimpleButton7.Size = New System.Drawing.Size(304, 46)
        Me.SimpleButton7.TabIndex = 2
        Me.SimpleButton7.Text = "Save Path"
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.TextBox2)
        Me.FlowLayoutPanel2.Controls.Add(Me.SimpleButton13)
        Me.FlowLayoutPanel2.Controls.Add(Me.SimpleButton14)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(6, 123)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(6)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(832, 200)
        Me.FlowLayoutPanel2.TabIndex = 5
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(6, 6)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(722, 47)
        Me.TextBox2.TabIndex = 0
        Me.TextBox2.Text = "This is where you keep your python scripts"
        '
        'SimpleButton13
        '
        Me.SimpleButton13.Location = New System.Drawing.Point(6, 65)
        Me.SimpleButton13.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton13.Name = "SimpleButton13"
        Me.SimpleButton13.Size = New System.Drawing.Size(298, 46)
        Me.SimpleButton13.TabIndex = 1
        Me.SimpleButton13.Text = "Choose Scripts folder"
        '
        'SimpleButton14
        '
        Me.SimpleButton14.Location = New System.Drawing.Point(316, 65)
        Me.SimpleButton14.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton14.Name = "SimpleButton14"
        Me.SimpleButton14.Size = New System.Drawing.Size(304, 46)
        Me.SimpleButton14.TabIndex = 2
        Me.SimpleButton14.Text = "Save Scripts Folder"
        '
        'frm_social
        '
        Me.frm_social.Controls.Add(Me.LayoutControl7)
        Me.frm_social.Margin = New System.Windows.Forms.Padding(6)
        Me.frm_social.Name = "frm_social"
        Me.frm_social.Size = New System.Drawing.Size(1136, 799)
        Me.frm_social.Text = "Social Integrations"
        '
        'LayoutControl7
        '
        Me.LayoutControl7.Controls.Add(Me.SimpleButton10)
        Me.LayoutControl7.Controls.Add(Me.CheckEdit1)
        Me.LayoutControl7.Controls.Add(Me.GroupControl2)
        Me.LayoutControl7.Controls.Add(Me.twtr_txt_jnr)
        Me.LayoutControl7.Controls.Add(Me.GroupControl1)
        Me.LayoutControl7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl7.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl7.Margin = New System.Windows.Forms.Padding(6)
        Me.LayoutControl7.Name = "LayoutControl7"
        Me.LayoutControl7.Root = Me.LayoutControlGroup11
        Me.LayoutControl7.Size = New System.Drawing.Size(1136, 799)
        Me.LayoutControl7.TabIndex = 0
        Me.LayoutControl7.Text = "LayoutControl7"
        '
        'SimpleButton10
        '
        Me.SimpleButton10.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SimpleButton10.Appearance.Options.UseFont = True
        Me.SimpleButton10.Location = New System.Drawing.Point(25, 133)
        Me.SimpleButton10.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton10.Name = "SimpleButton10"
        Me.SimpleButton10.Size = New System.Drawing.Size(1086, 50)
        Me.SimpleButton10.StyleController = Me.LayoutControl7
        Me.SimpleButton10.TabIndex = 13
        Me.SimpleButton10.Text = "Save settings"
        '
        'CheckEdit1
        '
        Me.CheckEdit1.Location = New System.Drawing.Point(563, 77)
        Me.CheckEdit1.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckEdit1.Name = "CheckEdit1"
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub

End Class
