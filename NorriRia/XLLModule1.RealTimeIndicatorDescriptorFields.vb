' Declares, as Friend WithEvents fields of the partial XLLModule1 module built on ADXXLLModule,
' one Add-in Express function category and the descriptors for fourteen Excel worksheet functions
' and forty-nine parameters. Every field holds Nothing until something assigns it, so reading one
' earlier raises a null reference. The fields are laid out as function descriptors, each followed
' by a run of parameter descriptors. Option Strict Off lets this file use late binding and
' implicit narrowing conversions, while Option Explicit On still requires every variable to be
' declared.
Option Strict Off
Option Explicit On
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Microsoft.Office.Interop
Imports System.Web
Imports NorriRia.Common
Imports System.Net.Http

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region " Add-in Express automatic code - Please do not change!!!"

#Region " Add-in Express variables - Please do not change!!!"

    ''' <summary>
    ''' Function descriptor 1276 is the only one that no parameter field follows directly; the
    ''' category field comes next instead.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor1276 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Add-in Express uses a function category to group functions under one heading in Excel's
    ''' Insert Function dialog. It is the only field here without a numeric suffix.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_NorriRia_RTI As AddinExpress.MSO.ADXExcelFunctionCategory
    ''' <summary>
    ''' From here, function descriptors 1277 to 1289 each head a run of parameter descriptors,
    ''' numbered 276 to 324 in declaration order. A new entry should take the next unused number of
    ''' its kind, because two fields with the same name anywhere in the partial class stop it from
    ''' compiling.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor1277 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' WithEvents makes each field a property that detaches Handles-clause handlers from the old
    ''' object and attaches them to the new one on assignment. Replacing a descriptor instance
    ''' therefore keeps its event wiring.
    ''' </summary>
    Friend WithEvents AdxExcelParameterDescriptor276 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor277 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor278 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Descriptors 1277 through 1283 each have a run of three parameter fields, for example 279 to
    ''' 281 here.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor1278 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor279 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor280 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor281 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1279 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor282 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor283 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor284 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1280 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor285 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor286 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor287 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1281 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor288 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor289 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor290 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1282 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor291 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor292 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor293 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1283 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor294 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor295 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor296 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The runs lengthen here: descriptors 1284 through 1287 are each followed by five parameter
    ''' fields (297-301, 302-306, 307-311 and 312-316).
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor1284 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor297 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor298 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor299 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor300 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor301 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1285 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor302 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor303 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor304 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor305 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor306 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1286 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor307 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor308 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor309 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor310 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor311 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1287 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor312 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor313 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor314 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor315 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor316 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Descriptor 1288 is followed by six parameter fields, 317 through 322, which is the longest
    ''' run in this list.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor1288 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor317 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor318 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor319 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor320 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor321 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor322 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The last function descriptor is followed by only two parameter fields, 323 and 324, which
    ''' close the numbering. Friend access lets other types in the same assembly reach every field
    ''' declared here.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor1289 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor323 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor324 As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

#End Region

End Class
