' Declares the fields of the XLLModule1 class that hold Excel worksheet-function descriptors and
' the function categories they are listed under, all typed from the AddinExpress.MSO namespace.
' These lines create no objects and set no values, so each field stays Nothing until other code of
' the class assigns it. Every field is Friend and WithEvents. Code anywhere in the assembly can
' reach it, and handler methods can bind to its events through Handles clauses. Option Strict Off
' lets this file use late binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On

Imports AddinExpress.XL
Imports System.Drawing.Imaging
Imports Microsoft.Office.Core

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    ''' <summary>
    ''' Descriptor suffixes run 64 to 87 in this first block. Further down they jump and interleave:
    ''' 88, 90, 91, 94 and 101 come before 89 and 92, and 113, 115 and 117 come last. A suffix
    ''' therefore tells nothing about position or grouping, so refer to each field by its exact
    ''' name. Because the field is WithEvents, assigning a new object to it detaches Handles-bound
    ''' handlers from the old object and attaches them to the new one.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor64 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor65 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor66 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor67 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor68 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor69 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor70 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor71 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor72 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor73 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor74 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor75 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor76 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor77 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor78 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor79 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor80 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor81 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor82 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor83 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor84 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor85 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor86 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor87 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' This is the first category field, and categories sit between runs of descriptors. Declaring
    ''' a descriptor after a category does not place it in that category, since these lines set no
    ''' properties on any object.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_NorriRia_StockQuotes_MSN As AddinExpress.MSO.ADXExcelFunctionCategory
    Friend WithEvents AdxExcelFunctionDescriptor88 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor90 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor91 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor94 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor101 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Options category field. As with the other categories, the neighbouring descriptor fields are
    ''' not tied to it by their place in this list.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_NorriRia_Options As AddinExpress.MSO.ADXExcelFunctionCategory
    Friend WithEvents AdxExcelFunctionDescriptor107 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor108 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor109 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor110 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor111 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor112 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor114 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor116 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Mutual-funds category field, declared the same way as the other categories. It is Nothing
    ''' until assigned elsewhere in the class.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_NorriRia_MutualFunds As AddinExpress.MSO.ADXExcelFunctionCategory
    Friend WithEvents AdxExcelFunctionDescriptor89 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor92 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor93 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor95 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor96 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor97 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor98 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor99 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Fast-quotes category field. Renaming it, or any field here, breaks every Handles clause and
    ''' reference that uses the old name.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_NorriRia_FastQuotes As AddinExpress.MSO.ADXExcelFunctionCategory
    Friend WithEvents AdxExcelFunctionDescriptor100 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor102 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor103 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Currencies category field. It is the last category declared. The descriptors that follow it
    ''' are ordinary fields with no link to it set in these lines.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_NorriRia_Currencies As AddinExpress.MSO.ADXExcelFunctionCategory
    Friend WithEvents AdxExcelFunctionDescriptor104 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor105 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor106 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor113 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor115 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor117 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor118 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor119 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor120 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Last descriptor field. A new descriptor added to the class needs its own declaration in this
    ''' form, keeping WithEvents if any handler names it in a Handles clause.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor121 As AddinExpress.MSO.ADXExcelFunctionDescriptor
End Class
