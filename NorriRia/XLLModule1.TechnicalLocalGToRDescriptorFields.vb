Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports NorriRia.ddf.minerva.response
Imports Newtonsoft.Json
Imports NorriRia.ddf.minerva.response.conditioncodes
Imports NorriRia.Utilities

Partial Public Class XLLModule1
    
    Inherits AddinExpress.MSO.ADXXLLModule
#Region " Add-in Express Automatic Code "
    
    ''' <summary>
    ''' Because these descriptors are declared WithEvents, a Handles clause that names one of them
    ''' listens to whatever instance the field holds at that moment. Assigning a new instance moves
    ''' the subscription to it and detaches the old one.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor738 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    ''' <summary>
    ''' Each field holds Nothing until an instance is assigned. Reading its members before then
    ''' raises a NullReferenceException.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor739 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    ''' <summary>
    ''' Each descriptor is declared Friend, so any code in the same assembly can read or replace it,
    ''' but code outside the assembly cannot reach it by name. A replacement made from anywhere in
    ''' the assembly also moves the Handles wiring.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor740 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor741 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor742 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor743 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor744 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor745 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    ''' <summary>
    ''' Visual Basic compiles each WithEvents field into a property over a hidden backing field.
    ''' Assigning to it therefore runs the code that removes handlers from the old value and adds
    ''' them to the new one, rather than doing a plain field store.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor746 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor747 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor748 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor749 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor750 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor751 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    ''' <summary>
    ''' Assigning Nothing removes every Handles subscription from the old descriptor and attaches
    ''' none. Later events on that old object reach no handler in this class until a descriptor is
    ''' assigned again.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor752 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor753 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor754 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor755 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor756 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor757 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    ''' <summary>
    ''' Assigning the instance the field already holds first removes its handlers and then adds them
    ''' back. The result is one subscription per Handles clause, not two.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor758 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor759 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor760 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor761 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor762 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor763 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    ''' <summary>
    ''' If the same descriptor object is stored in two of these fields, the Handles clauses of both
    ''' fields subscribe to it. A single event it raises then runs both sets of handlers.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor764 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor765 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor766 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor767 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor768 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor769 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    ''' <summary>
    ''' The class is Partial, so every part of XLLModule1 shares these fields. A Handles clause in
    ''' any part can name them, and an assignment made in one part changes what the others see.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor770 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor771 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor772 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor773 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor774 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor775 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    ''' <summary>
    ''' These are instance fields. Each XLLModule1 object holds its own set of 63 references, and an
    ''' assignment on one module object leaves the descriptors of any other module object unchanged.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor776 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor777 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor778 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor779 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor780 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor781 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    ''' <summary>
    ''' The declared type is ADXExcelFunctionDescriptor. A Handles clause can name only events that
    ''' this declared type exposes, even when a derived instance is assigned to the field.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor782 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor783 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor784 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor785 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor786 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor787 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    ''' <summary>
    ''' One method can handle the same event from several of these fields by listing each field and
    ''' event pair, separated by commas, in a single Handles clause.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor788 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor789 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor790 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor791 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor792 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor793 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    ''' <summary>
    ''' The fields carry no initializer. Whatever descriptor they hold, and when it is assigned,
    ''' comes entirely from code that assigns to them by these names.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor794 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor795 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor796 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor797 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    Friend WithEvents AdxExcelFunctionDescriptor798 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    ''' <summary>
    ''' The class inherits ADXXLLModule, so these descriptor fields sit next to the members
    ''' inherited from that base and are reached through the same module instance.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor799 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    
    ''' <summary>
    ''' The numbering runs from 738 to 800, so this block declares 63 descriptors. Visual Basic
    ''' binds Handles clauses and references by field name at compile time, so renaming any of these
    ''' fields breaks each one that names it.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor800 As AddinExpress.MSO.ADXExcelFunctionDescriptor
#End Region
End Class
