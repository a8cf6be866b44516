' Stand-in for what Excel and the Add-in Express loader do for the add-in (the host side of the
' framework stand-in): ADXHost loads the add-in's modules for an Excel Application, raises their
' start-up and shutdown events, lists and clicks the ribbon's controls, calls the registered
' worksheet functions and answers Excel's RTD(...) from the RTD server module with that ProgId.
Imports System.Linq.Expressions
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Runtime.InteropServices
Imports AddinExpress.RTD
Imports Excel = Microsoft.Office.Interop.Excel

Namespace AddinExpress.MSO

    Public Class ADXHost
        Private Const StaticMethods = BindingFlags.Public Or BindingFlags.Static Or BindingFlags.DeclaredOnly
        ''' <summary>Excel's error codes as interop gives them: #NULL! is the first.</summary>
        Private Const ErrNull As Integer = -2146826288

        Private ReadOnly _addins As New List(Of ADXAddinModule)
        Private ReadOnly _functions As New Dictionary(Of String, XllFunction)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _rtdServers As New Dictionary(Of String, ADXRTDServerModule)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>Excel's part for this Excel Application: its RTD(...) and the functions its
        ''' formulas name reach the modules this host loads.</summary>
        Public Sub New(application As Object)
            Me.Application = application
            Excel.HostHooks.Rtd = AddressOf Rtd
            Excel.HostHooks.Udf = Function(name, args) ToExcel(CallFunction(name, args))
        End Sub

        Public ReadOnly Property Application As Object

        ''' <summary>Loads a COM add-in module: connects it to the Application and raises
        ''' OnRibbonBeforeLoad, then AddinStartupComplete.</summary>
        Public Function LoadAddin(moduleType As Type) As ADXAddinModule
            Dim addin = CType(Create(moduleType), ADXAddinModule)
            addin.Connect(Application)
            NameControls(addin)
            _addins.Add(addin)
            addin.RaiseStartup()
            Return addin
        End Function

        ''' <summary>Loads an XLL module (its constructor registers its descriptors), then each
        ''' additional module it lists, by ProgID; every Public Shared method of each module's
        ''' XLLContainer becomes a worksheet function.</summary>
        Public Function LoadXll(moduleType As Type) As ADXXLLModule
            Dim xll = CType(Create(moduleType), ADXXLLModule)
            Register(xll, xll, xll.GetContainer())
            For Each item In xll.Modules
                Dim type = FindByProgId(item.ModuleProgID, GetType(ADXXLLAdditionalModule), moduleType.Assembly)
                If type Is Nothing Then Throw New InvalidOperationException("No XLL module has the ProgID " & item.ModuleProgID)
                item.Module = CType(Create(type), ADXXLLAdditionalModule)
                Register(xll, item.Module, item.Module.GetContainer())
            Next
            Return xll
        End Function

        ''' <summary>The ribbon's controls in order, tab by tab (each control after the one that
        ''' holds it); with visibleOnly, only those shown (they and all that hold them Visible).</summary>
        Public Function RibbonControls(Optional visibleOnly As Boolean = False) As List(Of ADXRibbonControl)
            Dim list As New List(Of ADXRibbonControl)
            For Each addin In _addins
                For Each ribbonTab In addin.Components.OfType(Of ADXRibbonTab)()
                    AddControls(ribbonTab, True, visibleOnly, list)
                Next
            Next
            Return list
        End Function

        ''' <summary>Clicks the shown, enabled control of that name as the user does; False when
        ''' there is none.</summary>
        Public Function Click(controlName As String) As Boolean
            For Each addin In _addins
                Dim list As New List(Of ADXRibbonControl)
                For Each ribbonTab In addin.Components.OfType(Of ADXRibbonTab)()
                    AddControls(ribbonTab, True, True, list)
                Next
                Dim control = list.FirstOrDefault(Function(c) String.Equals(c.Name, controlName, StringComparison.OrdinalIgnoreCase))
                If control IsNot Nothing AndAlso control.Enabled Then
                    addin.Guarded(AddressOf control.Click)
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>The names of the worksheet functions the loaded XLL modules give Excel.</summary>
        Public Function FunctionNames() As List(Of String)
            Return _functions.Keys.ToList()
        End Function

        ''' <summary>The descriptor registered for a function, or Nothing.</summary>
        Public Function FunctionDescriptor(name As String) As ADXExcelFunctionDescriptor
            Dim fn As XllFunction = Nothing
            Return If(_functions.TryGetValue(name, fn), fn.Descriptor, Nothing)
        End Function

        ''' <summary>Calls a worksheet function as Excel does from the caller cell (a Range; the
        ''' active cell when Nothing): a Range argument passes its values (one value, or a 0-based
        ''' 2-D array), an omitted one (Nothing or Missing) its default, a cell error an
        ''' ADXExcelError. An unknown name gives #NAME?, an argument that doesn't convert or a
        ''' function that throws #VALUE! (after the module's OnError).</summary>
        Public Function CallFunction(name As String, args As Object(), Optional caller As Object = Nothing) As Object
            Dim fn As XllFunction = Nothing
            If Not _functions.TryGetValue(name, fn) Then Return ADXExcelError.xlErrorName
            Dim method = fn.Container.GetMethods(StaticMethods).
                Where(Function(m) String.Equals(m.Name, name, StringComparison.OrdinalIgnoreCase) AndAlso m.GetParameters().Length >= args.Length).
                OrderBy(Function(m) m.GetParameters().Length).FirstOrDefault()
            If method Is Nothing Then Return ADXExcelError.xlErrorValue
            Dim parameters = method.GetParameters()
            Dim values(parameters.Length - 1) As Object
            For i = 0 To parameters.Length - 1
                Dim arg = If(i < args.Length, args(i), Nothing)
                If TypeOf arg Is Excel.Range Then arg = FromExcel(CType(arg, Excel.Range).Value2)
                Dim type = parameters(i).ParameterType
                If arg Is Nothing OrElse TypeOf arg Is Missing Then
                    values(i) = OmittedArgument(parameters(i))
                ElseIf type Is GetType(Object) Then
                    values(i) = arg
                ElseIf TypeOf arg Is ADXExcelError Then
                    Return arg
                Else
                    Try
                        values(i) = ConvertArgument(arg, type)
                    Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException
                        Return ADXExcelError.xlErrorValue
                    End Try
                End If
            Next
            Dim previous = ADXXLLModule.CallerRef
            ADXXLLModule.CallerRef = CallerReference(If(caller, Application?.ActiveCell))
            Try
                Return If(values.Any(Function(v) TypeOf v Is Missing), InvokePassingMissing(method, values), method.Invoke(Nothing, values))
            Catch ex As TargetInvocationException
                fn.Owner.RaiseError(ex.InnerException)
                Return ADXExcelError.xlErrorValue
            Finally
                ADXXLLModule.CallerRef = previous
            End Try
        End Function

        ''' <summary>Excel's RTD(progId, server, topics...): the value of the RTD server module
        ''' whose ProgId is progId (made on first use); #N/A when no module or topic serves it.</summary>
        Public Function Rtd(progId As String, server As String, topics As String()) As Object
            Dim rtdServer As ADXRTDServerModule = Nothing
            If Not _rtdServers.TryGetValue(progId, rtdServer) Then
                Dim type = FindByProgId(progId, GetType(ADXRTDServerModule), Nothing)
                If type IsNot Nothing Then rtdServer = CType(Create(type), ADXRTDServerModule)
                _rtdServers.Add(progId, rtdServer)
            End If
            Dim value As Object = Nothing
            Return If(rtdServer IsNot Nothing AndAlso rtdServer.TryGetValue(topics, value), value, Excel.HostHooks.ErrNA)
        End Function

        ''' <summary>Closes as Excel does: the RTD servers' topics disconnect, each add-in gets
        ''' AddinBeginShutdown and AddinFinalize and is released.</summary>
        Public Sub Shutdown()
            For Each rtdServer In _rtdServers.Values.Where(Function(m) m IsNot Nothing)
                rtdServer.Terminate()
            Next
            _rtdServers.Clear()
            For Each addin In _addins
                addin.RaiseShutdown()
                addin.Dispose()
            Next
            _addins.Clear()
            Excel.HostHooks.Rtd = Nothing
            Excel.HostHooks.Udf = Nothing
        End Sub

        Private Class XllFunction
            Public Owner As ADXXLLModule
            Public Container As Type
            Public Descriptor As ADXExcelFunctionDescriptor
        End Class

        Private Sub Register(owner As ADXXLLModule, xllModule As Object, components As System.ComponentModel.IContainer)
            Dim container = xllModule.GetType().GetNestedType("XLLContainer", BindingFlags.Public Or BindingFlags.NonPublic)
            If container Is Nothing Then Return
            Dim descriptors = If(components?.Components.OfType(Of ADXExcelFunctionDescriptor)(), Enumerable.Empty(Of ADXExcelFunctionDescriptor)())
            For Each method In container.GetMethods(StaticMethods).Where(Function(m) Not m.IsSpecialName AndAlso Not m.ContainsGenericParameters)
                If _functions.ContainsKey(method.Name) Then Continue For
                _functions.Add(method.Name, New XllFunction With {.Owner = owner, .Container = container,
                    .Descriptor = descriptors.FirstOrDefault(Function(d) String.Equals(d.FunctionName, method.Name, StringComparison.OrdinalIgnoreCase))})
            Next
        End Sub

        ''' <summary>Gives each ribbon control the name of the module's member that holds it.</summary>
        Private Shared Sub NameControls(addin As ADXAddinModule)
            Const members = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
            For Each p In addin.GetType().GetProperties(members).Where(Function(x) GetType(ADXRibbonControl).IsAssignableFrom(x.PropertyType) AndAlso x.GetIndexParameters().Length = 0)
                Dim control = CType(p.GetValue(addin), ADXRibbonControl)
                If control IsNot Nothing AndAlso control.Name Is Nothing Then control.Name = p.Name
            Next
            For Each f In addin.GetType().GetFields(members).Where(Function(x) GetType(ADXRibbonControl).IsAssignableFrom(x.FieldType))
                Dim control = CType(f.GetValue(addin), ADXRibbonControl)
                If control IsNot Nothing AndAlso control.Name Is Nothing Then control.Name = f.Name.TrimStart("_"c)
            Next
        End Sub

        Private Shared Sub AddControls(control As ADXRibbonControl, shown As Boolean, visibleOnly As Boolean, list As List(Of ADXRibbonControl))
            shown = shown AndAlso control.Visible
            If shown OrElse Not visibleOnly Then list.Add(control)
            For Each child In control.Controls
                AddControls(child, shown, visibleOnly, list)
            Next
        End Sub

        ''' <summary>The class of that ProgID (its ProgId attribute, else its full name as COM
        ''' gives it) deriving from baseType, in the assembly given first, then in any loaded one.</summary>
        Private Shared Function FindByProgId(progId As String, baseType As Type, first As Assembly) As Type
            Dim assemblies = AppDomain.CurrentDomain.GetAssemblies().Where(Function(a) Not a.IsDynamic).OrderBy(Function(a) If(a Is first, 0, 1))
            For Each assembly In assemblies
                Dim types As Type()
                Try
                    types = assembly.GetTypes()
                Catch ex As ReflectionTypeLoadException
                    types = ex.Types.Where(Function(t) t IsNot Nothing).ToArray()
                End Try
                For Each type In types.Where(Function(t) baseType.IsAssignableFrom(t) AndAlso Not t.IsAbstract)
                    Dim name = If(type.GetCustomAttribute(Of ProgIdAttribute)()?.Value, type.FullName)
                    If String.Equals(name, progId, StringComparison.OrdinalIgnoreCase) Then Return type
                Next
            Next
            Return Nothing
        End Function

        Private Shared Function Create(type As Type) As Object
            Try
                Return Activator.CreateInstance(type)
            Catch ex As TargetInvocationException
                ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                Throw
            End Try
        End Function

        Private Shared Function CallerReference(range As Object) As ADXExcelRef
            If range Is Nothing Then Return Nothing
            Return New ADXExcelRef(range.Worksheet, range.Row - 1, range.Column - 1,
                                   range.Row + range.Rows.Count - 2, range.Column + range.Columns.Count - 2)
        End Function

        ''' <summary>A range's Value2 as an XLL gets it: a block as a 0-based 2-D array, cell
        ''' errors (interop's Int32 codes) as ADXExcelError.</summary>
        Private Shared Function FromExcel(value As Object) As Object
            If TypeOf value Is Integer AndAlso CInt(value) >= ErrNull AndAlso CInt(value) <= Excel.HostHooks.ErrNA Then
                Return CType(CInt(value) - ErrNull, ADXExcelError)
            End If
            Dim block = TryCast(value, Array)
            If block Is Nothing OrElse block.Rank <> 2 Then Return value
            Dim result(block.GetLength(0) - 1, block.GetLength(1) - 1) As Object
            For r = 0 To block.GetLength(0) - 1
                For c = 0 To block.GetLength(1) - 1
                    result(r, c) = FromExcel(block.GetValue(block.GetLowerBound(0) + r, block.GetLowerBound(1) + c))
                Next
            Next
            Return result
        End Function

        ''' <summary>An ADXExcelError result as the error value a cell holds.</summary>
        Private Shared Function ToExcel(value As Object) As Object
            If TypeOf value Is ADXExcelError Then Return New ErrorWrapper(ErrNull + CInt(value))
            Return value
        End Function

        ''' <summary>An omitted argument: an optional parameter's default; for Object,
        ''' Missing; else what Excel passes for nothing (0, "" or FALSE).</summary>
        Private Shared Function OmittedArgument(parameter As ParameterInfo) As Object
            Dim type = parameter.ParameterType
            If parameter.IsOptional AndAlso Not TypeOf parameter.DefaultValue Is DBNull AndAlso Not TypeOf parameter.DefaultValue Is Missing Then Return parameter.DefaultValue
            If type Is GetType(Object) Then Return Missing.Value
            If type Is GetType(String) Then Return ""
            Return If(type.IsValueType, Activator.CreateInstance(type), Nothing)
        End Function

        ''' <summary>Calls the method with Missing itself where an argument is omitted, as Excel
        ''' does: MethodInfo.Invoke takes Missing as "use the default" and refuses it for a
        ''' parameter that has none. An exception comes wrapped as from Invoke.</summary>
        Private Shared Function InvokePassingMissing(method As MethodInfo, values As Object()) As Object
            Dim args = Expression.Parameter(GetType(Object()))
            Dim arguments = method.GetParameters().Select(Function(p, i) Expression.Convert(Expression.ArrayIndex(args, Expression.Constant(i)), p.ParameterType))
            Dim body = Expression.Convert(Expression.Call(method, arguments), GetType(Object))
            Dim callMethod = Expression.Lambda(Of Func(Of Object(), Object))(body, args).Compile()
            Try
                Return callMethod(values)
            Catch ex As Exception
                Throw New TargetInvocationException(ex)
            End Try
        End Function

        ''' <summary>Converts an argument as Excel does for a typed parameter: a block gives its
        ''' first value, a number a date by its serial number, TRUE/FALSE as text.</summary>
        Private Shared Function ConvertArgument(arg As Object, type As Type) As Object
            If type.IsInstanceOfType(arg) Then Return arg
            If TypeOf arg Is Array AndAlso Not type.IsArray Then Return ConvertArgument(CType(arg, Array).Cast(Of Object)().FirstOrDefault(), type)
            If arg Is Nothing Then Return If(type.IsValueType, Activator.CreateInstance(type), Nothing)
            If type Is GetType(Date) AndAlso TypeOf arg Is Double Then Return Date.FromOADate(CDbl(arg))
            If type Is GetType(String) AndAlso TypeOf arg Is Boolean Then Return If(CBool(arg), "TRUE", "FALSE")
            Return CTypeDynamic(arg, type)
        End Function
    End Class

End Namespace
