Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO

<ComVisible(True)> _
Partial Public Class XLLEconomicDataAdditionalModule
    Inherits ADXXLLAdditionalModule

#Region "Component Designer generated code"
    ''' <summary>
    ''' This region is designer-generated, so hand edits here can be overwritten when the designer
    ''' regenerates it. When this container is disposed, it also disposes every component that was
    ''' added to it.
    ''' </summary>
    Private components As IContainer
    ''' <summary>
    ''' WithEvents lets methods bind to this category's events through Handles clauses. Assigning a
    ''' new instance to the field moves those handlers from the old object to the new one, and
    ''' assigning Nothing drops them.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_EconomicData As ADXExcelFunctionCategory
    ''' <summary>
    ''' The descriptors are numbered, not named, so the number is the only thing tying a field to
    ''' the worksheet function it describes. Renaming or renumbering one breaks every Handles clause
    ''' and assignment that refers to it by name. Each field is Nothing until it is assigned, so
    ''' reading one before then raises a NullReferenceException.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor1 As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Friend access makes each field in this region visible to all code in the assembly, not only
    ''' to the parts of this partial class. That is wider than the Private container above.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor2 As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The numbering runs without a gap from 1, in the two declarations above, to 99, the last one
    ''' below, so there are 99 descriptor fields. A name built from a number, such as
    ''' "AdxExcelFunctionDescriptor" followed by 57, matches a field only when the number is between
    ''' 1 and 99.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor3 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor4 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor5 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor6 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor7 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor8 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor9 As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The declarations are in numeric order, but a plain string sort of the names puts them in a
    ''' different order. "AdxExcelFunctionDescriptor10" sorts before "AdxExcelFunctionDescriptor2"
    ''' because the character "1" comes before "2". Anything that lists these fields by name can
    ''' therefore show 10 to 19 between 1 and 2.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor10 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor11 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor12 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor13 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor14 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor15 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor16 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor17 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor18 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor19 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor20 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor21 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor22 As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Because the class is Partial, every other part of it shares this one set of names. If
    ''' another part declares a member called, for example, AdxExcelFunctionDescriptor23, the
    ''' project fails to compile with a duplicate-name error. That holds even when the two
    ''' declarations have different types.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor23 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor24 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor25 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor26 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor27 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor28 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor29 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor30 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor31 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor32 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor33 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor34 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor35 As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The class is marked ComVisible, but COM sees only public members. None of these Friend
    ''' fields is reachable from a COM client through this class, whatever the attribute says.
    ''' Making any of them Public would add it to what COM can see.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor36 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor37 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor38 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor39 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor40 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor41 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor42 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor43 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor44 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor45 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor46 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor47 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor48 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor49 As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Each field holds at most one descriptor object at a time. If the same object is assigned to
    ''' two fields, for example 50 and 51, and one method's Handles clause names both fields, that
    ''' method is attached twice to the same event. It then runs twice for each time the event is
    ''' raised.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor50 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor51 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor52 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor53 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor54 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor55 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor56 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor57 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor58 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor59 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor60 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor61 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor62 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor63 As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' These are instance fields, so each instance of this module has its own 99 references. Two
    ''' instances never share a descriptor through these fields. A field keeps its object reachable
    ''' for as long as the module instance refers to it.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor64 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor65 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor66 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor67 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor68 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor69 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor70 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor71 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor72 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor73 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor74 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor75 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor76 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor77 As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Every field is typed as ADXExcelFunctionDescriptor. A Handles clause naming one of them can
    ''' bind only to events that this type declares. The same clause works unchanged for any of the
    ''' 99 fields, because they all share one declared type.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor78 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor79 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor80 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor81 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor82 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor83 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor84 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor85 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor86 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor87 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor88 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor89 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor90 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor91 As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Assignments from anywhere in the assembly go through the same WithEvents rules. Code outside
    ''' this partial class that writes to, for example, AdxExcelFunctionDescriptor92 changes which
    ''' object this module's handlers listen to.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor92 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor93 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor94 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor95 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor96 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor97 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor98 As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Ninety-nine is the highest number used, and every name so far has one or two digits. A 100th
    ''' field following the pattern would be named AdxExcelFunctionDescriptor100. In a string sort
    ''' it lands between 10 and 11, because "10" is a prefix of it and its "0" comes before the "1"
    ''' of "11".
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor99 As ADXExcelFunctionDescriptor
#End Region

End Class
