' Parses comma-delimited text into a DataTable of string columns. Column names come from the first
' record, and each later record becomes one row. DefaultSerializers exposes a shared instance of
' this parser and of SafeCsvSerializer.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO

Public Class CsvSerializer
	Implements ISerializer


	#Region "ISerializer"

	Public Function Deserialize(ByRef oStreamReader As StreamReader) As System.Data.DataTable Implements ISerializer.Deserialize
		Dim dtDeserialize = New DataTable
		Using oParser As New FileIO.TextFieldParser(oStreamReader)
			oParser.TextFieldType = FieldType.Delimited
			oParser.Delimiters = New String() {","}

			' Empty input yields Nothing, not an empty table.
			If (oParser.EndOfData) Then Return Nothing

			Dim asColumns = oParser.ReadFields

			For Each sColumn As String In asColumns
				' A blank header becomes one space. A second blank header repeats that name, and
				' Columns.Add then throws.
				If String.IsNullOrEmpty(sColumn) Then sColumn = " "
				Dim oColumn = New DataColumn(sColumn, GetType(String)) With {.DefaultValue = String.Empty}
				dtDeserialize.Columns.Add(oColumn)
			Next

			While (Not oParser.EndOfData)

				Dim asFields = oParser.ReadFields
				Dim drNewRow = dtDeserialize.NewRow
				Dim iTopColumn = asFields.GetUpperBound(0)

				' Fields fill columns by position. A short record leaves the remaining columns at
				' the empty default, and a record longer than the header throws.
				For i = 0 To iTopColumn
					' Lone line feeds become Environment.NewLine, and existing CR-LF pairs stay as
					' they are.
					Dim sValue = Text.RegularExpressions.Regex.Replace(asFields(i).ToString.Replace("""", """").Replace("�", "_"), "(?<!\r)\n", Environment.NewLine)
					drNewRow.Item(i) = If(asFields(i) Is Nothing, String.Empty, sValue)
				Next

				dtDeserialize.Rows.Add(drNewRow)
			End While
		End Using

		Return dtDeserialize
	End Function

	#End Region

End Class

Public Module DefaultSerializers
	Public ReadOnly Property CsvSerializer As ISerializer = New CsvSerializer
	Public ReadOnly Property SafeCsvSerializer As ISerializer = New SafeCsvSerializer

End Module
