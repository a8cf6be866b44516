Imports NorriRia.My.Resources
Imports System.Data.SqlClient
Imports System.IO.File
Imports AddinExpress.MSO
Imports System.Drawing
Imports System.Windows.Forms
Imports AddinExpress.XL
Imports std = System.Data.SqlDbType
Imports NorriRia.Common
Imports NorriRia.DataServices
Imports QuoteMedia.Streamer.Client
Imports System.Net.WebRequestMethods
Imports NorriRia.Forms
Imports DevExpress.XtraEditors
Imports System.ComponentModel
Imports NorriRia.Providers
Imports System.util


Partial Public Class XLLModule1
    Inherits ADXXLLModule

#Region "Designer support code"
    ''' <summary>
    ''' Each field holds one descriptor that registers a worksheet function with Excel. WithEvents
    ''' lets any part of this partial class attach a handler with a Handles clause on the field, so
    ''' renaming a field breaks every such clause.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor801 As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Each of these fields starts as Nothing. A Handles clause on a WithEvents field only starts
    ''' working once a descriptor is assigned to the field. Assigning a different descriptor later
    ''' detaches those handlers from the old object and attaches them to the new one, so handlers
    ''' only ever fire for the object the field currently holds.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor802 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor803 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor804 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor805 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor806 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor807 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor808 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor809 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor810 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor811 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor812 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor813 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor814 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor815 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor816 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor817 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor818 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor819 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor820 As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Friend access lets any code in the same assembly read or replace these descriptors, not only
    ''' this class. Because the fields are WithEvents, a replacement from outside still moves this
    ''' class's Handles-based handlers onto the new descriptor.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor821 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor822 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor823 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor824 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor825 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor826 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor827 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor828 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor829 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor830 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor831 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor832 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor833 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor834 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor835 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor836 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor837 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor838 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor839 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor840 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor841 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor842 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor843 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor844 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor845 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor846 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor847 As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Numbering jumps from 847 to 850, so code that builds these field names from a counter cannot
    ''' assume a gap-free sequence.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor850 As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Descriptors 850 through 865 form the second run of declarations here. Descriptors 801
    ''' through 847 are the first run of 47 fields, so the two runs together hold 63 descriptors.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor851 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor852 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor853 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor854 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor855 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor856 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor857 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor858 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor859 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor860 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor861 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor862 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor863 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor864 As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' 865 is the highest number declared here. A loop from 801 to 865 over these names would come
    ''' across 848 and 849, and no field with those names appears among these declarations, so such
    ''' a loop must skip missing names rather than fail on them.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor865 As ADXExcelFunctionDescriptor
#End Region

End Class
