Imports NPOI.HSSF.UserModel

''' <summary>The input sheets that the tests load, written as .xls files as a user would have them.</summary>
Friend Module Sheets
    ''' <summary>Policy A has three states, policy B two; B's rows leave the third probability empty.</summary>
    Friend ReadOnly Policy As String() = {
        "政策,状態,値,工法,費用,補修後,P1,P2,P3",
        "A,1,1,点検,0,1,0.5,0.5,0",
        "A,2,2,補修,100,1,0,0.5,0.5",
        "A,3,3,更新,300,1,0,0,1",
        "B,1,1,点検,0,1,0.8,0.2",
        "B,2,2,補修,50,1,0,1"}
    ''' <summary>
    ''' Every member keeps its state from year to year, so a run's outcome is exact. Repairs cost
    ''' 100 and 300 yen (A) and 50 and 200 yen (B); LCC ranks A's state-2 repair above B's, 重要度
    ''' the other way round (B's states have the smaller values).
    ''' </summary>
    Friend ReadOnly Steady As String() = {
        "政策,状態,値,工法,費用,補修後,P1,P2,P3",
        "A,1,1,点検,0,1,1,0,0",
        "A,2,2,補修,100,1,0,1,0",
        "A,3,3,更新,300,1,0,0,1",
        "B,1,1,点検,0,1,1,0,0",
        "B,2,1,補修,50,1,0,1,0",
        "B,3,1,更新,200,1,0,0,1"}
    ''' <summary>Three members of kind 桁 (policy A) and two of kind 床版 (policy B).</summary>
    Friend ReadOnly Condition As String() = {
        "部材,健全度,最悪,政策",
        "桁,1,1,A",
        "桁,2,2,A",
        "床版,1,1,B",
        "桁,3,3,A",
        "床版,2,2,B"}

    ''' <summary>A path in the temporary folder where no file is yet.</summary>
    Friend Function NewPath() As String
        Return IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xls")
    End Function

    ''' <summary>The sheet names of an .xls, in order.</summary>
    Friend Function SheetNames(ByVal path As String) As String()
        Using file = IO.File.OpenRead(path)
            Dim book As New HSSFWorkbook(file)
            Return Enumerable.Range(0, book.NumberOfSheets).Select(Function(i) book.GetSheetName(i)).ToArray()
        End Using
    End Function

    ''' <summary>Writes Sheet1 of a new .xls: one comma-separated line a row, numbers as numeric cells.</summary>
    Friend Function Xls(ByVal ParamArray lines() As String) As String
        Dim path = NewPath()
        Dim book As New HSSFWorkbook
        Dim sheet = book.CreateSheet("Sheet1")
        For r = 0 To lines.Length - 1
            Dim row = sheet.CreateRow(r)
            Dim cells = lines(r).Split(","c)
            For c = 0 To cells.Length - 1
                Dim number As Double
                If Double.TryParse(cells(c), number) Then
                    row.CreateCell(c).SetCellValue(number)
                ElseIf cells(c) <> "" Then
                    row.CreateCell(c).SetCellValue(cells(c))
                End If
            Next
        Next
        Using file = IO.File.Create(path)
            book.Write(file)
        End Using
        Return path
    End Function
End Module
