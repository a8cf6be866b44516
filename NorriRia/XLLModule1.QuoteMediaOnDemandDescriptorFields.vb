' Importing this namespace lets the descriptor and category field types below be written
' unqualified, while the Inherits line spells out the full namespace either way.
Imports AddinExpress.MSO

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    ''' <summary>
    ''' Every field here is Friend, so other code in the same assembly can reach it. It is also
    ''' WithEvents, so a method in any part of this partial class can handle its events through a
    ''' Handles clause. Each field starts as Nothing, and such handlers run only once an instance
    ''' has been assigned. Assigning a new instance moves those handlers to it.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor493 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor496 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor497 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor498 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor494 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor495 As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The numeric suffixes are not in declaration order. In the language, the order in which
    ''' fields are declared has no effect on behavior, so fields can be regrouped or sorted without
    ''' changing anything at runtime.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor499 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor500 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor501 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor502 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor503 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor504 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor505 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor506 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor507 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor508 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor509 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor510 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor511 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor512 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor513 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor514 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor515 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor516 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor517 As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' This is the first of three category fields declared among the descriptors. In Add-in Express
    ''' an ADXExcelFunctionCategory object groups function descriptors. Its name is the only thing
    ''' here that links it to a group of functions.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_NorriRia_QuoteMedia_OnDemand As ADXExcelFunctionCategory
    ''' <summary>
    ''' Declaring a descriptor after a category field does not place it in that category. Membership
    ''' comes from which category's collection the descriptor object is added to, not from where the
    ''' field sits in this list.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor518 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor523 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor524 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor525 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor526 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor528 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor529 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor530 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor531 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor532 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor533 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor534 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor535 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor536 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor537 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor538 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor540 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor541 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor542 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor543 As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' This is a second category field placed mid-list. The descriptors declared around it are
    ''' bound to it only if they are added to its collection.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_NorriRia_IntrinioData As ADXExcelFunctionCategory
    ''' <summary>
    ''' Renaming any of these fields also requires renaming every Handles clause and every reference
    ''' across the partial class. WithEvents handlers bind by field name at compile time.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor544 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor545 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor548 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor547 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor549 As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' This is the third category field. Like the other two, it is a plain WithEvents reference
    ''' that holds Nothing until an instance is assigned.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_NorriRia_QuoteMedia_Realtime As ADXExcelFunctionCategory
    ''' <summary>
    ''' Descriptor fields are independent references. Sharing a type does not make them share state,
    ''' and an event on one reaches only the handlers wired to that field.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor550 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor551 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor552 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor553 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor554 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor555 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor556 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor557 As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' These two lower-numbered descriptors come after the highest-numbered one. Because fields are
    ''' resolved by name, their position here has no effect.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor520 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor522 As ADXExcelFunctionDescriptor

End Class
