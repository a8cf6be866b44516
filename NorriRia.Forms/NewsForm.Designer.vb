<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewsForm
    Inherits DevExpress.XtraEditors.XtraForm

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
        Dim SplashScreenManager1 As DevExpress.XtraSplashScreen.SplashScreenManager = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(NorriRia.Forms.DefaultSplashScreen), True, True)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NewsForm))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.NewsWebBrowser = New System.Windows.Forms.WebBrowser()
        Me.NewsGridControl = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.DateGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TitleGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.AuthorGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SymbolsTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.UpdateButton = New DevExpress.XtraEditors.SimpleButton()
        Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit()
        Me.NavigateToFirstPageButton = New DevExpress.XtraEditors.SimpleButton()
        Me.NavigateToNextButton = New DevExpress.XtraEditors.SimpleButton()
        Me.NavigateToPreviousPageButton = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleLabelItem1 = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SplitterItem1 = New DevExpress.XtraLayout.SplitterItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CurrentPageLabel = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.NewsGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SymbolsTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleLabelItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrentPageLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplashScreenManager1
        '
        SplashScreenManager1.ClosingDelay = 500
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Appearance.Control.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControl1.Appearance.Control.Options.UseFont = True
        Me.LayoutControl1.Appearance.ControlDisabled.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControl1.Appearance.ControlDisabled.Options.UseFont = True
        Me.LayoutControl1.Appearance.ControlDropDown.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControl1.Appearance.ControlDropDown.Options.UseFont = True
        Me.LayoutControl1.Appearance.ControlDropDownHeader.Options.UseFont = True
        Me.LayoutControl1.Appearance.ControlFocused.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControl1.Appearance.ControlFocused.Options.UseFont = True
        Me.LayoutControl1.Appearance.ControlReadOnly.Options.UseFont = True
        Me.LayoutControl1.Appearance.DisabledLayoutGroupCaption.Options.UseFont = True
        Me.LayoutControl1.Appearance.DisabledLayoutItem.Options.UseFont = True
        Me.LayoutControl1.Controls.Add(Me.NewsWebBrowser)
        Me.LayoutControl1.Controls.Add(Me.NewsGridControl)
        Me.LayoutControl1.Controls.Add(Me.SymbolsTextEdit)
        Me.LayoutControl1.Controls.Add(Me.UpdateButton)
        Me.LayoutControl1.Controls.Add(Me.PictureEdit1)
        Me.LayoutControl1.Controls.Add(Me.NavigateToFirstPageButton)
        Me.LayoutControl1.Controls.Add(Me.NavigateToNextButton)
        Me.LayoutControl1.Controls.Add(Me.NavigateToPreviousPageButton)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(1156, 397, 650, 400)
        Me.LayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(1219, 662)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'NewsWebBrowser
        '
        Me.NewsWebBrowser.Location = New System.Drawing.Point(466, 148)
        Me.NewsWebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.NewsWebBrowser.Name = "NewsWebBrowser"
        Me.NewsWebBrowser.ScriptErrorsSuppressed = True
        Me.NewsWebBrowser.Size = New System.Drawing.Size(741, 502)
        Me.NewsWebBrowser.TabIndex = 6
        '
        'NewsGridControl
        '
        Me.NewsGridControl.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NewsGridControl.Location = New System.Drawing.Point(12, 148)
        Me.NewsGridControl.MainView = Me.GridView1
        Me.NewsGridControl.Name = "NewsGridControl"
        Me.NewsGridControl.Size = New System.Drawing.Size(426, 424)
        Me.NewsGridControl.TabIndex = 5
        Me.NewsGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Appearance.HeaderPanel.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridView1.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridView1.Appearance.Row.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridView1.Appearance.Row.Options.UseFont = True
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.DateGridColumn, Me.TitleGridColumn, Me.AuthorGridColumn})
        Me.GridView1.GridControl = Me.NewsGridControl
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'DateGridColumn
        '
        Me.DateGridColumn.Caption = "Date"
        Me.DateGridColumn.DisplayFormat.FormatString = "g"
        Me.DateGridColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateGridColumn.FieldName = "CreationTime"
        Me.DateGridColumn.MaxWidth = 140
        Me.DateGridColumn.Name = "DateGridColumn"
        Me.DateGridColumn.OptionsColumn.AllowEdit = False
        Me.DateGridColumn.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.DateGridColumn.OptionsColumn.ReadOnly = True
        Me.DateGridColumn.Visible = True
        Me.DateGridColumn.VisibleIndex = 0
        '
        'TitleGridColumn
        '
        Me.TitleGridColumn.Caption = "Title"
        Me.TitleGridColumn.FieldName = "Title"
        Me.TitleGridColumn.Name = "TitleGridColumn"
        Me.TitleGridColumn.OptionsColumn.AllowEdit = False
        Me.TitleGridColumn.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.TitleGridColumn.OptionsColumn.ReadOnly = True
        Me.TitleGridColumn.Visible = True
        Me.TitleGridColumn.VisibleIndex = 1
        '
        'AuthorGridColumn
        '
        Me.AuthorGridColumn.Caption = "Author"
        Me.AuthorGridColumn.FieldName = "Author"
        Me.AuthorGridColumn.MaxWidth = 120
        Me.AuthorGridColumn.Name = "AuthorGridColumn"
        Me.AuthorGridColumn.OptionsColumn.AllowEdit = False
        Me.AuthorGridColumn.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.AuthorGridColumn.OptionsColumn.ReadOnly = True
        Me.AuthorGridColumn.Visible = True
        Me.AuthorGridColumn.VisibleIndex = 2
        '
        'SymbolsTextEdit
        '
        Me.SymbolsTextEdit.Location = New System.Drawing.Point(275, 54)
        Me.SymbolsTextEdit.Name = "SymbolsTextEdit"
        Me.SymbolsTextEdit.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SymbolsTextEdit.Properties.Appearance.Options.UseFont = True
        Me.SymbolsTextEdit.Size = New System.Drawing.Size(817, 54)
        Me.SymbolsTextEdit.StyleController = Me.LayoutControl1
        Me.SymbolsTextEdit.TabIndex = 4
        '
        'UpdateButton
        '
        Me.UpdateButton.ImageOptions.Image = My.Resources.Resources.recurrence_32x32
        Me.UpdateButton.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.UpdateButton.Location = New System.Drawing.Point(1096, 12)
        Me.UpdateButton.Name = "UpdateButton"
        Me.UpdateButton.Size = New System.Drawing.Size(111, 61)
        Me.UpdateButton.StyleController = Me.LayoutControl1
        Me.UpdateButton.TabIndex = 7
        Me.UpdateButton.Text = "Update"
        '
        'PictureEdit1
        '
        Me.PictureEdit1.EditValue = My.Resources.Resources.Benzinga_Logo_web_03
        Me.PictureEdit1.Location = New System.Drawing.Point(12, 12)
        Me.PictureEdit1.Name = "PictureEdit1"
        Me.PictureEdit1.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.PictureEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.PictureEdit1.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.PictureEdit1.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        Me.PictureEdit1.Size = New System.Drawing.Size(259, 132)
        Me.PictureEdit1.StyleController = Me.LayoutControl1
        Me.PictureEdit1.TabIndex = 8
        '
        'NavigateToFirstPageButton
        '
        Me.NavigateToFirstPageButton.Location = New System.Drawing.Point(25, 589)
        Me.NavigateToFirstPageButton.Name = "NavigateToFirstPageButton"
        Me.NavigateToFirstPageButton.Size = New System.Drawing.Size(97, 48)
        Me.NavigateToFirstPageButton.StyleController = Me.LayoutControl1
        Me.NavigateToFirstPageButton.TabIndex = 9
        Me.NavigateToFirstPageButton.Text = "First"
        '
        'NavigateToNextButton
        '
        Me.NavigateToNextButton.Location = New System.Drawing.Point(341, 589)
        Me.NavigateToNextButton.Name = "NavigateToNextButton"
        Me.NavigateToNextButton.Size = New System.Drawing.Size(84, 48)
        Me.NavigateToNextButton.StyleController = Me.LayoutControl1
        Me.NavigateToNextButton.TabIndex = 10
        Me.NavigateToNextButton.Text = "Next"
        '
        'NavigateToPreviousPageButton
        '
        Me.NavigateToPreviousPageButton.Location = New System.Drawing.Point(126, 589)
        Me.NavigateToPreviousPageButton.Name = "NavigateToPreviousPageButton"
        Me.NavigateToPreviousPageButton.Size = New System.Drawing.Size(125, 48)
        Me.NavigateToPreviousPageButton.StyleController = Me.LayoutControl1
        Me.NavigateToPreviousPageButton.TabIndex = 11
        Me.NavigateToPreviousPageButton.Text = "Previous"
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.AppearanceGroup.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlGroup1.AppearanceGroup.Options.UseFont = True
        Me.LayoutControlGroup1.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlGroup1.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.SimpleLabelItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.SplitterItem1, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(1219, 662)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem1.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem1.Control = Me.SymbolsTextEdit
        Me.LayoutControlItem1.Location = New System.Drawing.Point(263, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(821, 100)
        Me.LayoutControlItem1.Text = "Symbols"
        Me.LayoutControlItem1.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(380, 39)
        '
        'SimpleLabelItem1
        '
        Me.SimpleLabelItem1.AllowHotTrack = False
        Me.SimpleLabelItem1.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SimpleLabelItem1.AppearanceItemCaption.Options.UseFont = True
        Me.SimpleLabelItem1.AppearanceItemCaption.Options.UseTextOptions = True
        Me.SimpleLabelItem1.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.SimpleLabelItem1.Location = New System.Drawing.Point(263, 100)
        Me.SimpleLabelItem1.Name = "SimpleLabelItem1"
        Me.SimpleLabelItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 20, 2, 2)
        Me.SimpleLabelItem1.Size = New System.Drawing.Size(821, 36)
        Me.SimpleLabelItem1.Text = "List of symbols separated by comma"
        Me.SimpleLabelItem1.TextSize = New System.Drawing.Size(380, 32)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.NewsGridControl
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 136)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(430, 428)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.NewsWebBrowser
        Me.LayoutControlItem3.Location = New System.Drawing.Point(454, 136)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(745, 506)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'SplitterItem1
        '
        Me.SplitterItem1.AllowHotTrack = True
        Me.SplitterItem1.Location = New System.Drawing.Point(430, 136)
        Me.SplitterItem1.Name = "SplitterItem1"
        Me.SplitterItem1.Size = New System.Drawing.Size(24, 506)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.UpdateButton
        Me.LayoutControlItem4.ControlAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.LayoutControlItem4.Location = New System.Drawing.Point(1084, 0)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(115, 65)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(115, 65)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(115, 136)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.PictureEdit1
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(263, 0)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(263, 24)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(263, 136)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem6, Me.LayoutControlItem7, Me.CurrentPageLabel, Me.LayoutControlItem8})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 564)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(430, 78)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.NavigateToFirstPageButton
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(101, 52)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.NavigateToNextButton
        Me.LayoutControlItem7.Location = New System.Drawing.Point(316, 0)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(88, 52)
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextVisible = False
        '
        'CurrentPageLabel
        '
        Me.CurrentPageLabel.AllowHotTrack = False
        Me.CurrentPageLabel.AppearanceItemCaption.Options.UseTextOptions = True
        Me.CurrentPageLabel.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CurrentPageLabel.Location = New System.Drawing.Point(230, 0)
        Me.CurrentPageLabel.Name = "CurrentPageLabel"
        Me.CurrentPageLabel.Size = New System.Drawing.Size(86, 52)
        Me.CurrentPageLabel.Text = "0"
        Me.CurrentPageLabel.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.CurrentPageLabel.TextSize = New System.Drawing.Size(16, 39)
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.NavigateToPreviousPageButton
        Me.LayoutControlItem8.Location = New System.Drawing.Point(101, 0)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(129, 52)
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextVisible = False
        '
        'DefaultLookAndFeel1
        '
        Me.DefaultLookAndFeel1.EnableBonusSkins = True
        Me.DefaultLookAndFeel1.LookAndFeel.SkinName = "Office 2016 Colorful"
        '
        'NewsForm
        '
        Me.AcceptButton = Me.UpdateButton
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 39.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1219, 662)
        Me.Controls.Add(Me.LayoutControl1)
        Me.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "NewsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "News"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.NewsGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SymbolsTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleLabelItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrentPageLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents SymbolsTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleLabelItem1 As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents NewsWebBrowser As WebBrowser
    Friend WithEvents NewsGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents DateGridColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TitleGridColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AuthorGridColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SplitterItem1 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents UpdateButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PictureEdit1 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DefaultLookAndFeel1 As DevExpress.LookAndFeel.DefaultLookAndFeel
    Friend WithEvents NavigateToFirstPageButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents NavigateToNextButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents NavigateToPreviousPageButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CurrentPageLabel As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
End Class
