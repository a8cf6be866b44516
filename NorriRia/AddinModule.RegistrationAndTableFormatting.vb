' Excel add-in module code that registers the add-in with COM, answers its ribbon buttons and
' formats worksheet data as a bordered, centered table. Ribbon handlers act on the host Excel
' instance through ExcelApp: they force recalculation, check for a newer release, open help and
' open the settings form. The three formatting routines switch ScreenUpdating off, change cells,
' and turn it back on in a Finally block, so a failure partway still leaves Excel redrawing. The
' Shared settings fields are held at class level, so they are shared across all code rather than
' owned by one module instance. Option Compare Text makes the InStr checks in formatData ignore
' case.
Option Compare Text

#Region "Imports"

Imports AddinExpress.XL
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel

Imports Microsoft.Office.Core
Imports System.ComponentModel
Imports System.Runtime.InteropServices

#End Region

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Holds the invalid-license message text shared at class level.
    ''' </summary>
    Public Shared msg As String = "Invalid License, please purchase your license from http://norriria.com/pricing/"

    ''' <summary>
    ''' Shared defaults for sheet output choices; being Shared, a change made anywhere is seen
    ''' everywhere in the process.
    ''' </summary>
    Public Shared SettingSelected As Boolean = False
    Public Shared SettingAskSelected As Boolean = False
    Public Shared SettingNewSheet As Boolean = False
    Public Shared SettingNewSheetName As String = ""
    Public Shared SettingAskSheetName As String = ""
    Public Shared SettingSlectionSheetName As String = ""
    Public Shared IsCheckedStreaming As Boolean = True
    Public Shared called As String = "Call"

#Region "AddinModule Members"

    Public Overrides Function GetContainer() As IContainer

        ' Creates the container lazily on first request and returns the same instance afterwards.
        If components Is Nothing Then components = New Container()

        Return components

    End Function

    ''' <summary>
    ''' Runs when the assembly is registered for COM and passes the type to the library's
    ''' registration.
    ''' </summary>
    <ComRegisterFunction()> Public Shared Sub AddinRegister(ByVal t As System.Type)

        ADXRegister(t)

    End Sub

    ''' <summary>
    ''' Counterpart of AddinRegister, run when the assembly is unregistered for COM.
    ''' </summary>
    <ComUnregisterFunction()> Public Shared Sub AddinUnregister(ByVal t As System.Type)

        ADXUnregister(t)

    End Sub

    Public Overrides Sub UninstallControls()

        MyBase.UninstallControls()

    End Sub

    ''' <summary>
    ''' Shadows the base property and casts it, so callers get this class's members without casting.
    ''' </summary>
    Public Shared Shadows ReadOnly Property CurrentInstance() As AddinModule
        Get
            Return CType(ADXAddinModule.CurrentInstance, AddinModule)
        End Get
    End Property
    Public ReadOnly Property ExcelApp() As _Application
        Get
            ' The host is Excel, so the cast to _Application gives typed access to workbooks,
            ' selection and calculation.
            Return CType(HostApplication, _Application)
        End Get
    End Property
#End Region

#Region "Ribbon"
    Private Sub AdxRibbonButton1_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)
        Dim myrange As Excel.Range

        Try
            ' SpecialCells throws a COMException when the selection holds no formula cells, so the
            ' handler returns without doing anything.
            ExcelApp.Selection.SpecialCells(XlCellType.xlCellTypeFormulas, 23).Select()
        Catch ex As COMException
            Return
        End Try
        For Each myrange In ExcelApp.Selection
            ' Writing each formula back to itself makes Excel re-enter it, so each selected
            ' formula cell is evaluated again.
            myrange.Formula = myrange.Formula
        Next
    End Sub
    Private Sub bt_refresh_all_OnClick_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)
        ' CalculateFull recalculates every formula in all open workbooks, not just the cells
        ' marked as changed.
        ExcelApp.CalculateFull()
    End Sub

    Private Sub btHelp_OnClick_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btHelp_OnClick.OnClick
        Process.Start("https://docs.example/tutorials")
    End Sub

    Private Sub btUpdates_OnClick_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)
        CheckForUpdates()
    End Sub

    ''' <summary>
    ''' Compares the installed version with the one the service publishes, as ApplyLicense does,
    ''' and tells the user whether a newer one is out.
    ''' </summary>
    Private Sub CheckForUpdates()
        Try
            Dim latest_version As String = FetchControlPlane(mainurlforapisetting & "activeclientversion")
            Dim current_version As String = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
            ' An empty or non-numeric reply is reported as a connection problem rather than
            ' compared.
            If latest_version = "" OrElse Not IsNumeric(latest_version.Replace(".", "")) Then
                MsgBox("Please check if you are connected to the internet or try after sometime")
            ElseIf CInt(current_version.Replace(".", "")) < CInt(latest_version.Replace(".", "")) Then
                MsgBox("A newer version of NorriRia is available. Check the versions at https://norriria.com/version-history/", vbInformation, "NorriRia")
            Else
                MsgBox("NorriRia is up to date.", vbInformation, "NorriRia")
            End If
        Catch ex As Exception
            ' Any failure, including a local version too long for CInt, is logged instead of
            ' shown.
            LogMessageToFile(ex, Nothing)
        End Try
    End Sub
    Private Sub AdxRibbonButton2_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton2.OnClick
        ' The form shares the module's _applicationOptions instance, and Show opens it without
        ' blocking Excel.
        Dim oFrm As New frm_app_settings(_applicationOptions, New Global.NorriRia.Common.NorriRia.Common.CloudStorage.QuoteMediaPasswordStorage(_applicationOptions))
        oFrm.Show()
    End Sub

    ''' <summary>
    ''' Formats the block of cells around myrange as a table with centered text, thin inner and
    ''' medium outer borders, and a filled header row.
    ''' </summary>
    Public Sub formatDataRangeTable(myrange As Excel.Range)
        Try
            ExcelApp.ScreenUpdating = False
            Dim i As Excel.Range

            ' End(xlToRight) moves from myrange to the last filled cell of its contiguous run,
            ' giving the table's right-hand column.
            Dim LastColumn As Integer = myrange.End(XlDirection.xlToRight).Column()

            ' Counts columns from myrange's own column, e.g. myrange in column C (3) with
            ' LastColumn 8 gives 8 - 3 + 1 = 6 columns, C through H, to autofit.
            i = myrange.EntireColumn.Resize(, LastColumn - myrange.Column + 1)
            i.AutoFit()

            ' CurrentRegion is the block bounded by empty rows and columns around myrange; each
            ' later step formats that whole block.
            With myrange.CurrentRegion
                .HorizontalAlignment = XlHAlign.xlHAlignCenter     'centers all text
            End With

            With myrange.CurrentRegion.Borders(XlBordersIndex.xlInsideVertical)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
            End With

            With myrange.CurrentRegion.Borders(XlBordersIndex.xlInsideHorizontal)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
            End With

            With myrange.CurrentRegion.Borders(XlBordersIndex.xlEdgeLeft)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous                'line is left border
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
            End With

            With myrange.CurrentRegion.Borders(XlBordersIndex.xlEdgeLeft)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous                'line is left border
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
            End With

            With myrange.CurrentRegion.Borders(XlBordersIndex.xlEdgeRight)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
            End With

            With myrange.CurrentRegion.Borders(XlBordersIndex.xlEdgeTop)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
            End With

            With myrange.CurrentRegion.Borders(XlBordersIndex.xlEdgeBottom)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
            End With


            Dim mycolor2 As Long = 16775846

            Dim mycolor3 As Long = 54193

            With myrange.CurrentRegion.Font
                ' The font color is &HFFFFFF minus mycolor3, so 16777215 - 54193 = 16723022.
                .Color = &HFFFFFF - mycolor3
            End With

            Dim z As Interior
            With ExcelApp

                ' Only the part of the region lying in myrange's first row is filled, which makes
                ' that row the header.
                z = .Intersect(myrange.CurrentRegion, myrange.Rows(1)).Interior

                z.Color = &HFFFFFF - mycolor2
            End With

        Catch ex As Exception

        Finally
            ExcelApp.ScreenUpdating = True

        End Try


    End Sub


    ''' <summary>
    ''' Formats the table starting at A1 of the active sheet in the same way, then freezes its first
    ''' row and column and hides gridlines.
    ''' </summary>
    Public Sub formatData()
        Try
            ExcelApp.ScreenUpdating = False

            ' Starts from XFD1, the last column of the sheet, and moves left, so LastColumn is the
            ' rightmost filled header cell, e.g. headers in A1:E1 give 5.
            Dim LastColumn As Integer = ExcelApp.ActiveWorkbook.ActiveSheet.Range("XFD1").end(XlDirection.xlToLeft).column

            ' Resizes column A to LastColumn columns wide, so A:E is autofitted in the example.
            ExcelApp.ActiveWorkbook.ActiveSheet.Range("a1").EntireColumn.Resize(, LastColumn).AutoFit()
            Dim LastColumnX As Integer
            For LastColumnX = 1 To LastColumn
                If InStr(1, ExcelApp.Cells(1, LastColumnX).value, "igh") = 0 Or InStr(1, ExcelApp.Cells(1, LastColumnX).value, "ow") = 0 Or InStr(1, ExcelApp.Cells(1, LastColumnX).value, "lose") = 0 Or InStr(1, ExcelApp.Cells(1, LastColumnX).value, "pen") = 0 Then

                End If
                If InStr(1, ExcelApp.Cells(1, LastColumnX).value, "olume") = 0 Then

                End If
            Next
            With ExcelApp.Range("A1").CurrentRegion
                .HorizontalAlignment = XlHAlign.xlHAlignCenter     'centers all text
            End With

            With ExcelApp.Range("A1").CurrentRegion.Borders(XlBordersIndex.xlInsideVertical)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
            End With

            With ExcelApp.Range("A1").CurrentRegion.Borders(XlBordersIndex.xlInsideHorizontal)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
            End With

            With ExcelApp.Range("A1").CurrentRegion.Borders(XlBordersIndex.xlEdgeLeft)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous                'line is left border
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
            End With

            With ExcelApp.Range("A1").CurrentRegion.Borders(XlBordersIndex.xlEdgeLeft)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous                'line is left border
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
            End With

            With ExcelApp.Range("A1").CurrentRegion.Borders(XlBordersIndex.xlEdgeRight)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
            End With

            With ExcelApp.Range("A1").CurrentRegion.Borders(XlBordersIndex.xlEdgeTop)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
            End With

            With ExcelApp.Range("A1").CurrentRegion.Borders(XlBordersIndex.xlEdgeBottom)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
            End With



            Dim mycolor2 As Long = 16775846

            Dim mycolor3 As Long = 54193

            With ExcelApp.Range("A1").CurrentRegion.Font
                .Color = &HFFFFFF - mycolor3
            End With

            Dim z As Interior
            With ExcelApp

                ' Intersecting the region with the sheet's row 1 fills only the header cells
                ' inside the table.
                z = .Intersect(.Range("A1").CurrentRegion, .Rows(1)).Interior

                z.Color = &HFFFFFF - mycolor2
            End With

            With ExcelApp.ActiveWindow
                ' Splitting after the first column and row and then setting FreezePanes keeps row
                ' 1 and column A in view while scrolling.
                .SplitColumn = 1
                .SplitRow = 1
            End With
            ' Selecting A1 scrolls the window to the top-left of the table.
            ExcelApp.ActiveWorkbook.ActiveSheet.Range("a1").select

            ExcelApp.ActiveWindow.FreezePanes = True

            ExcelApp.ActiveWindow.DisplayGridlines = False
        Catch ex As Exception

        Finally
            ExcelApp.ScreenUpdating = True

        End Try


    End Sub

    ''' <summary>
    ''' Moves the table at A1 into a new sheet of another open workbook and splits its first column
    ''' on commas.
    ''' </summary>
    Public Sub formatData_not_to_much()
        Try
            ExcelApp.ScreenUpdating = False

            ' The copy is made before Close because the source workbook is gone afterwards.
            ExcelApp.ActiveWorkbook.ActiveSheet.range("A1").CurrentRegion.Copy

            ' Closes the active workbook without saving; the workbook Excel then makes active
            ' receives the new sheet.
            ExcelApp.ActiveWorkbook.Close(False)
            ExcelApp.ActiveWorkbook.Sheets.Add()
            ExcelApp.ActiveWorkbook.ActiveSheet.Paste()

            ' Splits the pasted first column at each comma into neighbouring columns, starting at
            ' A1.
            ExcelApp.ActiveWorkbook.ActiveSheet.columns(1).TextToColumns(destination:=ExcelApp.ActiveWorkbook.ActiveSheet.Range("A1"), dataType:=Excel.XlTextParsingType.xlDelimited, comma:=True)
            ' As in formatData, finds the rightmost filled cell of row 1 so only the used columns
            ' are autofitted.
            Dim LastColumn As Integer = ExcelApp.ActiveWorkbook.ActiveSheet.Range("XFD1").end(XlDirection.xlToLeft).column


            ExcelApp.ActiveWorkbook.ActiveSheet.Range("a1").EntireColumn.Resize(, LastColumn).AutoFit()
            ExcelApp.ActiveWorkbook.ActiveSheet.Range("a1").select
        Catch ex As Exception

        Finally
            ' Redrawing is restored whether the move succeeded or failed.
            ExcelApp.ScreenUpdating = True

        End Try


    End Sub

#End Region
End Class
