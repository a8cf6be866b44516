Imports AddinExpress.XL
Imports AddinExpress.MSO
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Web
Imports System.Windows.Forms
Imports NorriRia.Common
Imports System.Net.Http
Imports Newtonsoft
Imports NorriRia.Utilities


Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region " Add-in Express XLL Automatic Registration code (supported by XLL projects only) "
#Region " Add-in Express automatic code "
    ''' <summary>
    ''' The SuppressMessage attribute only silences code-analysis rule CA1811 for this field. It has
    ''' no effect at run time, so removing it changes analysis warnings but not behaviour. The same
    ''' holds for every declaration below.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor430 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' WithEvents turns each field into a property. Assigning a new object detaches any
    ''' Handles-clause handlers from the old instance and attaches them to the new one. Each field
    ''' stays Nothing until it is assigned.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor431 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Because XLLModule1 is declared Partial, these fields belong to the one class that all its
    ''' Partial declarations make up, so every other part can use them by name. Declaring a field
    ''' with any of these names again in another part is a duplicate-declaration compile error.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor432 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor433 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' A Handles clause names its event source by this field name followed by the event. Renaming
    ''' or deleting a field therefore turns every Handles clause and every other reference to it
    ''' into a compile error, not a silent change in behaviour.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor434 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor435 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The trailing number is only part of each identifier. VB gives no way to index these fields
    ''' by it, so code that must treat all descriptors alike has to list them one by one or use
    ''' reflection. A loop from 430 to 490 cannot reach them directly.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor436 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor437 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Reading a member through one of these fields before it holds an object throws a
    ''' NullReferenceException. Code that touches them must run after they are assigned, or first
    ''' test the field with IsNot Nothing.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor438 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor439 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' SuppressMessageAttribute is itself marked Conditional("CODE_ANALYSIS"). These attributes are
    ''' therefore kept in the built assembly only when the CODE_ANALYSIS symbol is defined, and are
    ''' dropped in every other build.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor440 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor441 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The compiler does not check the category string "Microsoft.Performance" or the rule string
    ''' "CA1811:AvoidUncalledPrivateCode". A misspelling in either one compiles cleanly and only
    ''' shows up as the analysis warning coming back.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor442 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor443 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor444 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' CA1811 looks at members that are not visible outside the assembly, and Friend puts these
    ''' fields in that group. If one of them were made Public, it would leave the rule's scope and
    ''' its attribute would then suppress nothing.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor445 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor446 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor447 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Descriptors 430 through 449 form an unbroken run of 449 - 430 + 1 = 20 fields. Recounting
    ''' this way after an edit quickly shows whether a number was skipped or declared twice.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor448 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor449 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' This field is a function category, not a descriptor, even though it sits in the middle of
    ''' the numbered run. In VB, where a field is declared does not tie any descriptor to this
    ''' category. Membership has to be set where the objects are configured, so moving this line
    ''' changes nothing.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionCategory_NorriRia_Technicals As AddinExpress.MSO.ADXExcelFunctionCategory
    ''' <summary>
    ''' The descriptor numbering continues at 450 after the category field instead of restarting. A
    ''' name like AdxExcelFunctionDescriptor450 therefore says nothing about which category the
    ''' function belongs to.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor450 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Between the two category fields sit descriptors 450 through 487. By the same count that is
    ''' 487 - 450 + 1 = 38 fields, the largest of the three runs in the region.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor451 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor452 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor453 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The type is written with its full namespace, so the declaration does not depend on the
    ''' Imports list at the top. Adding or removing an import cannot change what these fields
    ''' resolve to.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor454 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor455 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor456 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' None of these declarations has an initializer, so moving a line up or down changes no
    ''' run-time behaviour. The fields are independent slots, and nothing here orders them against
    ''' each other.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor457 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor458 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor459 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor460 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Nothing in these declarations stops two fields from holding the same descriptor object. If
    ''' that happens, Handles clauses written against each field name would all receive that one
    ''' object's events.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor461 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor462 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor463 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor464 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' A new field may go anywhere inside the region. For example, a descriptor numbered 491 placed
    ''' between 476 and 477 compiles and behaves exactly as it would at the end, but the run counts
    ''' given in these comments would then need rechecking.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor465 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor466 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor467 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor468 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Replacing the object in a field only moves this class's WithEvents wiring to the new object.
    ''' The old descriptor stays alive wherever else it is still referenced, and it no longer
    ''' reports its events to this class's Handles methods.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor469 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor470 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor471 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor472 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Setting a field to Nothing detaches its Handles-clause handlers from the current object and
    ''' attaches them to nothing. Events that object raises afterwards no longer reach this class.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor473 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor474 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor475 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor476 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' These are instance fields, not Shared ones. Each XLLModule1 instance has its own 63 fields
    ''' in this region, so every module instance needs its own objects assigned.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor477 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor478 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor479 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor480 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The fields are declared on the derived class, so code in the ADXXLLModule base class cannot
    ''' name them. Only XLLModule1 itself and, through Friend access, other code in this assembly
    ''' refer to them directly.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor481 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor482 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor483 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor484 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor485 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor486 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The category fields use the same attributes and the same Friend WithEvents form as the
    ''' descriptors. They follow the same rules for starting as Nothing, being replaced and having
    ''' their handlers rewired.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor487 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' This is a second category field. As with the technicals category above, its position among
    ''' the descriptors does not group them under it.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionCategory_NorriRia_Utilities As AddinExpress.MSO.ADXExcelFunctionCategory
    ''' <summary>
    ''' Friend access lets any code in this assembly read or replace these fields. Replacing one
    ''' rewires its WithEvents handlers as described above.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor488 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The final run holds descriptors 488 through 490, which is 490 - 488 + 1 = 3 fields. Together
    ''' with the earlier runs of 20 and 38, the region declares 61 descriptor fields and 2 category
    ''' fields.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor489 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' AdxExcelFunctionDescriptor490 is the highest number declared in the region, so the next name
    ''' in sequence would be AdxExcelFunctionDescriptor491. Any unused identifier compiles, while a
    ''' name already taken does not.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend WithEvents AdxExcelFunctionDescriptor490 As AddinExpress.MSO.ADXExcelFunctionDescriptor
#End Region
#End Region

End Class
