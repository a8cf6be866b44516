Imports AddinExpress.MSO
Partial Public Class XLLModule1
	Inherits ADXXLLModule

    ''' <summary>
    ''' Each field is declared WithEvents. Any method whose Handles clause names a field is attached
    ''' when that field is assigned and detached when it is reassigned or set to Nothing. Replacing
    ''' a descriptor at run time therefore moves those handlers to the new object. While the field
    ''' is Nothing, no handler runs.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor866 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' Renaming a field is a compile error for every Handles clause or reference that still uses
    ''' the old name, so names must change everywhere at once.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor867 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' Each declaration has no initializer, so every one of these fields starts as Nothing when an
    ''' XLLModule1 is created and stays so until some part of the class assigns it.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor868 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor869 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor870 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor871 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor872 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor873 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' Friend access makes each descriptor readable and assignable from any code in the same
    ''' assembly, not only from XLLModule1, so an assignment made outside the class also moves the
    ''' handlers attached through Handles clauses.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor874 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor875 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor876 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor877 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor878 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor879 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' Because XLLModule1 is Partial, these fields belong to the one class that every part
    ''' declares, so a name declared here cannot be declared again in another part.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor880 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor881 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor882 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor883 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor884 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor885 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' The type is written fully qualified, so these declarations still compile without the Imports
    ''' line above; the qualified name and the short name denote the same type.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor886 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor887 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor888 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor889 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor890 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor891 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' One method can list events from several of these fields in a single Handles clause, and it
    ''' then runs for an event raised by any of those descriptors.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor892 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor893 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor894 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor895 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor896 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor897 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' If one descriptor object is assigned to two of these fields, the handlers of both fields
    ''' attach to it, so a method listed for both fields runs twice for each event it raises.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor898 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor899 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor900 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor901 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor902 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor903 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' Each field is an instance member, so two XLLModule1 objects hold separate descriptor
    ''' references and separate handler attachments, and assigning one module's field leaves the
    ''' other's untouched.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor904 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor905 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor906 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor907 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor908 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor909 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' Visual Basic exposes a WithEvents variable through a property that wraps a hidden field, so
    ''' reflection over XLLModule1 reports these names as properties rather than as fields.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor910 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor911 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor912 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor913 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor914 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor915 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' Assigning a field the object it already holds still runs the detach step and then the attach
    ''' step, leaving one attachment per Handles entry, not a duplicate.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor916 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor917 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor918 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor919 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor920 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor921 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' Any other part of XLLModule1 that states a base class must name ADXXLLModule, the base given
    ''' at the top of this part, or the class fails to compile.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor922 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor923 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor924 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor925 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor926 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' Detaching on Nothing drops only this field's reference and handlers, so another field or
    ''' variable that still holds the same descriptor keeps it reachable and keeps its own handlers
    ''' attached.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor927 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' The fields run from 866 through 928 with no gaps, 63 descriptors in all. A new descriptor
    ''' needs a name that no other member of XLLModule1 already uses.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor928 As AddinExpress.MSO.ADXExcelFunctionDescriptor

End Class
