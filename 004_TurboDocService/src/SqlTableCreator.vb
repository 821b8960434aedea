' Builds a SQL Server CREATE TABLE statement from a DataTable's columns and primary key, then runs
' it through the assigned ClsDBAdoNet connection. Each column's SQL type comes from the SQLGetType
' overloads, which map .NET type names to SQL types. A column whose type maps to an empty string
' is left out of the statement. ConnectionDB must be set before CreateFromDataTable is called,
' because that method passes the built SQL and 0 to ExecuteSql.
Imports TurboDocService.DBAdoNet
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient

Public Class SqlTableCreator
	Private oConnection As ClsDBAdoNet

	Public Property ConnectionDB() As ClsDBAdoNet
		Get
			Return oConnection

		End Get
		Set(ByVal Value As ClsDBAdoNet)
			oConnection = Value

		End Set
	End Property
	Public Function CreateFromDataTable(ByVal table As DataTable)
		Dim sSql As String = SqlTableCreator.GetCreateFromDataTableSQL(table.TableName, table)

		Return oConnection.ExecuteSql(sSql, 0)

	End Function
	Private Shared Function EscapeName(ByVal name As String) As String
		If name Is Nothing Then
			Return name
		End If
		' Doubling each closing bracket keeps a name valid inside square brackets, so a]b becomes
		' [a]]b].
		Return name.Replace("]", "]]")
	End Function
	Public Shared Function GetCreateFromDataTableSQL(ByVal tableName As String, ByVal table As DataTable) As String
		Dim sSql As String
		Dim col As DataColumn
		Dim colPk As DataColumn
		Try

			sSql = "CREATE TABLE [" & EscapeName(tableName) & "] (" & Chr(10)
			For Each col In table.Columns
				If SQLGetType(col) <> "" Then
					sSql = sSql & "[" & EscapeName(col.ColumnName) & "] " & SQLGetType(col) & IIf(Not col.AllowDBNull, " Not Null ", "") & "," & Chr(10)
				End If
			Next
			' Strips the trailing comma and newline left by the last column before the key clause
			' is added.
			sSql = sSql.TrimEnd(",", Chr(10)) & Chr(10)
			' Add PK
			If table.PrimaryKey.Length > 0 Then
				sSql = sSql & "CONSTRAINT [PK_" & EscapeName(tableName) & "] PRIMARY KEY CLUSTERED ("
				For Each colPk In table.PrimaryKey
					sSql = sSql & "[" & EscapeName(colPk.ColumnName) & "],"
				Next

				' Finish PK
				sSql = sSql.TrimEnd(",") & "))" & Chr(10)

			Else
				sSql = sSql.TrimEnd(",") & ")" & Chr(10)
			End If
			Return sSql

		Catch excpt As Exception
			' Any exception yields an empty string, and CreateFromDataTable still hands that
			' string to ExecuteSql.
			Return ""

		End Try

	End Function

	Public Shared Function SQLGetType(ByVal type As Object, ByVal columnSize As Integer, ByVal numericPrecision As Integer, ByVal numericScale As Integer) As String
		Dim sType As String = type.ToString
		Select Case sType
			Case "System.String"
				' Default to a 255 column
				Return "VARCHAR(" & If(columnSize = -1, 255, columnSize) & ")"
			Case "System.Decimal"
				If numericScale > 0 Then
					Return "DECIMAL(" & numericPrecision & "," & numericScale & ")"
				Else
					' With scale 0, the integer type follows precision: 12 gives BIGINT and 9
					' gives INT.
					If numericPrecision >= 10 Then
						Return "BIGINT"
					Else
						Return "INT"
					End If
				End If
			Case "System.Double", "System.Single"
				Return "REAL"
			Case "System.Int64"
				Return "BIGINT"
			Case "System.Int16", "System.Int32"
				Return "INT"
			Case "System.DateTime"
				Return "DATETIME"
			Case "System.Byte"
				Return "INT"
			Case "System.Boolean"
				Return "Bit"
			' An empty result marks an unmapped type, and GetCreateFromDataTableSQL skips that
			' column.
			Case Else
				Return ""

		End Select

	End Function
	Public Shared Function SQLGetType(ByVal schemaRow As DataRow) As String
		' The schema row must hold DataType, ColumnSize, NumericPrecision and NumericScale, and
		' any size value that fails to parse as an integer throws.
		Return SQLGetType(schemaRow("DataType"), Integer.Parse(schemaRow("ColumnSize").ToString), Integer.Parse(schemaRow("NumericPrecision").ToString), Integer.Parse(schemaRow("NumericScale").ToString))

	End Function
	Public Shared Function SQLGetType(ByVal column As DataColumn) As String
		Try

			' Precision 10 and scale 2 are fixed here, so every Decimal column maps to DECIMAL(10,2).
			Return SQLGetType(column.DataType, column.MaxLength, 10, 2)

		Catch excpt As Exception
			Return ""

		End Try
	End Function

End Class
