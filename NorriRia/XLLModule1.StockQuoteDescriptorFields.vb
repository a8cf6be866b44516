Imports AddinExpress.MSO
Imports Microsoft.Office.Interop.Excel

Partial Public Class XLLModule1
    Inherits ADXXLLModule
    ''' <summary>
    ''' WithEvents lets any method with a Handles clause on this field receive its events. Assigning
    ''' another object to the field moves those handlers to the new object, and assigning Nothing
    ''' detaches them, so replace the object only through the field.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_NorriRia_Stocks As AddinExpress.MSO.ADXExcelFunctionCategory
    ''' <summary>
    ''' The numeric suffix is only a name. It does not show which worksheet function a descriptor
    ''' describes or where that function sits in the category.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor1 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Like every other descriptor field, this one holds Nothing until an object is assigned to it.
    ''' Until then, any Handles clause bound to it receives no events, and calling a member through
    ''' it throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor2 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor3 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor4 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor5 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor6 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor7 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor8 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Friend access lets any code in the same assembly read or replace this field, not only the
    ''' parts of XLLModule1. A replacement made from elsewhere still moves every Handles clause
    ''' bound to the field onto the new object.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor9 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor10 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor11 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor12 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor13 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor14 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor15 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor16 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Because the class is Partial, these fields belong to the single XLLModule1 type. Any of its
    ''' other parts can use them directly, and declaring the same field name again in any part is a
    ''' compile error.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor17 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor18 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor19 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor20 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor21 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor22 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor23 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor24 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The type is written with its full namespace although AddinExpress.MSO is imported above. The
    ''' short name ADXExcelFunctionDescriptor resolves to the same type unless another imported
    ''' namespace also declares that name, so either form works for new fields.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor25 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor26 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor27 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor28 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor29 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor30 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor31 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor32 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor33 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Each field holds one reference. If two of these fields are given the same descriptor object,
    ''' and one method Handles the same event through both, that method runs once per field each
    ''' time the event is raised.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor34 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor35 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor36 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor37 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor38 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor39 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Deleting or renaming any of these fields turns every Handles clause or other reference that
    ''' names it into a compile error. Search for the name across all parts of XLLModule1 before
    ''' changing it.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor40 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor41 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor42 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor43 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' WithEvents accepts only a class or interface type, so these declarations would not compile
    ''' if the field type were a structure.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor44 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor45 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor46 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor47 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor48 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor49 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' These are instance fields, so each XLLModule1 object has its own set of 62 references.
    ''' Handlers bound through Handles react only to the descriptors held by that same instance.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor50 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor51 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor52 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor53 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor54 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor55 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor56 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The numbering jumps from 56 to 58, so no AdxExcelFunctionDescriptor57 field exists. There
    ''' are 62 descriptor fields in all: 56 numbered 1 to 56 and 6 numbered 58 to 63.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor58 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' A field named AdxExcelFunctionDescriptor57 could be added later, since no member of that
    ''' name exists here. Check the other parts of XLLModule1 for that name first.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor59 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor60 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' A new field should not reuse a name that ADXXLLModule already declares, because Visual Basic
    ''' would then shadow the inherited member and raise a warning.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor61 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' When a descriptor field is added or removed, update the count of 62 and the highest suffix
    ''' of 63 stated in the notes around these fields. Those figures are plain text, and nothing
    ''' checks them against the declarations.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor62 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The highest suffix is 63 even though there are 62 fields. A new descriptor can take the next
    ''' free number, and renumbering the existing fields would also break every Handles clause that
    ''' names them.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor63 As AddinExpress.MSO.ADXExcelFunctionDescriptor
End Class
