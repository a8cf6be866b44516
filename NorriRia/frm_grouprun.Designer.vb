<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_grouprun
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
        Me.IndicatorsCheckedListBox = New System.Windows.Forms.CheckedListBox()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.RunButton = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'IndicatorsCheckedListBox
        '
        Me.IndicatorsCheckedListBox.CheckOnClick = True
        Me.IndicatorsCheckedListBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IndicatorsCheckedListBox.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IndicatorsCheckedListBox.FormattingEnabled = True
        Me.IndicatorsCheckedListBox.Items.AddRange(New Object() {"Bollinger Bands", "Double Exponential Moving Average", _
            "Exponential Moving Average", "Hilbert Transform - Instantaneous Trendline", "Kaufman Adaptive Moving Average", "Moving average", _
            "MESA Adaptive Moving Average", "MidPoint over period", "Midpoint Price over period", "Parabolic SAR", "Parabolic SAR - Extended", _
            "Simple Moving Average", "Triple Exponential Moving Average  T3", "Triangular Moving Average", "Weighted Moving Average", _
            "Normalized Average True Range", "Average True Range", "True Range", "Average Directional Movement Index", _
            "Average Directional Movement Index Rating", "Absolute Price Oscillator", "Aroon", "Aroon Oscillator", "Balance Of Power", _
            "Commodity Channel Index", "Chande Momentum Oscillator", "Directional Movement Index", "Moving Average Convergence/Divergence", _
            "MACD with controllable MA type", "Moving Average Convergence/Divergence Fix 12/26", "Money Flow Index", "Minus Directional Indicator", _
            "Minus Directional Movement", "Momentum", "Plus Directional Indicator", "Percentage Price Oscillator", "Plus Directional Movement", _
            "Rate of change :  ((price/prevPrice)-1)*100", "Rate of change Percentage: (price-prevPrice)/prevPrice)", _
            "Rate of change ratio: (price/prevPrice)", "Rate of change ratio 100 scale: (price/prevPrice)*100", "Relative Strength Index", _
            "Stochastic", "Stochastic Fast", "Stochastic Relative Strength Index", "1-day Rate-Of-Change (ROC) of a Triple Smooth EMA", _
            "Ultimate Oscillator", "Williams' %R", "Hilbert Transform - Dominant Cycle Period", "Hilbert Transform - Dominant Cycle Phase", _
            "Hilbert Transform - Phasor Components", "Hilbert Transform - SineWave", "Hilbert Transform - Trend vs Cycle Mode", "Chaikin A/D Line", _
            "Chaikin A/D Oscillator", "On Balance Volume", "Two Crows", "Three Inside Up/Down", "Three-Line Strike ", "Three Outside Up/Down", _
            "Abandoned Baby", "Advance Block", "Belt-hold", "Closing Marubozu", "Concealing Baby Swallow", "Counterattack", "Dark Cloud Cover", _
            "Doji", "Doji Star", "Dragonfly Doji", "Engulfing Pattern", "Evening Doji Star", "Evening Star", "Up/Down-gap side-by-side white lines", _
            "Gravestone Doji", "Hammer", "Hanging Man", "Harami Pattern", "Harami Cross Pattern", "High-Wave Candle", "Hikkake Pattern", _
            "Modified Hikkake Pattern", "Homing Pigeon", "Identical Three Crows", "In-Neck Pattern", "Inverted Hammer", "Kicking", _
            "Kicking - bull/bear determined by the longer marubozu", "Ladder Bottom", "Long Legged Doji", "Long Line Candle", "Marubozu", _
            "Matching Low", "Mat Hold", "Morning Doji Star", "Morning Star", "On-Neck Pattern", "Piercing Pattern", "Rickshaw Man", _
            "Rising/Falling Three Methods", "Separating Lines", "Shooting Star", "Short Line Candle", "Spinning Top", "Stalled Pattern", _
            "Stick Sandwich", "Takuri (Dragonfly Doji with very long lower shadow)", "Tasuki Gap", "Thrusting Pattern", "Tristar Pattern", _
            "Unique 3 River", "Upside Gap Two Crows", "Upside/Downside Gap Three Methods", "Beta", "Pearson's Correlation Coefficient", _
            "Linear Regression", "Linear Regression Angle", "Linear Regression Intercept", "Linear Regression Slope", "Time Series Forecast", _
            "Average Price", "Median Price", "Typical Price", "Weighted Close Price"})
        Me.IndicatorsCheckedListBox.Location = New System.Drawing.Point(0, 0)
        Me.IndicatorsCheckedListBox.Name = "IndicatorsCheckedListBox"
        Me.IndicatorsCheckedListBox.Size = New System.Drawing.Size(420, 520)
        Me.IndicatorsCheckedListBox.TabIndex = 0
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.RunButton)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControl1.Location = New System.Drawing.Point(0, 520)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(420, 50)
        Me.PanelControl1.TabIndex = 1
        '
        'RunButton
        '
        Me.RunButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RunButton.Location = New System.Drawing.Point(290, 10)
        Me.RunButton.Name = "RunButton"
        Me.RunButton.Size = New System.Drawing.Size(120, 30)
        Me.RunButton.TabIndex = 0
        Me.RunButton.Text = "Run"
        '
        'frm_grouprun
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(420, 570)
        Me.Controls.Add(Me.IndicatorsCheckedListBox)
        Me.Controls.Add(Me.PanelControl1)
        Me.Name = "frm_grouprun"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Run Indicator Groups"
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents IndicatorsCheckedListBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents RunButton As DevExpress.XtraEditors.SimpleButton
End Class
