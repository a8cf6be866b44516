Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region "Component Designer generated code"

    Friend WithEvents AdxExcelFunctionDescriptor1171 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1172 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1173 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1174 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1175 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1176 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1177 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1178 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1179 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1180 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1181 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1182 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1183 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1184 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1185 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1186 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1187 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1188 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1189 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1190 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1191 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1192 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1193 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1194 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1195 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1196 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1197 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1198 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1199 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1200 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1201 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor257 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor258 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor259 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor260 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor261 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor262 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor263 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor264 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor265 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor266 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor267 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor268 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor269 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor270 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor271 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor272 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor273 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor274 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor275 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1202 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1203 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1204 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1205 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1206 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1207 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1208 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1209 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1210 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1211 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1212 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1213 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1214 As AddinExpress.MSO.ADXExcelFunctionDescriptor


#End Region

End Class
