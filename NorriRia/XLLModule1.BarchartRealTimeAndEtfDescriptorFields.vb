' Declares the fields through which the XLLModule1 Excel add-in module holds 62 Add-in Express
' function descriptors and one function category. The class is Partial, so these fields join the
' other parts of XLLModule1 into one type that derives from ADXXLLModule, and any of those parts
' can read or assign them. None of the fields has an initializer, so each stays Nothing until some
' code assigns it, and anything reading a descriptor's properties must run after that assignment.
' Because every field is WithEvents, a method anywhere in the class can handle its events through
' a Handles clause, and assigning a new object to the field moves those handlers to it. Friend
' access keeps the fields visible only inside this assembly.
Imports AddinExpress.MSO

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    ''' <summary>
    ''' The number suffixes are not in declaration order. Suffixes 248 through 268 come first, 232
    ''' through 237 are placed around the category field, and 269 through 303 follow. None of these
    ''' fields has an initializer, so rearranging the lines changes no behaviour.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor248 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor249 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor250 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor251 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor252 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor253 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor254 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor255 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor256 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor257 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor258 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor259 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor260 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor261 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor262 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor263 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor264 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor265 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor266 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor267 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor268 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Descriptor 232 is the lowest suffix declared here. Together with 233 to 237 below, it sits
    ''' out of numeric sequence between the 268 and 269 fields.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor232 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' This is the only field in the list typed as ADXExcelFunctionCategory rather than
    ''' ADXExcelFunctionDescriptor. Any Handles clause that names it must match its exact field
    ''' name, so renaming it means updating those clauses as well.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_NorriRia_ETFs As AddinExpress.MSO.ADXExcelFunctionCategory
    ''' <summary>
    ''' Suffixes 233 through 237 run without gaps and finish the six-field group that begins with
    ''' 232.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor233 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor234 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor235 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor236 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor237 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Suffixes 269 through 303 pick up where 268 stopped, which makes this the largest contiguous
    ''' run here at 35 fields.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor269 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor270 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor271 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor272 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor273 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor274 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor275 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor276 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor277 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor278 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor279 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor280 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor281 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor282 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor283 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor284 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor285 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor286 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor287 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor288 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor289 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor290 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor291 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor292 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor293 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor294 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor295 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor296 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor297 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor298 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor299 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor300 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor301 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor302 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' This declares the highest suffix in the file. A new descriptor needs its own WithEvents
    ''' field, because Handles clauses can only bind to fields declared WithEvents, and no other
    ''' field name here may repeat its suffix.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor303 As AddinExpress.MSO.ADXExcelFunctionDescriptor
End Class
