Imports AddinExpress.MSO
Imports Microsoft.Office.Core

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Friend WithEvents AdxExcelParameterDescriptor325 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor326 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor327 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1290 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor328 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor329 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor330 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor331 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor332 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1291 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor333 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor334 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor335 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor336 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor337 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor338 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1292 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor339 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor340 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor341 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor342 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1293 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor343 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor344 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor345 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor346 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor347 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1294 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor348 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor349 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor350 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor351 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1295 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor352 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor353 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor354 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1296 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor355 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor356 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor357 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1297 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor358 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor359 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor360 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor361 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1298 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor362 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor363 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor364 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1299 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor365 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor366 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1300 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor367 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor368 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1301 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor369 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor370 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1302 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor371 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor372 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1303 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor373 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor374 As AddinExpress.MSO.ADXExcelParameterDescriptor
End Class
