' Stand-in for Excel's formatting and drawing objects (Microsoft.Office.Interop.Excel): fonts,
' fills, borders, hyperlinks, conditional formats, tables and pictures. They keep what is set and
' draw nothing.
Namespace Microsoft.Office.Interop.Excel

    Public Class Font
        Public Property Size As Object = 11.0
        Public Property Bold As Object = False
        Public Property Color As Object = 0.0
        Public Property ColorIndex As Object = XlColorIndex.xlColorIndexAutomatic
        Public Property TintAndShade As Object = 0.0
    End Class

    Public Class Interior
        Public Property Color As Object = 16777215.0
        Public Property ColorIndex As Object = XlColorIndex.xlColorIndexNone
        Public Property Pattern As Object = Constants.xlNone
        Public Property PatternColorIndex As Object = XlColorIndex.xlColorIndexAutomatic
        Public Property TintAndShade As Object = 0.0
    End Class

    Public Class Border
        Public Property LineStyle As Object = XlLineStyle.xlLineStyleNone
        Public Property Weight As Object = XlBorderWeight.xlThin
        Public Property Color As Object = 0.0
        Public Property ColorIndex As Object = XlColorIndex.xlColorIndexAutomatic
        Public Property TintAndShade As Object = 0.0
    End Class

    ''' <summary>A range's borders by XlBordersIndex; setting a member here sets it on each edge.</summary>
    Public Class Borders
        Inherits Border
        Private ReadOnly _edges As New Dictionary(Of Integer, Border)

        ''' <summary>
        ''' Setting LineStyle, Weight or a colour on this Borders object stores it on this object
        ''' only, so each edge got through Item keeps its own values, starting at xlLineStyleNone.
        ''' In Excel, setting Range.Borders.LineStyle draws every border of the range.
        ''' </summary>
        Default Public ReadOnly Property Item(Index As XlBordersIndex) As Border
            Get
                If Not _edges.ContainsKey(Index) Then _edges(Index) = New Border()
                Return _edges(Index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _edges.Count
            End Get
        End Property
    End Class

    Public Class Hyperlink
        Public Property Address As String
        Public Property SubAddress As String
        Public Property ScreenTip As String
        Public Property TextToDisplay As String
        Public Property Range As Range
    End Class

    ''' <summary>The hyperlinks of a sheet, or of the cells of a range.</summary>
    Public Class Hyperlinks
        Implements IEnumerable
        Private ReadOnly _links As List(Of Hyperlink)
        Private ReadOnly _scope As Range

        Friend Sub New(links As List(Of Hyperlink), scope As Range)
            _links = links
            _scope = scope
        End Sub

        Private Function Items() As List(Of Hyperlink)
            Return _links.Where(Function(l) _scope Is Nothing OrElse _scope.Contains(l.Range)).ToList()
        End Function

        ''' <summary>Links the anchor cell to the address; the cell shows TextToDisplay, or the
        ''' address when it is empty, as Excel does.</summary>
        Public Function Add(Anchor As Object, Address As String, Optional SubAddress As Object = Nothing,
                            Optional ScreenTip As Object = Nothing, Optional TextToDisplay As Object = Nothing) As Object
            Dim cell = CType(Anchor, Range)
            Dim shown = If(Given(TextToDisplay), CStr(TextToDisplay), Nothing)
            Dim link As New Hyperlink With {.Address = Address, .Range = cell, .TextToDisplay = shown,
                .SubAddress = If(TypeOf SubAddress Is String, CStr(SubAddress), Nothing), .ScreenTip = If(TypeOf ScreenTip Is String, CStr(ScreenTip), Nothing)}
            If shown IsNot Nothing Then
                cell.Value = shown
            ElseIf cell.Value Is Nothing Then
                cell.Value = Address
            End If
            _links.Add(link)
            Return link
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Items().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Hyperlink
            Get
                Return Items()(CInt(Index) - 1)
            End Get
        End Property

        Public Sub Delete()
            For Each link In Items()
                _links.Remove(link)
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items().GetEnumerator()
        End Function
    End Class

    Public Class FormatColor
        Public Property Color As Object = 0.0
        Public Property ColorIndex As Object
        Public Property TintAndShade As Object = 0.0
    End Class

    ''' <summary>One conditional format of a range (databar, colour scale or rule).</summary>
    Public Class FormatCondition
        Friend Owner As FormatConditions
        Public Property Priority As Integer = 1

        Public Sub SetFirstPriority()
            Owner.MoveFirst(Me)
        End Sub

        Public Sub Delete()
            Owner.Remove(Me)
        End Sub
    End Class

    Public Class NegativeBarFormat
        Public Property ColorType As Object
        Public Property BorderColorType As Object
        Public ReadOnly Property Color As New FormatColor()
        Public ReadOnly Property BorderColor As New FormatColor()
    End Class

    Public Class DataBarBorder
        Public Property Type As Object
        Public ReadOnly Property Color As New FormatColor()
    End Class

    Public Class DataBar
        Inherits FormatCondition
        Public ReadOnly Property BarColor As New FormatColor()
        Public ReadOnly Property AxisColor As New FormatColor()
        Public ReadOnly Property NegativeBarFormat As New NegativeBarFormat()
        Public ReadOnly Property BarBorder As New DataBarBorder()
        Public Property BarFillType As Object
        Public Property ShowValue As Boolean = True
        Public Property Direction As Object
        Public Property AxisPosition As Object
    End Class

    Public Class ColorScaleCriterion
        Public Property Type As Object
        Public Property Value As Object
        Public ReadOnly Property FormatColor As New FormatColor()
    End Class

    Public Class ColorScale
        Inherits FormatCondition
        Private ReadOnly _criteria As New List(Of ColorScaleCriterion)

        Friend Sub New(count As Integer)
            For i = 1 To count
                _criteria.Add(New ColorScaleCriterion())
            Next
        End Sub

        ''' <summary>The 1-based criteria (2 or 3) of the scale.</summary>
        Public ReadOnly Property ColorScaleCriteria(Index As Integer) As ColorScaleCriterion
            Get
                Return _criteria(Index - 1)
            End Get
        End Property
    End Class

    Public Class FormatConditions
        Implements IEnumerable
        Private ReadOnly _items As New List(Of FormatCondition)

        Private Function Added(Of T As FormatCondition)(condition As T) As T
            condition.Owner = Me
            _items.Add(condition)
            condition.Priority = _items.Count
            Return condition
        End Function

        Public Function AddDatabar() As Object
            Return Added(New DataBar())
        End Function

        Public Function AddColorScale(ColorScaleType As Integer) As Object
            Return Added(New ColorScale(ColorScaleType))
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                Return _items(CInt(Index) - 1)
            End Get
        End Property

        Friend Sub MoveFirst(condition As FormatCondition)
            _items.Remove(condition)
            _items.Insert(0, condition)
            For i = 0 To _items.Count - 1
                _items(i).Priority = i + 1
            Next
        End Sub

        Friend Sub Remove(condition As FormatCondition)
            _items.Remove(condition)
        End Sub

        Public Sub Delete()
            _items.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.ToList().GetEnumerator()
        End Function
    End Class

    ''' <summary>A table over a block of a sheet.</summary>
    Public Class ListObject
        Friend Owner As ListObjects
        Public Property Name As String
        Public Property Range As Range
        Public Property TableStyle As Object

        ''' <summary>Turns the table back into a plain block; its cells stay.</summary>
        Public Sub Unlist()
            Owner.Remove(Me)
        End Sub

        ''' <summary>Deletes the table and its cells.</summary>
        Public Sub Delete()
            Range.Clear()
            Owner.Remove(Me)
        End Sub
    End Class

    Public Class ListObjects
        Implements IEnumerable
        Private ReadOnly _items As New List(Of ListObject)

        Public Function Add(Optional SourceType As XlListObjectSourceType = XlListObjectSourceType.xlSrcRange, Optional Source As Object = Nothing,
                            Optional LinkSource As Object = Nothing, Optional XlListObjectHasHeaders As XlYesNoGuess = XlYesNoGuess.xlGuess,
                            Optional Destination As Object = Nothing, Optional TableStyleName As Object = Nothing) As ListObject
            ' The headers argument is ignored, and a range that overlaps an existing table is
            ' accepted. Excel uses the headers argument to decide whether the first row is a
            ' header row, and it raises an error for an overlap.
            Dim table As New ListObject With {.Owner = Me, .Range = CType(Source, Range), .Name = "Table" & (_items.Count + 1),
                .TableStyle = If(Given(TableStyleName), TableStyleName, "TableStyleMedium2")}
            _items.Add(table)
            Return table
        End Function

        Public Function AddEx(Optional SourceType As XlListObjectSourceType = XlListObjectSourceType.xlSrcRange, Optional Source As Object = Nothing,
                              Optional LinkSource As Object = Nothing, Optional XlListObjectHasHeaders As XlYesNoGuess = XlYesNoGuess.xlGuess,
                              Optional Destination As Object = Nothing, Optional TableStyleName As Object = Nothing) As ListObject
            Return Add(SourceType, Source, LinkSource, XlListObjectHasHeaders, Destination, TableStyleName)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        ''' <summary>A table by 1-based index or by name.</summary>
        Default Public ReadOnly Property Item(Index As Object) As ListObject
            Get
                If TypeOf Index Is String Then
                    Dim found = _items.FirstOrDefault(Function(t) String.Equals(t.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If found Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Subscript out of range", -2147352565)
                    Return found
                End If
                Return _items(CInt(Index) - 1)
            End Get
        End Property

        Friend Sub Remove(table As ListObject)
            _items.Remove(table)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.ToList().GetEnumerator()
        End Function
    End Class

    ''' <summary>A picture or other drawing on a sheet.</summary>
    Public Class Shape
        Friend Owner As Shapes
        Public Property Name As String
        Public Property AlternativeText As String = ""
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Public Property Height As Single
        ''' <summary>The file or image the picture was made from.</summary>
        Public Property Source As Object

        Public Sub Delete()
            Owner.Remove(Me)
        End Sub
    End Class

    Public Class Shapes
        Implements IEnumerable
        Private ReadOnly _items As New List(Of Shape)

        Public Function AddPicture(Filename As String, LinkToFile As Object, SaveWithDocument As Object,
                                   Left As Single, Top As Single, Optional Width As Single = -1, Optional Height As Single = -1) As Shape
            If Not System.IO.File.Exists(Filename) Then Throw New System.Runtime.InteropServices.COMException("The specified file wasn't found.", -2147024894)
            ' The default Width and Height of -1 are stored as they are, and LinkToFile and
            ' SaveWithDocument are ignored. Excel gives a -1 size the picture's own width or
            ' height.
            Return AddShape(Filename, Left, Top, Width, Height)
        End Function

        Friend Function AddShape(source As Object, left As Single, top As Single, width As Single, height As Single) As Shape
            Dim shape As New Shape With {.Owner = Me, .Name = "Picture " & (_items.Count + 1), .Source = source,
                .Left = left, .Top = top, .Width = width, .Height = height}
            _items.Add(shape)
            Return shape
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Shape
            Get
                ' A name that matches no shape throws InvalidOperationException from First here,
                ' whereas Excel raises a COMException.
                If TypeOf Index Is String Then Return _items.First(Function(s) s.Name = CStr(Index))
                Return _items(CInt(Index) - 1)
            End Get
        End Property

        Friend Sub Remove(shape As Shape)
            _items.Remove(shape)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.ToList().GetEnumerator()
        End Function
    End Class

    ''' <summary>A chart's data label; the add-in only names the type.</summary>
    Public Class DataLabel
        Public Property Text As String
    End Class

    ''' <summary>What a range keeps of its alignment and size settings.</summary>
    Friend Class RangeLook
        Public ReadOnly Settings As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Public ReadOnly Font As New Font()
        Public ReadOnly Interior As New Interior()
        Public ReadOnly Borders As New Borders()
        Public ReadOnly FormatConditions As New FormatConditions()
    End Class
End Namespace
