' Declares component fields for the XLLModule1 class, which derives from the Add-in Express XLL
' module base: a run of Excel function descriptors and two function categories. Nothing here
' creates, configures or links these objects, so each field stays Nothing until something assigns
' it. Every field is declared WithEvents, so any method in the class that names one in a Handles
' clause is wired to that object's events. Reassigning a field moves those handlers from the old
' object to the new one.
Imports System.Net.Http.Headers
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Newtonsoft.Json.Linq
Imports Microsoft.Office.Interop
Imports NorriRia.Common
Imports NorriRia.Forms
Imports Newtonsoft.Json
Imports MathNet.Numerics

Partial Public Class XLLModule1
    Inherits ADXXLLModule

#Region " NorriRia Excel Functions => don't remove this comment line "

#Region "Component Designer generated code"

    ''' <summary>
    ''' The numeric suffix is only part of each name; nothing here orders, groups or registers the
    ''' descriptors by it.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor676 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor677 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor678 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor679 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor680 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor681 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor682 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor683 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor684 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor685 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor686 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor687 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor688 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor689 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor690 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor691 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor692 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor693 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Declaration order does not follow the suffix, because 696 and 697 come before 694. Look
    ''' these fields up by name rather than by where they sit.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor696 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor697 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor694 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' This category and AdxExcelFunctionCategory_NorriRia_Technicals_Local are separate objects
    ''' whose names differ by a single "s". Check which one you mean before editing. Declaring it
    ''' among the descriptors does not place any of them in it.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_NorriRia_Technical_Local As AddinExpress.MSO.ADXExcelFunctionCategory
    ''' <summary>
    ''' Renaming any of these fields also breaks each Handles clause that names it, because
    ''' WithEvents fields are matched to handlers by name at compile time.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor698 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor699 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor700 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor701 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor702 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor703 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor704 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor705 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor706 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor707 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' A handler written for one of the two category fields gets no events from the other unless
    ''' its Handles clause lists both fields.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_NorriRia_Technicals_Local As AddinExpress.MSO.ADXExcelFunctionCategory
    ''' <summary>
    ''' Assigning Nothing to a WithEvents field like this one detaches its Handles-based handlers,
    ''' but it does not dispose the object the field held.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor708 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor709 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor710 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor711 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor712 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor713 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor714 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor715 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor716 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor717 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor718 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor719 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor720 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor721 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor722 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor723 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor724 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor725 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor726 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor727 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor728 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor729 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor730 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor731 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor732 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor733 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor734 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor735 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor736 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Like every field in this block, this one is Friend, so any code in the same assembly can
    ''' read or replace it. Changing its name or type can therefore affect code beyond this class.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor737 As AddinExpress.MSO.ADXExcelFunctionDescriptor
#End Region

#End Region

End Class
