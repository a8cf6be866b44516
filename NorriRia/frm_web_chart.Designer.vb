<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_web_chart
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
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_web_chart))
		Me.WebView2 = New EO.WebBrowser.WebView()
		Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
		Me.WebControl2 = New EO.WinForm.WebControl()
		Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
		Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
		Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
		Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit()
		Me.WebControl1 = New EO.WinForm.WebControl()
		CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SplitContainer1.Panel1.SuspendLayout()
		Me.SplitContainer1.Panel2.SuspendLayout()
		Me.SplitContainer1.SuspendLayout()
		Me.ToolStrip1.SuspendLayout()
		CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'WebView2
		'
		Me.WebView2.InputMsgFilter = Nothing
		Me.WebView2.ObjectForScripting = Nothing
		Me.WebView2.Title = Nothing
		Me.WebView2.Url = ""
		'
		'DefaultLookAndFeel1
		'
		Me.DefaultLookAndFeel1.LookAndFeel.SkinName = "Sharp"
		'
		'WebControl2
		'
		Me.WebControl2.BackColor = System.Drawing.Color.White
		Me.WebControl2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.WebControl2.Location = New System.Drawing.Point(105, 159)
		Me.WebControl2.Name = "WebControl2"
		Me.WebControl2.Size = New System.Drawing.Size(348, 259)
		Me.WebControl2.TabIndex = 5
		Me.WebControl2.Text = "WebControl1"
		Me.WebControl2.WebView = Me.WebView2
		'
		'SplitContainer1
		'
		Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
		Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(4)
		Me.SplitContainer1.Name = "SplitContainer1"
		Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
		'
		'SplitContainer1.Panel1
		'
		Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip1)
		'
		'SplitContainer1.Panel2
		'
		Me.SplitContainer1.Panel2.Controls.Add(Me.PictureEdit1)
		Me.SplitContainer1.Panel2.Controls.Add(Me.WebControl1)
		Me.SplitContainer1.Size = New System.Drawing.Size(1177, 794)
		Me.SplitContainer1.SplitterDistance = 36
		Me.SplitContainer1.SplitterWidth = 6
		Me.SplitContainer1.TabIndex = 0
		'
		'ToolStrip1
		'
		Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2})
		Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
		Me.ToolStrip1.Name = "ToolStrip1"
		Me.ToolStrip1.Size = New System.Drawing.Size(1177, 36)
		Me.ToolStrip1.TabIndex = 0
		Me.ToolStrip1.Text = "ToolStrip1"
		'
		'ToolStripButton1
		'
		Me.ToolStripButton1.AutoToolTip = False
		Me.ToolStripButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
		Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton1.Name = "ToolStripButton1"
		Me.ToolStripButton1.Size = New System.Drawing.Size(120, 33)
		Me.ToolStripButton1.Text = "Share with Twitter"
		'
		'ToolStripButton2
		'
		Me.ToolStripButton2.AutoToolTip = False
		Me.ToolStripButton2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
		Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton2.Name = "ToolStripButton2"
		Me.ToolStripButton2.Size = New System.Drawing.Size(139, 33)
		Me.ToolStripButton2.Text = "Share with Stocktwits"
		'
		'PictureEdit1
		'
		Me.PictureEdit1.EditValue = CType(resources.GetObject("PictureEdit1.EditValue"), Object)
		Me.PictureEdit1.Location = New System.Drawing.Point(19, 10)
		Me.PictureEdit1.Margin = New System.Windows.Forms.Padding(4)
		Me.PictureEdit1.Name = "PictureEdit1"
		Me.PictureEdit1.Properties.Appearance.ForeColor = System.Drawing.Color.White
		Me.PictureEdit1.Properties.Appearance.Options.UseForeColor = True
		Me.PictureEdit1.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.PictureEdit1.Properties.PictureAlignment = System.Drawing.ContentAlignment.TopLeft
		Me.PictureEdit1.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
		Me.PictureEdit1.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
		Me.PictureEdit1.Size = New System.Drawing.Size(181, 32)
		Me.PictureEdit1.TabIndex = 1
		'
		'WebControl1
		'
		Me.WebControl1.BackColor = System.Drawing.Color.White
		Me.WebControl1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.WebControl1.Location = New System.Drawing.Point(0, 0)
		Me.WebControl1.Margin = New System.Windows.Forms.Padding(4)
		Me.WebControl1.Name = "WebControl1"
		Me.WebControl1.Size = New System.Drawing.Size(1177, 752)
		Me.WebControl1.TabIndex = 5
		Me.WebControl1.Text = "WebControl1"
		Me.WebControl1.WebView = Me.WebView2
		'
		'frm_web_chart
		'
		Me.Appearance.BackColor = System.Drawing.Color.White
		Me.Appearance.Options.UseBackColor = True
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.ClientSize = New System.Drawing.Size(1177, 794)
		Me.Controls.Add(Me.SplitContainer1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.Name = "frm_web_chart"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "NorriRia"
		Me.SplitContainer1.Panel1.ResumeLayout(False)
		Me.SplitContainer1.Panel1.PerformLayout()
		Me.SplitContainer1.Panel2.ResumeLayout(False)
		CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SplitContainer1.ResumeLayout(False)
		Me.ToolStrip1.ResumeLayout(False)
		Me.ToolStrip1.PerformLayout()
		CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents WebView2 As EO.WebBrowser.WebView
	Friend WithEvents DefaultLookAndFeel1 As DevExpress.LookAndFeel.DefaultLookAndFeel
	Friend WithEvents WebControl2 As EO.WinForm.WebControl
	Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
	Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
	Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
	Friend WithEvents WebControl1 As EO.WinForm.WebControl
	Friend WithEvents PictureEdit1 As DevExpress.XtraEditors.PictureEdit
End Class
