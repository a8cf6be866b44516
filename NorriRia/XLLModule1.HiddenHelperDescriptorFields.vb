Imports AddinExpress.MSO
Imports NorriRia.Common
Imports NorriRia.Forms

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    ''' <summary>
    ''' These are Friend fields, so other code in the same assembly can reach them, but code
    ''' outside it cannot. WithEvents lets a method in this class handle a descriptor's events
    ''' through a Handles clause, and any such clause stops compiling if the keyword is removed.
    ''' Assigning a new descriptor to one of these fields moves those Handles bindings from the
    ''' old object to the new one, and setting the field to Nothing detaches them. All partial
    ''' declarations of XLLModule1 make up one class, so each field name must stay unique across
    ''' every one of them.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor367 As ADXExcelFunctionDescriptor

    ''' <summary>
    ''' Like every field here, this one has no initializer, so it holds Nothing until some code in
    ''' the assembly assigns a descriptor to it. Reading a property through it before that
    ''' assignment throws a NullReferenceException, so the assignment has to come before any use.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor368 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor369 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor370 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor371 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor372 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor373 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor374 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor375 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor376 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor377 As ADXExcelFunctionDescriptor

    ''' <summary>
    ''' VB turns a WithEvents field into a property over a hidden backing field. Code in the
    ''' assembly that assigns to this name therefore runs a generated setter, and that setter is
    ''' what rebinds any Handles clauses. Reflection that looks up a field with exactly this name
    ''' will not find it.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor378 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor379 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor380 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor381 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor382 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor383 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor384 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor385 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor386 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor387 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor388 As ADXExcelFunctionDescriptor

    ''' <summary>
    ''' Every Handles clause that names this field is checked against the declared type at compile
    ''' time. The type can change only if the new type still raises each event those clauses name
    ''' with a matching signature; otherwise the build fails.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor389 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor390 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor391 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor392 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor393 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor394 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor395 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor396 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor397 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor398 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor399 As ADXExcelFunctionDescriptor

    ''' <summary>
    ''' Renaming this field breaks every Handles clause that uses the name, and every access from
    ''' other code in the assembly. VB resolves both at compile time, so the compiler reports each
    ''' spot that needs updating rather than failing at run time.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor400 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor401 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor402 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor403 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor404 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor405 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor406 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor407 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor408 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor409 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor410 As ADXExcelFunctionDescriptor

    ''' <summary>
    ''' Two of these fields may hold the same descriptor object. In that case, one method that
    ''' handles the same event through both fields is attached twice and runs twice for one firing
    ''' of that event.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor411 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor412 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor413 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor414 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor415 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor416 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor417 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor418 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor419 As ADXExcelFunctionDescriptor

    ''' <summary>
    ''' While this field holds a descriptor, the module keeps a reference to it. The descriptor
    ''' cannot be garbage-collected before the module while the field still points at it.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor420 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor421 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor422 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor423 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor424 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor425 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor426 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor427 As ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor428 As ADXExcelFunctionDescriptor

    ''' <summary>
    ''' The fields run in unbroken numeric order from 367 to this one, and nothing in the class
    ''' depends on that order. A new field can take any name that is not already used in another
    ''' partial declaration of the class.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor429 As ADXExcelFunctionDescriptor

End Class
