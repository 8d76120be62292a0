' Stand-in for the Jet OLEDB provider (Microsoft.Jet.OLEDB.4.0, Excel 8.0) behind
' System.Data.OleDb, which can't be had here. Declared under the framework's full names, so the
' program's calls reach it unchanged. It reads the named sheet of an .xls through NPOI: the
' first row gives the column names (HDR=Yes, as every caller asks), each later row is one
' DataRow, a column whose cells are all numbers reads as Double and any other as String, and
' empty cells are DBNull.
Imports NPOI.SS.UserModel

Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Public Property ConnectionString As String
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return Fill(dataSet, "Table")
        End Function

        ''' <summary>Adds the sheet's rows to the named table, made first if the DataSet lacks it.</summary>
        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Dim file = Text.RegularExpressions.Regex.Match(SelectCommand.Connection.ConnectionString, "Data Source=([^;]*)").Groups(1).Value
            Dim sheetName = Text.RegularExpressions.Regex.Match(SelectCommand.CommandText, "\[(.*)\$\]").Groups(1).Value
            Dim sheet As ISheet
            Using stream As New IO.FileStream(file, IO.FileMode.Open, IO.FileAccess.Read)
                sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(stream).GetSheet(sheetName)
            End Using
            If sheet Is Nothing Then Throw New ArgumentException("シート '" & sheetName & "' が " & file & " にありません。")

            Dim header = sheet.GetRow(0)
            Dim columns = If(header Is Nothing, 0, CInt(header.LastCellNum))
            Dim names = Enumerable.Range(0, columns).Select(Function(c) header.GetCell(c).ToString()).ToArray()
            Dim cells As New Collections.Generic.List(Of Object())
            For r = 1 To sheet.LastRowNum
                Dim row = sheet.GetRow(r)
                If row Is Nothing Then Continue For
                Dim values(columns - 1) As Object
                For c = 0 To columns - 1
                    values(c) = CellValue(row.GetCell(c))
                Next
                cells.Add(values)
            Next

            Dim table = If(dataSet.Tables.Contains(srcTable), dataSet.Tables(srcTable), dataSet.Tables.Add(srcTable))
            For c = 0 To columns - 1
                If Not table.Columns.Contains(names(c)) Then
                    Dim numeric = cells.All(Function(v) v(c) Is DBNull.Value OrElse TypeOf v(c) Is Double)
                    table.Columns.Add(names(c), If(numeric, GetType(Double), GetType(String)))
                End If
            Next
            For Each values In cells
                Dim added = table.NewRow()
                For c = 0 To columns - 1
                    added(names(c)) = values(c)
                Next
                table.Rows.Add(added)
            Next
            Return cells.Count
        End Function

        Private Shared Function CellValue(ByVal cell As ICell) As Object
            If cell Is Nothing Then Return DBNull.Value
            Dim kind = If(cell.CellType = CellType.Formula, cell.CachedFormulaResultType, cell.CellType)
            Select Case kind
                Case CellType.Numeric
                    Return cell.NumericCellValue
                Case CellType.String
                    Return If(cell.StringCellValue = "", DBNull.Value, CObj(cell.StringCellValue))
                Case CellType.Boolean
                    Return cell.BooleanCellValue.ToString()
                Case Else
                    Return DBNull.Value
            End Select
        End Function
    End Class
End Namespace
