' Declares a block of parameter descriptor fields on the XLLModule1 add-in module, which derives
' from the Add-in Express base type ADXXLLModule. Being Partial, this declaration merges at
' compile time with every other Partial XLLModule1 part into one type, so any part of the class
' can use these fields. No code here creates, configures or reads the descriptors, and each field
' holds Nothing until something assigns it.
Imports AddinExpress.MSO

Partial Public Class XLLModule1
    Inherits ADXXLLModule


    ''' <summary>
    ''' WithEvents lets methods of XLLModule1 bind to this descriptor's events with a Handles
    ''' clause; because handlers are wired through the field, assigning a new instance moves them to
    ''' that object and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents AdxExcelParameterDescriptor17 As ADXExcelParameterDescriptor
    
    ''' <summary>
    ''' Friend access exposes each descriptor to any code in the same assembly, not only this class,
    ''' so renaming or removing a field can break callers outside XLLModule1 that compile against
    ''' it.
    ''' </summary>
    Friend WithEvents AdxExcelParameterDescriptor18 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor19 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor20 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor21 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor22 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor23 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor24 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor25 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor26 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor27 As ADXExcelParameterDescriptor
    
    ''' <summary>
    ''' Numbering resumes at 29 after 27: no field named AdxExcelParameterDescriptor28 is declared
    ''' in this block.
    ''' </summary>
    Friend WithEvents AdxExcelParameterDescriptor29 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor30 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor31 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor32 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor33 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor34 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor35 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor36 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor37 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor38 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor39 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor40 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor41 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor42 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor43 As ADXExcelParameterDescriptor
    
    ''' <summary>
    ''' The block holds 65 fields, numbered 17 through 82 without 28; each is an independent
    ''' reference, and the shown code gives the numbers no meaning beyond the name, so nothing here
    ''' ties a field to a parameter position.
    ''' </summary>
    Friend WithEvents AdxExcelParameterDescriptor44 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor45 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor46 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor47 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor48 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor49 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor50 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor51 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor52 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor53 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor54 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor55 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor56 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor57 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor58 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor59 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor60 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor61 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor62 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor63 As ADXExcelParameterDescriptor
    
    ''' <summary>
    ''' A WithEvents field compiles to a property over a hidden backing field, so every read and
    ''' write of these names goes through accessors, and a write also updates any Handles
    ''' subscriptions.
    ''' </summary>
    Friend WithEvents AdxExcelParameterDescriptor64 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor65 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor66 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor67 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor68 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor69 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor70 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor71 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor72 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor73 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor74 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor75 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor76 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor77 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor78 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor79 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor80 As ADXExcelParameterDescriptor
    
    Friend WithEvents AdxExcelParameterDescriptor81 As ADXExcelParameterDescriptor
    
    ''' <summary>
    ''' Like every field above, this one must keep a class type for WithEvents to compile, and
    ''' WithEvents is allowed only at class or module level, never on a local variable inside a
    ''' method.
    ''' </summary>
    Friend WithEvents AdxExcelParameterDescriptor82 As ADXExcelParameterDescriptor
    
End Class
