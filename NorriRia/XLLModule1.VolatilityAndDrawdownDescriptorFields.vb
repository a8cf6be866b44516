' Declares the Add-in Express descriptor fields for the Excel functions, one function category and
' the function parameters of the XLL module XLLModule1, which derives from ADXXLLModule. Because
' the class is partial, these fields belong to the same object as the other parts of XLLModule1,
' and any of them can read or assign them. Nothing here creates an instance, so each field stays
' Nothing until some code assigns it. All of them are Friend, so code anywhere in the assembly can
' reach them. All of them are WithEvents, so methods can bind to their events with Handles
' clauses.
Imports AddinExpress.XL
Imports System.Runtime.InteropServices

Imports NorriRia.MarketDataService

Imports System.Net.Http





Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region " Add-in Express automatic code "

    ' Required by Add-in Express - do not modify
    ' the methods within this region

    Friend WithEvents AdxExcelFunctionDescriptor1055 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' WithEvents carries a rule for later edits: if one of these fields is assigned a new
    ''' descriptor, Visual Basic detaches any Handles-bound handlers from the old instance and
    ''' attaches them to the new one. Code that swaps descriptors at run time therefore keeps its
    ''' event wiring without extra AddHandler calls.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor1056 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1057 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1058 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1059 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1060 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1061 As AddinExpress.MSO.ADXExcelFunctionDescriptor


    ''' <summary>
    ''' The numeric suffixes are only a sequence of designer names, not positions. Gaps such as the
    ''' missing 1077, 1083 and 1098 mean nothing here, so look a descriptor up by its exact name.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor1062 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1063 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1064 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1065 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1066 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1067 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1068 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1069 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1070 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1071 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1073 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1074 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' AdxExcelFunctionDescriptor1072 comes after 1073 and 1074, so the declaration order does not
    ''' follow the numbers. Scanning for a suffix in sequence can miss a field.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor1072 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1075 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1076 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1078 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' QM_OptionFilter has the same type as the numbered function descriptors and differs only in
    ''' its name. Renaming it means changing every Handles clause and every reference that uses this
    ''' name.
    ''' </summary>
    Friend WithEvents QM_OptionFilter As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Suffix 695 sits among the 1000-range descriptors, so a search limited to that range will not
    ''' find this field.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor695 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1079 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1080 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1081 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1082 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1084 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1086 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1087 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1088 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1089 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1090 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1091 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1092 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1093 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1094 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1095 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1096 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1099 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' StreamingIndicatorsCategory is the only ADXExcelFunctionCategory field in this part. Every
    ''' other field here describes either a function or a parameter.
    ''' </summary>
    Friend WithEvents StreamingIndicatorsCategory As AddinExpress.MSO.ADXExcelFunctionCategory
    Friend WithEvents AdxExcelFunctionDescriptor1100 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1085 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1097 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' SymbolParameter is the only parameter descriptor here with a descriptive name. With the
    ''' sixteen numbered ones, that makes seventeen ADXExcelParameterDescriptor fields in this part.
    ''' </summary>
    Friend WithEvents SymbolParameter As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor3 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor4 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor5 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor6 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor7 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor8 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor9 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Unlike the function descriptors, the parameter descriptors run without gaps from 1 to 16 in
    ''' both name and declaration order. A new one added in sequence would be
    ''' AdxExcelParameterDescriptor17.
    ''' </summary>
    Friend WithEvents AdxExcelParameterDescriptor10 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor11 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor12 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor13 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor14 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor15 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' AdxExcelParameterDescriptor16 is the last field in this region, and the region holds only
    ''' field declarations. Any property values or event handlers for these descriptors must be set
    ''' up outside it.
    ''' </summary>
    Friend WithEvents AdxExcelParameterDescriptor16 As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

End Class
