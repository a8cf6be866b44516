Imports System.Windows.Forms
Imports AddinExpress.XL
Imports AddinExpress.MSO
Imports AddinExpress.RTD
Imports AddinExpress.CDR
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports NorriRia.Common
Imports NorriRia.Common.Common
Imports NorriRia.Common.Provider
Imports System.ServiceModel
Imports Newtonsoft.Json
Imports NorriRia.MXWebService
Imports NorriRia.Forms
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils
Imports System.Data.SQLite
Imports System.Runtime.InteropServices.Marshal
Imports NorriRia.Common.Provider.SQLite


Partial Public Class XLLModule1
    Inherits ADXXLLModule


    ''' <summary>
    ''' Each field holds one function descriptor that takes part in registering a worksheet function
    ''' with Excel. WithEvents lets a method in this class bind to a descriptor's events through a
    ''' Handles clause that names the field. Assigning a new object to the field moves those
    ''' handlers from the old object to the new one, and setting the field to Nothing detaches them.
    ''' Handles clauses bind to the field name at compile time, so renaming a field means renaming
    ''' every clause and reference that uses it. Friend keeps the fields reachable from elsewhere in
    ''' this assembly but not from outside it.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor304 As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents AdxExcelFunctionDescriptor305 As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents AdxExcelFunctionDescriptor306 As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents AdxExcelFunctionDescriptor307 As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents AdxExcelFunctionDescriptor308 As AddinExpress.MSO.ADXExcelFunctionDescriptor


    ''' <summary>
    ''' Reassigning the field to the object it already holds is harmless. Visual Basic removes the
    ''' handlers from the old value before adding them to the new one, so the same descriptor ends
    ''' up with one subscription per Handles clause, not two.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor309 As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents AdxExcelFunctionDescriptor310 As AddinExpress.MSO.ADXExcelFunctionDescriptor


    ''' <summary>
    ''' A handler attached with AddHandler rather than a Handles clause does not follow the field.
    ''' After reassignment it stays on the previous descriptor and must be removed with
    ''' RemoveHandler explicitly.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor311 As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents AdxExcelFunctionDescriptor312 As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents AdxExcelFunctionDescriptor313 As AddinExpress.MSO.ADXExcelFunctionDescriptor


    ''' <summary>
    ''' The type is written with its full namespace even though AddinExpress.MSO is imported, so
    ''' these declarations resolve the same way whichever Imports lines are added or removed at the
    ''' top of the file.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor314 As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents AdxExcelFunctionDescriptor315 As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents AdxExcelFunctionDescriptor316 As AddinExpress.MSO.ADXExcelFunctionDescriptor


    ''' <summary>
    ''' Visual Basic compiles a WithEvents field into a property over a hidden backing field.
    ''' Passing it ByRef therefore copies the value in and writes it back through the property on
    ''' return, which reruns the handler rebinding.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor317 As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents AdxExcelFunctionDescriptor318 As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents AdxExcelFunctionDescriptor319 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' Because the class is Partial, these names share one scope with every other part of
    ''' XLLModule1, and declaring a member of the same name in another part fails to compile.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor320 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor321 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor322 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor323 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor324 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor325 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor326 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor327 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor328 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' Code elsewhere in the assembly may assign the field, since it is Friend. A reassignment made
    ''' outside this class still moves any Handles-bound handlers declared in this class to the new
    ''' descriptor.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor329 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor330 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor331 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor332 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor333 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor334 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor335 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor336 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor337 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor338 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor339 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' The field keeps its descriptor reachable for as long as the module instance lives. Setting
    ''' it to Nothing releases that reference as well as detaching the handlers.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor340 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor341 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor342 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor343 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor344 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor345 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor346 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor347 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor348 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor349 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' The series runs without gaps from 304 to 366, sixty-three fields in all, each with the same
    ''' type, access level and WithEvents modifier. A field added without WithEvents could not be
    ''' named in a Handles clause.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor350 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor351 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor352 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor353 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor354 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor355 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor356 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor357 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor358 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor359 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor360 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor361 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor362 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor363 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor364 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor365 As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' Setting a field to Nothing while one of its event handlers is running does not stop that
    ''' call. Detaching affects only events raised afterwards.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor366 As AddinExpress.MSO.ADXExcelFunctionDescriptor


End Class
