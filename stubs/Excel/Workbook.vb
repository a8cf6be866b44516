' Stand-in for Excel's workbooks and worksheets (Microsoft.Office.Interop.Excel): collections kept
' in memory; each worksheet holds a sparse store of its cells.
Namespace Microsoft.Office.Interop.Excel

    ''' <summary>
    ''' Keeps workbooks and their sheets as lists in memory. Opening and saving go through delimited
    ''' text (CsvText) rather than Excel's file formats, and most optional arguments of the interop
    ''' methods are accepted but ignored.
    ''' </summary>
    Public Class Workbooks
        Implements IEnumerable

        Private ReadOnly _app As _Application
        Private ReadOnly _items As New List(Of Workbook)
        Private _created As Integer

        Friend Sub New(app As _Application)
            _app = app
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return _app.Application
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        ''' <summary>A workbook by 1-based index or by name.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Workbook
            Get
                If TypeOf Index Is String Then
                    Dim found = _items.FirstOrDefault(Function(w) String.Equals(w.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If found Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Subscript out of range", -2147352565)
                    Return found
                End If
                ' An integer index outside 1 to Count raises the list's
                ' ArgumentOutOfRangeException here, whereas Excel raises the same COMException it
                ' gives for an unknown name.
                Return _items(CInt(Index) - 1)
            End Get
        End Property

        ''' <summary>Adds a workbook with one sheet, Sheet1, and makes it active.</summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            ' Template is ignored and the new workbook always gets one sheet, whereas Excel
            ' follows the template or its setting for the number of sheets in a new workbook.
            _created += 1
            Dim wb As New Workbook(_app, "Book" & _created)
            wb.Worksheets.Add()
            _items.Add(wb)
            wb.Activate()
            _app.RaiseNewWorkbook(wb)
            Return wb
        End Function

        ''' <summary>Opens a workbook file or URL saved as delimited text (see CsvText) and makes it active.</summary>
        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing,
                             Optional Format As Object = Nothing, Optional Password As Object = Nothing, Optional WriteResPassword As Object = Nothing,
                             Optional IgnoreReadOnlyRecommended As Object = Nothing, Optional Origin As Object = Nothing, Optional Delimiter As Object = Nothing,
                             Optional Editable As Object = Nothing, Optional Notify As Object = Nothing, Optional Converter As Object = Nothing,
                             Optional AddToMru As Object = Nothing) As Workbook
            ' Whatever the file's real format, its whole content is read as delimited text, and
            ' the password, read-only, format and delimiter arguments have no effect.
            Dim text As String
            If Filename.StartsWith("http://", StringComparison.OrdinalIgnoreCase) OrElse Filename.StartsWith("https://", StringComparison.OrdinalIgnoreCase) Then
                Using client As New System.Net.WebClient()
                    text = client.DownloadString(Filename)
                End Using
            Else
                text = System.IO.File.ReadAllText(Filename)
            End If
            Dim name = If(Filename.Contains("://"), System.IO.Path.GetFileName(New Uri(Filename).AbsolutePath), System.IO.Path.GetFileName(Filename))
            Dim wb As New Workbook(_app, name)
            wb.Worksheets.Add()
            CsvText.Load(wb, text, System.IO.Path.GetFileNameWithoutExtension(name))
            If Not Filename.Contains("://") Then wb.Path = System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(Filename))
            _items.Add(wb)
            wb.Activate()
            _app.RaiseWorkbookOpen(wb)
            Return wb
        End Function

        Friend Sub Remove(wb As Workbook)
            _items.Remove(wb)
            If _app.ActiveWorkbook Is wb Then _app.ActiveWorkbook = _items.LastOrDefault()
        End Sub

        Friend Sub Clear()
            _items.Clear()
            _app.ActiveWorkbook = Nothing
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.ToList().GetEnumerator()
        End Function
    End Class

    Public Class _Workbook
        Private ReadOnly _app As _Application
        Private ReadOnly _sheets As Sheets

        Friend Sub New(app As _Application, name As String)
            _app = app
            Me.Name = name
            _sheets = New Sheets(CType(Me, Workbook))
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return _app.Application
            End Get
        End Property

        Public ReadOnly Property Parent As Application
            Get
                Return _app.Application
            End Get
        End Property

        Public Property Name As String
        Public Property Path As String = ""
        Public Property Saved As Boolean = True
        Public ReadOnly Property Window As New Window()

        Public ReadOnly Property FullName As String
            Get
                Return If(Path = "", Name, System.IO.Path.Combine(Path, Name))
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return _sheets
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return _sheets
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return ActiveWorksheet
            End Get
        End Property

        Friend Property ActiveWorksheet As Worksheet

        Public Sub Activate()
            _app.ActiveWorkbook = CType(Me, Workbook)
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing)
            ' SaveChanges and Filename are ignored, so the workbook is dropped without being
            ' written, whereas Excel saves it when SaveChanges is True.
            _app.Workbooks.Remove(CType(Me, Workbook))
        End Sub

        ''' <summary>Refreshes the workbook: with no data connections here, it calculates its sheets.</summary>
        Public Sub RefreshAll()
            For Each ws As Worksheet In _sheets
                ws.Calculate()
            Next
        End Sub

        Public Sub Save()
            ' With an empty Path nothing is written, yet Saved still becomes True, whereas Excel
            ' writes the file.
            If Path <> "" Then CsvText.Save(CType(Me, Workbook), FullName, FileFormat = XlFileFormat.xlCSV)
            Saved = True
        End Sub

        Public Property FileFormat As XlFileFormat = XlFileFormat.xlOpenXMLWorkbook

        ''' <summary>Saves under the name: as CSV (the active sheet's values) for xlCSV or a .csv
        ''' name, else every sheet.</summary>
        Public Sub SaveAs(Optional Filename As Object = Nothing, Optional FileFormat As Object = Nothing)
            Dim file As String = CStr(Filename)
            Dim asCsv = (Given(FileFormat) AndAlso CInt(FileFormat) = XlFileFormat.xlCSV) OrElse
                file.EndsWith(".csv", StringComparison.OrdinalIgnoreCase)
            CsvText.Save(CType(Me, Workbook), file, asCsv)
            Name = System.IO.Path.GetFileName(file)
            Path = System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(file))
            Me.FileFormat = If(asCsv, XlFileFormat.xlCSV, XlFileFormat.xlOpenXMLWorkbook)
            Saved = True
        End Sub

        ''' <summary>Saves a copy under the name; this workbook keeps its name.</summary>
        Public Sub SaveCopyAs(Optional Filename As Object = Nothing)
            CsvText.Save(CType(Me, Workbook), CStr(Filename), CStr(Filename).EndsWith(".csv", StringComparison.OrdinalIgnoreCase))
        End Sub
    End Class

    Public Class Workbook
        Inherits _Workbook
        Friend Sub New(app As _Application, name As String)
            MyBase.New(app, name)
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable

        Private ReadOnly _book As Workbook
        Private ReadOnly _items As New List(Of Worksheet)
        Private _created As Integer

        Friend Sub New(book As Workbook)
            _book = book
        End Sub

        Public ReadOnly Property Parent As Workbook
            Get
                Return _book
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        ''' <summary>A sheet by 1-based index or by name.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                If TypeOf Index Is String Then
                    Dim found = _items.FirstOrDefault(Function(s) String.Equals(s.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If found Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Subscript out of range", -2147352565)
                    Return found
                End If
                Return _items(CInt(Index) - 1)
            End Get
        End Property

        ''' <summary>Adds a sheet (before the active one unless Before/After says where) and activates it.</summary>
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing,
                            Optional Count As Object = Nothing, Optional Type As Object = Nothing) As Object
            ' Count and Type are ignored, so exactly one worksheet is added, whereas Excel adds
            ' Count sheets of the given type.
            Do
                _created += 1
            Loop While _items.Any(Function(s) String.Equals(s.Name, "Sheet" & _created, StringComparison.OrdinalIgnoreCase))
            Dim ws As New Worksheet(_book, "Sheet" & _created)
            Dim at As Integer
            If TypeOf After Is Worksheet Then
                at = _items.IndexOf(CType(After, Worksheet)) + 1
            ElseIf TypeOf Before Is Worksheet Then
                at = _items.IndexOf(CType(Before, Worksheet))
            ElseIf _book.ActiveWorksheet IsNot Nothing Then
                at = _items.IndexOf(_book.ActiveWorksheet)
            End If
            _items.Insert(Math.Max(0, at), ws)
            ws.Activate()
            Return ws
        End Function

        Friend Sub Remove(ws As Worksheet)
            Dim at As Integer = _items.IndexOf(ws)
            _items.Remove(ws)
            ' The last sheet can be removed here, which leaves the workbook with no sheets,
            ' whereas Excel refuses to delete a workbook's only visible sheet.
            If _book.ActiveWorksheet Is ws AndAlso _items.Count > 0 Then _items(Math.Min(at, _items.Count - 1)).Activate()
        End Sub

        Friend Function IndexOf(ws As Worksheet) As Integer
            Return _items.IndexOf(ws) + 1
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.ToList().GetEnumerator()
        End Function
    End Class
End Namespace
