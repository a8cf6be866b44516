Partial Class frm_screener_options
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.FilteringUIContext1 = New DevExpress.Utils.Filtering.FilteringUIContext(Me.components)
        Me.RangeControlClientStrike = New DevExpress.XtraEditors.NumericRangeControlClient()
        Me.RangeControlClientVolume = New DevExpress.XtraEditors.NumericRangeControlClient()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.LayoutControl3 = New DevExpress.XtraLayout.LayoutControl()
        Me.LayoutControl4 = New DevExpress.XtraLayout.LayoutControl()
        Me.LayoutControl5 = New DevExpress.XtraLayout.LayoutControl()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.ddlStock = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.dd_expirydates = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.ddlOptionType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxEdit7 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.MoneyComboBoxEdit = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.RemoveZeroContractsCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.StrikeComboBoxEdit = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtminprice = New DevExpress.XtraEditors.TextEdit()
        Me.txtmaxprice = New DevExpress.XtraEditors.TextEdit()
        Me.btnCustomResult = New DevExpress.XtraEditors.SimpleButton()
        Me.ddldelta = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.ddlgamma = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.ddltheta = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.ddlrho = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.ddlvega = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.SendToExcelButton = New DevExpress.XtraEditors.SimpleButton()
        Me.btnPresetfilter = New DevExpress.XtraEditors.SimpleButton()
        Me.ShowColumns = New DevExpress.XtraEditors.SimpleButton()
        Me.ResetDefault = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.TextEdit1 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit2 = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup5 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup6 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup7 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem20 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem21 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem24 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem25 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem26 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem27 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.txtminprice2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem_RemoveZeroVolume = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleLabelItem1 = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DefaultLookAndFeel1, FilteringUIContext1
        '
        Me.DefaultLookAndFeel1.LookAndFeel.SkinName = "Sharp"
        Me.FilteringUIContext1.Client = Me.GridControl1
        '
        'LayoutControl1: the filters above, the grid in the middle, the buttons below
        '
        Me.LayoutControl1.Controls.Add(Me.LayoutControl3)
        Me.LayoutControl1.Controls.Add(Me.LayoutControl2)
        Me.LayoutControl1.Controls.Add(Me.LayoutControl4)
        Me.LayoutControl1.Controls.Add(Me.LayoutControl5)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Size = New System.Drawing.Size(1200, 720)
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem9, Me.LayoutControlItem26})
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(1200, 720)
        Me.LayoutControlItem2.Control = Me.LayoutControl3
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem2.Size = New System.Drawing.Size(1180, 200)
        Me.LayoutControlItem2.TextVisible = False
        Me.LayoutControlItem3.Control = Me.LayoutControl2
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 200)
        Me.LayoutControlItem3.Size = New System.Drawing.Size(1180, 450)
        Me.LayoutControlItem3.TextVisible = False
        Me.LayoutControlItem9.Control = Me.LayoutControl4
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 650)
        Me.LayoutControlItem9.Size = New System.Drawing.Size(1180, 50)
        Me.LayoutControlItem9.TextVisible = False
        Me.LayoutControlItem26.Control = Me.LayoutControl5
        Me.LayoutControlItem26.TextVisible = False
        Me.LayoutControlItem26.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControl3: the filters, in three groups
        '
        Me.LayoutControl3.Controls.Add(Me.ddlStock)
        Me.LayoutControl3.Controls.Add(Me.dd_expirydates)
        Me.LayoutControl3.Controls.Add(Me.ddlOptionType)
        Me.LayoutControl3.Controls.Add(Me.ComboBoxEdit7)
        Me.LayoutControl3.Controls.Add(Me.MoneyComboBoxEdit)
        Me.LayoutControl3.Controls.Add(Me.RemoveZeroContractsCheckEdit)
        Me.LayoutControl3.Controls.Add(Me.StrikeComboBoxEdit)
        Me.LayoutControl3.Controls.Add(Me.txtminprice)
        Me.LayoutControl3.Controls.Add(Me.txtmaxprice)
        Me.LayoutControl3.Controls.Add(Me.btnCustomResult)
        Me.LayoutControl3.Controls.Add(Me.ddldelta)
        Me.LayoutControl3.Controls.Add(Me.ddlgamma)
        Me.LayoutControl3.Controls.Add(Me.ddltheta)
        Me.LayoutControl3.Controls.Add(Me.ddlrho)
        Me.LayoutControl3.Controls.Add(Me.ddlvega)
        Me.LayoutControl3.Name = "LayoutControl3"
        Me.LayoutControl3.Size = New System.Drawing.Size(1176, 196)
        Me.LayoutControl3.Root = Me.LayoutControlGroup2
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup3, Me.LayoutControlGroup4, Me.LayoutControlGroup5})
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(1176, 196)
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem5, Me.LayoutControlItem12, Me.LayoutControlItem4, Me.LayoutControlItem7, Me.LayoutControlItem14, Me.LayoutControlItem_RemoveZeroVolume})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(470, 176)
        Me.LayoutControlGroup3.Text = "Contracts"
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem13, Me.SimpleLabelItem1, Me.LayoutControlItem19, Me.LayoutControlItem20, Me.LayoutControlItem18, Me.EmptySpaceItem4})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(475, 0)
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(345, 176)
        Me.LayoutControlGroup4.Text = "Strikes"
        Me.LayoutControlGroup5.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem23, Me.LayoutControlItem8, Me.LayoutControlItem10, Me.LayoutControlItem11, Me.LayoutControlItem22, Me.EmptySpaceItem3})
        Me.LayoutControlGroup5.Location = New System.Drawing.Point(825, 0)
        Me.LayoutControlGroup5.Size = New System.Drawing.Size(340, 176)
        Me.LayoutControlGroup5.Text = "Greeks"
        Me.ddlStock.Name = "ddlStock"
        Me.LayoutControlItem5.Control = Me.ddlStock
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem5.Size = New System.Drawing.Size(215, 30)
        Me.LayoutControlItem5.Text = "Symbols"
        Me.dd_expirydates.Name = "dd_expirydates"
        Me.dd_expirydates.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("Top1", "Nearest expiry"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("Top2", "Two nearest expiries")})
        Me.LayoutControlItem12.Control = Me.dd_expirydates
        Me.LayoutControlItem12.Location = New System.Drawing.Point(220, 0)
        Me.LayoutControlItem12.Size = New System.Drawing.Size(215, 30)
        Me.LayoutControlItem12.Text = "Expiries"
        Me.ddlOptionType.Name = "ddlOptionType"
        Me.ddlOptionType.Properties.Items.AddRange(New Object() {"Any", "Weekly", "Monthly"})
        Me.ddlOptionType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.LayoutControlItem4.Control = Me.ddlOptionType
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 35)
        Me.LayoutControlItem4.Size = New System.Drawing.Size(215, 30)
        Me.LayoutControlItem4.Text = "Option type"
        Me.ComboBoxEdit7.Name = "ComboBoxEdit7"
        Me.ComboBoxEdit7.Properties.Items.AddRange(New Object() {"Any", "Call", "Put"})
        Me.ComboBoxEdit7.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.LayoutControlItem7.Control = Me.ComboBoxEdit7
        Me.LayoutControlItem7.Location = New System.Drawing.Point(220, 35)
        Me.LayoutControlItem7.Size = New System.Drawing.Size(215, 30)
        Me.LayoutControlItem7.Text = "Call/Put"
        ' The item order follows MoneyOption, whose value is the selected index.
        Me.MoneyComboBoxEdit.Name = "MoneyComboBoxEdit"
        Me.MoneyComboBoxEdit.Properties.Items.AddRange(New Object() {"Any", "In the Money", "Out of the Money"})
        Me.MoneyComboBoxEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.LayoutControlItem14.Control = Me.MoneyComboBoxEdit
        Me.LayoutControlItem14.Location = New System.Drawing.Point(0, 70)
        Me.LayoutControlItem14.Size = New System.Drawing.Size(215, 30)
        Me.LayoutControlItem14.Text = "Money"
        Me.RemoveZeroContractsCheckEdit.Name = "RemoveZeroContractsCheckEdit"
        Me.RemoveZeroContractsCheckEdit.Properties.Caption = "Remove zero volume"
        Me.LayoutControlItem_RemoveZeroVolume.Control = Me.RemoveZeroContractsCheckEdit
        Me.LayoutControlItem_RemoveZeroVolume.Location = New System.Drawing.Point(220, 70)
        Me.LayoutControlItem_RemoveZeroVolume.Size = New System.Drawing.Size(215, 30)
        Me.LayoutControlItem_RemoveZeroVolume.TextVisible = False
        Me.StrikeComboBoxEdit.Name = "StrikeComboBoxEdit"
        Me.StrikeComboBoxEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.LayoutControlItem13.Control = Me.StrikeComboBoxEdit
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem13.Size = New System.Drawing.Size(315, 30)
        Me.LayoutControlItem13.Text = "Strikes"
        Me.SimpleLabelItem1.Location = New System.Drawing.Point(0, 35)
        Me.SimpleLabelItem1.Size = New System.Drawing.Size(315, 30)
        Me.SimpleLabelItem1.Text = "Custom range, % of the last price"
        ' "0" in both boxes means no custom range (see GetCustomFilterStrike).
        Me.txtminprice.Name = "txtminprice"
        Me.txtminprice.Text = "0"
        Me.LayoutControlItem19.Control = Me.txtminprice
        Me.LayoutControlItem19.Location = New System.Drawing.Point(0, 70)
        Me.LayoutControlItem19.Size = New System.Drawing.Size(100, 30)
        Me.LayoutControlItem19.Text = "Min"
        Me.txtmaxprice.Name = "txtmaxprice"
        Me.txtmaxprice.Text = "0"
        Me.LayoutControlItem20.Control = Me.txtmaxprice
        Me.LayoutControlItem20.Location = New System.Drawing.Point(105, 70)
        Me.LayoutControlItem20.Size = New System.Drawing.Size(100, 30)
        Me.LayoutControlItem20.Text = "Max"
        Me.btnCustomResult.Name = "btnCustomResult"
        Me.btnCustomResult.Text = "Apply"
        Me.LayoutControlItem18.Control = Me.btnCustomResult
        Me.LayoutControlItem18.Location = New System.Drawing.Point(210, 70)
        Me.LayoutControlItem18.Size = New System.Drawing.Size(80, 30)
        Me.LayoutControlItem18.TextVisible = False
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(290, 70)
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(25, 30)
        Me.ddldelta.Name = "ddldelta"
        Me.LayoutControlItem23.Control = Me.ddldelta
        Me.LayoutControlItem23.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem23.Size = New System.Drawing.Size(150, 30)
        Me.LayoutControlItem23.Text = "Delta"
        Me.ddlgamma.Name = "ddlgamma"
        Me.LayoutControlItem8.Control = Me.ddlgamma
        Me.LayoutControlItem8.Location = New System.Drawing.Point(155, 0)
        Me.LayoutControlItem8.Size = New System.Drawing.Size(150, 30)
        Me.LayoutControlItem8.Text = "Gamma"
        Me.ddltheta.Name = "ddltheta"
        Me.LayoutControlItem10.Control = Me.ddltheta
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 35)
        Me.LayoutControlItem10.Size = New System.Drawing.Size(150, 30)
        Me.LayoutControlItem10.Text = "Theta"
        Me.ddlrho.Name = "ddlrho"
        Me.LayoutControlItem11.Control = Me.ddlrho
        Me.LayoutControlItem11.Location = New System.Drawing.Point(155, 35)
        Me.LayoutControlItem11.Size = New System.Drawing.Size(150, 30)
        Me.LayoutControlItem11.Text = "Rho"
        Me.ddlvega.Name = "ddlvega"
        Me.LayoutControlItem22.Control = Me.ddlvega
        Me.LayoutControlItem22.Location = New System.Drawing.Point(0, 70)
        Me.LayoutControlItem22.Size = New System.Drawing.Size(150, 30)
        Me.LayoutControlItem22.Text = "Vega"
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(155, 70)
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(150, 30)
        '
        'LayoutControl2: the grid; its columns come from the table set as DataSource in Load
        '
        Me.LayoutControl2.Controls.Add(Me.GridControl1)
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.Size = New System.Drawing.Size(1176, 446)
        Me.LayoutControl2.Root = Me.Root
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.Root.Size = New System.Drawing.Size(1176, 446)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.LayoutControlItem1.Control = Me.GridControl1
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(1156, 426)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControl4: the buttons; SimpleButton1 and SimpleButton2 repeat btnPresetfilter and SendToExcelButton and stay hidden
        '
        Me.LayoutControl4.Controls.Add(Me.SendToExcelButton)
        Me.LayoutControl4.Controls.Add(Me.btnPresetfilter)
        Me.LayoutControl4.Controls.Add(Me.ShowColumns)
        Me.LayoutControl4.Controls.Add(Me.ResetDefault)
        Me.LayoutControl4.Controls.Add(Me.SimpleButton1)
        Me.LayoutControl4.Controls.Add(Me.SimpleButton2)
        Me.LayoutControl4.Name = "LayoutControl4"
        Me.LayoutControl4.Size = New System.Drawing.Size(1176, 46)
        Me.LayoutControl4.Root = Me.LayoutControlGroup6
        Me.LayoutControlGroup6.GroupBordersVisible = False
        Me.LayoutControlGroup6.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem25, Me.LayoutControlItem16, Me.EmptySpaceItem1, Me.LayoutControlItem15, Me.LayoutControlItem17, Me.LayoutControlItem24, Me.LayoutControlItem21})
        Me.LayoutControlGroup6.Size = New System.Drawing.Size(1176, 46)
        Me.SendToExcelButton.Name = "SendToExcelButton"
        Me.SendToExcelButton.Text = "Send to Excel"
        Me.LayoutControlItem25.Control = Me.SendToExcelButton
        Me.LayoutControlItem25.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem25.Size = New System.Drawing.Size(150, 30)
        Me.LayoutControlItem25.TextVisible = False
        Me.btnPresetfilter.Name = "btnPresetfilter"
        Me.btnPresetfilter.Text = "Save / Load Screen"
        Me.LayoutControlItem16.Control = Me.btnPresetfilter
        Me.LayoutControlItem16.Location = New System.Drawing.Point(155, 0)
        Me.LayoutControlItem16.Size = New System.Drawing.Size(170, 30)
        Me.LayoutControlItem16.TextVisible = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(330, 0)
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(500, 30)
        Me.ShowColumns.Name = "ShowColumns"
        Me.ShowColumns.Text = "Column Chooser"
        Me.LayoutControlItem15.Control = Me.ShowColumns
        Me.LayoutControlItem15.Location = New System.Drawing.Point(835, 0)
        Me.LayoutControlItem15.Size = New System.Drawing.Size(160, 30)
        Me.LayoutControlItem15.TextVisible = False
        Me.ResetDefault.Name = "ResetDefault"
        Me.ResetDefault.Text = "Reset Columns"
        Me.LayoutControlItem17.Control = Me.ResetDefault
        Me.LayoutControlItem17.Location = New System.Drawing.Point(1000, 0)
        Me.LayoutControlItem17.Size = New System.Drawing.Size(156, 30)
        Me.LayoutControlItem17.TextVisible = False
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Text = "Save / Load Screen"
        Me.LayoutControlItem24.Control = Me.SimpleButton1
        Me.LayoutControlItem24.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Text = "Send to Excel"
        Me.LayoutControlItem21.Control = Me.SimpleButton2
        Me.LayoutControlItem21.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControl5: TextEdit1 and TextEdit2, which no code reads, stay hidden
        '
        Me.LayoutControl5.Controls.Add(Me.TextEdit1)
        Me.LayoutControl5.Controls.Add(Me.TextEdit2)
        Me.LayoutControl5.Name = "LayoutControl5"
        Me.LayoutControl5.Root = Me.LayoutControlGroup7
        Me.LayoutControlGroup7.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.txtminprice2, Me.LayoutControlItem27})
        Me.TextEdit1.Name = "TextEdit1"
        Me.txtminprice2.Control = Me.TextEdit1
        Me.TextEdit2.Name = "TextEdit2"
        Me.LayoutControlItem27.Control = Me.TextEdit2
        '
        'Set after every control exists, since each choice runs its handler at once
        '
        Me.ddlOptionType.EditValue = "Any"
        Me.ComboBoxEdit7.EditValue = "Any"
        Me.MoneyComboBoxEdit.EditValue = "Any"
        '
        'frm_screener_options
        '
        Me.ClientSize = New System.Drawing.Size(1200, 720)
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "frm_screener_options"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Option Screener"
        CType(Me.LayoutControl5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents DefaultLookAndFeel1 As DevExpress.LookAndFeel.DefaultLookAndFeel
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents FilteringUIContext1 As DevExpress.Utils.Filtering.FilteringUIContext
    Friend WithEvents RangeControlClientStrike As DevExpress.XtraEditors.NumericRangeControlClient
    Friend WithEvents RangeControlClientVolume As DevExpress.XtraEditors.NumericRangeControlClient
    Friend WithEvents SendToExcelButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControl3 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents ddlOptionType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxEdit7 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents dd_expirydates As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents ddlStock As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents StrikeComboBoxEdit As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents MoneyComboBoxEdit As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ResetDefault As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ShowColumns As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlGroup5 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents txtminprice As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtmaxprice As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btnCustomResult As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem20 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleLabelItem1 As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents LayoutControlItem19 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem18 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents btnPresetfilter As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ddlgamma As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents ddltheta As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents ddlrho As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents ddlvega As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents ddldelta As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem22 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem23 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem21 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem_RemoveZeroVolume As DevExpress.XtraLayout.LayoutControlItem
    Private WithEvents RemoveZeroContractsCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
End Class
