' Declares the Friend WithEvents fields of a partial XLLModule1, an Add-in Express XLL module.
' Most fields are Excel function descriptors, with one parameter descriptor and four additional
' module items. Declarations alone assign nothing, so each field holds Nothing until an instance
' is assigned to it. WithEvents lets other parts of the partial class attach handlers to these
' fields with Handles clauses. Imports in Visual Basic apply only to the file that states them, so
' the aliases above affect only these declarations.
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports ADGV = NorriRia.AddinExpressGV
Imports ADCH = NorriRia.AddinExpressCH
Imports ADSYS = NorriRia.AddinExpressSys
Imports ADWE = NorriRia.AddinExpressWE

Imports QuoteMedia.Streamer.Client
Imports System.Security.Cryptography
Imports NorriRia.Common
Imports System.ComponentModel

Partial Public Class XLLModule1
    Inherits ADXXLLModule

#Region "Designer Support Code"

#Region "Private Fields"

    ''' <summary>
    ''' The numeric suffixes are not in ascending order in this list: 1156, 1077 and 848 appear
    ''' among higher numbers. Locate a descriptor by its exact name, not by its position. Friend
    ''' makes each field visible to the whole assembly, not only to this class.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor1135 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1136 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1137 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1138 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1156 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' These are additional module items, a different type from the function descriptors around
    ''' them. Their numbering, 1 to 4, is spread across the list rather than grouped.
    ''' </summary>
    Friend WithEvents AdxxllAdditionalModuleItem1 As AddinExpress.MSO.ADXXLLAdditionalModuleItem
    Friend WithEvents AdxxllAdditionalModuleItem2 As AddinExpress.MSO.ADXXLLAdditionalModuleItem
    ''' <summary>
    ''' 1077 sits between numbers in the 1100s. Treat it as an independent name, not as part of a
    ''' range.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor1077 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxxllAdditionalModuleItem3 As AddinExpress.MSO.ADXXLLAdditionalModuleItem
    Friend WithEvents AdxExcelFunctionDescriptor1113 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1114 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1115 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1116 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1117 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1118 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1119 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1120 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1121 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1122 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1123 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1124 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1125 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1126 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1127 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1128 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1139 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1140 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1141 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1142 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1143 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1144 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1145 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1146 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1147 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1148 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1149 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1150 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1151 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1152 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' 1083 is also out of sequence, between 1152 and 1153.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor1083 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1153 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1154 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1155 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The fourth and last additional module item in this list.
    ''' </summary>
    Friend WithEvents AdxxllAdditionalModuleItem4 As AddinExpress.MSO.ADXXLLAdditionalModuleItem
    ''' <summary>
    ''' The only parameter descriptor declared in this list. Its type differs from the function
    ''' descriptors, so code that works on function descriptors cannot use it directly.
    ''' </summary>
    Friend WithEvents AdxExcelParameterDescriptor256 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1157 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1158 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1159 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1160 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1161 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1162 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1163 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1164 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1165 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' These two function descriptors have descriptive names instead of numbers. Renaming any
    ''' WithEvents field also requires updating every Handles clause and every reference that uses
    ''' the old name. Without those updates, the class fails to compile.
    ''' </summary>
    Friend WithEvents QM_Stream_ImpliedVolatility As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents QM_Stream_ImpliedVolatilityChange As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1166 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1167 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' 848 and 849 are far below the other numbers here. Matching them by a numeric range in the
    ''' 1100s would miss them.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor848 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor849 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1168 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1169 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The highest-numbered function descriptor in this list. Place a new field after it only if it
    ''' needs WithEvents events and Friend access like the others.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor1170 As AddinExpress.MSO.ADXExcelFunctionDescriptor

#End Region

#End Region

End Class
