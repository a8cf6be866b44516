<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_user_help
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim SplashScreenManager1 As DevExpress.XtraSplashScreen.SplashScreenManager = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(DefaultSplashScreen), True, True)
        Dim TileItemElement1 As DevExpress.XtraEditors.TileItemElement = New DevExpress.XtraEditors.TileItemElement()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim TileItemElement2 As DevExpress.XtraEditors.TileItemElement = New DevExpress.XtraEditors.TileItemElement()
        Dim TileItemElement3 As DevExpress.XtraEditors.TileItemElement = New DevExpress.XtraEditors.TileItemElement()
        Dim TileItemElement4 As DevExpress.XtraEditors.TileItemElement = New DevExpress.XtraEditors.TileItemElement()
        Dim TileItemElement5 As DevExpress.XtraEditors.TileItemElement = New DevExpress.XtraEditors.TileItemElement()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_user_help))
        Me.navigationFrame = New DevExpress.XtraBars.Navigation.NavigationFrame()
        Me.employeesNavigationPage = New DevExpress.XtraBars.Navigation.NavigationPage()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.customersNavigationPage = New DevExpress.XtraBars.Navigation.NavigationPage()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.AnswerWebBrowser = New System.Windows.Forms.WebBrowser()
        Me.SearchControl2 = New DevExpress.XtraEditors.SearchControl()
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colCommonQuestionsQuestion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCommonQuestionsCategory = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.FunctionSearchNavigationPage = New DevExpress.XtraBars.Navigation.NavigationPage()
        Me.LayoutControl3 = New DevExpress.XtraLayout.LayoutControl()
        Me.ServerStatusWebBrowser = New System.Windows.Forms.WebBrowser()
        Me.ServerStatusPicture = New DevExpress.XtraEditors.PictureEdit()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.tileBarGroupTables = New DevExpress.XtraBars.Navigation.TileBarGroup()
        Me.searchTileBarItem = New DevExpress.XtraBars.Navigation.TileBarItem()
        Me.customersTileBarItem = New DevExpress.XtraBars.Navigation.TileBarItem()
        Me.ServerStatusTileBarItem = New DevExpress.XtraBars.Navigation.TileBarItem()
        Me.TileBarItem1 = New DevExpress.XtraBars.Navigation.TileBarItem()
        Me.TileBarItem2 = New DevExpress.XtraBars.Navigation.TileBarItem()
        Me.tileBar = New DevExpress.XtraBars.Navigation.TileBar()
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel()
        Me.BehaviorManager1 = New DevExpress.Utils.Behaviors.BehaviorManager()
        Me.WebControl1 = New EO.WinForm.WebControl()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.WebView1 = New EO.WebBrowser.WebView()
        CType(Me.navigationFrame, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.navigationFrame.SuspendLayout()
        Me.employeesNavigationPage.SuspendLayout()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.customersNavigationPage.SuspendLayout()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.SearchControl2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FunctionSearchNavigationPage.SuspendLayout()
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl3.SuspendLayout()
        CType(Me.ServerStatusPicture.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplashScreenManager1
        '
        SplashScreenManager1.ClosingDelay = 500
        '
        'navigationFrame
        '
        Me.navigationFrame.Controls.Add(Me.employeesNavigationPage)
        Me.navigationFrame.Controls.Add(Me.customersNavigationPage)
        Me.navigationFrame.Controls.Add(Me.FunctionSearchNavigationPage)
        Me.navigationFrame.Dock = System.Windows.Forms.DockStyle.Fill
        Me.navigationFrame.Location = New System.Drawing.Point(0, 113)
        Me.navigationFrame.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.navigationFrame.Name = "navigationFrame"
        Me.navigationFrame.Pages.AddRange(New DevExpress.XtraBars.Navigation.NavigationPageBase() {Me.employeesNavigationPage, Me.customersNavigationPage, Me.FunctionSearchNavigationPage})
        Me.navigationFrame.SelectedPage = Me.employeesNavigationPage
        Me.navigationFrame.Size = New System.Drawing.Size(981, 593)
        Me.navigationFrame.TabIndex = 0
        Me.navigationFrame.Text = "navigationFrame"
        '
        'employeesNavigationPage
        '
        Me.employeesNavigationPage.Caption = "employeesNavigationPage"
        Me.employeesNavigationPage.Controls.Add(Me.LayoutControl1)
        Me.employeesNavigationPage.Margin = New System.Windows.Forms.Padding(4)
        Me.employeesNavigationPage.Name = "employeesNavigationPage"
        Me.employeesNavigationPage.Size = New System.Drawing.Size(981, 593)
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Appearance.Control.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControl1.Appearance.Control.Options.UseFont = True
        Me.LayoutControl1.Appearance.ControlReadOnly.BackColor = System.Drawing.SystemColors.Window
        Me.LayoutControl1.Appearance.ControlReadOnly.Options.UseBackColor = True
        Me.LayoutControl1.Controls.Add(Me.WebControl1)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(586, 153, 990, 823)
        Me.LayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(981, 593)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.AppearanceGroup.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlGroup1.AppearanceGroup.Options.UseFont = True
        Me.LayoutControlGroup1.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlGroup1.AppearanceItemCaption.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LayoutControlGroup1.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlGroup1.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(981, 593)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'customersNavigationPage
        '
        Me.customersNavigationPage.Caption = "customersNavigationPage"
        Me.customersNavigationPage.Controls.Add(Me.LayoutControl2)
        Me.customersNavigationPage.Margin = New System.Windows.Forms.Padding(4)
        Me.customersNavigationPage.Name = "customersNavigationPage"
        Me.customersNavigationPage.Size = New System.Drawing.Size(981, 593)
        '
        'LayoutControl2
        '
        Me.LayoutControl2.Appearance.Control.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControl2.Appearance.Control.Options.UseFont = True
        Me.LayoutControl2.Appearance.ControlReadOnly.BackColor = System.Drawing.SystemColors.Window
        Me.LayoutControl2.Appearance.ControlReadOnly.Options.UseBackColor = True
        Me.LayoutControl2.Controls.Add(Me.AnswerWebBrowser)
        Me.LayoutControl2.Controls.Add(Me.SearchControl2)
        Me.LayoutControl2.Controls.Add(Me.GridControl2)
        Me.LayoutControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl2.Root = Me.LayoutControlGroup2
        Me.LayoutControl2.Size = New System.Drawing.Size(981, 593)
        Me.LayoutControl2.TabIndex = 0
        Me.LayoutControl2.Text = "LayoutControl2"
        '
        'AnswerWebBrowser
        '
        Me.AnswerWebBrowser.AllowWebBrowserDrop = False
        Me.AnswerWebBrowser.IsWebBrowserContextMenuEnabled = False
        Me.AnswerWebBrowser.Location = New System.Drawing.Point(486, 12)
        Me.AnswerWebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.AnswerWebBrowser.Name = "AnswerWebBrowser"
        Me.AnswerWebBrowser.ScriptErrorsSuppressed = True
        Me.AnswerWebBrowser.Size = New System.Drawing.Size(483, 569)
        Me.AnswerWebBrowser.TabIndex = 9
        '
        'SearchControl2
        '
        Me.SearchControl2.Client = Me.GridControl2
        Me.SearchControl2.Location = New System.Drawing.Point(230, 12)
        Me.SearchControl2.Name = "SearchControl2"
        Me.SearchControl2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Repository.ClearButton(), New DevExpress.XtraEditors.Repository.SearchButton()})
        Me.SearchControl2.Properties.Client = Me.GridControl2
        Me.SearchControl2.Size = New System.Drawing.Size(252, 26)
        Me.SearchControl2.StyleController = Me.LayoutControl2
        Me.SearchControl2.TabIndex = 7
        '
        'GridControl2
        '
        Me.GridControl2.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.GridControl2.Location = New System.Drawing.Point(12, 42)
        Me.GridControl2.MainView = Me.GridView2
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.Size = New System.Drawing.Size(470, 539)
        Me.GridControl2.TabIndex = 4
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'GridView2
        '
        Me.GridView2.Appearance.Row.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridView2.Appearance.Row.Options.UseFont = True
        Me.GridView2.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colCommonQuestionsQuestion, Me.colCommonQuestionsCategory})
        Me.GridView2.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFullFocus
        Me.GridView2.GridControl = Me.GridControl2
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsBehavior.AlignGroupSummaryInGroupRow = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView2.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView2.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView2.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView2.OptionsBehavior.AllowGroupExpandAnimation = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView2.OptionsBehavior.AllowIncrementalSearch = True
        Me.GridView2.OptionsBehavior.AllowPartialGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView2.OptionsBehavior.AutoSelectAllInEditor = False
        Me.GridView2.OptionsBehavior.AutoUpdateTotalSummary = False
        Me.GridView2.OptionsBehavior.Editable = False
        Me.GridView2.OptionsBehavior.ReadOnly = True
        Me.GridView2.OptionsCustomization.AllowGroup = False
        Me.GridView2.OptionsFind.AllowFindPanel = False
        Me.GridView2.OptionsFind.FindDelay = 100
        Me.GridView2.OptionsMenu.EnableGroupPanelMenu = False
        Me.GridView2.OptionsNavigation.AutoFocusNewRow = True
        Me.GridView2.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView2.OptionsSelection.UseIndicatorForSelection = False
        Me.GridView2.OptionsView.ShowErrorPanel = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView2.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.GridView2.OptionsView.ShowGroupPanel = False
        '
        'colCommonQuestionsQuestion
        '
        Me.colCommonQuestionsQuestion.Caption = "Question"
        Me.colCommonQuestionsQuestion.FieldName = "Question"
        Me.colCommonQuestionsQuestion.Name = "colCommonQuestionsQuestion"
        Me.colCommonQuestionsQuestion.Visible = True
        Me.colCommonQuestionsQuestion.VisibleIndex = 0
        Me.colCommonQuestionsQuestion.Width = 255
        '
        'colCommonQuestionsCategory
        '
        Me.colCommonQuestionsCategory.Caption = "Category"
        Me.colCommonQuestionsCategory.FieldName = "Category"
        Me.colCommonQuestionsCategory.Name = "colCommonQuestionsCategory"
        Me.colCommonQuestionsCategory.Visible = True
        Me.colCommonQuestionsCategory.VisibleIndex = 1
        Me.colCommonQuestionsCategory.Width = 80
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlGroup2.AppearanceItemCaption.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LayoutControlGroup2.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlGroup2.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem7, Me.LayoutControlItem10, Me.LayoutControlItem3})
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(981, 593)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.GridControl2
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 30)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(474, 543)
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.SearchControl2
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(474, 30)
        Me.LayoutControlItem10.Text = "Search For a Common Question"
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(215, 19)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.AnswerWebBrowser
        Me.LayoutControlItem3.Location = New System.Drawing.Point(474, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(487, 573)
        Me.LayoutControlItem3.Text = "Answer"
        Me.LayoutControlItem3.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'FunctionSearchNavigationPage
        '
        Me.FunctionSearchNavigationPage.Caption = "FunctionSearchNavigationPage"
        Me.FunctionSearchNavigationPage.Controls.Add(Me.LayoutControl3)
        Me.FunctionSearchNavigationPage.Name = "FunctionSearchNavigationPage"
        Me.FunctionSearchNavigationPage.Size = New System.Drawing.Size(981, 593)
        '
        'LayoutControl3
        '
        Me.LayoutControl3.Appearance.Control.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControl3.Appearance.Control.Options.UseFont = True
        Me.LayoutControl3.Appearance.ControlReadOnly.BackColor = System.Drawing.SystemColors.Window
        Me.LayoutControl3.Appearance.ControlReadOnly.Options.UseBackColor = True
        Me.LayoutControl3.Controls.Add(Me.ServerStatusWebBrowser)
        Me.LayoutControl3.Controls.Add(Me.ServerStatusPicture)
        Me.LayoutControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl3.Name = "LayoutControl3"
        Me.LayoutControl3.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(755, 367, 650, 400)
        Me.LayoutControl3.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl3.Root = Me.LayoutControlGroup3
        Me.LayoutControl3.Size = New System.Drawing.Size(981, 593)
        Me.LayoutControl3.TabIndex = 0
        Me.LayoutControl3.Text = "LayoutControl3"
        '
        'ServerStatusWebBrowser
        '
        Me.ServerStatusWebBrowser.AllowWebBrowserDrop = False
        Me.ServerStatusWebBrowser.IsWebBrowserContextMenuEnabled = False
        Me.ServerStatusWebBrowser.Location = New System.Drawing.Point(111, 34)
        Me.ServerStatusWebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.ServerStatusWebBrowser.Name = "ServerStatusWebBrowser"
        Me.ServerStatusWebBrowser.ScriptErrorsSuppressed = True
        Me.ServerStatusWebBrowser.Size = New System.Drawing.Size(858, 547)
        Me.ServerStatusWebBrowser.TabIndex = 9
        '
        'ServerStatusPicture
        '
        Me.ServerStatusPicture.EditValue = My.Resources.Resources.apply_32x32
        Me.ServerStatusPicture.Location = New System.Drawing.Point(12, 12)
        Me.ServerStatusPicture.Name = "ServerStatusPicture"
        Me.ServerStatusPicture.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.ServerStatusPicture.Properties.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.ServerStatusPicture.Properties.PictureAlignment = System.Drawing.ContentAlignment.TopCenter
        Me.ServerStatusPicture.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Never
        Me.ServerStatusPicture.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.ServerStatusPicture.Size = New System.Drawing.Size(95, 569)
        Me.ServerStatusPicture.StyleController = Me.LayoutControl3
        Me.ServerStatusPicture.TabIndex = 7
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlGroup3.AppearanceItemCaption.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LayoutControlGroup3.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlGroup3.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem11, Me.LayoutControlItem4})
        Me.LayoutControlGroup3.Name = "Root"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(981, 593)
        Me.LayoutControlGroup3.TextVisible = False
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.ServerStatusPicture
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem11.MaxSize = New System.Drawing.Size(99, 0)
        Me.LayoutControlItem11.MinSize = New System.Drawing.Size(99, 24)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(99, 573)
        Me.LayoutControlItem11.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.ServerStatusWebBrowser
        Me.LayoutControlItem4.Location = New System.Drawing.Point(99, 0)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(862, 573)
        Me.LayoutControlItem4.Text = "Detailed description"
        Me.LayoutControlItem4.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(138, 19)
        '
        'tileBarGroupTables
        '
        Me.tileBarGroupTables.Items.Add(Me.searchTileBarItem)
        Me.tileBarGroupTables.Items.Add(Me.customersTileBarItem)
        Me.tileBarGroupTables.Items.Add(Me.ServerStatusTileBarItem)
        Me.tileBarGroupTables.Items.Add(Me.TileBarItem1)
        Me.tileBarGroupTables.Items.Add(Me.TileBarItem2)
        Me.tileBarGroupTables.Name = "tileBarGroupTables"
        Me.tileBarGroupTables.Text = "TABLES"
        '
        'searchTileBarItem
        '
        Me.searchTileBarItem.AppearanceItem.Normal.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.searchTileBarItem.AppearanceItem.Normal.Options.UseBackColor = True
        Me.searchTileBarItem.DropDownOptions.AutoHeight = DevExpress.Utils.DefaultBoolean.[True]
        Me.searchTileBarItem.DropDownOptions.BeakColor = System.Drawing.Color.Empty
        TileItemElement1.ImageOptions.Image = My.Resources.Resources.functionslookupandreference_32x32
        TileItemElement1.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileItemElement1.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchHorizontal
        TileItemElement1.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.TileControlImageToTextAlignment.Right
        TileItemElement1.Text = "Search for Function"
        TileItemElement1.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TileItemElement1.UseImageInTransition = False
        TileItemElement1.UseTextInTransition = False
        Me.searchTileBarItem.Elements.Add(TileItemElement1)
        Me.searchTileBarItem.ItemSize = DevExpress.XtraBars.Navigation.TileBarItemSize.Wide
        Me.searchTileBarItem.Name = "searchTileBarItem"
        ToolTipTitleItem1.ImageOptions.Image = My.Resources.Resources.functionslookupandreference_32x32
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        Me.searchTileBarItem.SuperTip = SuperToolTip1
        '
        'customersTileBarItem
        '
        Me.customersTileBarItem.AppearanceItem.Normal.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.customersTileBarItem.AppearanceItem.Normal.Options.UseBackColor = True
        Me.customersTileBarItem.DropDownOptions.AutoHeight = DevExpress.Utils.DefaultBoolean.[True]
        Me.customersTileBarItem.DropDownOptions.BeakColor = System.Drawing.Color.Empty
        TileItemElement2.ImageOptions.Image = My.Resources.Resources.knowledgebasearticle_32x32
        TileItemElement2.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileItemElement2.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchHorizontal
        TileItemElement2.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.TileControlImageToTextAlignment.Right
        TileItemElement2.ImageOptions.ImageUri.Uri = "Cube;Size32x32;GrayScaled"
        TileItemElement2.Text = "Find Answers to Common Questions"
        TileItemElement2.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        Me.customersTileBarItem.Elements.Add(TileItemElement2)
        Me.customersTileBarItem.Id = 2
        Me.customersTileBarItem.ItemSize = DevExpress.XtraBars.Navigation.TileBarItemSize.Wide
        Me.customersTileBarItem.Name = "customersTileBarItem"
        Me.customersTileBarItem.Visible = False
        '
        'ServerStatusTileBarItem
        '
        Me.ServerStatusTileBarItem.AppearanceItem.Normal.BackColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.ServerStatusTileBarItem.AppearanceItem.Normal.Options.UseBackColor = True
        Me.ServerStatusTileBarItem.DropDownOptions.AutoHeight = DevExpress.Utils.DefaultBoolean.[True]
        Me.ServerStatusTileBarItem.DropDownOptions.BeakColor = System.Drawing.Color.Empty
        TileItemElement3.ImageOptions.Image = My.Resources.Resources.servermode_32x32
        TileItemElement3.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileItemElement3.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchHorizontal
        TileItemElement3.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.TileControlImageToTextAlignment.Right
        TileItemElement3.ImageOptions.ImageUri.Uri = "Cube;Size32x32;GrayScaled"
        TileItemElement3.Text = "Check Server Status"
        TileItemElement3.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        Me.ServerStatusTileBarItem.Elements.Add(TileItemElement3)
        Me.ServerStatusTileBarItem.Id = 4
        Me.ServerStatusTileBarItem.ItemSize = DevExpress.XtraBars.Navigation.TileBarItemSize.Wide
        Me.ServerStatusTileBarItem.Name = "ServerStatusTileBarItem"
        Me.ServerStatusTileBarItem.Visible = False
        '
        'TileBarItem1
        '
        Me.TileBarItem1.DropDownOptions.BeakColor = System.Drawing.Color.Empty
        TileItemElement4.ImageOptions.Image = My.Resources.Resources.download_32x32
        TileItemElement4.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileItemElement4.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchHorizontal
        TileItemElement4.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.TileControlImageToTextAlignment.Right
        TileItemElement4.Text = "Download function list"
        TileItemElement4.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        Me.TileBarItem1.Elements.Add(TileItemElement4)
        Me.TileBarItem1.Id = 9
        Me.TileBarItem1.ItemSize = DevExpress.XtraBars.Navigation.TileBarItemSize.Wide
        Me.TileBarItem1.Name = "TileBarItem1"
        '
        'TileBarItem2
        '
        Me.TileBarItem2.DropDownOptions.BeakColor = System.Drawing.Color.Empty
        TileItemElement5.ImageOptions.Image = My.Resources.Resources.download_32x32
        TileItemElement5.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileItemElement5.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchHorizontal
        TileItemElement5.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.TileControlImageToTextAlignment.Right
        TileItemElement5.Text = "Download Demo Templates"
        Me.TileBarItem2.Elements.Add(TileItemElement5)
        Me.TileBarItem2.Id = 10
        Me.TileBarItem2.ItemSize = DevExpress.XtraBars.Navigation.TileBarItemSize.Wide
        Me.TileBarItem2.Name = "TileBarItem2"
        '
        'tileBar
        '
        Me.tileBar.AllowDrag = False
        Me.tileBar.AllowSelectedItem = True
        Me.tileBar.AppearanceGroupText.Font = New System.Drawing.Font("Calibri", 76.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tileBar.AppearanceGroupText.FontSizeDelta = 1
        Me.tileBar.AppearanceGroupText.ForeColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.tileBar.AppearanceGroupText.Options.UseFont = True
        Me.tileBar.AppearanceGroupText.Options.UseForeColor = True
        Me.tileBar.AppearanceItem.Normal.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tileBar.AppearanceItem.Normal.Options.UseFont = True
        Me.tileBar.AppearanceText.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tileBar.AppearanceText.Options.UseFont = True
        Me.tileBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.tileBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.tileBar.DropDownOptions.BeakColor = System.Drawing.Color.Empty
        Me.tileBar.Groups.Add(Me.tileBarGroupTables)
        Me.tileBar.Location = New System.Drawing.Point(0, 0)
        Me.tileBar.MaxId = 11
        Me.tileBar.MinimumSize = New System.Drawing.Size(0, 113)
        Me.tileBar.Name = "tileBar"
        Me.tileBar.Padding = New System.Windows.Forms.Padding(36, 15, 22, 10)
        Me.tileBar.ScrollMode = DevExpress.XtraEditors.TileControlScrollMode.ScrollButtons
        Me.tileBar.SelectedItem = Me.searchTileBarItem
        Me.tileBar.SelectionBorderWidth = 2
        Me.tileBar.SelectionColorMode = DevExpress.XtraBars.Navigation.SelectionColorMode.BorderColor
        Me.tileBar.ShowGroupText = False
        Me.tileBar.Size = New System.Drawing.Size(981, 113)
        Me.tileBar.TabIndex = 1
        Me.tileBar.Text = "tileBar"
        Me.tileBar.WideTileWidth = 300
        '
        'DefaultLookAndFeel1
        '
        Me.DefaultLookAndFeel1.LookAndFeel.SkinName = "Sharp"
        '
        'WebControl1
        '
        Me.WebControl1.BackColor = System.Drawing.Color.White
        Me.WebControl1.Location = New System.Drawing.Point(12, 12)
        Me.WebControl1.Name = "WebControl1"
        Me.WebControl1.Size = New System.Drawing.Size(957, 569)
        Me.WebControl1.TabIndex = 4
        Me.WebControl1.Text = "WebControl1"
        Me.WebControl1.WebView = Me.WebView1
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.WebControl1
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(961, 573)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'WebView1
        '
        Me.WebView1.InputMsgFilter = Nothing
        Me.WebView1.ObjectForScripting = Nothing
        Me.WebView1.Title = Nothing
        Me.WebView1.Url = "https://help.example/functions"
        '
        'frm_user_help
        '
        Me.Appearance.BackColor = System.Drawing.Color.White
        Me.Appearance.Options.UseBackColor = True
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(981, 706)
        Me.Controls.Add(Me.navigationFrame)
        Me.Controls.Add(Me.tileBar)
        Me.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(810, 678)
        Me.Name = "frm_user_help"
        Me.Text = ""
        CType(Me.navigationFrame, System.ComponentModel.ISupportInitialize).EndInit()
        Me.navigationFrame.ResumeLayout(False)
        Me.employeesNavigationPage.ResumeLayout(False)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.customersNavigationPage.ResumeLayout(False)
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.SearchControl2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FunctionSearchNavigationPage.ResumeLayout(False)
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl3.ResumeLayout(False)
        CType(Me.ServerStatusPicture.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents navigationFrame As DevExpress.XtraBars.Navigation.NavigationFrame
    Private WithEvents employeesNavigationPage As DevExpress.XtraBars.Navigation.NavigationPage
    Private WithEvents customersNavigationPage As DevExpress.XtraBars.Navigation.NavigationPage
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents SearchControl2 As DevExpress.XtraEditors.SearchControl
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents FunctionSearchNavigationPage As DevExpress.XtraBars.Navigation.NavigationPage
    Friend WithEvents LayoutControl3 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents tileBarGroupTables As DevExpress.XtraBars.Navigation.TileBarGroup
    Private WithEvents searchTileBarItem As DevExpress.XtraBars.Navigation.TileBarItem
    Private WithEvents customersTileBarItem As DevExpress.XtraBars.Navigation.TileBarItem
    Friend WithEvents ServerStatusTileBarItem As DevExpress.XtraBars.Navigation.TileBarItem
    Private WithEvents tileBar As DevExpress.XtraBars.Navigation.TileBar
    Friend WithEvents DefaultLookAndFeel1 As DevExpress.LookAndFeel.DefaultLookAndFeel
    Friend WithEvents colCommonQuestionsQuestion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCommonQuestionsCategory As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ServerStatusPicture As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents AnswerWebBrowser As WebBrowser
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ServerStatusWebBrowser As WebBrowser
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TileBarItem1 As DevExpress.XtraBars.Navigation.TileBarItem
    Friend WithEvents TileBarItem2 As DevExpress.XtraBars.Navigation.TileBarItem
    Friend WithEvents BehaviorManager1 As DevExpress.Utils.Behaviors.BehaviorManager
    Friend WithEvents WebControl1 As EO.WinForm.WebControl
    Friend WithEvents WebView1 As EO.WebBrowser.WebView
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
End Class
