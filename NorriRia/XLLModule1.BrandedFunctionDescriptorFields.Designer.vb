Imports Microsoft.VisualBasic
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region " Add-in Express Automatic Code "

#Enable Warning BC42105  ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105  ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105  ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105  ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105  ' Function doesn't return a value on all code paths
#Enable Warning BC42105

    Friend WithEvents AdxExcelParameterDescriptor213 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor214 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor215 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor216 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor217 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor218 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor219 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor220 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor221 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor222 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor223 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor224 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor225 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor226 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor227 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor228 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor229 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor230 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor232 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor231 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor233 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor234 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor235 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor236 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor237 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor238 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor239 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor240 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor241 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor242 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor243 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor244 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor245 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor246 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor247 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor248 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor249 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1098 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor250 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor251 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor252 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor253 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor254 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1101 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1102 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1103 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1104 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1105 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1106 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1107 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1108 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1109 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1110 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1111 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1112 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1129 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor28 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor255 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionCategory_Branded_Functions As AddinExpress.MSO.ADXExcelFunctionCategory
    Friend WithEvents AdxExcelFunctionDescriptor1130 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1131 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1132 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1133 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1134 As AddinExpress.MSO.ADXExcelFunctionDescriptor

#End Region
End Class
