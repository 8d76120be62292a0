''' <summary>
''' Exports DataTables to new Excel workbooks through late-bound COM automation, and keeps a
''' seven-row condition table in step with simulation settings. Both export routines copy each table
''' into a 2-D array, write column names to row 1 and the array from A2, then save and quit Excel in
''' Finally. Make_tb条件 fills the condition table from the outside values Term, Ncycle, Budget,
''' SpBudget, SpTerm, SocialRate and EstimationMethod. CommonCondition reads or writes that table by
''' fixed row position, so it relies on the row order Make_tb条件 sets.
''' </summary>
Module DataModule

    '外部出力---------------------------------------
    Public Sub xls_from_table(ByVal filename As String, ByVal tb As System.Data.DataTable)
        ' Declared as Object so Excel members bind at run time, which needs Option Strict Off.
        Dim objExcel, objWorkbook, objSheet As Object
        Dim t_columns, t_rows, k, i As Integer


        '--データテーブルから出力用配列に値を転記する
        objExcel = CreateObject("Excel.Application")
        ' Excel is released in Finally, so a failure while filling or saving still quits it.
        Try
            objWorkbook = objExcel.Workbooks.Add


            t_columns = tb.Columns.Count
            t_rows = tb.Rows.Count

            ' A 2-D array lets the whole body go to the sheet in one Range assignment; element (k,
            ' i) lands on sheet row k+2, column i+1.
            Dim vList(0 To t_rows - 1, 0 To t_columns - 1) As Object '出力リストの型

            For k = 0 To t_rows - 1
                For i = 0 To t_columns - 1
                    vList(k, i) = tb.Rows(k).Item(i)
                Next
            Next

            objSheet = objWorkbook.Worksheets(1)

            For i = 0 To t_columns - 1
                ' Cells(i+1) counts along row 1, so column 0's name goes to A1 and column 2's name
                ' to C1.
                objSheet.cells(i + 1)(1).Value = tb.Columns(i).ColumnName
            Next

            ' The target is resized to match the array; for 10 rows and 3 columns this is A2:C11.
            objSheet.Range("A2").Resize(t_rows, t_columns).Value = vList

            objWorkbook.SaveAs(filename)

        Finally
            '---------Excel 解放--------------
            objSheet = Nothing
            objWorkbook = Nothing
            objExcel.Quit()

            objExcel = Nothing
            ' Forces a collection so the COM references dropped above are finalized and Excel can
            ' exit.
            GC.Collect()
        End Try


    End Sub
    'データテーブルの配列　を　エクセルシート　に出力---------------------------------------
    Public Sub xls_from_table_adding_sheet(ByVal filename As String, ByVal tb() As System.Data.DataTable, ByVal Name() As String, ByVal HowMany As Integer)
        Dim objExcel, objWorkbook, objSheet As Object
        Dim t_columns, t_rows, k, i, j As Integer


        '--データテーブルから出力用配列に値を転記する
        objExcel = CreateObject("Excel.Application")
        ' Excel is released in Finally, so a failure while filling or saving still quits it.
        Try
            objWorkbook = objExcel.Workbooks.Add

            ' The code assumes a new workbook has three sheets: with HowMany 1, sheets 3 and then
            ' 2 are deleted; with HowMany 5, two sheets are added.
            If HowMany < 3 Then
                For i = 3 To HowMany + 1 Step -1
                    objWorkbook.Worksheets(i).Delete()
                Next
            ElseIf HowMany > 3 Then
                For i = 4 To HowMany
                    objWorkbook.Worksheets.Add()
                Next
            End If

            'データテーブルの数だけ、繰り返す--------------------------------
            For j = 0 To HowMany - 1

                ' tb and Name need at least HowMany entries; entry j fills sheet j+1.
                t_columns = tb(j).Columns.Count
                t_rows = tb(j).Rows.Count

                Dim vList(0 To t_rows - 1, 0 To t_columns - 1) As Object '出力リストの型

                For k = 0 To t_rows - 1
                    For i = 0 To t_columns - 1
                        vList(k, i) = tb(j).Rows(k).Item(i)
                    Next
                Next

                objSheet = objWorkbook.Worksheets(j + 1)


                ' Excel rejects invalid or duplicate sheet names here.
                objSheet.name = Name(j)

                For i = 0 To t_columns - 1
                    objSheet.cells(i + 1)(1).Value = tb(j).Columns(i).ColumnName
                Next

                objSheet.Range("A2").Resize(t_rows, t_columns).Value = vList
            Next

            objWorkbook.SaveAs(filename)

        Finally
            '---------Excel 解放--------------
            objSheet = Nothing
            objWorkbook = Nothing
            objExcel.Quit()

            objExcel = Nothing
            GC.Collect()
        End Try


    End Sub
    '---------------------------------------
    Public Sub Make_tb条件(ByRef tb1 As DataTable)
        'データテーブル tb1 の作成

        tb1 = New DataTable

        With tb1.Columns
            .Add("項目", GetType(String))
            ' Adding by name alone makes a String column, so the numbers below are stored as text.
            .Add("値")
        End With

        With tb1.Rows
            ' The row order is the index contract that CommonCondition uses: rows 0 to 6.
            .Add(New Object() {"シミュレーション期間(年)", Term})
            .Add(New Object() {"試行回数", Ncycle})
            .Add(New Object() {"通常予算(万円)", Budget})
            .Add(New Object() {"特別予算(万円)", SpBudget})
            .Add(New Object() {"特別期間(年)", SpTerm})
            ' The percentage keeps its fraction; for example, a rate of 0.045 is stored as 4.5.
            .Add(New Object() {"割引率(％)", SocialRate * 100})
            .Add(New Object() {"順位付け", EstimationMethod})
        End With

    End Sub

    Public Sub CommonCondition(ByRef tb As System.Data.DataTable, ByRef tTerm As Integer, _
                               ByRef tCycle As Integer, ByRef tBudget As Integer, ByRef tSpBudget As Integer, _
                               ByRef tSpTerm As Integer, ByRef tSocialRate As Double, _
                               ByRef tEstimationMethod As String, ByVal FromTable As Boolean)

        ' True copies the table into the ByRef arguments; False overwrites existing rows, so the
        ' table must already have seven rows.
        If FromTable Then
            With tb
                ' CInt rounds fractional text half to even, for example "2.5" gives 2.
                tTerm = CInt(.Rows(0)(1))
                tCycle = CInt(.Rows(1)(1))
                tBudget = CInt(.Rows(2)(1))
                tSpBudget = CInt(.Rows(3)(1))
                tSpTerm = CInt(.Rows(4)(1))
                ' The percentage text converts back to a fraction, for example "4.5" gives 0.045.
                tSocialRate = .Rows(5)(1) / 100
                tEstimationMethod = CStr(.Rows(6)(1))
            End With

        Else
            With tb
                .Rows(0)(1) = tTerm
                .Rows(1)(1) = tCycle
                .Rows(2)(1) = tBudget
                .Rows(3)(1) = tSpBudget
                .Rows(4)(1) = tSpTerm
                ' Stored as a percentage again, matching Make_tb条件.
                .Rows(5)(1) = tSocialRate * 100
                .Rows(6)(1) = tEstimationMethod
            End With

        End If
    End Sub

End Module
