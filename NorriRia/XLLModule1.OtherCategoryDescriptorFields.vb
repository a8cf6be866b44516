' Declares, as one part of the partial XLLModule1 class derived from ADXXLLModule, the fields that
' hold Add-in Express Excel function descriptors numbered 122 to 182 and two function categories.
' The code here only declares them, so each field is Nothing until an object is assigned to it.
' Every field is WithEvents, so assigning an object attaches any Handles clause written for that
' field to the new object's events and detaches it from the old one. The #Region blocks only group
' the declarations in the editor and do not link a descriptor to the category declared next to it.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports AddinExpress.XL

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

	#Region "Add-in Express Automatic Code"
	#Region "XLL functions with explicit names"
	''' <summary>
	''' Friend makes each field reachable from any code in the same assembly. The number in a name
	''' only tells the fields apart and says nothing about what that descriptor does.
	''' </summary>
	Friend WithEvents AdxExcelFunctionDescriptor122 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor123 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	''' <summary>
	''' Declaring 125 before 124 has no effect at run time, because the order of field declarations
	''' does not change how the fields behave.
	''' </summary>
	Friend WithEvents AdxExcelFunctionDescriptor125 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor124 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor126 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor127 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor128 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor129 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor130 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor131 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor132 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor133 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor134 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor135 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor136 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor137 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor138 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	''' <summary>
	''' A Handles clause written for this field stays bound to its events only while the field holds
	''' an object. Setting the field to Nothing detaches those handlers.
	''' </summary>
	Friend WithEvents AdxExcelFunctionDescriptor139 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    #End Region

	#Region "Categories"
    ''' <summary>
    ''' Holds one ADXExcelFunctionCategory object. Its name is used as it stands. Being placed
    ''' between descriptor groups ties it to none of them.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_Others As AddinExpress.MSO.ADXExcelFunctionCategory
	#End Region

	#Region "XLL functions with explicit names"
	''' <summary>
	''' Each field name must be unique across every Partial declaration of XLLModule1, since all of
	''' them merge into one class. Reusing a number from any part of the class stops the project
	''' from compiling.
	''' </summary>
	Friend WithEvents AdxExcelFunctionDescriptor140 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor141 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor142 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor143 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor144 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor145 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor146 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor147 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor148 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor149 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor150 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor151 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor152 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor153 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor154 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor155 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor156 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor157 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	''' <summary>
	''' Renaming a field breaks, at compile time, every Handles clause and every reference that
	''' still uses the old name. Rename the field and its uses together.
	''' </summary>
	Friend WithEvents AdxExcelFunctionDescriptor158 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor159 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor160 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor161 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor162 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor163 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor164 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor165 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor166 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor167 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor168 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor169 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor170 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor171 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor172 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor173 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor174 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	''' <summary>
	''' Reading a member of any of these fields before an object is assigned to it throws a
	''' NullReferenceException.
	''' </summary>
	Friend WithEvents AdxExcelFunctionDescriptor175 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    #End Region

	#Region "Categories"
    ''' <summary>
    ''' A second category field, separate from AdxExcelFunctionCategory_Others. Its name is used as
    ''' it stands. It is reached the same way as the other fields and is Nothing until assigned.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_Other_Hidden As AddinExpress.MSO.ADXExcelFunctionCategory
	#End Region

	#Region "XLL functions with explicit names"
	''' <summary>
	''' The final group, 176 to 182. A new descriptor field added here needs the WithEvents modifier
	''' to take part in Handles clauses, and it needs a number that no other field of the class
	''' already uses.
	''' </summary>
	Friend WithEvents AdxExcelFunctionDescriptor176 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor177 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor178 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor179 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor180 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents AdxExcelFunctionDescriptor181 As AddinExpress.MSO.ADXExcelFunctionDescriptor
	''' <summary>
	''' Being the last field declared gives this descriptor no special role, since field order has
	''' no effect on behaviour.
	''' </summary>
	Friend WithEvents AdxExcelFunctionDescriptor182 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    #End Region
	#End Region

End Class
