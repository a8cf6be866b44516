Imports System.ComponentModel
Imports AddinExpress.XL
Imports AddinExpress.MSO
Imports System.Windows.Forms
Imports AddinExpress.Async
Imports System.Drawing
Imports System.Drawing.Imaging

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region " Add-in Express XLL Global Members Auto-Generated Code "
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart9()
        Me.AdxExcelFunctionDescriptor726.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor44)
        Me.AdxExcelFunctionDescriptor726.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor45)
        Me.AdxExcelParameterDescriptor44.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor44.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor45.Description = "Volume series"
        Me.AdxExcelParameterDescriptor45.ParameterName = "Volume"
        Me.AdxExcelFunctionDescriptor727.FunctionName = "TFL_ChaikinA_DOscillator"
        Me.AdxExcelFunctionDescriptor727.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor46)
        Me.AdxExcelFunctionDescriptor727.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor47)
        Me.AdxExcelFunctionDescriptor727.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor48)
        Me.AdxExcelFunctionDescriptor727.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor49)
        Me.AdxExcelParameterDescriptor46.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor46.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor47.Description = "Volume series"
        Me.AdxExcelParameterDescriptor47.ParameterName = "Volume"
        Me.AdxExcelParameterDescriptor48.Description = "Fast period"
        Me.AdxExcelParameterDescriptor48.ParameterName = "fastperiod"
        Me.AdxExcelParameterDescriptor49.Description = "Slow period"
        Me.AdxExcelParameterDescriptor49.ParameterName = "slowperiod"
        Me.AdxExcelFunctionDescriptor728.FunctionName = "TFL_DoubleExponentialMovingAverage"
        Me.AdxExcelFunctionDescriptor728.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor50)
        Me.AdxExcelFunctionDescriptor728.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor51)
        Me.AdxExcelParameterDescriptor50.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor51.ParameterName = "Days"
        Me.AdxExcelFunctionDescriptor729.FunctionName = "TFL_DirectionalMovementIndex"
        Me.AdxExcelFunctionDescriptor729.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor52)
        Me.AdxExcelFunctionDescriptor729.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor53)
        Me.AdxExcelParameterDescriptor52.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor52.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor53.Description = "Time period"
        Me.AdxExcelParameterDescriptor53.ParameterName = "Days"
        Me.AdxExcelFunctionDescriptor730.FunctionName = "TFL_DarkCloudCover"
        Me.AdxExcelFunctionDescriptor730.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor54)
        Me.AdxExcelFunctionDescriptor730.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor55)
        Me.AdxExcelParameterDescriptor54.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor54.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor55.Description = "Penetration level"
        Me.AdxExcelParameterDescriptor55.ParameterName = "Penetration"
        Me.AdxExcelFunctionDescriptor731.FunctionName = "TFL_Doji"
        Me.AdxExcelFunctionDescriptor731.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor56)
        Me.AdxExcelParameterDescriptor56.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor56.ParameterName = "data"
        Me.AdxExcelFunctionDescriptor732.FunctionName = "TFL_DojiStar"
        Me.AdxExcelFunctionDescriptor732.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor57)
        Me.AdxExcelParameterDescriptor57.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor57.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor733.FunctionName = "TFL_DragonflyDoji"
        Me.AdxExcelFunctionDescriptor733.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor58)
        Me.AdxExcelParameterDescriptor58.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor58.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor734.FunctionName = "TFL_EngulfingPattern"
        Me.AdxExcelFunctionDescriptor734.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor59)
        Me.AdxExcelParameterDescriptor59.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor59.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor735.FunctionName = "TFL_EveningDojiStar"
        Me.AdxExcelFunctionDescriptor735.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor60)
        Me.AdxExcelFunctionDescriptor735.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor61)
        Me.AdxExcelParameterDescriptor60.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor60.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor61.Description = "Penetration level"
        Me.AdxExcelParameterDescriptor61.ParameterName = "Penetration"
        Me.AdxExcelFunctionDescriptor736.FunctionName = "TFL_EveningStar"
        Me.AdxExcelFunctionDescriptor736.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor62)
        Me.AdxExcelFunctionDescriptor736.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor63)
        Me.AdxExcelParameterDescriptor62.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor62.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor63.Description = "Penetration level"
        Me.AdxExcelParameterDescriptor63.ParameterName = "Penetration"
        Me.AdxExcelFunctionDescriptor737.FunctionName = "TFL_ExponentialMovingAverage"
        Me.AdxExcelFunctionDescriptor737.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor64)
        Me.AdxExcelFunctionDescriptor737.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor65)
        Me.AdxExcelParameterDescriptor64.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor65.Description = "Time period"
        Me.AdxExcelParameterDescriptor65.ParameterName = "Days"
        Me.AdxExcelFunctionDescriptor738.FunctionName = "TFL_GravestoneDoji"
        Me.AdxExcelFunctionDescriptor738.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor66)
        Me.AdxExcelParameterDescriptor66.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor66.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor739.FunctionName = "TFL_Hammer"
        Me.AdxExcelFunctionDescriptor739.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor67)
        Me.AdxExcelParameterDescriptor67.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor67.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor740.FunctionName = "TFL_HangingMan"
        Me.AdxExcelFunctionDescriptor740.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor68)
        Me.AdxExcelParameterDescriptor68.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor68.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor741.FunctionName = "TFL_HaramiPattern"
        Me.AdxExcelFunctionDescriptor741.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor69)
        Me.AdxExcelParameterDescriptor69.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor69.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor742.FunctionName = "TFL_HaramiCrossPattern"
        Me.AdxExcelFunctionDescriptor742.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor70)
        Me.AdxExcelParameterDescriptor70.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor70.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor743.FunctionName = "TFL_HighWaveCandle"
        Me.AdxExcelFunctionDescriptor743.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor71)
        Me.AdxExcelParameterDescriptor71.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor71.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor744.FunctionName = "TFL_HikkakePattern"
        Me.AdxExcelFunctionDescriptor744.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor72)
        Me.AdxExcelParameterDescriptor72.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor72.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor745.FunctionName = "TFL_HomingPigeon"
        Me.AdxExcelFunctionDescriptor745.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor73)
        Me.AdxExcelParameterDescriptor73.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor73.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor746.FunctionName = "TFL_HTTrendLine"
        Me.AdxExcelFunctionDescriptor746.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor74)
        Me.AdxExcelParameterDescriptor74.ParameterName = "Series"
        Me.AdxExcelFunctionDescriptor747.FunctionName = "TFL_HilbertTransformDominantCyclePeriod"
        Me.AdxExcelFunctionDescriptor747.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor75)
        Me.AdxExcelParameterDescriptor75.Description = "Price series"
        Me.AdxExcelParameterDescriptor75.ParameterName = "Series"
        Me.AdxExcelFunctionDescriptor748.FunctionName = "TFL_HilbertTransformDominantCyclePhase"
        Me.AdxExcelFunctionDescriptor748.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor76)
        Me.AdxExcelParameterDescriptor76.Description = "Price series"
        Me.AdxExcelParameterDescriptor76.ParameterName = "Series"
        Me.AdxExcelFunctionDescriptor749.FunctionName = "TFL_HilbertTransformPhasorComponents"
        Me.AdxExcelFunctionDescriptor749.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor77)
        Me.AdxExcelParameterDescriptor77.Description = "Price series"
        Me.AdxExcelParameterDescriptor77.ParameterName = "Series"
        Me.AdxExcelFunctionDescriptor750.FunctionName = "TFL_HilbertTransformSineWave"
        Me.AdxExcelFunctionDescriptor750.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor78)
        Me.AdxExcelParameterDescriptor78.Description = "Price series"
        Me.AdxExcelParameterDescriptor78.ParameterName = "Series"
        Me.AdxExcelFunctionDescriptor751.FunctionName = "TFL_HilbertTransformTrendvsCycleMode"
        Me.AdxExcelFunctionDescriptor751.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor79)
        Me.AdxExcelParameterDescriptor79.Description = "Price series"
        Me.AdxExcelParameterDescriptor79.ParameterName = "Series"
        Me.AdxExcelFunctionDescriptor752.FunctionName = "TFL_IdenticalThreeCrows"
        Me.AdxExcelFunctionDescriptor752.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor80)
        Me.AdxExcelParameterDescriptor80.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor80.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor753.FunctionName = "TFL_InvertedHammer"
        Me.AdxExcelFunctionDescriptor753.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor81)
        Me.AdxExcelParameterDescriptor81.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor81.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor754.FunctionName = "TFL_InNeckPattern"
        Me.AdxExcelFunctionDescriptor754.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor82)
        Me.AdxExcelParameterDescriptor82.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor82.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor755.FunctionName = "TFL_Kicking"
        Me.AdxExcelFunctionDescriptor755.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor83)
        Me.AdxExcelParameterDescriptor83.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor83.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor756.FunctionName = "TFL_KickingMarubozu"
        Me.AdxExcelFunctionDescriptor756.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor84)
        Me.AdxExcelParameterDescriptor84.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor84.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor757.FunctionName = "TFL_KaufmanAdaptiveMovingAverage"
        Me.AdxExcelFunctionDescriptor757.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor85)
        Me.AdxExcelFunctionDescriptor757.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor86)
        Me.AdxExcelParameterDescriptor85.Description = "Price series"
        Me.AdxExcelParameterDescriptor85.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor86.Description = "Time period"
        Me.AdxExcelParameterDescriptor86.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor758.FunctionName = "TFL_LinearRegression"
        Me.AdxExcelFunctionDescriptor758.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor87)
        Me.AdxExcelFunctionDescriptor758.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor88)
        Me.AdxExcelParameterDescriptor87.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor88.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor759.FunctionName = "TFL_LinearRegressionIntercept"
        Me.AdxExcelFunctionDescriptor759.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor89)
        Me.AdxExcelFunctionDescriptor759.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor90)
        Me.AdxExcelParameterDescriptor89.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor90.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor760.FunctionName = "TFL_LinearRegressionSlope"
        Me.AdxExcelFunctionDescriptor760.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor91)
        Me.AdxExcelFunctionDescriptor760.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor92)
        Me.AdxExcelParameterDescriptor91.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor92.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor761.FunctionName = "TFL_LinearRegressionAngle"
        Me.AdxExcelFunctionDescriptor761.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor93)
        Me.AdxExcelFunctionDescriptor761.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor94)
        Me.AdxExcelParameterDescriptor93.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor94.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor762.FunctionName = "TFL_LadderBottom"
        Me.AdxExcelFunctionDescriptor762.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor95)
        Me.AdxExcelParameterDescriptor95.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor95.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor763.FunctionName = "TFL_LongLeggedDoji"
        Me.AdxExcelFunctionDescriptor763.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor96)
        Me.AdxExcelParameterDescriptor96.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor96.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor764.FunctionName = "TFL_LongLineCandle"
        Me.AdxExcelFunctionDescriptor764.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor97)
        Me.AdxExcelParameterDescriptor97.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor97.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor765.FunctionName = "TFL_MatchingLow"
        Me.AdxExcelFunctionDescriptor765.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor98)
        Me.AdxExcelParameterDescriptor98.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor98.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor766.FunctionName = "TFL_MatHold"
        Me.AdxExcelFunctionDescriptor766.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor99)
        Me.AdxExcelFunctionDescriptor766.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor100)
        Me.AdxExcelParameterDescriptor99.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor99.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor100.Description = "Penetration level"
        Me.AdxExcelParameterDescriptor100.ParameterName = "Penetration"
        Me.AdxExcelFunctionDescriptor767.FunctionName = "TFL_MorningDojiStar"
        Me.AdxExcelFunctionDescriptor767.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor101)
        Me.AdxExcelFunctionDescriptor767.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor102)
        Me.AdxExcelParameterDescriptor101.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor101.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor102.Description = "Penetration level"
        Me.AdxExcelParameterDescriptor102.ParameterName = "Penetration"
        Me.AdxExcelFunctionDescriptor768.FunctionName = "TFL_Marubozu"
        Me.AdxExcelFunctionDescriptor768.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor103)
        Me.AdxExcelParameterDescriptor103.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor103.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor769.FunctionName = "TFL_MidPoint"
        Me.AdxExcelFunctionDescriptor769.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor104)
        Me.AdxExcelFunctionDescriptor769.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor105)
        Me.AdxExcelFunctionDescriptor769.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor106)
        Me.AdxExcelParameterDescriptor104.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor104.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor105.Description = "Time period"
        Me.AdxExcelParameterDescriptor105.ParameterName = "Days"
        Me.AdxExcelParameterDescriptor106.Description = "0 - SMA, 1 - EMA, 2 - WMA, 3 - DEMA, 4 - TEMA, 5 - TRIMA, 6 - KAMA, 7 - MAMA, 8 -" & _
            " T3"
        Me.AdxExcelParameterDescriptor106.ParameterName = "MAType"
        Me.AdxExcelFunctionDescriptor770.FunctionName = "TFL_ModifiedHikkakePattern"
        Me.AdxExcelFunctionDescriptor770.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor107)
        Me.AdxExcelParameterDescriptor107.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor107.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor771.FunctionName = "TFL_MorningStar"
        Me.AdxExcelFunctionDescriptor771.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor108)
        Me.AdxExcelFunctionDescriptor771.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor109)
        Me.AdxExcelParameterDescriptor108.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor108.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor109.Description = "Penetration level"
        Me.AdxExcelParameterDescriptor109.ParameterName = "Penetration"
        Me.AdxExcelFunctionDescriptor772.FunctionName = "TFL_MinusDirectionalIndicator"
        Me.AdxExcelFunctionDescriptor772.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor110)
        Me.AdxExcelFunctionDescriptor772.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor111)
        Me.AdxExcelParameterDescriptor110.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor110.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor111.Description = "Time period"
        Me.AdxExcelParameterDescriptor111.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor773.FunctionName = "TFL_MinusDirectionalMovement"
        Me.AdxExcelFunctionDescriptor773.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor112)
        Me.AdxExcelFunctionDescriptor773.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor113)
        Me.AdxExcelParameterDescriptor112.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor112.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor113.Description = "Time period"
        Me.AdxExcelParameterDescriptor113.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor774.FunctionName = "TFL_MESAAdaptiveMovingAverage"
        Me.AdxExcelFunctionDescriptor774.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor114)
        Me.AdxExcelFunctionDescriptor774.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor115)
        Me.AdxExcelFunctionDescriptor774.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor116)
        Me.AdxExcelParameterDescriptor114.Description = "Price series"
        Me.AdxExcelParameterDescriptor114.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor115.Description = "Fast limit"
        Me.AdxExcelParameterDescriptor115.ParameterName = "FastLimit"
        Me.AdxExcelParameterDescriptor116.Description = "Slow limit"
        Me.AdxExcelParameterDescriptor116.ParameterName = "SlowLimit"
        Me.AdxExcelFunctionDescriptor775.FunctionName = "TFL_MovingAverageWithVariablePeriod"
        Me.AdxExcelFunctionDescriptor775.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor117)
        Me.AdxExcelFunctionDescriptor775.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor118)
        Me.AdxExcelFunctionDescriptor775.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor119)
        Me.AdxExcelParameterDescriptor117.Description = "Price series"
        Me.AdxExcelParameterDescriptor117.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor118.Description = "Fast limit"
        Me.AdxExcelParameterDescriptor118.ParameterName = "FastLimit"
        Me.AdxExcelParameterDescriptor119.Description = "Slow limit"
        Me.AdxExcelParameterDescriptor119.ParameterName = "SlowLimit"
        Me.AdxExcelFunctionDescriptor776.FunctionName = "TFL_MovingAverageConvergenceDivergence"
        Me.AdxExcelFunctionDescriptor776.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor120)
        Me.AdxExcelFunctionDescriptor776.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor121)
        Me.AdxExcelFunctionDescriptor776.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor122)
        Me.AdxExcelFunctionDescriptor776.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor123)
        Me.AdxExcelParameterDescriptor120.Description = "Price series"
        Me.AdxExcelParameterDescriptor120.ParameterName = "series"
        Me.AdxExcelParameterDescriptor121.Description = "Fast period"
        Me.AdxExcelParameterDescriptor121.ParameterName = "FastPeriod"
        Me.AdxExcelParameterDescriptor122.Description = "Slow period"
        Me.AdxExcelParameterDescriptor122.ParameterName = "SlowPeriod"
        Me.AdxExcelParameterDescriptor123.Description = "Signal period"
        Me.AdxExcelParameterDescriptor123.ParameterName = "SignalPeriod"
        Me.AdxExcelFunctionDescriptor777.FunctionName = "TFL_MovingAverageConvergenceDivergenceWithControllableMAType"
        Me.AdxExcelFunctionDescriptor777.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor124)
        Me.AdxExcelFunctionDescriptor777.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor125)
        Me.AdxExcelFunctionDescriptor777.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor126)
        Me.AdxExcelFunctionDescriptor777.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor127)
        Me.AdxExcelFunctionDescriptor777.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor128)
        Me.AdxExcelFunctionDescriptor777.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor129)
        Me.AdxExcelFunctionDescriptor777.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor130)
        Me.AdxExcelParameterDescriptor124.Description = "Price series"
        Me.AdxExcelParameterDescriptor124.ParameterName = "series"
        Me.AdxExcelParameterDescriptor125.ParameterName = "FastPeriod"
        Me.AdxExcelParameterDescriptor126.Description = "1 - EMA, 2 - WMA, 3 - DEMA, 4 - TEMA, 5 - TRIMA, 6 - KAMA, 7 - MAMA, 8 - T3"
        Me.AdxExcelParameterDescriptor126.ParameterName = "FastPeriodMAType"
        Me.AdxExcelParameterDescriptor127.ParameterName = "SlowPeriod"
        Me.AdxExcelParameterDescriptor128.Description = "1 - EMA, 2 - WMA, 3 - DEMA, 4 - TEMA, 5 - TRIMA, 6 - KAMA, 7 - MAMA, 8 - T3"
        Me.AdxExcelParameterDescriptor128.ParameterName = "SlowPeriodMAType"
        Me.AdxExcelParameterDescriptor129.ParameterName = "SignalPeriod"
        Me.AdxExcelParameterDescriptor130.Description = "1 - EMA, 2 - WMA, 3 - DEMA, 4 - TEMA, 5 - TRIMA, 6 - KAMA, 7 - MAMA, 8 - T3"
        Me.AdxExcelParameterDescriptor130.ParameterName = "SignalPeriodMAType"
        Me.AdxExcelFunctionDescriptor778.FunctionName = "TFL_MovingAverageConvergenceDivergenceFix"
        Me.AdxExcelFunctionDescriptor778.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor131)
        Me.AdxExcelFunctionDescriptor778.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor132)
        Me.AdxExcelParameterDescriptor131.Description = "Price series"
        Me.AdxExcelParameterDescriptor131.ParameterName = "series"
        Me.AdxExcelParameterDescriptor132.Description = "Signal period"
        Me.AdxExcelParameterDescriptor132.ParameterName = "signalPeriod"
        Me.AdxExcelFunctionDescriptor779.FunctionName = "TFL_MedianPrice"
        Me.AdxExcelFunctionDescriptor779.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor133)
        Me.AdxExcelParameterDescriptor133.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor133.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor780.FunctionName = "TFL_MidpointPriceOverPeriod"
        Me.AdxExcelFunctionDescriptor780.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor134)
        Me.AdxExcelFunctionDescriptor780.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor135)
        Me.AdxExcelFunctionDescriptor780.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor136)
        Me.AdxExcelParameterDescriptor134.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor134.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor135.ParameterName = "Days"
        Me.AdxExcelFunctionDescriptor781.FunctionName = "TFL_MoneyFlowIndex"
        Me.AdxExcelFunctionDescriptor781.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor137)
        Me.AdxExcelFunctionDescriptor781.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor138)
        Me.AdxExcelFunctionDescriptor781.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor139)
        Me.AdxExcelParameterDescriptor137.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor137.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor138.Description = "Volume series"
        Me.AdxExcelParameterDescriptor138.ParameterName = "Volume"
        Me.AdxExcelParameterDescriptor139.Description = "Time period"
        Me.AdxExcelParameterDescriptor139.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor782.FunctionName = "TFL_Momentum"
        Me.AdxExcelFunctionDescriptor782.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor140)
        Me.AdxExcelFunctionDescriptor782.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor141)
        Me.AdxExcelParameterDescriptor140.Description = "Price series"
        Me.AdxExcelParameterDescriptor140.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor141.Description = "Time period"
        Me.AdxExcelParameterDescriptor141.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor783.FunctionName = "TFL_MovingAverage"
        Me.AdxExcelFunctionDescriptor783.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor142)
        Me.AdxExcelFunctionDescriptor783.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor143)
        Me.AdxExcelFunctionDescriptor783.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor144)
        Me.AdxExcelParameterDescriptor142.Description = "Price series"
        Me.AdxExcelParameterDescriptor142.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor143.Description = "Time period"
        Me.AdxExcelParameterDescriptor143.ParameterName = "TimePeriod"
        Me.AdxExcelParameterDescriptor144.Description = "0 - SMA, 1 - EMA, 2 - WMA, 3 - DEMA, 4 - TEMA, 5 - TRIMA, 6 - KAMA, 7 - MAMA, 8 -" & _
            " T3"
        Me.AdxExcelParameterDescriptor144.ParameterName = "MAType"
        Me.AdxExcelFunctionDescriptor784.FunctionName = "TFL_NormalizedAverageTrueRange"
        Me.AdxExcelFunctionDescriptor784.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor145)
        Me.AdxExcelFunctionDescriptor784.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor146)
        Me.AdxExcelParameterDescriptor145.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor145.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor146.Description = "Time period"
        Me.AdxExcelParameterDescriptor146.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor785.FunctionName = "TFL_OnNeckPattern"
        Me.AdxExcelFunctionDescriptor785.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor147)
        Me.AdxExcelParameterDescriptor147.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor147.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor786.FunctionName = "TFL_OnBalanceVolume"
        Me.AdxExcelFunctionDescriptor786.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor148)
        Me.AdxExcelFunctionDescriptor786.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor149)
        Me.AdxExcelParameterDescriptor148.Description = "Close price series"
        Me.AdxExcelParameterDescriptor148.ParameterName = "close"
        Me.AdxExcelParameterDescriptor149.Description = "Volume series"
        Me.AdxExcelParameterDescriptor149.ParameterName = "Volume"
        Me.AdxExcelFunctionDescriptor787.FunctionName = "TFL_PiercingPattern"
        Me.AdxExcelFunctionDescriptor787.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor150)
        Me.AdxExcelParameterDescriptor150.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor150.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor788.FunctionName = "TFL_PlusDirectionalMovement"
        Me.AdxExcelFunctionDescriptor788.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor151)
        Me.AdxExcelFunctionDescriptor788.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor152)
        Me.AdxExcelParameterDescriptor151.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor151.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor152.Description = "Time period"
        Me.AdxExcelParameterDescriptor152.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor789.FunctionName = "TFL_PlusDirectionalIndicator"
        Me.AdxExcelFunctionDescriptor789.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor153)
        Me.AdxExcelFunctionDescriptor789.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor154)
        Me.AdxExcelParameterDescriptor153.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor153.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor154.Description = "Time period"
        Me.AdxExcelParameterDescriptor154.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor790.FunctionName = "TFL_PercentagePriceOscillator"
        Me.AdxExcelFunctionDescriptor790.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor155)
        Me.AdxExcelFunctionDescriptor790.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor156)
        Me.AdxExcelFunctionDescriptor790.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor157)
        Me.AdxExcelFunctionDescriptor790.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor158)
        Me.AdxExcelParameterDescriptor155.Description = "Price series"
        Me.AdxExcelParameterDescriptor155.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor156.ParameterName = "FastPeriod"
        Me.AdxExcelParameterDescriptor157.ParameterName = "SlowPeriod"
        Me.AdxExcelParameterDescriptor158.Description = "1 - EMA, 2 - WMA, 3 - DEMA, 4 - TEMA, 5 - TRIMA, 6 - KAMA, 7 - MAMA, 8 - T3"
        Me.AdxExcelParameterDescriptor158.ParameterName = "MAType"
        Me.AdxExcelFunctionDescriptor791.FunctionName = "TFL_ParabolicSAR"
        Me.AdxExcelFunctionDescriptor791.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor159)
        Me.AdxExcelFunctionDescriptor791.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor160)
        Me.AdxExcelFunctionDescriptor791.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor161)
        Me.AdxExcelParameterDescriptor159.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor159.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor160.ParameterName = "acceleration"
        Me.AdxExcelParameterDescriptor161.ParameterName = "maximum"
        Me.AdxExcelFunctionDescriptor792.FunctionName = "TFL_ParabolicSARExtended"
        Me.AdxExcelFunctionDescriptor792.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor162)
        Me.AdxExcelFunctionDescriptor792.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor163)
        Me.AdxExcelFunctionDescriptor792.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor164)
        Me.AdxExcelFunctionDescriptor792.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor165)
        Me.AdxExcelFunctionDescriptor792.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor166)
        Me.AdxExcelFunctionDescriptor792.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor167)
        Me.AdxExcelFunctionDescriptor792.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor168)
        Me.AdxExcelFunctionDescriptor792.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor169)
        Me.AdxExcelFunctionDescriptor792.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor170)
        Me.AdxExcelParameterDescriptor162.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor162.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor163.ParameterName = "StartValue"
        Me.AdxExcelParameterDescriptor164.ParameterName = "OffsetOnReverse"
        Me.AdxExcelParameterDescriptor165.ParameterName = "AccelerationInitLong"
        Me.AdxExcelParameterDescriptor166.ParameterName = "AccelerationLong"
        Me.AdxExcelParameterDescriptor167.ParameterName = "AccelerationMaxLong"
        Me.AdxExcelParameterDescriptor168.ParameterName = "AccelerationInitShort"
        Me.AdxExcelParameterDescriptor169.ParameterName = "AccelerationShort"
        Me.AdxExcelParameterDescriptor170.ParameterName = "AccelerationMaxShort"
        Me.AdxExcelFunctionDescriptor793.FunctionName = "TFL_PearsonsCorrelationCoefficient"
        Me.AdxExcelFunctionDescriptor793.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor171)
        Me.AdxExcelFunctionDescriptor793.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor172)
        Me.AdxExcelFunctionDescriptor793.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor173)
        Me.AdxExcelParameterDescriptor171.ParameterName = "Series1"
        Me.AdxExcelParameterDescriptor172.ParameterName = "Series2"
        Me.AdxExcelParameterDescriptor173.Description = "Time period"
        Me.AdxExcelParameterDescriptor173.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor794.FunctionName = "TFL_RateOfChange"
        Me.AdxExcelFunctionDescriptor794.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor174)
        Me.AdxExcelFunctionDescriptor794.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor175)
        Me.AdxExcelParameterDescriptor174.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor175.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor795.FunctionName = "TFL_RateOfChangeRatio"
        Me.AdxExcelFunctionDescriptor795.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor176)
        Me.AdxExcelFunctionDescriptor795.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor177)
        Me.AdxExcelParameterDescriptor176.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor177.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor796.FunctionName = "TFL_RateOfChangeRatio100Scale"
        Me.AdxExcelFunctionDescriptor796.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor178)
        Me.AdxExcelFunctionDescriptor796.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor179)
        Me.AdxExcelParameterDescriptor178.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor179.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor797.FunctionName = "TFL_RateOfChangePercentage"
        Me.AdxExcelFunctionDescriptor797.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor180)
        Me.AdxExcelFunctionDescriptor797.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor181)
        Me.AdxExcelParameterDescriptor180.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor181.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor798.FunctionName = "TFL_RelativeStrengthIndex"
        Me.AdxExcelFunctionDescriptor798.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor182)
        Me.AdxExcelFunctionDescriptor798.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor183)
        Me.AdxExcelParameterDescriptor182.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor183.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor799.FunctionName = "TFL_RickshawMan"
        Me.AdxExcelFunctionDescriptor799.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor184)
        Me.AdxExcelParameterDescriptor184.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor184.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor800.FunctionName = "TFL_Rising_FallingThreeMethods"
        Me.AdxExcelFunctionDescriptor800.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor185)
        Me.AdxExcelParameterDescriptor185.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor185.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor801.FunctionName = "TFL_SimpleMovingAverage"
        Me.AdxExcelFunctionDescriptor801.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor186)
        Me.AdxExcelFunctionDescriptor801.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor187)
        Me.AdxExcelParameterDescriptor186.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor187.Description = "Time period"
        Me.AdxExcelParameterDescriptor187.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor802.FunctionName = "TFL_StochasticOscillator"
        Me.AdxExcelFunctionDescriptor802.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor188)
        Me.AdxExcelFunctionDescriptor802.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor189)
        Me.AdxExcelFunctionDescriptor802.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor190)
        Me.AdxExcelFunctionDescriptor802.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor191)
        Me.AdxExcelFunctionDescriptor802.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor192)
        Me.AdxExcelFunctionDescriptor802.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor193)
        Me.AdxExcelParameterDescriptor188.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor188.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor189.ParameterName = "FastKPeriod"
        Me.AdxExcelParameterDescriptor190.ParameterName = "SlowKPeriod"
        Me.AdxExcelParameterDescriptor191.Description = "1 - EMA, 2 - WMA, 3 - DEMA, 4 - TEMA, 5 - TRIMA, 6 - KAMA, 7 - MAMA, 8 - T3"
        Me.AdxExcelParameterDescriptor191.ParameterName = "SlowKMAType"
        Me.AdxExcelParameterDescriptor192.ParameterName = "SlowDPeriod"
        Me.AdxExcelParameterDescriptor193.Description = "1 - EMA, 2 - WMA, 3 - DEMA, 4 - TEMA, 5 - TRIMA, 6 - KAMA, 7 - MAMA, 8 - T3"
        Me.AdxExcelParameterDescriptor193.ParameterName = "SlowDMAType"
        Me.AdxExcelFunctionDescriptor803.FunctionName = "TFL_StochasticFast"
        Me.AdxExcelFunctionDescriptor803.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor194)
        Me.AdxExcelFunctionDescriptor803.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor195)
        Me.AdxExcelFunctionDescriptor803.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor196)
        Me.AdxExcelFunctionDescriptor803.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor197)
        Me.AdxExcelParameterDescriptor194.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor194.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor195.ParameterName = "FastKPeriod"
        Me.AdxExcelParameterDescriptor196.ParameterName = "FastDPeriod"
        Me.AdxExcelParameterDescriptor197.Description = "1 - EMA, 2 - WMA, 3 - DEMA, 4 - TEMA, 5 - TRIMA, 6 - KAMA, 7 - MAMA, 8 - T3"
        Me.AdxExcelParameterDescriptor197.ParameterName = "FastDMAType"
        Me.AdxExcelFunctionDescriptor804.FunctionName = "TFL_StochasticRelativeStrengthIndex"
        Me.AdxExcelFunctionDescriptor804.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor198)
        Me.AdxExcelFunctionDescriptor804.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor199)
        Me.AdxExcelFunctionDescriptor804.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor200)
        Me.AdxExcelFunctionDescriptor804.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor201)
        Me.AdxExcelFunctionDescriptor804.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor202)
        Me.AdxExcelParameterDescriptor198.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor199.ParameterName = "TimePeriod"
        Me.AdxExcelParameterDescriptor200.ParameterName = "FastKPeriod"
        Me.AdxExcelParameterDescriptor201.ParameterName = "FastDPeriod"
        Me.AdxExcelParameterDescriptor202.Description = "1 - EMA, 2 - WMA, 3 - DEMA, 4 - TEMA, 5 - TRIMA, 6 - KAMA, 7 - MAMA, 8 - T3"
        Me.AdxExcelParameterDescriptor202.ParameterName = "FastDMAType"
        Me.AdxExcelFunctionDescriptor805.FunctionName = "TFL_StandardDeviationOverPeriod"
        Me.AdxExcelFunctionDescriptor805.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor203)
        Me.AdxExcelFunctionDescriptor805.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor204)
        Me.AdxExcelFunctionDescriptor805.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor205)
        Me.AdxExcelParameterDescriptor203.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor204.ParameterName = "TimePeriod"
        Me.AdxExcelParameterDescriptor205.ParameterName = "Nbdev"
        Me.AdxExcelFunctionDescriptor806.FunctionName = "TFL_SeparatingLines"
        Me.AdxExcelFunctionDescriptor806.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor206)
        Me.AdxExcelParameterDescriptor206.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor206.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor807.FunctionName = "TFL_ShootingStar"
        Me.AdxExcelFunctionDescriptor807.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor207)
        Me.AdxExcelParameterDescriptor207.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor207.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor808.FunctionName = "TFL_ShortLineCandle"
        Me.AdxExcelFunctionDescriptor808.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor208)
        Me.AdxExcelParameterDescriptor208.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor208.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor809.FunctionName = "TFL_StalledPattern"
        Me.AdxExcelFunctionDescriptor809.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor209)
        Me.AdxExcelParameterDescriptor209.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor209.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor810.FunctionName = "TFL_StickSandwich"
        Me.AdxExcelFunctionDescriptor810.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor210)
        Me.AdxExcelParameterDescriptor210.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor210.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor811.FunctionName = "TFL_TripleExponentialMovingAverage"
        Me.AdxExcelFunctionDescriptor811.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor211)
        Me.AdxExcelFunctionDescriptor811.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor212)
        Me.AdxExcelParameterDescriptor211.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor212.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor812.FunctionName = "TFL_TripleExponentialMovingAverageT3"
        Me.AdxExcelFunctionDescriptor812.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor213)
        Me.AdxExcelFunctionDescriptor812.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor214)
        Me.AdxExcelFunctionDescriptor812.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor215)
        Me.AdxExcelParameterDescriptor213.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor214.ParameterName = "TimePeriod"
        Me.AdxExcelParameterDescriptor215.ParameterName = "VFactor"
        Me.AdxExcelFunctionDescriptor813.FunctionName = "TFL_TriangularMovingAverage"
        Me.AdxExcelFunctionDescriptor813.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor216)
        Me.AdxExcelFunctionDescriptor813.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor217)
        Me.AdxExcelParameterDescriptor216.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor217.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor814.FunctionName = "TFL_TimeSeriesForecast"
        Me.AdxExcelFunctionDescriptor814.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor218)
        Me.AdxExcelFunctionDescriptor814.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor219)
        Me.AdxExcelParameterDescriptor218.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor219.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor815.FunctionName = "TFL_Takuri"
        Me.AdxExcelFunctionDescriptor815.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor220)
        Me.AdxExcelParameterDescriptor220.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor220.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor816.FunctionName = "TFL_TasukiGap"
        Me.AdxExcelFunctionDescriptor816.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor221)
        Me.AdxExcelParameterDescriptor221.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor221.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor817.FunctionName = "TFL_ThrustingPattern"
        Me.AdxExcelFunctionDescriptor817.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor222)
        Me.AdxExcelParameterDescriptor222.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor222.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor818.FunctionName = "TFL_TristarPattern"
        Me.AdxExcelFunctionDescriptor818.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor223)
        Me.AdxExcelParameterDescriptor223.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor223.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor819.FunctionName = "TFL_TypicalPrice"
        Me.AdxExcelFunctionDescriptor819.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor224)
        Me.AdxExcelParameterDescriptor224.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor224.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor820.FunctionName = "TFL_TwoCrows"
        Me.AdxExcelFunctionDescriptor820.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor225)
        Me.AdxExcelParameterDescriptor225.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor225.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor821.FunctionName = "TFL_ThreeInsideUpDown"
        Me.AdxExcelFunctionDescriptor821.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor226)
        Me.AdxExcelParameterDescriptor226.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor226.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor822.FunctionName = "TFL_ThreeLineStrike"
        Me.AdxExcelFunctionDescriptor822.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor227)
        Me.AdxExcelParameterDescriptor227.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor227.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor823.FunctionName = "TFL_ThreeOutsideUpDown"
        Me.AdxExcelFunctionDescriptor823.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor228)
        Me.AdxExcelParameterDescriptor228.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor228.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor824.FunctionName = "TFL_ThreeStarsInTheSouth"
        Me.AdxExcelFunctionDescriptor824.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor229)
        Me.AdxExcelParameterDescriptor229.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor229.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor825.FunctionName = "TFL_ThreeAdvancingWhiteSoldiers"
        Me.AdxExcelFunctionDescriptor825.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor230)
        Me.AdxExcelParameterDescriptor230.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor230.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor826.FunctionName = "TFL_TrueRange"
        Me.AdxExcelFunctionDescriptor826.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor232)
        Me.AdxExcelParameterDescriptor232.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor232.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor827.FunctionName = "TFL_UpDownGapSideBySideWhiteLines"
        Me.AdxExcelFunctionDescriptor827.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor231)
        Me.AdxExcelParameterDescriptor231.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor231.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor828.FunctionName = "TFL_UniqueThreeRiver"
        Me.AdxExcelFunctionDescriptor828.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor233)
        Me.AdxExcelParameterDescriptor233.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor233.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor829.FunctionName = "TFL_UpsideGapTwoCrows"
        Me.AdxExcelFunctionDescriptor829.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor234)
        Me.AdxExcelParameterDescriptor234.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor234.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor830.FunctionName = "TFL_Upside_DownsideGapThreeMethods"
        Me.AdxExcelFunctionDescriptor830.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor235)
        Me.AdxExcelParameterDescriptor235.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor235.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor831.FunctionName = "TFL_UltimateOscillator"
        Me.AdxExcelFunctionDescriptor831.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor236)
        Me.AdxExcelFunctionDescriptor831.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor237)
        Me.AdxExcelFunctionDescriptor831.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor238)
        Me.AdxExcelFunctionDescriptor831.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor239)
        Me.AdxExcelParameterDescriptor236.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor236.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor237.ParameterName = "ShortPeriod"
        Me.AdxExcelParameterDescriptor238.ParameterName = "MediumPeriod"
        Me.AdxExcelParameterDescriptor239.ParameterName = "LongPeriod"
        Me.AdxExcelFunctionDescriptor832.FunctionName = "TFL_VarianceOverPeriod"
        Me.AdxExcelFunctionDescriptor832.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor240)
        Me.AdxExcelFunctionDescriptor832.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor241)
        Me.AdxExcelFunctionDescriptor832.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor242)
        Me.AdxExcelParameterDescriptor240.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor241.ParameterName = "TimePeriod"
        Me.AdxExcelParameterDescriptor242.ParameterName = "Nbdev"
        Me.AdxExcelFunctionDescriptor833.FunctionName = "TFL_WeightedClosePrice"
        Me.AdxExcelFunctionDescriptor833.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor243)
        Me.AdxExcelParameterDescriptor243.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor243.ParameterName = "Data"
        Me.AdxExcelFunctionDescriptor834.FunctionName = "TFL_WilliamsR"
        Me.AdxExcelFunctionDescriptor834.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor244)
        Me.AdxExcelFunctionDescriptor834.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor245)
        Me.AdxExcelParameterDescriptor244.Description = "Select values. Open, High, Low, Close in the same sequence."
        Me.AdxExcelParameterDescriptor244.ParameterName = "Data"
        Me.AdxExcelParameterDescriptor245.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor835.FunctionName = "TFL_WeightedMovingAverage"
        Me.AdxExcelFunctionDescriptor835.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor246)
        Me.AdxExcelFunctionDescriptor835.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor247)
        Me.AdxExcelParameterDescriptor246.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor247.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionDescriptor836.FunctionName = "TFL_Trix"
        Me.AdxExcelFunctionDescriptor836.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor248)
        Me.AdxExcelFunctionDescriptor836.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor249)
        Me.AdxExcelParameterDescriptor248.ParameterName = "Series"
        Me.AdxExcelParameterDescriptor249.ParameterName = "TimePeriod"
        Me.AdxExcelFunctionCategory_NorriRia_Technicals_Local.CategoryName = "NorriRia Technicals (Local)"
        Me.StreamingIndicatorsCategory.CategoryName = "Streaming Indicators"
        Me.StreamingIndicatorsCategory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1100)
        Me.StreamingIndicatorsCategory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1085)
        Me.StreamingIndicatorsCategory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1097)
        Me.AdxExcelFunctionDescriptor1100.FunctionName = "Stream_SimpleMovingAverage"
        Me.AdxExcelFunctionDescriptor1100.ParameterDescriptors.Add(Me.SymbolParameter)
        Me.AdxExcelFunctionDescriptor1100.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor1)
    End Sub

#End Region
End Class
