' A variant of CsvSerializer's parser that tolerates bad rows. Header names are used unchanged,
' and any exception while building a row drops that row before the loop moves to the next read.
Imports Microsoft.VisualBasic.FileIO
Imports System.IO

Public Class SafeCsvSerializer
	Implements ISerializer

	#Region "ISerializer"

	Public Function Deserialize(ByRef oStreamReader As StreamReader) As System.Data.DataTable Implements ISerializer.Deserialize

		Dim dtDeserialize = New DataTable
		Using oParser As New FileIO.TextFieldParser(oStreamReader)
			oParser.TextFieldType = FieldType.Delimited
			oParser.Delimiters = New String() {","}

			If (oParser.EndOfData) Then Return Nothing

			Dim asColumns = oParser.ReadFields

			For Each sColumn In asColumns
				Dim oColumn = New DataColumn(sColumn, GetType(String)) With {.DefaultValue = String.Empty}
				dtDeserialize.Columns.Add(oColumn)
			Next

			While (Not oParser.EndOfData)
				'Process row
				Try
					Dim asFields = oParser.ReadFields
					Dim drNewRow = dtDeserialize.NewRow
					Dim iTopColumn = asFields.GetUpperBound(0)

					For i = 0 To iTopColumn
						' Besides the line-feed normalization, apostrophes become double quotes
						' and # becomes a comma, in that order.
						Dim sValue = Text.RegularExpressions.Regex.Replace(asFields(i).ToString.Replace("""", """").Replace("'", """").Replace("#", ",").Replace("�", "_"), "(?<!\r)\n", Environment.NewLine)
						drNewRow.Item(i) = If(asFields(i) Is Nothing, String.Empty, sValue)
					Next
					dtDeserialize.Rows.Add(drNewRow)
				Catch ex As Exception
				End Try
			End While
		End Using

		Return dtDeserialize

	End Function

	#End Region

End Class
