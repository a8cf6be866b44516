Imports DevExpress.XtraEditors

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_date_picker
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
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip4 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip5 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip6 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_date_picker))
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.frm_date_pickerLayoutControl1ConvertedLayout = New DevExpress.XtraLayout.LayoutControl()
        Me.PeridiocityComboBoxEdit = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.DateNavigator2 = New DevExpress.XtraEditors.DateControl()
        Me.DateNavigator1 = New DevExpress.XtraEditors.DateControl()
        Me.CheckEdit1 = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit6_adjusted = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit5_volume = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit4_close = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit3_low = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit2_high = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit1_open = New DevExpress.XtraEditors.CheckEdit()
        Me.RadioGroupDateSortOrder = New DevExpress.XtraEditors.RadioGroup()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.SimpleButton1item = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.DateNavigator1item = New DevExpress.XtraLayout.LayoutControlItem()
        Me.DateNavigator2item = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.CheckEdit2_highitem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CheckEdit1_openitem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CheckEdit3_lowitem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CheckEdit4_closeitem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CheckEdit5_volumeitem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CheckEdit6_adjusteditem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CheckEdit1item = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup5 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ComboBoxEdit1item = New DevExpress.XtraLayout.LayoutControlItem()
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel()
        CType(Me.frm_date_pickerLayoutControl1ConvertedLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frm_date_pickerLayoutControl1ConvertedLayout.SuspendLayout()
        CType(Me.PeridiocityComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateNavigator2.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateNavigator1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit6_adjusted.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit5_volume.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit4_close.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit3_low.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit2_high.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit1_open.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioGroupDateSortOrder.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleButton1item, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateNavigator1item, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateNavigator2item, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit2_highitem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit1_openitem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit3_lowitem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit4_closeitem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit5_volumeitem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit6_adjusteditem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit1item, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit1item, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SimpleButton1.Appearance.Options.UseFont = True
        Me.SimpleButton1.Location = New System.Drawing.Point(12, 467)
        Me.SimpleButton1.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Padding = New System.Windows.Forms.Padding(5)
        Me.SimpleButton1.Size = New System.Drawing.Size(606, 35)
        Me.SimpleButton1.StyleController = Me.frm_date_pickerLayoutControl1ConvertedLayout
        Me.SimpleButton1.TabIndex = 5
        Me.SimpleButton1.Text = "Get Data"
        '
        'frm_date_pickerLayoutControl1ConvertedLayout
        '
        Me.frm_date_pickerLayoutControl1ConvertedLayout.Controls.Add(Me.PeridiocityComboBoxEdit)
        Me.frm_date_pickerLayoutControl1ConvertedLayout.Controls.Add(Me.DateNavigator2)
        Me.frm_date_pickerLayoutControl1ConvertedLayout.Controls.Add(Me.DateNavigator1)
        Me.frm_date_pickerLayoutControl1ConvertedLayout.Controls.Add(Me.CheckEdit1)
        Me.frm_date_pickerLayoutControl1ConvertedLayout.Controls.Add(Me.CheckEdit6_adjusted)
        Me.frm_date_pickerLayoutControl1ConvertedLayout.Controls.Add(Me.CheckEdit5_volume)
        Me.frm_date_pickerLayoutControl1ConvertedLayout.Controls.Add(Me.CheckEdit4_close)
        Me.frm_date_pickerLayoutControl1ConvertedLayout.Controls.Add(Me.CheckEdit3_low)
        Me.frm_date_pickerLayoutControl1ConvertedLayout.Controls.Add(Me.CheckEdit2_high)
        Me.frm_date_pickerLayoutControl1ConvertedLayout.Controls.Add(Me.CheckEdit1_open)
        Me.frm_date_pickerLayoutControl1ConvertedLayout.Controls.Add(Me.SimpleButton1)
        Me.frm_date_pickerLayoutControl1ConvertedLayout.Controls.Add(Me.RadioGroupDateSortOrder)
        Me.frm_date_pickerLayoutControl1ConvertedLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frm_date_pickerLayoutControl1ConvertedLayout.Location = New System.Drawing.Point(0, 0)
        Me.frm_date_pickerLayoutControl1ConvertedLayout.Name = "frm_date_pickerLayoutControl1ConvertedLayout"
        Me.frm_date_pickerLayoutControl1ConvertedLayout.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(397, 39, 883, 641)
        Me.frm_date_pickerLayoutControl1ConvertedLayout.OptionsView.UseDefaultDragAndDropRendering = False
        Me.frm_date_pickerLayoutControl1ConvertedLayout.Root = Me.LayoutControlGroup1
        Me.frm_date_pickerLayoutControl1ConvertedLayout.Size = New System.Drawing.Size(630, 514)
        Me.frm_date_pickerLayoutControl1ConvertedLayout.TabIndex = 12
        '
        'PeridiocityComboBoxEdit
        '
        Me.PeridiocityComboBoxEdit.EditValue = "Daily"
        Me.PeridiocityComboBoxEdit.Location = New System.Drawing.Point(105, 364)
        Me.PeridiocityComboBoxEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.PeridiocityComboBoxEdit.MaximumSize = New System.Drawing.Size(200, 29)
        Me.PeridiocityComboBoxEdit.Name = "PeridiocityComboBoxEdit"
        Me.PeridiocityComboBoxEdit.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.PeridiocityComboBoxEdit.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PeridiocityComboBoxEdit.Properties.Appearance.Options.UseBackColor = True
        Me.PeridiocityComboBoxEdit.Properties.Appearance.Options.UseFont = True
        Me.PeridiocityComboBoxEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.PeridiocityComboBoxEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.PeridiocityComboBoxEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.PeridiocityComboBoxEdit.Properties.Items.AddRange(New Object() {"Minutely", "Daily", "Weekly", "Monthly", "Quarterly"})
        Me.PeridiocityComboBoxEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.PeridiocityComboBoxEdit.Size = New System.Drawing.Size(192, 24)
        Me.PeridiocityComboBoxEdit.StyleController = Me.frm_date_pickerLayoutControl1ConvertedLayout
        Me.PeridiocityComboBoxEdit.TabIndex = 8
        '
        'DateNavigator2
        '
        Me.DateNavigator2.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.Appearance.Options.UseFont = True
        Me.DateNavigator2.AutoSize = False
        Me.DateNavigator2.CalendarAppearance.Button.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.Button.Options.UseFont = True
        Me.DateNavigator2.CalendarAppearance.ButtonHighlighted.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.ButtonHighlighted.Options.UseFont = True
        Me.DateNavigator2.CalendarAppearance.ButtonPressed.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.ButtonPressed.Options.UseFont = True
        Me.DateNavigator2.CalendarAppearance.CalendarHeader.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.CalendarHeader.Options.UseFont = True
        Me.DateNavigator2.CalendarAppearance.DayCell.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.DayCell.Options.UseFont = True
        Me.DateNavigator2.CalendarAppearance.DayCellDisabled.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.DayCellDisabled.Options.UseFont = True
        Me.DateNavigator2.CalendarAppearance.DayCellHighlighted.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.DayCellHighlighted.Options.UseFont = True
        Me.DateNavigator2.CalendarAppearance.DayCellHoliday.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.DayCellHoliday.Options.UseFont = True
        Me.DateNavigator2.CalendarAppearance.DayCellInactive.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.DayCellInactive.Options.UseFont = True
        Me.DateNavigator2.CalendarAppearance.DayCellPressed.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.DayCellPressed.Options.UseFont = True
        Me.DateNavigator2.CalendarAppearance.DayCellSelected.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.DayCellSelected.Options.UseFont = True
        Me.DateNavigator2.CalendarAppearance.DayCellSpecial.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.DayCellSpecial.Options.UseFont = True
        Me.DateNavigator2.CalendarAppearance.DayCellSpecialHighlighted.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.DayCellSpecialHighlighted.Options.UseFont = True
        Me.DateNavigator2.CalendarAppearance.DayCellSpecialPressed.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.DayCellSpecialPressed.Options.UseFont = True
        Me.DateNavigator2.CalendarAppearance.DayCellSpecialSelected.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.DayCellSpecialSelected.Options.UseFont = True
        Me.DateNavigator2.CalendarAppearance.DayCellToday.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.DayCellToday.Options.UseFont = True
        Me.DateNavigator2.CalendarAppearance.Header.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.Header.Options.UseFont = True
        Me.DateNavigator2.CalendarAppearance.HeaderHighlighted.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.HeaderHighlighted.Options.UseFont = True
        Me.DateNavigator2.CalendarAppearance.HeaderPressed.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.HeaderPressed.Options.UseFont = True
        Me.DateNavigator2.CalendarAppearance.WeekDay.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.WeekDay.Options.UseFont = True
        Me.DateNavigator2.CalendarAppearance.WeekNumber.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator2.CalendarAppearance.WeekNumber.Options.UseFont = True
        Me.DateNavigator2.DateTime = New Date(2020, 8, 17, 0, 0, 0, 0)
        Me.DateNavigator2.EditValue = New Date(2020, 8, 17, 0, 0, 0, 0)
        Me.DateNavigator2.Location = New System.Drawing.Point(317, 46)
        Me.DateNavigator2.Name = "DateNavigator2"
        Me.DateNavigator2.Size = New System.Drawing.Size(289, 289)
        Me.DateNavigator2.StyleController = Me.frm_date_pickerLayoutControl1ConvertedLayout
        Me.DateNavigator2.TabIndex = 4
        '
        'DateNavigator1
        '
        Me.DateNavigator1.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.Appearance.Options.UseFont = True
        Me.DateNavigator1.AutoSize = False
        Me.DateNavigator1.CalendarAppearance.Button.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.Button.Options.UseFont = True
        Me.DateNavigator1.CalendarAppearance.ButtonHighlighted.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.ButtonHighlighted.Options.UseFont = True
        Me.DateNavigator1.CalendarAppearance.ButtonPressed.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.ButtonPressed.Options.UseFont = True
        Me.DateNavigator1.CalendarAppearance.CalendarHeader.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.CalendarHeader.Options.UseFont = True
        Me.DateNavigator1.CalendarAppearance.DayCell.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.DayCell.Options.UseFont = True
        Me.DateNavigator1.CalendarAppearance.DayCellDisabled.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.DayCellDisabled.Options.UseFont = True
        Me.DateNavigator1.CalendarAppearance.DayCellHighlighted.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.DayCellHighlighted.Options.UseFont = True
        Me.DateNavigator1.CalendarAppearance.DayCellHoliday.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.DayCellHoliday.Options.UseFont = True
        Me.DateNavigator1.CalendarAppearance.DayCellInactive.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.DayCellInactive.Options.UseFont = True
        Me.DateNavigator1.CalendarAppearance.DayCellPressed.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.DayCellPressed.Options.UseFont = True
        Me.DateNavigator1.CalendarAppearance.DayCellSelected.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.DayCellSelected.Options.UseFont = True
        Me.DateNavigator1.CalendarAppearance.DayCellSpecial.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.DayCellSpecial.Options.UseFont = True
        Me.DateNavigator1.CalendarAppearance.DayCellSpecialHighlighted.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.DayCellSpecialHighlighted.Options.UseFont = True
        Me.DateNavigator1.CalendarAppearance.DayCellSpecialPressed.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.DayCellSpecialPressed.Options.UseFont = True
        Me.DateNavigator1.CalendarAppearance.DayCellSpecialSelected.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.DayCellSpecialSelected.Options.UseFont = True
        Me.DateNavigator1.CalendarAppearance.DayCellToday.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.DayCellToday.Options.UseFont = True
        Me.DateNavigator1.CalendarAppearance.Header.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.Header.Options.UseFont = True
        Me.DateNavigator1.CalendarAppearance.HeaderHighlighted.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.HeaderHighlighted.Options.UseFont = True
        Me.DateNavigator1.CalendarAppearance.HeaderPressed.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.HeaderPressed.Options.UseFont = True
        Me.DateNavigator1.CalendarAppearance.WeekDay.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.WeekDay.Options.UseFont = True
        Me.DateNavigator1.CalendarAppearance.WeekNumber.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateNavigator1.CalendarAppearance.WeekNumber.Options.UseFont = True
        Me.DateNavigator1.DateTime = New Date(2020, 8, 17, 0, 0, 0, 0)
        Me.DateNavigator1.EditValue = New Date(2020, 8, 17, 0, 0, 0, 0)
        Me.DateNavigator1.Location = New System.Drawing.Point(24, 46)
        Me.DateNavigator1.Name = "DateNavigator1"
        Me.DateNavigator1.Size = New System.Drawing.Size(289, 289)
        Me.DateNavigator1.StyleController = Me.frm_date_pickerLayoutControl1ConvertedLayout
        Me.DateNavigator1.TabIndex = 3
        '
        'CheckEdit1
        '
        Me.CheckEdit1.Location = New System.Drawing.Point(325, 390)
        Me.CheckEdit1.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckEdit1.Name = "CheckEdit1"
        Me.CheckEdit1.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckEdit1.Properties.Appearance.Options.UseFont = True
        Me.CheckEdit1.Properties.Caption = "Select All/None"
        Me.CheckEdit1.Size = New System.Drawing.Size(280, 22)
        Me.CheckEdit1.StyleController = Me.frm_date_pickerLayoutControl1ConvertedLayout
        Me.CheckEdit1.TabIndex = 11
        '
        'CheckEdit6_adjusted
        '
        Me.CheckEdit6_adjusted.Location = New System.Drawing.Point(561, 364)
        Me.CheckEdit6_adjusted.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckEdit6_adjusted.Name = "CheckEdit6_adjusted"
        Me.CheckEdit6_adjusted.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckEdit6_adjusted.Properties.Appearance.Options.UseFont = True
        Me.CheckEdit6_adjusted.Properties.Caption = "Ad"
        Me.CheckEdit6_adjusted.Size = New System.Drawing.Size(44, 22)
        Me.CheckEdit6_adjusted.StyleController = Me.frm_date_pickerLayoutControl1ConvertedLayout
        ToolTipTitleItem1.Text = "Adjusted Close Price"
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        Me.CheckEdit6_adjusted.SuperTip = SuperToolTip1
        Me.CheckEdit6_adjusted.TabIndex = 10
        '
        'CheckEdit5_volume
        '
        Me.CheckEdit5_volume.Location = New System.Drawing.Point(514, 364)
        Me.CheckEdit5_volume.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckEdit5_volume.Name = "CheckEdit5_volume"
        Me.CheckEdit5_volume.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckEdit5_volume.Properties.Appearance.Options.UseFont = True
        Me.CheckEdit5_volume.Properties.Caption = "V"
        Me.CheckEdit5_volume.Size = New System.Drawing.Size(43, 22)
        Me.CheckEdit5_volume.StyleController = Me.frm_date_pickerLayoutControl1ConvertedLayout
        ToolTipTitleItem2.Text = "Volume"
        SuperToolTip2.Items.Add(ToolTipTitleItem2)
        Me.CheckEdit5_volume.SuperTip = SuperToolTip2
        Me.CheckEdit5_volume.TabIndex = 10
        '
        'CheckEdit4_close
        '
        Me.CheckEdit4_close.Location = New System.Drawing.Point(466, 364)
        Me.CheckEdit4_close.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckEdit4_close.Name = "CheckEdit4_close"
        Me.CheckEdit4_close.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckEdit4_close.Properties.Appearance.Options.UseFont = True
        Me.CheckEdit4_close.Properties.Caption = "C"
        Me.CheckEdit4_close.Size = New System.Drawing.Size(44, 22)
        Me.CheckEdit4_close.StyleController = Me.frm_date_pickerLayoutControl1ConvertedLayout
        ToolTipTitleItem3.Text = "Close Price"
        SuperToolTip3.Items.Add(ToolTipTitleItem3)
        Me.CheckEdit4_close.SuperTip = SuperToolTip3
        Me.CheckEdit4_close.TabIndex = 10
        '
        'CheckEdit3_low
        '
        Me.CheckEdit3_low.Location = New System.Drawing.Point(419, 364)
        Me.CheckEdit3_low.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckEdit3_low.Name = "CheckEdit3_low"
        Me.CheckEdit3_low.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckEdit3_low.Properties.Appearance.Options.UseFont = True
        Me.CheckEdit3_low.Properties.Caption = "L"
        Me.CheckEdit3_low.Size = New System.Drawing.Size(43, 22)
        Me.CheckEdit3_low.StyleController = Me.frm_date_pickerLayoutControl1ConvertedLayout
        ToolTipTitleItem4.Text = "Low Price"
        SuperToolTip4.Items.Add(ToolTipTitleItem4)
        Me.CheckEdit3_low.SuperTip = SuperToolTip4
        Me.CheckEdit3_low.TabIndex = 10
        '
        'CheckEdit2_high
        '
        Me.CheckEdit2_high.Location = New System.Drawing.Point(372, 364)
        Me.CheckEdit2_high.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckEdit2_high.Name = "CheckEdit2_high"
        Me.CheckEdit2_high.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckEdit2_high.Properties.Appearance.Options.UseFont = True
        Me.CheckEdit2_high.Properties.Caption = "H"
        Me.CheckEdit2_high.Size = New System.Drawing.Size(43, 22)
        Me.CheckEdit2_high.StyleController = Me.frm_date_pickerLayoutControl1ConvertedLayout
        ToolTipTitleItem5.Text = "High Price"
        SuperToolTip5.Items.Add(ToolTipTitleItem5)
        Me.CheckEdit2_high.SuperTip = SuperToolTip5
        Me.CheckEdit2_high.TabIndex = 10
        '
        'CheckEdit1_open
        '
        Me.CheckEdit1_open.Location = New System.Drawing.Point(325, 364)
        Me.CheckEdit1_open.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckEdit1_open.Name = "CheckEdit1_open"
        Me.CheckEdit1_open.Properties.Appearance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckEdit1_open.Properties.Appearance.Options.UseFont = True
        Me.CheckEdit1_open.Properties.Caption = "O"
        Me.CheckEdit1_open.Size = New System.Drawing.Size(43, 22)
        Me.CheckEdit1_open.StyleController = Me.frm_date_pickerLayoutControl1ConvertedLayout
        ToolTipTitleItem6.Text = "Open Price"
        SuperToolTip6.Items.Add(ToolTipTitleItem6)
        Me.CheckEdit1_open.SuperTip = SuperToolTip6
        Me.CheckEdit1_open.TabIndex = 10
        '
        'RadioGroupDateSortOrder
        '
        Me.RadioGroupDateSortOrder.Location = New System.Drawing.Point(405, 416)
        Me.RadioGroupDateSortOrder.Name = "RadioGroupDateSortOrder"
        Me.RadioGroupDateSortOrder.Properties.Columns = 2
        Me.RadioGroupDateSortOrder.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.RadioGroupDateSortOrder.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(1, Short), "ascending"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(2, Short), "descending")})
        Me.RadioGroupDateSortOrder.Size = New System.Drawing.Size(200, 29)
        Me.RadioGroupDateSortOrder.StyleController = Me.frm_date_pickerLayoutControl1ConvertedLayout
        Me.RadioGroupDateSortOrder.TabIndex = 12
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.AppearanceGroup.Options.UseFont = True
        Me.LayoutControlGroup1.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.SimpleButton1item, Me.LayoutControlGroup3, Me.LayoutControlGroup4})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(630, 514)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'SimpleButton1item
        '
        Me.SimpleButton1item.Control = Me.SimpleButton1
        Me.SimpleButton1item.Location = New System.Drawing.Point(0, 455)
        Me.SimpleButton1item.Name = "SimpleButton1item"
        Me.SimpleButton1item.Size = New System.Drawing.Size(610, 39)
        Me.SimpleButton1item.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.SimpleButton1item.TextSize = New System.Drawing.Size(0, 0)
        Me.SimpleButton1item.TextVisible = False
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.DateNavigator1item, Me.DateNavigator2item})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(610, 339)
        Me.LayoutControlGroup3.TextVisible = False
        '
        'DateNavigator1item
        '
        Me.DateNavigator1item.Control = Me.DateNavigator1
        Me.DateNavigator1item.Location = New System.Drawing.Point(0, 0)
        Me.DateNavigator1item.Name = "DateNavigator1item"
        Me.DateNavigator1item.Size = New System.Drawing.Size(293, 315)
        Me.DateNavigator1item.Text = "Start Date"
        Me.DateNavigator1item.TextLocation = DevExpress.Utils.Locations.Top
        Me.DateNavigator1item.TextSize = New System.Drawing.Size(77, 19)
        '
        'DateNavigator2item
        '
        Me.DateNavigator2item.Control = Me.DateNavigator2
        Me.DateNavigator2item.Location = New System.Drawing.Point(293, 0)
        Me.DateNavigator2item.Name = "DateNavigator2item"
        Me.DateNavigator2item.Size = New System.Drawing.Size(293, 315)
        Me.DateNavigator2item.Text = "End Date"
        Me.DateNavigator2item.TextLocation = DevExpress.Utils.Locations.Top
        Me.DateNavigator2item.TextSize = New System.Drawing.Size(77, 19)
        '
        'LayoutControlGroup4
        '
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2, Me.LayoutControlGroup5})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(0, 339)
        Me.LayoutControlGroup4.Name = "LayoutControlGroup4"
        Me.LayoutControlGroup4.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(610, 116)
        Me.LayoutControlGroup4.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 5)
        Me.LayoutControlGroup4.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.CheckEdit2_highitem, Me.CheckEdit1_openitem, Me.CheckEdit3_lowitem, Me.CheckEdit4_closeitem, Me.CheckEdit5_volumeitem, Me.CheckEdit6_adjusteditem, Me.CheckEdit1item, Me.LayoutControlItem1})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(300, 0)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(308, 109)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'CheckEdit2_highitem
        '
        Me.CheckEdit2_highitem.Control = Me.CheckEdit2_high
        Me.CheckEdit2_highitem.Location = New System.Drawing.Point(47, 0)
        Me.CheckEdit2_highitem.Name = "CheckEdit2_highitem"
        Me.CheckEdit2_highitem.Size = New System.Drawing.Size(47, 26)
        Me.CheckEdit2_highitem.TextSize = New System.Drawing.Size(0, 0)
        Me.CheckEdit2_highitem.TextVisible = False
        '
        'CheckEdit1_openitem
        '
        Me.CheckEdit1_openitem.Control = Me.CheckEdit1_open
        Me.CheckEdit1_openitem.Location = New System.Drawing.Point(0, 0)
        Me.CheckEdit1_openitem.Name = "CheckEdit1_openitem"
        Me.CheckEdit1_openitem.Size = New System.Drawing.Size(47, 26)
        Me.CheckEdit1_openitem.TextSize = New System.Drawing.Size(0, 0)
        Me.CheckEdit1_openitem.TextVisible = False
        '
        'CheckEdit3_lowitem
        '
        Me.CheckEdit3_lowitem.Control = Me.CheckEdit3_low
        Me.CheckEdit3_lowitem.Location = New System.Drawing.Point(94, 0)
        Me.CheckEdit3_lowitem.Name = "CheckEdit3_lowitem"
        Me.CheckEdit3_lowitem.Size = New System.Drawing.Size(47, 26)
        Me.CheckEdit3_lowitem.TextSize = New System.Drawing.Size(0, 0)
        Me.CheckEdit3_lowitem.TextVisible = False
        '
        'CheckEdit4_closeitem
        '
        Me.CheckEdit4_closeitem.Control = Me.CheckEdit4_close
        Me.CheckEdit4_closeitem.Location = New System.Drawing.Point(141, 0)
        Me.CheckEdit4_closeitem.Name = "CheckEdit4_closeitem"
        Me.CheckEdit4_closeitem.Size = New System.Drawing.Size(48, 26)
        Me.CheckEdit4_closeitem.TextSize = New System.Drawing.Size(0, 0)
        Me.CheckEdit4_closeitem.TextVisible = False
        '
        'CheckEdit5_volumeitem
        '
        Me.CheckEdit5_volumeitem.Control = Me.CheckEdit5_volume
        Me.CheckEdit5_volumeitem.Location = New System.Drawing.Point(189, 0)
        Me.CheckEdit5_volumeitem.Name = "CheckEdit5_volumeitem"
        Me.CheckEdit5_volumeitem.Size = New System.Drawing.Size(47, 26)
        Me.CheckEdit5_volumeitem.TextSize = New System.Drawing.Size(0, 0)
        Me.CheckEdit5_volumeitem.TextVisible = False
        '
        'CheckEdit6_adjusteditem
        '
        Me.CheckEdit6_adjusteditem.Control = Me.CheckEdit6_adjusted
        Me.CheckEdit6_adjusteditem.Location = New System.Drawing.Point(236, 0)
        Me.CheckEdit6_adjusteditem.Name = "CheckEdit6_adjusteditem"
        Me.CheckEdit6_adjusteditem.Size = New System.Drawing.Size(48, 26)
        Me.CheckEdit6_adjusteditem.TextSize = New System.Drawing.Size(0, 0)
        Me.CheckEdit6_adjusteditem.TextVisible = False
        '
        'CheckEdit1item
        '
        Me.CheckEdit1item.Control = Me.CheckEdit1
        Me.CheckEdit1item.Location = New System.Drawing.Point(0, 26)
        Me.CheckEdit1item.Name = "CheckEdit1item"
        Me.CheckEdit1item.Size = New System.Drawing.Size(284, 26)
        Me.CheckEdit1item.TextSize = New System.Drawing.Size(0, 0)
        Me.CheckEdit1item.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.RadioGroupDateSortOrder
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 52)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(284, 33)
        Me.LayoutControlItem1.Text = "Sort by date"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(77, 19)
        '
        'LayoutControlGroup5
        '
        Me.LayoutControlGroup5.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ComboBoxEdit1item})
        Me.LayoutControlGroup5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup5.Name = "LayoutControlGroup5"
        Me.LayoutControlGroup5.Size = New System.Drawing.Size(300, 109)
        Me.LayoutControlGroup5.TextVisible = False
        '
        'ComboBoxEdit1item
        '
        Me.ComboBoxEdit1item.Control = Me.PeridiocityComboBoxEdit
        Me.ComboBoxEdit1item.Location = New System.Drawing.Point(0, 0)
        Me.ComboBoxEdit1item.MaxSize = New System.Drawing.Size(276, 33)
        Me.ComboBoxEdit1item.MinSize = New System.Drawing.Size(276, 28)
        Me.ComboBoxEdit1item.Name = "ComboBoxEdit1item"
        Me.ComboBoxEdit1item.Size = New System.Drawing.Size(276, 85)
        Me.ComboBoxEdit1item.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.SupportHorzAlignment
        Me.ComboBoxEdit1item.Text = "Periodicity"
        Me.ComboBoxEdit1item.TextLocation = DevExpress.Utils.Locations.Left
        Me.ComboBoxEdit1item.TextSize = New System.Drawing.Size(77, 19)
        '
        'DefaultLookAndFeel1
        '
        Me.DefaultLookAndFeel1.LookAndFeel.SkinName = "Sharp"
        '
        'frm_date_picker
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(630, 514)
        Me.Controls.Add(Me.frm_date_pickerLayoutControl1ConvertedLayout)
        Me.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(640, 516)
        Me.Name = "frm_date_picker"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NorriRia Date Picker"
        CType(Me.frm_date_pickerLayoutControl1ConvertedLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frm_date_pickerLayoutControl1ConvertedLayout.ResumeLayout(False)
        CType(Me.PeridiocityComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateNavigator2.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateNavigator1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit6_adjusted.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit5_volume.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit4_close.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit3_low.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit2_high.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit1_open.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioGroupDateSortOrder.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleButton1item, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateNavigator1item, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateNavigator2item, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit2_highitem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit1_openitem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit3_lowitem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit4_closeitem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit5_volumeitem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit6_adjusteditem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit1item, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit1item, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents DateNavigator2 As DevExpress.XtraEditors.DateControl
    Friend WithEvents DateNavigator1 As DevExpress.XtraEditors.DateControl
    Friend WithEvents DefaultLookAndFeel1 As DevExpress.LookAndFeel.DefaultLookAndFeel
    Friend WithEvents PeridiocityComboBoxEdit As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents CheckEdit1_open As CheckEdit
    Friend WithEvents CheckEdit2_high As CheckEdit
    Friend WithEvents CheckEdit3_low As CheckEdit
    Friend WithEvents CheckEdit4_close As CheckEdit
    Friend WithEvents CheckEdit5_volume As CheckEdit
    Friend WithEvents CheckEdit6_adjusted As CheckEdit
    Friend WithEvents CheckEdit1 As CheckEdit
    Friend WithEvents frm_date_pickerLayoutControl1ConvertedLayout As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ComboBoxEdit1item As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleButton1item As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents CheckEdit2_highitem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CheckEdit1_openitem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CheckEdit3_lowitem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CheckEdit4_closeitem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CheckEdit5_volumeitem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CheckEdit6_adjusteditem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CheckEdit1item As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents DateNavigator1item As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DateNavigator2item As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup5 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents RadioGroupDateSortOrder As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
End Class
