' Declares sixty-three Excel function descriptor fields, numbered 992 through 1054, on the XLL
' module class that inherits from the Add-in Express XLL module base. No descriptor is created or
' configured here, so each field holds Nothing until an instance is assigned to it. Because every
' field is WithEvents, a method of the class that names one in a Handles clause is attached when a
' descriptor is assigned and detached when the field is replaced or set to Nothing. Option
' Explicit On makes the compiler reject any undeclared variable in this file.
Option Explicit On
Imports AddinExpress.XL
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic

Partial Public Class XLLModule1
    Inherits ADXXLLModule

#Region " Add-in Express Automatic Code "

    ''' <summary>
    ''' Friend scope lets any code in the same assembly read or replace this descriptor. WithEvents
    ''' makes the compiler wrap the field in a property, so each assignment moves the bound handlers
    ''' from the old instance to the new one. A handler therefore stops hearing the previous
    ''' descriptor as soon as the field is reassigned.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor992 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor993 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor994 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor995 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor996 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor997 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor998 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor999 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1000 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1001 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1002 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1003 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1004 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1005 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1006 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1007 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1008 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1009 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1010 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1011 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1012 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1013 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1014 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1015 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1016 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1017 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1018 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1019 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1020 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1021 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1022 As AdxExcelFunctionDescriptor

    ''' <summary>
    ''' The fields are referenced purely by name. Renaming or deleting one breaks, at compile time,
    ''' any Handles clause or statement that uses that name. Because the numbers run without gaps, a
    ''' reference that is off by one still compiles but silently binds to a neighbouring descriptor.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor1023 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1024 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1025 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1026 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1027 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1028 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1029 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1030 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1031 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1032 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1033 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1034 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1035 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1036 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1037 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1038 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1039 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1040 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1041 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1042 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1043 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1044 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1045 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1046 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1047 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1048 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1049 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1050 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1051 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1052 As AdxExcelFunctionDescriptor

    Friend WithEvents AdxExcelFunctionDescriptor1053 As AdxExcelFunctionDescriptor

    ''' <summary>
    ''' This closes the run at 1054. Counting 992 through 1054 inclusive gives 1054 − 992 + 1 = 63
    ''' declared descriptors. Each one follows the same pattern: Friend WithEvents, typed
    ''' AdxExcelFunctionDescriptor, and left unassigned in this declaration.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor1054 As AdxExcelFunctionDescriptor

#End Region


End Class
