Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    ''' <summary>
    ''' Each descriptor field is Nothing until it is assigned, so reading one of its properties
    ''' before that throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents AdxExcelParameterDescriptor148 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' WithEvents makes Visual Basic wrap this field in a property. Assigning a new descriptor
    ''' unhooks any method bound with a Handles clause on this field from the old instance and hooks
    ''' it to the new one. Assigning Nothing only unhooks it.
    ''' </summary>
    Friend WithEvents AdxExcelParameterDescriptor149 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor150 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor151 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor152 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor153 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor154 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor155 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor156 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor157 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor158 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Friend scope lets any code in the same assembly read or replace this descriptor, not only
    ''' XLLModule1. A replacement made from elsewhere in the assembly therefore also moves the
    ''' Handles wiring from the old instance to the new one.
    ''' </summary>
    Friend WithEvents AdxExcelParameterDescriptor159 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor160 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor161 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor162 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor163 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor164 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor165 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor166 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor167 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor168 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Because XLLModule1 is declared Partial, these fields belong to the one combined type.
    ''' Declaring a field with the same name in another partial declaration of XLLModule1 would be a
    ''' duplicate-member compile error, not a second field.
    ''' </summary>
    Friend WithEvents AdxExcelParameterDescriptor169 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor170 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor171 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor172 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor173 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor174 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor175 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor176 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor177 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor178 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Handles clauses and other references bind to the field name at compile time. Renaming or
    ''' removing any of these fields therefore turns each such reference into a build error rather
    ''' than a silent miss at run time.
    ''' </summary>
    Friend WithEvents AdxExcelParameterDescriptor179 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor180 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor181 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor182 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor183 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor184 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor185 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor186 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor187 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor188 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The numeric suffixes run without gaps from 148 through 212 in this declaration, 65 fields in
    ''' all. The number is only part of the identifier, so the language does not treat these fields
    ''' as a collection that can be indexed or looped over.
    ''' </summary>
    Friend WithEvents AdxExcelParameterDescriptor189 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor190 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor191 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor192 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor193 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor194 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor195 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor196 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor197 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor198 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Every field is typed as AddinExpress.MSO.ADXExcelParameterDescriptor itself. An instance of
    ''' a derived type may be stored here, but only members of the declared type are reachable
    ''' through the field without a cast.
    ''' </summary>
    Friend WithEvents AdxExcelParameterDescriptor199 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor200 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor201 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor202 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor203 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' These are instance fields, not Shared ones. Each XLLModule1 object carries its own set of
    ''' references, and a descriptor assigned on one module object is not visible through another.
    ''' </summary>
    Friend WithEvents AdxExcelParameterDescriptor204 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor205 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor206 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor207 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor208 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Because a WithEvents field is accessed through a generated property, passing it ByRef works
    ''' by copying the value in and writing it back after the call. That write-back goes through the
    ''' setter and redoes the event wiring.
    ''' </summary>
    Friend WithEvents AdxExcelParameterDescriptor209 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor210 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor211 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The ADXXLLModule base class supplies the module's behaviour. None of these declarations has
    ''' an initializer, so each one adds only storage and event wiring.
    ''' </summary>
    Friend WithEvents AdxExcelParameterDescriptor212 As AddinExpress.MSO.ADXExcelParameterDescriptor

End Class
