' Stand-in for Excel automation behind CreateObject("Excel.Application"), which can't be had here
' (no Excel, no COM). CreateObject makes this class through its ProgId, and the program drives it
' late-bound as it would drive Excel: a new workbook of three sheets, sheets added, deleted and
' named, cells and ranges filled. SaveAs writes the workbook as a real .xls through NPOI, numbers as
' numeric cells and other values as text.
Imports System.Collections.Generic

Namespace Excel
    <System.Runtime.InteropServices.ProgId("Excel.Application")>
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks

        ''' <summary>Nothing to release: the workbooks live in this process.</summary>
        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        ''' <summary>A new workbook opens with Sheet1, Sheet2 and Sheet3, as Excel opens one.</summary>
        Public Function Add() As Workbook
            Dim book As New Workbook
            For i = 1 To 3
                book.Worksheets.Add()
            Next
            Return book
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Worksheets As New Sheets(Me)

        Public Sub SaveAs(ByVal filename As String)
            Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook
            For Each sheet In Worksheets.List
                Dim written = book.CreateSheet(sheet.Name)
                For Each cell In sheet.Values
                    Dim row = If(written.GetRow(cell.Key.Item1), written.CreateRow(cell.Key.Item1))
                    Dim value = cell.Value
                    If TypeOf value Is Byte OrElse TypeOf value Is Short OrElse TypeOf value Is Integer OrElse TypeOf value Is Long _
                        OrElse TypeOf value Is Single OrElse TypeOf value Is Double OrElse TypeOf value Is Decimal Then
                        row.CreateCell(cell.Key.Item2).SetCellValue(CDbl(value))
                    ElseIf value IsNot Nothing AndAlso value IsNot DBNull.Value Then
                        row.CreateCell(cell.Key.Item2).SetCellValue(value.ToString())
                    End If
                Next
            Next
            Using file = IO.File.Create(filename)
                book.Write(file)
            End Using
        End Sub
    End Class

    Public Class Sheets
        Friend ReadOnly List As New List(Of Worksheet)
        Private ReadOnly book As Workbook
        Private made As Integer

        Friend Sub New(ByVal book As Workbook)
            Me.book = book
        End Sub

        ''' <summary>1-based, as Excel counts sheets.</summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As Worksheet
            Get
                Return List(index - 1)
            End Get
        End Property

        ''' <summary>One more sheet, named SheetN with the next unused number.</summary>
        Public Function Add() As Worksheet
            made += 1
            Dim sheet As New Worksheet(book) With {.Name = "Sheet" & made}
            List.Add(sheet)
            Return sheet
        End Function
    End Class

    Public Class Worksheet
        Private ReadOnly book As Workbook
        Public Property Name As String
        ''' <summary>Cell values by 0-based (row, column).</summary>
        Friend ReadOnly Values As New Dictionary(Of Tuple(Of Integer, Integer), Object)

        Friend Sub New(ByVal book As Workbook)
            Me.book = book
        End Sub

        Public Sub Delete()
            book.Worksheets.List.Remove(Me)
        End Sub

        ''' <summary>The index-th cell counted across row 1.</summary>
        Public Function Cells(ByVal index As Integer) As Range
            Return New Range(Me, 0, index - 1, 1, 1)
        End Function

        ''' <summary>One cell in A1 notation, such as "A2".</summary>
        Public Function Range(ByVal address As String) As Range
            Dim letters = address.TakeWhile(AddressOf Char.IsLetter).ToArray()
            Dim column = letters.Aggregate(0, Function(sum, letter) sum * 26 + Asc(Char.ToUpper(letter)) - Asc("A"c) + 1)
            Return New Range(Me, CInt(address.Substring(letters.Length)) - 1, column - 1, 1, 1)
        End Function
    End Class

    Public Class Range
        Private ReadOnly sheet As Worksheet
        Private ReadOnly row, column, rows, columns As Integer

        Friend Sub New(ByVal sheet As Worksheet, ByVal row As Integer, ByVal column As Integer, ByVal rows As Integer, ByVal columns As Integer)
            Me.sheet = sheet
            Me.row = row
            Me.column = column
            Me.rows = rows
            Me.columns = columns
        End Sub

        ''' <summary>The index-th cell of the range, counted along its first row.</summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As Range
            Get
                Return New Range(sheet, row, column + index - 1, 1, 1)
            End Get
        End Property

        Public Function Resize(ByVal rows As Integer, ByVal columns As Integer) As Range
            Return New Range(sheet, row, column, rows, columns)
        End Function

        ''' <summary>One value fills the range; a two-dimensional array lays over it.</summary>
        Public WriteOnly Property Value As Object
            Set(ByVal value As Object)
                Dim grid = TryCast(value, Array)
                For r = 0 To rows - 1
                    For c = 0 To columns - 1
                        sheet.Values(Tuple.Create(row + r, column + c)) =
                            If(grid Is Nothing, value, grid.GetValue(grid.GetLowerBound(0) + r, grid.GetLowerBound(1) + c))
                    Next
                Next
            End Set
        End Property
    End Class
End Namespace
