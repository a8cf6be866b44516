<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_lists
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.public_screens_grid = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.ListTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ListAuthor = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ListDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ListCategory = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.public_screens_grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'public_screens_grid
        '
        Me.public_screens_grid.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.public_screens_grid.Location = New System.Drawing.Point(-13, 12)
        Me.public_screens_grid.MainView = Me.GridView1
        Me.public_screens_grid.Name = "public_screens_grid"
        Me.public_screens_grid.Size = New System.Drawing.Size(1612, 892)
        Me.public_screens_grid.TabIndex = 6
        Me.public_screens_grid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Appearance.HeaderPanel.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridView1.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridView1.Appearance.Row.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridView1.Appearance.Row.Options.UseFont = True
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.ListTitle, Me.ListDescription, Me.ListAuthor, Me.ListCategory})
        Me.GridView1.GridControl = Me.public_screens_grid
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'ListTitle
        '
        Me.ListTitle.Caption = "Title"
        Me.ListTitle.FieldName = "Title"
        Me.ListTitle.Name = "ListTitle"
        Me.ListTitle.OptionsColumn.AllowEdit = False
        Me.ListTitle.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.ListTitle.OptionsColumn.ReadOnly = True
        Me.ListTitle.Visible = True
        Me.ListTitle.VisibleIndex = 0
        Me.ListTitle.Width = 667
        '
        'ListAuthor
        '
        Me.ListAuthor.Caption = "Author"
        Me.ListAuthor.FieldName = "Author"
        Me.ListAuthor.MaxWidth = 120
        Me.ListAuthor.Name = "ListAuthor"
        Me.ListAuthor.OptionsColumn.AllowEdit = False
        Me.ListAuthor.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.ListAuthor.OptionsColumn.ReadOnly = True
        Me.ListAuthor.Visible = True
        Me.ListAuthor.VisibleIndex = 1
        Me.ListAuthor.Width = 120
        '
        'ListDescription
        '
        Me.ListDescription.Caption = "Description"
        Me.ListDescription.MinWidth = 40
        Me.ListDescription.Name = "ListDescription"
        Me.ListDescription.Visible = True
        Me.ListDescription.VisibleIndex = 2
        Me.ListDescription.Width = 150
        '
        'ListCategory
        '
        Me.ListCategory.Caption = "Category"
        Me.ListCategory.MinWidth = 40
        Me.ListCategory.Name = "ListCategory"
        Me.ListCategory.Visible = True
        Me.ListCategory.VisibleIndex = 3
        Me.ListCategory.Width = 150
        '
        'frm_lists
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 39.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1603, 902)
        Me.Controls.Add(Me.public_screens_grid)
        Me.Name = "frm_lists"
        Me.Text = "Lists"
        CType(Me.public_screens_grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents public_screens_grid As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ListTitle As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ListAuthor As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ListDescription As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ListCategory As DevExpress.XtraGrid.Columns.GridColumn
End Class
