' Declares, as one part of the partial XLLModule1 class, the fields that hold the Add-in Express
' function descriptor and function category components used by this XLL module. The fields are
' only declared here, so each one is Nothing until something assigns it, and reading a member of
' it before then throws a NullReferenceException. The Inherits clause must name the same base type
' as any other part of XLLModule1 that states one. All parts are compiled into one class, so these
' field names must not be declared again in another part.
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Imports System.Runtime

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    ''' <summary>
    ''' Descriptors 183 through 231 form one unbroken run. Friend keeps each field visible only
    ''' inside this assembly. WithEvents lets methods bind to a field's events with a Handles
    ''' clause, and assigning a new object to the field moves those bindings over to it.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor183 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor184 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor185 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor186 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor187 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor188 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor189 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor190 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor191 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor192 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor193 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor194 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor195 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor196 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor197 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor198 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor199 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor200 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor201 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor202 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor203 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor204 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor205 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor206 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor207 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor208 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor209 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor210 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor211 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor212 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor213 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor214 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor215 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor216 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor217 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor218 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor219 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor220 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor221 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor222 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor223 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor224 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor225 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor226 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor227 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor228 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor229 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor230 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor231 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Function categories are held in the same way as descriptors. A WithEvents field can only
    ''' hold a class instance, so each of these fields stays Nothing until it is assigned.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_NorriRia_FundamentalsHistory As AddinExpress.MSO.ADXExcelFunctionCategory
    Friend WithEvents AdxExcelFunctionCategory_NorriRia_RealTime_BarChart As AddinExpress.MSO.ADXExcelFunctionCategory
    ''' <summary>
    ''' The numbering jumps from 231 to 238 here, so a number in a field name does not tell how many
    ''' descriptors come before it.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor238 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor239 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' This category is a separate field from the RealTime_BarChart category above. Renaming either
    ''' one means updating every reference to it and every Handles clause that names it.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_NorriRia_RealTime_Via_BarChart As AddinExpress.MSO.ADXExcelFunctionCategory
    ''' <summary>
    ''' Descriptors 240 through 243 continue the run that resumed at 238, although a category field
    ''' sits between 239 and 240.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor240 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor241 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor242 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor243 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Descriptor 57 falls well outside the surrounding numbers, so search by the full field name
    ''' rather than by position or numeric order.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor57 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor244 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor245 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor246 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Descriptor 247 is the last field declared in this part of the class.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor247 As AddinExpress.MSO.ADXExcelFunctionDescriptor
End Class
