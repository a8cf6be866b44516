<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_add_transaction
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_add_transaction))
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.ComboBoxEdit3 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxEdit2 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.DateDateEdit = New DevExpress.XtraEditors.DateEdit()
        Me.QuantiyTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.PriceTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.AmountTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.CommissionTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TaxTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.PortfolioTextEdit = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.SearchLookUpEdit1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.SymbolTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForPrice = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForCommission = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTax = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForAmount = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForPortfolio = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSymbol = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForQuantiy = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDate = New DevExpress.XtraLayout.LayoutControlItem()
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.ComboBoxEdit3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QuantiyTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PriceTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AmountTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommissionTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TaxTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PortfolioTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SymbolTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForCommission, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForPortfolio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSymbol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForQuantiy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.Controls.Add(Me.ComboBoxEdit3)
        Me.DataLayoutControl1.Controls.Add(Me.ComboBoxEdit2)
        Me.DataLayoutControl1.Controls.Add(Me.SimpleButton2)
        Me.DataLayoutControl1.Controls.Add(Me.DateDateEdit)
        Me.DataLayoutControl1.Controls.Add(Me.QuantiyTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.PriceTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.AmountTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.CommissionTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TaxTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.PortfolioTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.SymbolTextEdit)
        Me.DataLayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataLayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.DataLayoutControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(672, 324, 250, 350)
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(431, 450)
        Me.DataLayoutControl1.TabIndex = 1
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'ComboBoxEdit3
        '
        Me.ComboBoxEdit3.Location = New System.Drawing.Point(140, 165)
        Me.ComboBoxEdit3.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEdit3.Name = "ComboBoxEdit3"
        Me.ComboBoxEdit3.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxEdit3.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEdit3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit3.Properties.Items.AddRange(New Object() {"Buy", "Sell", "Rights Issue", "Invest Dividend", "Split"})
        Me.ComboBoxEdit3.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit3.Size = New System.Drawing.Size(118, 24)
        Me.ComboBoxEdit3.StyleController = Me.DataLayoutControl1
        Me.ComboBoxEdit3.TabIndex = 17
        Me.ComboBoxEdit3.ToolTip = "Select the type of transaction"
        '
        'ComboBoxEdit2
        '
        Me.ComboBoxEdit2.EditValue = "USD"
        Me.ComboBoxEdit2.Location = New System.Drawing.Point(23, 331)
        Me.ComboBoxEdit2.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEdit2.Name = "ComboBoxEdit2"
        Me.ComboBoxEdit2.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxEdit2.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEdit2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit2.Properties.DropDownRows = 5
        Me.ComboBoxEdit2.Properties.Items.AddRange(New Object() {"USD", "CAD", "GBP", "EUR"})
        Me.ComboBoxEdit2.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit2.Size = New System.Drawing.Size(111, 24)
        Me.ComboBoxEdit2.StyleController = Me.DataLayoutControl1
        Me.ComboBoxEdit2.TabIndex = 16
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Appearance.BackColor = System.Drawing.Color.Black
        Me.SimpleButton2.Appearance.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SimpleButton2.Appearance.Options.UseBackColor = True
        Me.SimpleButton2.Appearance.Options.UseFont = True
        Me.SimpleButton2.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.SimpleButton2.Location = New System.Drawing.Point(2, 381)
        Me.SimpleButton2.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(427, 67)
        Me.SimpleButton2.StyleController = Me.DataLayoutControl1
        Me.SimpleButton2.TabIndex = 14
        Me.SimpleButton2.Text = "Update"
        '
        'DateDateEdit
        '
        Me.DateDateEdit.EditValue = Nothing
        Me.DateDateEdit.Location = New System.Drawing.Point(262, 165)
        Me.DateDateEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.DateDateEdit.Name = "DateDateEdit"
        Me.DateDateEdit.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateDateEdit.Properties.Appearance.Options.UseFont = True
        Me.DateDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateDateEdit.Properties.CalendarTimeProperties.DisplayFormat.FormatString = "dd/MM/yyyy"
        Me.DateDateEdit.Properties.CalendarTimeProperties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.DateDateEdit.Properties.CalendarTimeProperties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.DateDateEdit.Properties.CalendarTimeProperties.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.DateDateEdit.Size = New System.Drawing.Size(148, 24)
        Me.DateDateEdit.StyleController = Me.DataLayoutControl1
        Me.DateDateEdit.TabIndex = 7
        Me.DateDateEdit.ToolTip = "Select the date of transaction"
        '
        'QuantiyTextEdit
        '
        Me.QuantiyTextEdit.EditValue = 0
        Me.QuantiyTextEdit.Location = New System.Drawing.Point(21, 165)
        Me.QuantiyTextEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.QuantiyTextEdit.Name = "QuantiyTextEdit"
        Me.QuantiyTextEdit.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.QuantiyTextEdit.Properties.Appearance.Options.UseFont = True
        Me.QuantiyTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.QuantiyTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.QuantiyTextEdit.Properties.Mask.EditMask = "n0"
        Me.QuantiyTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.QuantiyTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.QuantiyTextEdit.Size = New System.Drawing.Size(115, 24)
        Me.QuantiyTextEdit.StyleController = Me.DataLayoutControl1
        Me.QuantiyTextEdit.TabIndex = 8
        Me.QuantiyTextEdit.ToolTip = "Enter the quantity and press enter"
        '
        'PriceTextEdit
        '
        Me.PriceTextEdit.EditValue = CType(0, Short)
        Me.PriceTextEdit.Location = New System.Drawing.Point(23, 280)
        Me.PriceTextEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.PriceTextEdit.Name = "PriceTextEdit"
        Me.PriceTextEdit.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PriceTextEdit.Properties.Appearance.Options.UseFont = True
        Me.PriceTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.PriceTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.PriceTextEdit.Properties.DisplayFormat.FormatString = "c"
        Me.PriceTextEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.PriceTextEdit.Properties.Mask.EditMask = "G"
        Me.PriceTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.PriceTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.PriceTextEdit.Size = New System.Drawing.Size(111, 24)
        Me.PriceTextEdit.StyleController = Me.DataLayoutControl1
        Me.PriceTextEdit.TabIndex = 9
        Me.PriceTextEdit.ToolTip = "Type the price at which you made this transaction"
        '
        'AmountTextEdit
        '
        Me.AmountTextEdit.EditValue = 0.0R
        Me.AmountTextEdit.Location = New System.Drawing.Point(138, 329)
        Me.AmountTextEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.AmountTextEdit.Name = "AmountTextEdit"
        Me.AmountTextEdit.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AmountTextEdit.Properties.Appearance.Options.UseFont = True
        Me.AmountTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.AmountTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.AmountTextEdit.Properties.AppearanceReadOnly.Options.UseTextOptions = True
        Me.AmountTextEdit.Properties.AppearanceReadOnly.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.AmountTextEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.AmountTextEdit.Properties.Mask.EditMask = "G"
        Me.AmountTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.AmountTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.AmountTextEdit.Size = New System.Drawing.Size(270, 24)
        Me.AmountTextEdit.StyleController = Me.DataLayoutControl1
        Me.AmountTextEdit.TabIndex = 10
        '
        'CommissionTextEdit
        '
        Me.CommissionTextEdit.EditValue = 0.0R
        Me.CommissionTextEdit.Location = New System.Drawing.Point(138, 280)
        Me.CommissionTextEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.CommissionTextEdit.Name = "CommissionTextEdit"
        Me.CommissionTextEdit.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommissionTextEdit.Properties.Appearance.Options.UseFont = True
        Me.CommissionTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.CommissionTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.CommissionTextEdit.Properties.Mask.BeepOnError = True
        Me.CommissionTextEdit.Properties.Mask.EditMask = "n2"
        Me.CommissionTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.CommissionTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.CommissionTextEdit.Size = New System.Drawing.Size(129, 24)
        Me.CommissionTextEdit.StyleController = Me.DataLayoutControl1
        Me.CommissionTextEdit.TabIndex = 11
        '
        'TaxTextEdit
        '
        Me.TaxTextEdit.EditValue = 0.0R
        Me.TaxTextEdit.Location = New System.Drawing.Point(271, 280)
        Me.TaxTextEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.TaxTextEdit.Name = "TaxTextEdit"
        Me.TaxTextEdit.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TaxTextEdit.Properties.Appearance.Options.UseFont = True
        Me.TaxTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.TaxTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.TaxTextEdit.Properties.Mask.EditMask = "n2"
        Me.TaxTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.TaxTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TaxTextEdit.Size = New System.Drawing.Size(137, 24)
        Me.TaxTextEdit.StyleController = Me.DataLayoutControl1
        Me.TaxTextEdit.TabIndex = 12
        '
        'PortfolioTextEdit
        '
        Me.PortfolioTextEdit.Location = New System.Drawing.Point(21, 67)
        Me.PortfolioTextEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.PortfolioTextEdit.Name = "PortfolioTextEdit"
        Me.PortfolioTextEdit.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PortfolioTextEdit.Properties.Appearance.Options.UseFont = True
        Me.PortfolioTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.PortfolioTextEdit.Properties.DisplayMember = "portfolio_name"
        Me.PortfolioTextEdit.Properties.NullText = ""
        Me.PortfolioTextEdit.Properties.PopupView = Me.SearchLookUpEdit1View
        Me.PortfolioTextEdit.Properties.ValueMember = "portfolio_name"
        Me.PortfolioTextEdit.Size = New System.Drawing.Size(389, 24)
        Me.PortfolioTextEdit.StyleController = Me.DataLayoutControl1
        Me.PortfolioTextEdit.TabIndex = 4
        Me.PortfolioTextEdit.ToolTip = "Select portfolio from the list where you want to add this transaction. "
        '
        'SearchLookUpEdit1View
        '
        Me.SearchLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchLookUpEdit1View.Name = "SearchLookUpEdit1View"
        Me.SearchLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchLookUpEdit1View.OptionsView.ShowGroupPanel = False
        '
        'SymbolTextEdit
        '
        Me.SymbolTextEdit.EditValue = ""
        Me.SymbolTextEdit.EnterMoveNextControl = True
        Me.SymbolTextEdit.Location = New System.Drawing.Point(21, 116)
        Me.SymbolTextEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.SymbolTextEdit.Name = "SymbolTextEdit"
        Me.SymbolTextEdit.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SymbolTextEdit.Properties.Appearance.Options.UseFont = True
        Me.SymbolTextEdit.Size = New System.Drawing.Size(389, 24)
        Me.SymbolTextEdit.StyleController = Me.DataLayoutControl1
        Me.SymbolTextEdit.TabIndex = 5
        Me.SymbolTextEdit.ToolTip = "Type a symbol and press enter"
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.AllowBorderColorBlending = True
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[False]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(431, 450)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutControlGroup3, Me.LayoutControlGroup4})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(431, 450)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.SimpleButton2
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 379)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(67, 38)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(431, 71)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.AppearanceGroup.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlGroup3.AppearanceGroup.Options.UseFont = True
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForPrice, Me.ItemForCommission, Me.ItemForTax, Me.ItemForAmount, Me.LayoutControlItem1})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 211)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(431, 168)
        Me.LayoutControlGroup3.Spacing = New DevExpress.XtraLayout.Utils.Padding(11, 11, 12, 12)
        Me.LayoutControlGroup3.Text = "Amount"
        '
        'ItemForPrice
        '
        Me.ItemForPrice.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItemForPrice.AppearanceItemCaption.Options.UseFont = True
        Me.ItemForPrice.AppearanceItemCaption.Options.UseTextOptions = True
        Me.ItemForPrice.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ItemForPrice.Control = Me.PriceTextEdit
        Me.ItemForPrice.Location = New System.Drawing.Point(0, 0)
        Me.ItemForPrice.Name = "ItemForPrice"
        Me.ItemForPrice.Size = New System.Drawing.Size(115, 49)
        Me.ItemForPrice.Text = "Price"
        Me.ItemForPrice.TextLocation = DevExpress.Utils.Locations.Top
        Me.ItemForPrice.TextSize = New System.Drawing.Size(76, 18)
        '
        'ItemForCommission
        '
        Me.ItemForCommission.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItemForCommission.AppearanceItemCaption.Options.UseFont = True
        Me.ItemForCommission.AppearanceItemCaption.Options.UseTextOptions = True
        Me.ItemForCommission.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ItemForCommission.Control = Me.CommissionTextEdit
        Me.ItemForCommission.Location = New System.Drawing.Point(115, 0)
        Me.ItemForCommission.Name = "ItemForCommission"
        Me.ItemForCommission.Size = New System.Drawing.Size(133, 49)
        Me.ItemForCommission.Text = "Commission"
        Me.ItemForCommission.TextLocation = DevExpress.Utils.Locations.Top
        Me.ItemForCommission.TextSize = New System.Drawing.Size(76, 18)
        '
        'ItemForTax
        '
        Me.ItemForTax.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItemForTax.AppearanceItemCaption.Options.UseFont = True
        Me.ItemForTax.AppearanceItemCaption.Options.UseTextOptions = True
        Me.ItemForTax.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ItemForTax.Control = Me.TaxTextEdit
        Me.ItemForTax.Location = New System.Drawing.Point(248, 0)
        Me.ItemForTax.Name = "ItemForTax"
        Me.ItemForTax.Size = New System.Drawing.Size(141, 49)
        Me.ItemForTax.Text = "Tax"
        Me.ItemForTax.TextLocation = DevExpress.Utils.Locations.Top
        Me.ItemForTax.TextSize = New System.Drawing.Size(76, 18)
        '
        'ItemForAmount
        '
        Me.ItemForAmount.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItemForAmount.AppearanceItemCaption.Options.UseFont = True
        Me.ItemForAmount.AppearanceItemCaption.Options.UseTextOptions = True
        Me.ItemForAmount.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ItemForAmount.Control = Me.AmountTextEdit
        Me.ItemForAmount.Location = New System.Drawing.Point(115, 49)
        Me.ItemForAmount.Name = "ItemForAmount"
        Me.ItemForAmount.Size = New System.Drawing.Size(274, 51)
        Me.ItemForAmount.Text = "Total"
        Me.ItemForAmount.TextLocation = DevExpress.Utils.Locations.Top
        Me.ItemForAmount.TextSize = New System.Drawing.Size(76, 18)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 11.0!)
        Me.LayoutControlItem1.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem1.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem1.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LayoutControlItem1.Control = Me.ComboBoxEdit2
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 49)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(115, 51)
        Me.LayoutControlItem1.Text = "Currency"
        Me.LayoutControlItem1.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem1.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(55, 18)
        Me.LayoutControlItem1.TextToControlDistance = 5
        '
        'LayoutControlGroup4
        '
        Me.LayoutControlGroup4.AppearanceGroup.BackColor = System.Drawing.Color.White
        Me.LayoutControlGroup4.AppearanceGroup.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlGroup4.AppearanceGroup.Options.UseBackColor = True
        Me.LayoutControlGroup4.AppearanceGroup.Options.UseFont = True
        Me.LayoutControlGroup4.AppearanceTabPage.Header.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlGroup4.AppearanceTabPage.Header.Options.UseFont = True
        Me.LayoutControlGroup4.AppearanceTabPage.Header.Options.UseTextOptions = True
        Me.LayoutControlGroup4.AppearanceTabPage.Header.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LayoutControlGroup4.AppearanceTabPage.Header.TextOptions.HotkeyPrefix = DevExpress.Utils.HKeyPrefix.Show
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForPortfolio, Me.ItemForSymbol, Me.ItemForQuantiy, Me.LayoutControlItem3, Me.ItemForDate})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup4.Name = "LayoutControlGroup4"
        Me.LayoutControlGroup4.Padding = New DevExpress.XtraLayout.Utils.Padding(7, 7, 7, 7)
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(431, 211)
        Me.LayoutControlGroup4.Spacing = New DevExpress.XtraLayout.Utils.Padding(11, 11, 12, 12)
        Me.LayoutControlGroup4.Text = "Transaction Details"
        '
        'ItemForPortfolio
        '
        Me.ItemForPortfolio.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItemForPortfolio.AppearanceItemCaption.Options.UseFont = True
        Me.ItemForPortfolio.Control = Me.PortfolioTextEdit
        Me.ItemForPortfolio.Location = New System.Drawing.Point(0, 0)
        Me.ItemForPortfolio.Name = "ItemForPortfolio"
        Me.ItemForPortfolio.Size = New System.Drawing.Size(393, 49)
        Me.ItemForPortfolio.Text = "Portfolio"
        Me.ItemForPortfolio.TextLocation = DevExpress.Utils.Locations.Top
        Me.ItemForPortfolio.TextSize = New System.Drawing.Size(76, 18)
        '
        'ItemForSymbol
        '
        Me.ItemForSymbol.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItemForSymbol.AppearanceItemCaption.Options.UseFont = True
        Me.ItemForSymbol.Control = Me.SymbolTextEdit
        Me.ItemForSymbol.Location = New System.Drawing.Point(0, 49)
        Me.ItemForSymbol.Name = "ItemForSymbol"
        Me.ItemForSymbol.Size = New System.Drawing.Size(393, 49)
        Me.ItemForSymbol.Text = "Symbol"
        Me.ItemForSymbol.TextLocation = DevExpress.Utils.Locations.Top
        Me.ItemForSymbol.TextSize = New System.Drawing.Size(76, 18)
        '
        'ItemForQuantiy
        '
        Me.ItemForQuantiy.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItemForQuantiy.AppearanceItemCaption.Options.UseFont = True
        Me.ItemForQuantiy.AppearanceItemCaption.Options.UseTextOptions = True
        Me.ItemForQuantiy.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ItemForQuantiy.Control = Me.QuantiyTextEdit
        Me.ItemForQuantiy.Location = New System.Drawing.Point(0, 98)
        Me.ItemForQuantiy.Name = "ItemForQuantiy"
        Me.ItemForQuantiy.Size = New System.Drawing.Size(119, 49)
        Me.ItemForQuantiy.Text = "Quantity"
        Me.ItemForQuantiy.TextLocation = DevExpress.Utils.Locations.Top
        Me.ItemForQuantiy.TextSize = New System.Drawing.Size(76, 18)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem3.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem3.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem3.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LayoutControlItem3.Control = Me.ComboBoxEdit3
        Me.LayoutControlItem3.Location = New System.Drawing.Point(119, 98)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(122, 49)
        Me.LayoutControlItem3.Text = "Type"
        Me.LayoutControlItem3.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(76, 18)
        '
        'ItemForDate
        '
        Me.ItemForDate.AppearanceItemCaption.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItemForDate.AppearanceItemCaption.Options.UseFont = True
        Me.ItemForDate.AppearanceItemCaption.Options.UseTextOptions = True
        Me.ItemForDate.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ItemForDate.Control = Me.DateDateEdit
        Me.ItemForDate.Location = New System.Drawing.Point(241, 98)
        Me.ItemForDate.Name = "ItemForDate"
        Me.ItemForDate.Size = New System.Drawing.Size(152, 49)
        Me.ItemForDate.Text = "Date"
        Me.ItemForDate.TextLocation = DevExpress.Utils.Locations.Top
        Me.ItemForDate.TextSize = New System.Drawing.Size(76, 18)
        '
        'DefaultLookAndFeel1
        '
        Me.DefaultLookAndFeel1.LookAndFeel.SkinName = "Sharp"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'frm_add_transaction
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(431, 450)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frm_add_transaction"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Transaction"
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.ComboBoxEdit3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QuantiyTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PriceTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AmountTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommissionTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TaxTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PortfolioTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SymbolTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForCommission, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForPortfolio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSymbol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForQuantiy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents ComboBoxEdit2 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PriceTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents AmountTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CommissionTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TaxTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForPrice As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForCommission As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTax As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForAmount As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DefaultLookAndFeel1 As DevExpress.LookAndFeel.DefaultLookAndFeel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ComboBoxEdit3 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents DateDateEdit As DevExpress.XtraEditors.DateEdit
    Friend WithEvents QuantiyTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PortfolioTextEdit As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents SearchLookUpEdit1View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LayoutControlGroup4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForPortfolio As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForSymbol As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForQuantiy As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDate As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SymbolTextEdit As DevExpress.XtraEditors.TextEdit
End Class
