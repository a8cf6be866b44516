<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_add_symbols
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
        Me.ListNameLabel = New DevExpress.XtraEditors.LabelControl()
        Me.ListNameComboBoxEdit = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.SymbolsLabel = New DevExpress.XtraEditors.LabelControl()
        Me.SymbolsMemoEdit = New DevExpress.XtraEditors.MemoEdit()
        Me.AddButton = New DevExpress.XtraEditors.SimpleButton()
        Me.LoadListButton = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.ListNameComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SymbolsMemoEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListNameLabel
        '
        Me.ListNameLabel.Location = New System.Drawing.Point(12, 15)
        Me.ListNameLabel.Name = "ListNameLabel"
        Me.ListNameLabel.Size = New System.Drawing.Size(60, 16)
        Me.ListNameLabel.TabIndex = 0
        Me.ListNameLabel.Text = "List name"
        '
        'ListNameComboBoxEdit
        '
        Me.ListNameComboBoxEdit.Location = New System.Drawing.Point(110, 12)
        Me.ListNameComboBoxEdit.Name = "ListNameComboBoxEdit"
        Me.ListNameComboBoxEdit.Size = New System.Drawing.Size(262, 22)
        Me.ListNameComboBoxEdit.TabIndex = 1
        '
        'SymbolsLabel
        '
        Me.SymbolsLabel.Location = New System.Drawing.Point(12, 48)
        Me.SymbolsLabel.Name = "SymbolsLabel"
        Me.SymbolsLabel.Size = New System.Drawing.Size(90, 16)
        Me.SymbolsLabel.TabIndex = 2
        Me.SymbolsLabel.Text = "Symbols to add"
        '
        'SymbolsMemoEdit
        '
        Me.SymbolsMemoEdit.Location = New System.Drawing.Point(110, 45)
        Me.SymbolsMemoEdit.Name = "SymbolsMemoEdit"
        Me.SymbolsMemoEdit.Size = New System.Drawing.Size(262, 220)
        Me.SymbolsMemoEdit.TabIndex = 3
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(110, 278)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(125, 30)
        Me.AddButton.TabIndex = 4
        Me.AddButton.Text = "Add to List"
        '
        'LoadListButton
        '
        Me.LoadListButton.Location = New System.Drawing.Point(247, 278)
        Me.LoadListButton.Name = "LoadListButton"
        Me.LoadListButton.Size = New System.Drawing.Size(125, 30)
        Me.LoadListButton.TabIndex = 5
        Me.LoadListButton.Text = "Load List"
        '
        'frm_add_symbols
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(384, 320)
        Me.Controls.Add(Me.ListNameLabel)
        Me.Controls.Add(Me.ListNameComboBoxEdit)
        Me.Controls.Add(Me.SymbolsLabel)
        Me.Controls.Add(Me.SymbolsMemoEdit)
        Me.Controls.Add(Me.AddButton)
        Me.Controls.Add(Me.LoadListButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frm_add_symbols"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "My Lists"
        CType(Me.ListNameComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SymbolsMemoEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ListNameLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ListNameComboBoxEdit As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents SymbolsLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SymbolsMemoEdit As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents AddButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LoadListButton As DevExpress.XtraEditors.SimpleButton
End Class
