<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SymbolUserControl
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TileItemElement1 As DevExpress.XtraEditors.TileItemElement = New DevExpress.XtraEditors.TileItemElement()
        Dim TileItemElement2 As DevExpress.XtraEditors.TileItemElement = New DevExpress.XtraEditors.TileItemElement()
        Dim TileItemElement3 As DevExpress.XtraEditors.TileItemElement = New DevExpress.XtraEditors.TileItemElement()
        Me.cbSymbolList = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.SymbolUserControlLayoutControl1ConvertedLayout = New DevExpress.XtraLayout.LayoutControl()
        Me.TileBar1 = New DevExpress.XtraBars.Navigation.TileBar()
        Me.TileBarGroup2 = New DevExpress.XtraBars.Navigation.TileBarGroup()
        Me.TileBarItem1 = New DevExpress.XtraBars.Navigation.TileBarItem()
        Me.TileBarItem2 = New DevExpress.XtraBars.Navigation.TileBarItem()
        Me.TileBarItem3 = New DevExpress.XtraBars.Navigation.TileBarItem()
        Me.txtSymbol = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.TileBar1item = New DevExpress.XtraLayout.LayoutControlItem()
        Me.txtSymbolitem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.cbSymbolListitem = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.cbSymbolList.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SymbolUserControlLayoutControl1ConvertedLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SymbolUserControlLayoutControl1ConvertedLayout.SuspendLayout()
        CType(Me.txtSymbol.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TileBar1item, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSymbolitem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSymbolListitem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbSymbolList
        '
        Me.cbSymbolList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbSymbolList.Location = New System.Drawing.Point(12, 143)
        Me.cbSymbolList.Margin = New System.Windows.Forms.Padding(2)
        Me.cbSymbolList.Name = "cbSymbolList"
        Me.cbSymbolList.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSymbolList.Properties.Appearance.Options.UseFont = True
        Me.cbSymbolList.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbSymbolList.Size = New System.Drawing.Size(545, 30)
        Me.cbSymbolList.StyleController = Me.SymbolUserControlLayoutControl1ConvertedLayout
        Me.cbSymbolList.TabIndex = 2
        Me.cbSymbolList.Visible = False
        '
        'SymbolUserControlLayoutControl1ConvertedLayout
        '
        Me.SymbolUserControlLayoutControl1ConvertedLayout.Controls.Add(Me.TileBar1)
        Me.SymbolUserControlLayoutControl1ConvertedLayout.Controls.Add(Me.txtSymbol)
        Me.SymbolUserControlLayoutControl1ConvertedLayout.Controls.Add(Me.cbSymbolList)
        Me.SymbolUserControlLayoutControl1ConvertedLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SymbolUserControlLayoutControl1ConvertedLayout.Location = New System.Drawing.Point(0, 0)
        Me.SymbolUserControlLayoutControl1ConvertedLayout.Name = "SymbolUserControlLayoutControl1ConvertedLayout"
        Me.SymbolUserControlLayoutControl1ConvertedLayout.OptionsView.UseDefaultDragAndDropRendering = False
        Me.SymbolUserControlLayoutControl1ConvertedLayout.Root = Me.LayoutControlGroup1
        Me.SymbolUserControlLayoutControl1ConvertedLayout.Size = New System.Drawing.Size(569, 219)
        Me.SymbolUserControlLayoutControl1ConvertedLayout.TabIndex = 6
        '
        'TileBar1
        '
        Me.TileBar1.AllowDrag = False
        Me.TileBar1.AppearanceGroupText.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TileBar1.AppearanceGroupText.ForeColor = System.Drawing.Color.White
        Me.TileBar1.AppearanceGroupText.Options.UseFont = True
        Me.TileBar1.AppearanceGroupText.Options.UseForeColor = True
        Me.TileBar1.AppearanceItem.Hovered.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TileBar1.AppearanceItem.Hovered.Options.UseFont = True
        Me.TileBar1.AppearanceItem.Normal.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TileBar1.AppearanceItem.Normal.Options.UseFont = True
        Me.TileBar1.AppearanceItem.Pressed.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TileBar1.AppearanceItem.Pressed.Options.UseFont = True
        Me.TileBar1.AppearanceItem.Selected.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TileBar1.AppearanceItem.Selected.Options.UseFont = True
        Me.TileBar1.AppearanceText.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TileBar1.AppearanceText.ForeColor = System.Drawing.Color.White
        Me.TileBar1.AppearanceText.Options.UseFont = True
        Me.TileBar1.AppearanceText.Options.UseForeColor = True
        Me.TileBar1.DropDownOptions.BeakColor = System.Drawing.Color.Empty
        Me.TileBar1.Groups.Add(Me.TileBarGroup2)
        Me.TileBar1.ItemPadding = New System.Windows.Forms.Padding(0)
        Me.TileBar1.Location = New System.Drawing.Point(12, 12)
        Me.TileBar1.MaxId = 3
        Me.TileBar1.Name = "TileBar1"
        Me.TileBar1.ScrollMode = DevExpress.XtraEditors.TileControlScrollMode.ScrollButtons
        Me.TileBar1.Size = New System.Drawing.Size(545, 127)
        Me.TileBar1.TabIndex = 5
        Me.TileBar1.Text = "TileBar1"
        '
        'TileBarGroup2
        '
        Me.TileBarGroup2.Items.Add(Me.TileBarItem1)
        Me.TileBarGroup2.Items.Add(Me.TileBarItem2)
        Me.TileBarGroup2.Items.Add(Me.TileBarItem3)
        Me.TileBarGroup2.Name = "TileBarGroup2"
        Me.TileBarGroup2.Text = "Select symbols from"
        '
        'TileBarItem1
        '
        Me.TileBarItem1.DropDownOptions.BeakColor = System.Drawing.Color.Empty
        TileItemElement1.Text = "Watch List"
        TileItemElement1.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        Me.TileBarItem1.Elements.Add(TileItemElement1)
        Me.TileBarItem1.Id = 0
        Me.TileBarItem1.ItemSize = DevExpress.XtraBars.Navigation.TileBarItemSize.Wide
        Me.TileBarItem1.Name = "TileBarItem1"
        '
        'TileBarItem2
        '
        Me.TileBarItem2.DropDownOptions.BeakColor = System.Drawing.Color.Empty
        TileItemElement2.Text = "Cells"
        TileItemElement2.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        Me.TileBarItem2.Elements.Add(TileItemElement2)
        Me.TileBarItem2.Id = 1
        Me.TileBarItem2.ItemSize = DevExpress.XtraBars.Navigation.TileBarItemSize.Wide
        Me.TileBarItem2.Name = "TileBarItem2"
        '
        'TileBarItem3
        '
        Me.TileBarItem3.DropDownOptions.BeakColor = System.Drawing.Color.Empty
        TileItemElement3.Text = "Enter manually"
        TileItemElement3.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        Me.TileBarItem3.Elements.Add(TileItemElement3)
        Me.TileBarItem3.Id = 2
        Me.TileBarItem3.ItemSize = DevExpress.XtraBars.Navigation.TileBarItemSize.Wide
        Me.TileBarItem3.Name = "TileBarItem3"
        '
        'txtSymbol
        '
        Me.txtSymbol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSymbol.EditValue = "MSFT,AAPL"
        Me.txtSymbol.Location = New System.Drawing.Point(12, 177)
        Me.txtSymbol.Margin = New System.Windows.Forms.Padding(2)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSymbol.Properties.Appearance.Options.UseFont = True
        Me.txtSymbol.Size = New System.Drawing.Size(545, 30)
        Me.txtSymbol.StyleController = Me.SymbolUserControlLayoutControl1ConvertedLayout
        Me.txtSymbol.TabIndex = 4
        Me.txtSymbol.ToolTip = "Enter stock symbols here, separated with the coma or semicolon."
        Me.txtSymbol.Visible = False
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.TileBar1item, Me.txtSymbolitem, Me.cbSymbolListitem})
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(569, 219)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'TileBar1item
        '
        Me.TileBar1item.Control = Me.TileBar1
        Me.TileBar1item.Location = New System.Drawing.Point(0, 0)
        Me.TileBar1item.Name = "TileBar1item"
        Me.TileBar1item.Size = New System.Drawing.Size(549, 131)
        Me.TileBar1item.TextSize = New System.Drawing.Size(0, 0)
        Me.TileBar1item.TextVisible = False
        '
        'txtSymbolitem
        '
        Me.txtSymbolitem.Control = Me.txtSymbol
        Me.txtSymbolitem.Location = New System.Drawing.Point(0, 165)
        Me.txtSymbolitem.Name = "txtSymbolitem"
        Me.txtSymbolitem.Size = New System.Drawing.Size(549, 34)
        Me.txtSymbolitem.TextSize = New System.Drawing.Size(0, 0)
        Me.txtSymbolitem.TextVisible = False
        Me.txtSymbolitem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'cbSymbolListitem
        '
        Me.cbSymbolListitem.Control = Me.cbSymbolList
        Me.cbSymbolListitem.Location = New System.Drawing.Point(0, 131)
        Me.cbSymbolListitem.Name = "cbSymbolListitem"
        Me.cbSymbolListitem.Size = New System.Drawing.Size(549, 34)
        Me.cbSymbolListitem.TextSize = New System.Drawing.Size(0, 0)
        Me.cbSymbolListitem.TextVisible = False
        Me.cbSymbolListitem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'SymbolUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SymbolUserControlLayoutControl1ConvertedLayout)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "SymbolUserControl"
        Me.Size = New System.Drawing.Size(569, 219)
        CType(Me.cbSymbolList.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SymbolUserControlLayoutControl1ConvertedLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SymbolUserControlLayoutControl1ConvertedLayout.ResumeLayout(False)
        CType(Me.txtSymbol.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TileBar1item, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSymbolitem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSymbolListitem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cbSymbolList As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtSymbol As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TileBar1 As DevExpress.XtraBars.Navigation.TileBar
    Friend WithEvents TileBarGroup2 As DevExpress.XtraBars.Navigation.TileBarGroup
    Friend WithEvents TileBarItem1 As DevExpress.XtraBars.Navigation.TileBarItem
    Friend WithEvents TileBarItem2 As DevExpress.XtraBars.Navigation.TileBarItem
    Friend WithEvents SymbolUserControlLayoutControl1ConvertedLayout As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents TileBarItem3 As DevExpress.XtraBars.Navigation.TileBarItem
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents TileBar1item As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtSymbolitem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents cbSymbolListitem As DevExpress.XtraLayout.LayoutControlItem


End Class
