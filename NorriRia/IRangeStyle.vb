' Styles an Excel interop Range, passed by reference, when Apply is called.
Imports Microsoft.Office.Interop.Excel
Imports System

Public Interface IRangeStyle
	Sub Apply(ByRef range As Range)
End Interface
