Imports System.Runtime.CompilerServices

' Lets the test assembly reach the add-in's Friend members, such as the worksheet functions'
' XLLContainer classes and My.Settings, as 001 does for its own tests.
<Assembly: InternalsVisibleTo("NorriRia.Tests")>
