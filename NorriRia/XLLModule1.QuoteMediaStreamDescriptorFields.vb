Option Explicit On
Imports NorriRia.Common
Imports System.Dynamic
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region " Add-in Express XLL Automation Code "

	''' <summary>
	''' These are WithEvents fields, so any Handles clause on one of them follows whatever object
	''' the field holds. Assigning a new descriptor moves those handlers to it. Setting the field to
	''' Nothing detaches them.
	''' </summary>
	Friend WithEvents AdxExcelFunctionDescriptor521 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	''' <summary>
	''' Like every descriptor field after it, this one has no initializer. It holds Nothing until an
	''' object is assigned, and reaching a member through it before then raises
	''' NullReferenceException.
	''' </summary>
	Friend WithEvents AdxExcelFunctionDescriptor527 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor539 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor558 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor559 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor560 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor561 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor562 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor563 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor564 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor565 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	''' <summary>
	''' A Handles clause on any of these fields can name only events that ADXExcelFunctionDescriptor
	''' itself declares. VB checks the clause against the field's declared type, not the runtime
	''' type of the object assigned to it.
	''' </summary>
	Friend WithEvents AdxExcelFunctionDescriptor566 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor567 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor568 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor569 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor570 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor571 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor572 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor573 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor574 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor575 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor576 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor577 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	''' <summary>
	''' These are instance members, so each XLLModule1 object carries its own set. Assigning a
	''' descriptor here affects only that instance and the handlers bound through it.
	''' </summary>
	Friend WithEvents AdxExcelFunctionDescriptor582 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor583 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor584 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor585 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor586 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor587 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor588 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor589 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor590 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	''' <summary>
	''' This is the single category for tabular quote functions. The category, not the field order
	''' here, decides how functions are grouped in Excel's Insert Function dialog.
	''' </summary>
	Friend WithEvents AdxExcelFunctionCategory_NorriRia_QuoteMedia_TabularData As AddinExpress.MSO.ADXExcelFunctionCategory

	''' <summary>
	''' Field declaration order has no runtime effect, so this descriptor can sit apart from its
	''' numeric neighbours without changing anything. The numbers in these names are neither
	''' contiguous nor sorted. Do not infer a function's position or category from its suffix.
	''' </summary>
	Friend WithEvents AdxExcelFunctionDescriptor519 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	''' <summary>
	''' Friend access lets any code in the same assembly read or replace this field. A replacement
	''' made from outside the class rebinds its Handles handlers just as one made inside the class
	''' would.
	''' </summary>
	Friend WithEvents AdxExcelFunctionDescriptor591 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor592 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor593 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor594 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor595 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor596 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor597 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor598 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor599 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor600 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor602 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor603 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor604 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor605 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	''' <summary>
	''' Each field can hold only an ADXExcelFunctionDescriptor or an object of a type derived from
	''' it. An assignment of any other type fails, either at compile time or with a cast error at
	''' run time.
	''' </summary>
	Friend WithEvents AdxExcelFunctionDescriptor606 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor607 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor608 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor609 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor610 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor611 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor612 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor613 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor614 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor615 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor616 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor617 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor618 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	Friend WithEvents AdxExcelFunctionDescriptor619 As AddinExpress.MSO.ADXExcelFunctionDescriptor

	''' <summary>
	''' Removing a field such as this one means also removing every Handles clause that names it. A
	''' Handles clause that refers to an undeclared WithEvents variable does not compile.
	''' </summary>
	Friend WithEvents AdxExcelFunctionDescriptor620 As AddinExpress.MSO.ADXExcelFunctionDescriptor

#End Region


End Class
