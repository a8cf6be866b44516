Imports AddinExpress.XL
Imports NorriRia.Common.Utilities
Imports NorriRia.Common

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule


    ''' <summary>
    ''' Each field holds one descriptor that registers a worksheet function with Excel. WithEvents
    ''' lets a method handle a descriptor's events through a Handles clause that names the field, so
    ''' renaming or removing a field breaks every such clause at compile time.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor621 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' WithEvents makes this field a property whose setter moves every Handles-clause handler from
    ''' the old descriptor to the new one, so assigning a replacement descriptor keeps its event
    ''' wiring without any AddHandler call.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor622 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor623 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor624 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor625 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor626 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor627 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor628 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor629 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor630 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Like any reference field, each of these starts as Nothing, and reading a member through one
    ''' before a descriptor is assigned throws NullReferenceException, so assignment has to come
    ''' before any property access.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor631 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor632 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor633 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor634 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor635 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor636 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor637 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor638 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor639 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor640 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Setting a field back to Nothing detaches its Handles-clause handlers, so from then on the
    ''' descriptor it held no longer reaches this module's methods, even while that object stays
    ''' alive elsewhere.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor641 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor642 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor643 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor644 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor645 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor646 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor647 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor648 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor649 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor650 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Friend scope lets any code in the same assembly read or replace these descriptors, not just
    ''' the other parts of this Partial class, and narrowing it to Private would cut off that access
    ''' from outside the class.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor651 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor652 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor653 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor654 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor655 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor656 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor657 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor658 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor659 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor660 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Because XLLModule1 is Partial, all its parts compile into one type, so a new field needs a
    ''' name that no part already uses, and a duplicate suffix fails at compile time rather than at
    ''' run time.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor661 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor662 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor663 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor664 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor665 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor666 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor667 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor668 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor669 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' A handler reaches a descriptor only through the field that holds it when the event is
    ''' raised, so a descriptor kept in some other variable but never assigned here raises its
    ''' events unseen by this module's Handles clauses.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor670 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The numeric suffixes are not in order. 601 sits between 670 and 671, so find a descriptor by
    ''' its name, not by its position in this list.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor601 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor671 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' None of these fields has an initializer, so their declaration order does not affect
    ''' behavior, and they can be moved or sorted without changing what the module does.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor672 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor673 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' 491, 492, 546 and 578 to 581 fall outside the 601 to 675 run above. The suffix tells nothing
    ''' about which function a descriptor registers or how the descriptors group.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor491 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor492 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor546 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor578 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The seven fields from 491 to 581 are declared exactly like the rest, so the same type, scope
    ''' and event wiring rules apply to them as to the others.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor579 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor580 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor581 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Counting every declaration in this part gives 63 descriptor fields: 50 from 621 to 670, four
    ''' for 601 and 671 to 673, the seven listed above, and 674 and 675.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor674 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' All fields share one type, so a single method may name several of them in one Handles
    ''' clause, provided its signature matches the event it handles.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor675 As AddinExpress.MSO.ADXExcelFunctionDescriptor
End Class
