' Simulates, year by year, how structural members deteriorate at random and are repaired within a
' yearly budget, then charts the results averaged over many repeated cycles. Process gates the
' steps in order. A policy workbook is read into Bds. A state workbook follows, whose rows become
' elem and whose per-type data fills 部材種情報 and the transition table pi. The condition dialog then
' sets the run settings, and 優先順位の決定 scores every member state. Each run repeats Term years for
' Ncycle cycles, ranking repair candidates, spending the budget in rank order and appending one
' row per year to the result tables. Results can be saved as a five-sheet workbook or charted, and
' the charts read only the z-prefixed fields, so a fresh run and a reloaded workbook are drawn the
' same way.
Option Explicit On

Imports System.IO
Imports System.Data.OleDb
Imports Simulation1.MySpace

Public Class MainForm
    ''' <summary>
    ''' Per-type data, every array indexed by type number from 0 to 部材種別数; JMAX holds the highest
    ''' 0-based state, so a type with five states stores 4.
    ''' </summary>
    Private Structure 部材種情報格納
        Public name() As String   '部材種ごとの名前
        Public method() As String   '部材種ごとの補修政策
        Public JMAX() As Integer    '部材種ごとの対策工法数（状態数－１）
        Public Amount() As Integer  '部材種ごとの数
    End Structure
    ''' <summary>
    ''' Current step: -1 while a file is read or a run is going, with all step buttons disabled,
    ''' then 0 to 4 as each step finishes; プロセスボタンの表示 enables the buttons up to this value.
    ''' </summary>
    Private Process As Integer          '操作工程を示す変数

    Private 部材種情報 As 部材種情報格納     '部材種の初期情報（機関からもらう情報）
    ''' <summary>
    ''' Highest type index rather than a count: three types give 2, and every loop over types runs 0
    ''' To this value.
    ''' </summary>
    Private 部材種別数 As Integer
    ''' <summary>
    ''' Likewise the highest member index, one less than the number of state rows.
    ''' </summary>
    Private Nindex As Integer       '選択部材数
    ''' <summary>
    ''' Largest JMAX over all types, used to size pi and the score buffers so the type with the most
    ''' states fits.
    ''' </summary>
    Private 健全度 As Integer
    ''' <summary>
    ''' One entry per state row, in the same order as the rows of dv状態, which the run relies on when
    ''' it resets states by row number.
    ''' </summary>
    Private elem() As buzai         '選択部材の情報ベース
    ''' <summary>
    ''' pi(type, from, to) is the one-year probability of moving between 0-based states; entries
    ''' beyond a type's own JMAX stay 0.
    ''' </summary>
    Private pi(,,) As Double        '劣化推移確率
    ''' <summary>
    ''' Starts True so the first run does not ask about unsaved results.
    ''' </summary>
    Private blreserve As Boolean    '保存したか否か
    Private blcul As Boolean        '計算をしたか否か

    Private Bds As DataSet              'すべてのデータを格納するDataSet
    Private dv政策, dv状態 As DataView  '政策と状態のデータ（初期入力データ）
    ''' <summary>
    ''' Column of the policy sheet holding the measure name for each state row.
    ''' </summary>
    Private Const 対策工法列 As Integer = 3
    ''' <summary>
    ''' First column of the transition probabilities; the probability of moving to state i sits in
    ''' this column plus i.
    ''' </summary>
    Private Const 推移確率始点列 As Integer = 6
    ''' <summary>
    ''' Row index in a reloaded 条件設定 sheet where the per-type rows begin.
    ''' </summary>
    Private Const 対象部材行 As Integer = 8

    '保存のためのデータテーブル
    Private tb条件 As DataTable         '計算条件
    Private tb健全度分布 As DataTable   '計算結果
    Private tb費用分布 As DataTable
    Private tb達成度 As DataTable
    Private tb優先順位 As DataTable
    Private tbchart As DataTable
    ''' <summary>
    ''' Set once a saved workbook has been drawn; TabControl2_SelectedIndexChanged uses it to decide
    ''' whether bt_Select may show.
    ''' </summary>
    Private bl既存読込み As Boolean
    Private bl達成グラフ As Boolean     '達成度のグラフをたてたことがあるか

    Private Const Nsheet As Integer = 5 '計算結果の数
    ''' <summary>
    ''' sName gives both the sheet names written on save and the sheets read back on reload, in the
    ''' same order as Table_Relation1 places the tables.
    ''' </summary>
    Private sName(Nsheet - 1) As String
    '既存データのデータテーブル
    Private zNcycle, zTerm, zSpTerm, zBudget, zSpBudget As Integer
    Private zSocialRate As Double
    Private zEstimationMethod As String
    Private z部材種情報 As 部材種情報格納
    Private z部材種別数 As Integer
    Private zNindex As Integer
    Private z健全度分布 As DataTable
    ''' <summary>
    ''' Year shown in the priority grid, kept between 1 and 5 by the up and down buttons.
    ''' </summary>
    Private 優先year As Integer
    Private dv優先順位 As DataView
    Private 年度項目 As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Leaves only the first step available and hides every chart and the priority view until
    ''' results are drawn.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Process = 0         '初期状態
        プロセスボタンの表示(Process) 'はじめは「補修政策の読み込み」のみできるようにする
        lb_Process.Text = "補修政策を読み込んでください．"
        ProgressBar1.Visible = False
        blreserve = True
        bt_NewOutput.Enabled = False
        ' These names become sheet names on save and are looked up again on reload, so they must
        ' stay in step with the saved workbooks.
        sName(0) = "条件設定"
        sName(1) = "健全度分布"
        sName(2) = "費用分布"
        sName(3) = "補修政策達成度"
        sName(4) = "優先順位"

        bl既存読込み = False
        bl達成グラフ = False
        条件初期 = False
        Chart_Stay.Visible = False
        Chart_Cost.Visible = False
        Chart_repair.Visible = False
        pl_btYear.Visible = False
        DG優先順位.Visible = False
        bt_Select.Visible = False
    End Sub

    ''' <summary>
    ''' Fills the caller's array with the five result tables in the order of sName, so each table is
    ''' written to the sheet of that name.
    ''' </summary>
    Private Sub Table_Relation1(ByVal Mtb() As DataTable)
        Mtb(0) = tb条件
        Mtb(1) = tb健全度分布
        Mtb(2) = tb費用分布
        Mtb(3) = tb達成度
        Mtb(4) = tb優先順位
    End Sub

    ''' <summary>
    ''' Reads Sheet1 of the chosen workbook as the repair policy, one row per state of each policy,
    ''' with the policy name in column 0. A new DataSet is made each time, so any state table read
    ''' earlier is dropped and the state workbook must be read again, which Process = 1 enforces.
    ''' </summary>
    Private Sub 補修政策の読み込み(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_InputStrategy.Click
        Dim MyCon As New OleDbConnection
        Dim MyAdapter As New OleDbDataAdapter
        Dim MyCommand As New OleDbCommand
        Dim SaveMes As String = ""
        Dim FullPathName As String
        Dim sPath As String
        lb_Process.Text = "補修政策を読み込んでください．"
        sPath = Directory.GetCurrentDirectory()

        With OpenFileDialog1
            .Filter = "Microsoft Excel ブック (*.xls)|*.xls"
            .InitialDirectory = sPath
            If .ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If
            FullPathName = Path.GetFullPath(.FileName)
        End With
        ' Disables every step while the file is read.
        Process = -1
        プロセスボタンの表示(Process)
        Try

            'DataSetの生成
            Bds = New DataSet
            'データ接続のプロバイダの設定, データソースの設定 
            MyCon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                     FullPathName & ";Extended Properties=""Excel 8.0; HDR=Yes"""
            'コマンドオブジェクトの設定
            With MyCommand
                ' HDR=Yes makes the first sheet row the column names, so the code below reaches
                ' columns by position or by those names.
                .CommandText = "Select * From [Sheet1$]"
                .Connection = MyCon
            End With
            'アダプタオブジェクトにコマンドオブジェクトを設定
            MyAdapter.SelectCommand = MyCommand
            'データセットにデータを格納DataSetの初期設定が終了
            MyAdapter.Fill(Bds, "Strategy")
        Catch ex As Exception
            SaveMes = ex.Message
            Exit Try
        End Try
        ' On success the view wraps the only table, "Strategy"; on failure the earlier step is
        ' restored and the message is shown.
        If SaveMes = "" Then
            dv政策 = New DataView
            dv政策.Table = Bds.Tables(0)
        End If

        If SaveMes <> "" Then
            MessageBox.Show(SaveMes)
            Process = 0
            プロセスボタンの表示(Process)
            Exit Sub
        End If
        Process = 1
        プロセスボタンの表示(Process)
        DG表示.DataSource = dv政策
        lb_Process.Text = "現状を読み込んでください．"
    End Sub


    ''' <summary>
    ''' Reads the current state of every member from Sheet1: column 0 is the type name, columns 1
    ''' and 2 the current and worst 1-based state, column 3 the policy name. It then derives the
    ''' type data and builds elem, and a failure at any stage returns to step 1.
    ''' </summary>
    Private Sub bt_InputRankState_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_InputRankState.Click
        Dim MyCon As New OleDbConnection
        Dim MyAdapter As New OleDbDataAdapter
        Dim MyCommand As New OleDbCommand
        Dim SaveMes As String = ""
        Dim FullPathName As String
        Dim sPath As String
        lb_Process.Text = "現状を読み込んでください．"
        sPath = Directory.GetCurrentDirectory()

        With OpenFileDialog1
            .Filter = "Microsoft Excel ブック (*.xls)|*.xls"
            .InitialDirectory = sPath
            If .ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If
            FullPathName = Path.GetFullPath(.FileName)
        End With
        Process = -1
        プロセスボタンの表示(Process)
        Try
            'データ接続のプロバイダの設定, データソースの設定
            MyCon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                      FullPathName & ";Extended Properties=""Excel 8.0; HDR=Yes"""
            'コマンドオブジェクトの設定
            With MyCommand
                .CommandText = "Select * From [Sheet1$]"
                .Connection = MyCon
            End With
            'アダプタオブジェクトにコマンドオブジェクトを設定
            MyAdapter.SelectCommand = MyCommand
            'データセットにデータを格納
            If Bds.Tables.Contains("Rank") Then Bds.Tables.Remove("Rank")
            MyAdapter.Fill(Bds, "Rank")

        Catch ex As Exception
            SaveMes = ex.Message
            Exit Try
        End Try
        If SaveMes = "" Then
            dv状態 = New DataView
            dv状態.Table = Bds.Tables(1)

            初期設定１(SaveMes) '必要項目のみ抽出
            ' 初期設定２ runs only when 初期設定１ found a policy for every type, since it reads the JMAX
            ' values and type names that 初期設定１ stores.
            If SaveMes = "" Then
                初期設定２(SaveMes) '必要情報をいれる
            End If
        End If

        If SaveMes <> "" Then
            MessageBox.Show(SaveMes)
            Process = 1
            プロセスボタンの表示(Process)
            Exit Sub
        End If

        '終了時の処理
        Process = 2
        プロセスボタンの表示(Process)
        ' Clears the filter 初期設定１ leaves, so the grid and later row lookups see every row.
        dv状態.RowFilter = ""
        DG表示.DataSource = dv状態
        lb_Process.Text = "シミュレーション条件を設定してください．"
    End Sub

    ''' <summary>
    ''' Finds the distinct type names by repeatedly filtering out names already found, counts
    ''' members per type, then reads each type's policy rows to get its number of states and its
    ''' transition probabilities. The first member of a type decides which policy supplies that
    ''' type's data.
    ''' </summary>
    Private Sub 初期設定１(ByRef mes As String)
        '部材種の情報を引き受ける.
        Dim i, j As Integer
        Dim i1 As Integer

        Nindex = dv状態.Table.Rows.Count - 1    '状態数のデータ数
        Dim buzai(Nindex + 1) As String
        buzai(0) = dv状態(0)(0)
        ' The slot after the last row's temporarily holds the column-0 name used in the
        ' filters. The ReDim below clears it.
        buzai(Nindex + 1) = dv状態.Table.Columns(0).ColumnName
        Dim tempFilter As String = buzai(Nindex + 1) & "<>'" & buzai(0) & "'"
        '部材種の名前を求める
        Dim temp As String
        ' Each pass takes the first row whose name is not yet listed. With names A, A, B, C, pass
        ' 1 finds B, pass 2 finds C, pass 3 finds no row and exits with i = 3, so 部材種別数 = 2; if
        ' every row is distinct the loop ends with i = Nindex + 1.
        For i = 1 To Nindex
            dv状態.RowFilter = tempFilter
            If dv状態.Count = 0 Then
                Exit For
            End If
            temp = dv状態(0)(0)
            buzai(i) = temp
            tempFilter = tempFilter & " and " & buzai(Nindex + 1) & "<>'" & temp & "'"
        Next
        部材種別数 = i - 1
        '部材種ごとの数を求める.
        Dim amt(部材種別数) As Integer
        ' Rows of the same type need not be adjacent; the filter counts them wherever they are.
        For i = 0 To 部材種別数
            dv状態.RowFilter = buzai(Nindex + 1) & "='" & buzai(i) & "'"
            amt(i) = dv状態.Count
        Next
        '名前の抽出
        Dim name(部材種別数) As String
        Dim JMAX(部材種別数) As Integer
        For i = 0 To 部材種別数
            name(i) = buzai(i)
        Next

        ' The same array is reused to hold each type's policy name.
        ReDim buzai(部材種別数)

        部材種情報.name = name
        部材種情報.Amount = amt

        '対策工法数を求める
        tempFilter = dv政策.Table.Columns(0).ColumnName
        temp = dv状態.Table.Columns(0).ColumnName

        ' The policy has one row per state, so a policy with five rows gives JMAX 4; a type whose
        ' policy has no rows stops here with a message.
        For i = 0 To 部材種別数
            dv状態.RowFilter = temp & "=" & "'" & 部材種情報.name(i) & "'"
            buzai(i) = dv状態(0)(3)
            dv政策.RowFilter = tempFilter & "=" & "'" & buzai(i) & "'"
            If dv政策.Count = 0 Then
                mes = "政策が足りません．"
                Exit Sub
            End If
            JMAX(i) = dv政策.Count - 1
        Next
        部材種情報.method = buzai
        部材種情報.JMAX = JMAX
        健全度 = 部材種情報.JMAX(0)

        For i = 1 To 部材種別数
            If 部材種情報.JMAX(i) > 健全度 Then
                健全度 = 部材種情報.JMAX(i)
            End If
        Next

        ReDim pi(部材種別数, 健全度, 健全度)
        Array.Clear(pi, 0, pi.Length)       '配列の初期化
        ' Row j of the filtered policy is from-state j and column 推移確率始点列 + i is to-state i, so
        ' the policy rows must appear in state order.
        For i1 = 0 To 部材種別数
            tempFilter = dv政策.Table.Columns(0).ColumnName
            dv政策.RowFilter = tempFilter & "='" & 部材種情報.method(i1) & "'"
            For j = 0 To 部材種情報.JMAX(i1)
                For i = 0 To 部材種情報.JMAX(i1)
                    pi(i1, j, i) = dv政策(j)(推移確率始点列 + i)
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Builds one elem per state row, copying its type and policy name, and fills per state the
    ''' measure name, cost and 0-based post-repair state from the policy rows. A member whose policy
    ''' is missing stops the build with a message.
    ''' </summary>
    Private Sub 初期設定２(ByRef mes As String)
        '条件を初期化
        Dim i, j, i1 As Integer
        dv政策.RowFilter = ""
        dv状態.RowFilter = ""

        ReDim elem(Nindex)

        For i = 0 To Nindex
            elem(i) = New buzai

            With elem(i)
                .kind = dv状態.Table.Rows(i)(0)
                .way = dv状態.Table.Rows(i)(3)
            End With
            '政策が示されているかどうか確認する．
            Dim temp As String
            temp = dv政策.Table.Columns(0).ColumnName
            dv政策.RowFilter = temp & "='" & elem(i).way & "'"
            If dv政策.Count = 0 Then
                mes = elem(i).way & "の政策が見当たりません"
                Exit Sub
            End If
            ' prob is the type index that selects the member's slice of pi; every name here was
            ' collected by 初期設定１, so the lookup finds it.
            i1 = 部材種番号(elem(i).kind)
            elem(i).MAXJ = 部材種情報.JMAX(i1)
            elem(i).prob = i1

            For j = 0 To 部材種情報.JMAX(i1)
                elem(i).補修name(j) = dv政策(j)(対策工法列)
                elem(i).cost(j) = dv政策(j)(4)
                ' Column 5 holds the 1-based state after repair; the default member of elem(i)
                ' stores it 0-based and is read later as elem(i)(state).
                elem(i)(j) = dv政策(j)(5) - 1
            Next
            'elem(i).LCCの算定は後

        Next
        dv政策.RowFilter = ""
        dv状態.RowFilter = ""
    End Sub

    ''' <summary>
    ''' Opens the condition dialog; the run settings it sets are shown here only after OK, and the
    ''' scores are then recomputed so they match the chosen method and rate.
    ''' </summary>
    Private Sub bt_Condition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_Condition.Click
        Dim condition As シミュレーション条件
        Dim CRes As DialogResult
        condition = New シミュレーション条件
        lb_Process.Text = "シミュレーション条件を設定してください．"
        CRes = condition.ShowDialog()

        If CRes = Windows.Forms.DialogResult.OK Then
            lb_term.Text = Term.ToString & "年"
            lb_cycle.Text = Ncycle.ToString & "回"
            lb_budget.Text = Budget.ToString & "万円"
            lb_spbudget.Text = SpBudget.ToString & "万円"
            lb_spterm.Text = SpTerm.ToString & "年間"
            ' SocialRate is a fraction, so 0.04 shows as 4％.
            lb_rate.Text = (SocialRate * 100).ToString & "％"
            lb_Method.Text = EstimationMethod & "型"

            優先順位の決定()            '順位付け法
            gb_条件設定.Visible = True
            Process = 3
            プロセスボタンの表示(Process)
            lb_Process.Text = "シミュレーション可能な状態になりました．"
        End If
    End Sub

    ''' <summary>
    ''' Gives every member a score per state, stored in its LCC property, which 優先順位付け uses to order
    ''' repair candidates. With EstimationMethod "LCC" the score is a discounted gain per unit of
    ''' cost; otherwise it comes from the policy's column 2 alone.
    ''' </summary>
    Private Sub 優先順位の決定()

        Dim i, j, j2, k, 最大値 As Integer
        Dim filter As String
        Dim LCC As Double()
        Dim LCC_tmp As Double()
        Dim retu As Double
        Dim r As Double

        If EstimationMethod = "LCC" Then
            ReDim LCC_tmp(健全度)
            ReDim LCC(健全度)
            ' With SocialRate 0.04, retu = 1/1.04 ≈ 0.9615, the factor that brings a cost one year
            ' ahead to present value.
            retu = 1 / (1 + SocialRate)        '割引率に応じた現在価値への割引

            For i = 0 To Nindex
                With elem(i)
                    filter = dv政策.Table.Columns(0).ColumnName
                    dv政策.RowFilter = filter & "='" & .way & "'"
                    'bcの算定
                    For j = 0 To .MAXJ - 1
                        ' Column 2 of the policy row for each state below the worst.
                        LCC_tmp(j) = dv政策(j)(2)
                    Next
                    For j = 0 To .MAXJ
                        ' First pass: the cost of the measure now plus the discounted column 2
                        ' value of the state it leaves the member in.
                        .LCC(j) = .cost(j) + retu * LCC_tmp(elem(i)(j)) '現在価値への割引
                    Next
                    ' For each state with a repair cost, r is the discounted expected cost of
                    ' waiting one year, summed over the states j2 the member may move to, each
                    ' taken as its cost plus the discounted first-pass value after repair. The
                    ' score is how far r exceeds the first-pass value after repairing now, per
                    ' unit of cost: r = 150, value 30 and cost 100 give (150 − 30) / 100 = 1.2.
                    ' States without a cost score 0.
                    For j = 0 To .MAXJ
                        If .cost(j) = 0 Then
                            LCC(j) = 0
                        Else
                            r = 0
                            For j2 = j To .MAXJ
                                r = r + pi(.prob, j, j2) * (.cost(j2) + retu * .LCC(elem(i)(j2)))
                            Next
                            r = retu * r
                            LCC(j) = (r - .LCC(elem(i)(j))) / .cost(j)   'bcの現在価値への割引
                        End If
                    Next
                    ' Scores are collected in LCC() and copied only afterwards, because the
                    ' loop above still reads the first-pass values of other states through
                    ' the LCC property.
                    For j = 0 To .MAXJ
                        .LCC(j) = LCC(j)
                    Next
                End With
            Next
        Else
            ' Ranking method: the largest column 2 value over all policy rows is found by sorting
            ' once, then each state scores 最大値 − value + 1. With a maximum of 5, a value of 3
            ' scores 3 and a value of 5 scores 1, so smaller values rank first. The worst state
            ' gets no score, as 優先順位付け places such members first without sorting.
            filter = dv政策.Table.Columns(2).ColumnName
            dv政策.Sort = filter & " DESC"
            最大値 = dv政策(0)(2)   'A^の最大値
            dv政策.Sort = ""
            For i = 0 To Nindex
                With elem(i)
                    filter = dv政策.Table.Columns(0).ColumnName
                    dv政策.RowFilter = filter & "='" & .way & "'"
                    For k = 0 To .MAXJ - 1
                        .LCC(k) = 最大値 - dv政策(k)(2) + 1
                    Next
                End With
            Next
        End If
        dv政策.RowFilter = ""
    End Sub

    ''' <summary>
    ''' Runs Ncycle independent cycles of Term years. Each cycle restarts from the states in dv状態,
    ''' while one Random instance carries on across cycles so the cycles differ. The result tables
    ''' are rebuilt first, so a new run replaces the previous result.
    ''' </summary>
    Private Sub bt_Calculation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_Calculation.Click
        Dim i, j As Integer
        Dim myrand As Random
        Dim temp As Integer = 0
        '計算結果を保存したかどうかを聞く．
        If blreserve = False Then
            If MsgBox("前回の結果が保存されていません。シミュレーションを続けてよろしいですか？", MsgBoxStyle.OKCancel) = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If
        Process = -1                '計算をし始める
        プロセスボタンの表示(Process)
        lb_Process.Text = "計算スタート"
        Make_Datatable()

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' The bar advances once per simulated year, so it fills after Term × Ncycle steps.
        ProgressBar1.Maximum = Term * Ncycle
        ProgressBar1.Value = 0

        myrand = New Random

        For j = 1 To Ncycle
            lb_Process.Text = "シミュレーション" & j.ToString & "回目"

            For i = 0 To Nindex
                With elem(i)
                    ' States in the sheet are 1-based; elem keeps them 0-based. Row i of dv状態 must
                    ' be elem(i)'s row, which holds while its filter is empty.
                    .rank = dv状態(i)(1) - 1
                    .wrank = dv状態(i)(2) - 1
                End With
            Next
            主シミュレーション(j, myrand, temp)
        Next
        lb_Process.Text = "後処理"
        temp = temp / Ncycle / Term
        ' Builds tb条件, which records the settings and type data alongside the results.
        MemoryCondition()

        MessageBox.Show("計算が終了しました")
        lb_Process.Text = "計算終了"
        ProgressBar1.Visible = False
        blreserve = False
        bt_NewOutput.Enabled = True
        Process = 4
        プロセスボタンの表示(Process)
        lb_Process.Text = "計算終了．必要に応じて計算結果を保存してください．"
    End Sub

    ''' <summary>
    ''' One cycle: each year sets the budget, deteriorates every member, ranks the candidates,
    ''' spends the budget, then records the year. The order matters, because UpdateOutput reads the
    ''' candidate and done flags set by the two steps before it and applies the repairs.
    ''' </summary>
    Private Sub 主シミュレーション(ByVal icycle As Integer, ByRef myrand As Random, ByRef over As Integer)
        '主シミュレーション
        '   Term,Ncycle, Budget, SpBudget ,SpTerm
        Dim i, j As Integer
        Dim iplace() As Integer
        Dim ns As Integer
        Dim rand As Double
        Dim yosan As Double
        Dim jj As Integer
        ReDim iplace(Nindex)

        For i = 1 To Term   '年度ごとのシミュレーションを実施
            ProgressBar1.Value = ProgressBar1.Value + 1
            ' Budgets are entered in units of 万円, so 500 becomes 5,000,000 to match member costs.
            yosan = Budget * 10 ^ 4         '予算情報の設定
            ' The special budget is added only in years 1 to SpTerm.
            If i <= SpTerm Then
                yosan = yosan + SpBudget * 10 ^ 4    '特別予算
            End If
            '予算設定終了
            For j = 0 To Nindex
                ' Next(100001) gives 0 to 100000, so rand runs from 0 to 1 in steps of 0.00001,
                ' both ends included.
                rand = myrand.Next(100000 + 1) / 100000
                With elem(j)
                    ' Last year's flags are cleared before 優先順位付け and 修繕シミュレーション set them again.
                    .候補 = False
                    .実施 = False
                    劣化シミュレーション(rand, .rank, .prob, .MAXJ)
                    ' wrank keeps the worst state the member has reached.
                    If .rank > .wrank Then      '荒廃シミュレーション
                        .wrank = .rank
                    End If
                End With

            Next
            '対象箇所決定
            優先順位付け(iplace, ns)
            '対策工法選択ステップ
            '盛り込む予算を決定して，実施する工法を選択する．
            修繕シミュレーション(icycle, i, jj, iplace, ns, yosan)
            'シミュレート結果を必要なdatatableに書き込む
            UpdateOutput(icycle, i)
        Next
    End Sub

    ''' <summary>
    ''' Appends one row per year to the state, cost and achievement tables. In year 1 a year-0 row
    ''' is written first, so each cycle has Term + 1 state rows but Term cost and achievement rows,
    ''' which the chart code relies on to locate rows.
    ''' </summary>
    Private Sub UpdateOutput(ByVal cycle As Integer, ByVal term As Integer)
        'tb健全度分布には初年度は直前の健全度分布を記録する．
        Dim rank_kasyo(部材種別数, 健全度) As Integer '健全度ごとのカウント，[i,j]のiが対象部材，jが健全度
        Dim kasyo_num(部材種別数), zitu_num(部材種別数), zitu_cost(部材種別数), j, i, j1, i1 As Integer
        Dim sum_cost, sum_zitu, gj_sum As Integer
        Dim tempName As String
        Dim temprow As DataRow


        ' The year-0 row counts the states as they stand when this is called, before the repairs
        ' below are applied.
        If term = 1 Then
            For i = 0 To Nindex
                With elem(i)
                    j1 = 部材種番号(.kind)
                    rank_kasyo(j1, .rank) = rank_kasyo(j1, .rank) + 1
                End With
            Next
            temprow = tb健全度分布.NewRow()
            temprow("シミュレーション回数") = cycle
            temprow("年度") = term - 1
            For i = 0 To 部材種別数
                For j = 0 To 部材種情報.JMAX(i)
                    ' Column names are the type name plus the 1-based state, such as "A1" to "A5"
                    ' for a type with five states, matching Make_Datatable.
                    tempName = 部材種情報.name(i) & (j + 1).ToString
                    temprow(tempName) = rank_kasyo(i, j)
                Next
            Next
            tb健全度分布.Rows.Add(temprow)
            Array.Clear(rank_kasyo, 0, rank_kasyo.Length)
        End If

        Array.Clear(rank_kasyo, 0, rank_kasyo.Length)
        Array.Clear(zitu_cost, 0, zitu_cost.Length)
        Array.Clear(kasyo_num, 0, kasyo_num.Length)
        Array.Clear(zitu_num, 0, zitu_num.Length)

        sum_zitu = 0    '全体で実施された箇所数
        sum_cost = 0    '全体で実施された費用
        gj_sum = 0      '補修候補に上がっていた箇所数

        For i = 0 To Nindex
            With elem(i)
                i1 = 部材種番号(.kind)
                ' Counts go to the member's type; a done member adds the cost of its pre-repair
                ' state and then moves to its post-repair state.
                If .候補 Then
                    '達成度において候補となる箇所数をカウント
                    kasyo_num(i1) = kasyo_num(i1) + 1
                    gj_sum = gj_sum + 1
                    If .実施 Then
                        zitu_cost(i1) = zitu_cost(i1) + .cost(.rank)
                        sum_cost = sum_cost + .cost(.rank)

                        zitu_num(i1) = zitu_num(i1) + 1
                        sum_zitu = sum_zitu + 1
                        '補修後の状態
                        .rank = elem(i)(.rank)
                        .wrank = .rank + 1
                    End If
                End If
                ' Counted after any repair, so the year's row shows the states after repairs.
                rank_kasyo(i1, .rank) = rank_kasyo(i1, .rank) + 1  '健全度のカウント
            End With

        Next
        '健全度分布の処理
        temprow = tb健全度分布.NewRow()
        temprow("シミュレーション回数") = cycle
        temprow("年度") = term
        For i = 0 To 部材種別数
            For j = 0 To 部材種情報.JMAX(i)
                tempName = 部材種情報.name(i) & (j + 1).ToString
                temprow(tempName) = rank_kasyo(i, j)
            Next
        Next
        tb健全度分布.Rows.Add(temprow)

        '費用分布の処理
        temprow = tb費用分布.NewRow()
        temprow("シミュレーション回数") = cycle
        temprow("年度") = term
        temprow("全体") = sum_cost
        For i = 0 To 部材種別数
            temprow(部材種情報.name(i)) = zitu_cost(i)
        Next
        tb費用分布.Rows.Add(temprow)
        '達成度の処理
        temprow = tb達成度.NewRow()
        temprow("シミュレーション回数") = cycle
        temprow("年度") = term
        temprow("全体実施") = sum_zitu
        temprow("全体候補") = gj_sum
        For i = 0 To 部材種別数
            temprow(部材種情報.name(i) & "実施") = zitu_num(i)
            temprow(部材種情報.name(i) & "候補") = kasyo_num(i)
        Next
        tb達成度.Rows.Add(temprow)

        ''優先順位の処理は修繕シミュレーションの中で行う
    End Sub

    ''' <summary>
    ''' Returns in 対象箇所 the indices of this year's repair candidates in priority order, with their
    ''' number in 対象箇所数, and marks each with 候補. Members in their worst state come first in index
    ''' order; the rest with a non-zero repair cost follow, sorted by the score of their current
    ''' state, highest first.
    ''' </summary>
    Private Sub 優先順位付け(ByRef 対象箇所() As Integer, ByRef 対象箇所数 As Integer)
        '対象箇所と対象箇所数を返す．
        Dim i, j, k As Integer
        Dim bc() As Double
        Dim ag As Double
        Dim ai As Boolean
        Dim defl As Integer = 0

        'rank=MAXJに該当するものを先に並べる．
        対象箇所数 = 0
        For i = 0 To Nindex
            With elem(i)
                If .rank = .MAXJ Then
                    対象箇所(対象箇所数) = i
                    .候補 = True
                    対象箇所数 = 対象箇所数 + 1
                End If
            End With
        Next
        ' defl marks where the sorted part starts; worst-state members are never compared or
        ' moved.
        defl = 対象箇所数
        For i = 0 To Nindex
            With elem(i)
                If (.rank <> .MAXJ) And (.cost(.rank) <> 0) Then
                    対象箇所(対象箇所数) = i
                    .候補 = True
                    対象箇所数 = 対象箇所数 + 1
                End If
            End With
        Next
        'ビーシー（LCC）のソート

        ReDim bc(対象箇所数 - 1)

        ' bc is sized for all candidates but filled only from defl on; with no candidates it is
        ' empty and the loops do not run.
        For j = defl To 対象箇所数 - 1
            i = 対象箇所(j)
            bc(j) = elem(i).LCC(elem(i).rank)
        Next

        'iplace, bcを入れ替えながら，降順に並べる
        For j = defl + 1 To 対象箇所数 - 1
            ' Bubble sort from the end: each pass lifts the largest remaining score to position j
            ' − 1, moving member indices with the scores, and stops early after a pass without a
            ' swap. Scores 0.5, 1.2, 0.8 end as 1.2, 0.8, 0.5.
            ai = False

            For k = 対象箇所数 - 1 To j Step -1
                If bc(k) > bc(k - 1) Then
                    ai = True
                    ag = bc(k)
                    bc(k) = bc(k - 1)
                    bc(k - 1) = ag
                    i = 対象箇所(k)
                    対象箇所(k) = 対象箇所(k - 1)
                    対象箇所(k - 1) = i
                End If
            Next
            If ai <> True Then
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Spends the year's budget greedily in priority order: a candidate is done if its cost fits
    ''' what is left, otherwise skipped while cheaper later ones may still fit. With 5,000,000 and
    ''' costs of 3,000,000, 4,000,000 and 1,500,000, the first and third are done and 500,000
    ''' remains. 予算 is a local copy, so the outcome leaves only through the 実施 flags and tb優先順位.
    ''' </summary>
    Private Sub 修繕シミュレーション(ByVal cycle As Integer, ByVal it As Integer, ByVal 実施数 As Integer, _
    ByVal 対象() As Integer, ByVal 候補数 As Integer, ByVal 予算 As Double)

        Dim i, j As Integer
        Dim cost1 As Double

        実施数 = 0
        For j = 0 To 候補数 - 1
            i = 対象(j)
            With elem(i)
                cost1 = .cost(.rank) '費用だけ抜き出す
                If cost1 <= 予算 Then
                    .実施 = True
                    実施数 = 実施数 + 1
                    ' Rows are recorded only for years 1 to 5, the range the year buttons page
                    ' through; 実施数 gives the order in which members were done.
                    If it <= 5 Then   '最初の5年度分の実施されたものを保存する
                        Update優先順位(i, cycle, it, 実施数, cost1)
                    End If
                    予算 = 予算 - cost1 '予算変更

                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Writes one done repair to the priority table. The member's rank is still its pre-repair
    ''' state, since UpdateOutput applies the repair later, so the state and measure are those
    ''' repaired from; the state is stored 1-based.
    ''' </summary>
    Private Sub Update優先順位(ByVal index As Integer, ByVal cycle As Integer, ByVal it As Integer, _
                               ByVal 実施数 As Double, ByVal 費用 As Double)
        Dim temprow As DataRow = tb優先順位.NewRow()
        Dim temp As buzai = elem(index)

        temprow("シミュレーション回数") = cycle
        temprow("年度") = it
        temprow("順位") = 実施数
        temprow("部材名") = temp.kind
        temprow("健全度") = temp.rank + 1
        temprow("工法") = temp.補修name(temp.rank)
        temprow("費用") = 費用

        tb優先順位.Rows.Add(temprow)
    End Sub

    ''' <summary>
    ''' Moves rank by sampling the row of pi for the member's type and current state: probabilities
    ''' are added from the current state upward, and the first state where the running sum reaches x
    ''' is chosen. With 0.7 to stay and 0.3 to the next state, x = 0.65 stays and x = 0.8 moves one
    ''' state. Lower states are never reached, and if x exceeds the row's sum the rank is unchanged.
    ''' </summary>
    Private Sub 劣化シミュレーション(ByVal x As Double, ByRef rank As Integer, ByVal type As Integer, ByVal maxJ As Integer)
        Dim i1 As Integer
        Dim r1 As Double
        r1 = 0
        For i1 = rank To maxJ
            r1 = r1 + pi(type, rank, i1)
            If x <= r1 Then
                rank = i1
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Creates empty result tables whose columns follow the current types: counts per state, cost
    ''' per type with a total, and done and candidate counts per type, each row keyed by cycle and
    ''' year. The chart code reads these columns by position, so their order matters.
    ''' </summary>
    Private Sub Make_Datatable()
        '箱作り
        Dim tempName As String
        Dim i As Integer
        Dim j As Integer
        tb健全度分布 = New DataTable
        With tb健全度分布.Columns
            .Add("シミュレーション回数", GetType(Integer))
            .Add("年度", GetType(Integer))
            For i = 0 To 部材種別数
                For j = 0 To 部材種情報.JMAX(i)
                    tempName = 部材種情報.name(i) & (j + 1).ToString
                    .Add(tempName, GetType(Integer))
                Next
            Next
        End With
        '費用分布の項目を作る
        tb費用分布 = New DataTable
        With tb費用分布.Columns
            .Add("シミュレーション回数", GetType(Integer))
            .Add("年度", GetType(Integer))
            .Add("全体", GetType(Integer))
            For i = 0 To 部材種別数
                .Add(部材種情報.name(i), GetType(Integer))
            Next
        End With
        '達成度
        tb達成度 = New DataTable
        With tb達成度.Columns
            .Add("シミュレーション回数", GetType(Integer))
            .Add("年度", GetType(Integer))
            .Add("全体実施", GetType(Integer))
            .Add("全体候補", GetType(Integer))
            For i = 0 To 部材種別数
                .Add(部材種情報.name(i) + "実施", GetType(Integer))
                .Add(部材種情報.name(i) + "候補", GetType(Integer))
            Next
        End With
        tb優先順位 = New DataTable
        tb優先順位.TableName = "新規優先順位"
        With tb優先順位.Columns
            .Add("シミュレーション回数", GetType(Integer))
            .Add("年度", GetType(Integer))
            .Add("順位", GetType(Integer))
            .Add("部材名", GetType(String))
            .Add("健全度", GetType(Integer))
            .Add("工法", GetType(String))
            .Add("費用", GetType(Integer))
        End With

    End Sub

    ''' <summary>
    ''' Builds tb条件 from the rows Make_tb条件 returns, with "-" in the third column, then a header row
    ''' and one row per type with its state count and member count. OldDataInput reads the type rows
    ''' back from row 対象部材行 onward, so their position depends on how many rows come before them.
    ''' </summary>
    Private Sub MemoryCondition()
        Dim i As Integer
        'tb条件に書き込もう
        'DataTableの生成
        Dim tb As DataTable = Nothing
        Make_tb条件(tb)
        tb条件 = New DataTable
        'データベースの生成
        With tb条件.Columns
            .Add("項目", GetType(String))
            .Add("値")
            .Add("予備")
        End With
        'データベースに値を追加する
        With tb条件.Rows
            For i = 1 To tb.Rows.Count
                .Add(New Object() {tb.Rows(i - 1)(0), tb.Rows(i - 1)(1), "-"})
            Next
            .Add(New Object() {"対象部材", "状態数", "部材数"})
            For i = 0 To 部材種別数
                .Add(New Object() {部材種情報.name(i), 部材種情報.JMAX(i) + 1, 部材種情報.Amount(i)})
            Next
        End With

    End Sub

    Private Sub bt_reserve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_reserve.Click
        lb_Process.Text = "計算終了．必要に応じて計算結果を保存してください．"
        シミュレーション結果保存()
    End Sub

    ''' <summary>
    ''' Writes the five result tables into the chosen workbook as sheets named by sName. blreserve
    ''' is set only when writing succeeds, so a failed save still counts as unsaved.
    ''' </summary>
    Private Sub シミュレーション結果保存()
        Dim sPath As String
        Dim tb(Nsheet - 1) As DataTable

        sPath = Directory.GetCurrentDirectory()
        With SaveFileDialog1
            .Filter = "Microsoft Excel ブック (*.xls)|*.xls"
            .InitialDirectory = sPath

            If .ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If
            Try
                Table_Relation1(tb)
                xls_from_table_adding_sheet(.FileName, tb, sName, tb.Length)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                lb_Process.Text = ex.Message
                Exit Sub
            End Try

        End With
        MessageBox.Show("保存しました。")
        blreserve = True
        lb_Process.Text = "保存が完了しました．計算結果を確認してください．"

    End Sub

    ''' <summary>
    ''' Copies the current settings and type data into the z fields before drawing, since the chart
    ''' methods read only those.
    ''' </summary>
    Private Sub bt_NewOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_NewOutput.Click
        zNcycle = Ncycle
        zTerm = Term
        zSpTerm = SpTerm
        zBudget = Budget
        zSpBudget = SpBudget
        zSocialRate = SocialRate
        zEstimationMethod = EstimationMethod
        z部材種情報 = 部材種情報
        z部材種別数 = 部材種別数
        zNindex = Nindex
        z健全度分布 = tb健全度分布
        描画(tb条件, tb健全度分布, tb費用分布, tb達成度, tb優先順位)
    End Sub

    ''' <summary>
    ''' Reads the five sheets named in sName from a saved workbook into one DataSet, restores the
    ''' settings and type data from 条件設定, and draws them as for a new run. IMEX=1 has Jet read
    ''' mixed-type columns as text.
    ''' </summary>
    Private Sub bt_OldOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_OldOutput.Click
        Dim sPath As String
        Dim myDS As DataSet
        Dim MyCon As New OleDbConnection
        Dim MyAdapter As OleDbDataAdapter
        Dim MyCommand As OleDbCommand
        Dim i As Integer
        Dim sql, FullPathName As String
        Dim tb(Nsheet - 1) As DataTable

        sPath = Directory.GetCurrentDirectory()

        With OpenFileDialog1
            .Filter = "Microsoft Excel ブック (*.xls)|*.xls"
            .InitialDirectory = sPath
            If .ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If
            FullPathName = Path.GetFullPath(.FileName)
        End With
        Try

            'DataSetの生成
            myDS = New DataSet
            'データ接続のプロバイダの設定, データソースの設定
            MyCon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                       FullPathName & ";Extended Properties=""Excel 8.0; HDR=Yes;IMEX=1;"""


            ' A sheet missing from the workbook raises an error here, and nothing is drawn.
            For i = 0 To Nsheet - 1
                'アダプタオブジェクトの生成
                MyAdapter = New OleDbDataAdapter

                'コマンドオブジェクトの生成
                MyCommand = New OleDbCommand

                'SQL文の設定　データは全部取る
                sql = "[" & sName(i) & "$]"
                'コマンドオブジェクトの設定
                With MyCommand
                    .CommandText = "Select * From " & sql
                    .Connection = MyCon
                End With

                'アダプタオブジェクトにコマンドオブジェクトを設定
                MyAdapter.SelectCommand = MyCommand

                'データセットにデータを格納
                MyAdapter.Fill(myDS, sName(i))

            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
        With myDS
            OldDataInput(.Tables("条件設定"))
            z健全度分布 = .Tables("健全度分布")
            描画(.Tables("条件設定"), .Tables("健全度分布"), .Tables("費用分布"), .Tables("補修政策達成度"), .Tables("優先順位"))
        End With
        bl既存読込み = True

    End Sub

    ''' <summary>
    ''' Fills the type list from z部材種情報 and draws all four views; the state chart starts with the
    ''' first type, and bt_Select redraws it for another.
    ''' </summary>
    Private Sub 描画(ByVal t条件 As DataTable, ByVal t健全度分布 As DataTable, ByVal t費用 As DataTable, _
    ByVal t達成 As DataTable, ByVal t優先 As DataTable)
        Dim i As Integer

        With List部材
            .Items.Clear()
            For i = 0 To z部材種別数
                .Items.Add(z部材種情報.name(i))
            Next
            .SelectedIndex = 0
            .Visible = True
        End With
        DG条件.DataSource = t条件
        bt_Select.Visible = False
        健全度分布グラフ(List部材.SelectedIndex, t健全度分布)

        費用分布グラフ(t費用)
        達成度グラフ(t達成)
        優先順位(t優先)
        Chart_Stay.Visible = True
        Chart_Cost.Visible = True
        Chart_repair.Visible = True
        pl_btYear.Visible = True
        DG優先順位.Visible = True
        ' Selecting another tab first makes the switch to Tab健全度 a real change, so
        ' TabControl2_SelectedIndexChanged runs and shows bt_Select.
        TabControl2.SelectedTab = Tab費用
        TabControl2.SelectedTab = Tab健全度
        bt_Select.Visible = True
    End Sub

    ''' <summary>
    ''' Redraws the state chart for the type chosen in List部材, from the state table of the result
    ''' last drawn.
    ''' </summary>
    Private Sub bt_Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_Select.Click
        健全度分布グラフ(List部材.SelectedIndex, z健全度分布)
    End Sub

    ''' <summary>
    ''' Restores the settings from the first rows through CommonCondition, then reads each type row
    ''' as name, state count and member count. With 11 rows, rows 8 to 10 are types and z部材種別数 = 2;
    ''' JMAX is stored one below the state count, and zNindex becomes the sum of the member counts.
    ''' </summary>
    Private Sub OldDataInput(ByVal tb As DataTable)
        '部材種名はtbの8行目以降に入っている。

        Dim i As Integer
        'まず読み込むために必要な条件を読み込む
        CommonCondition(tb, zTerm, zNcycle, zBudget, zSpBudget, zSpTerm, zSocialRate, zEstimationMethod, True)

        With tb
            z部材種別数 = .Rows.Count - 対象部材行 - 1
        End With

        Dim JMAXbuze(z部材種別数) As Integer
        Dim amtbuze(z部材種別数) As Integer
        Dim namebuze(z部材種別数) As String

        With tb
            For i = 対象部材行 To .Rows.Count - 1
                namebuze(i - 対象部材行) = .Rows(i)(0)
                JMAXbuze(i - 対象部材行) = .Rows(i)(1) - 1
                amtbuze(i - 対象部材行) = .Rows(i)(2)
            Next
        End With

        'これらから，zNindexを求める。
        zNindex = 0
        For i = 0 To z部材種別数
            zNindex = zNindex + amtbuze(i)
        Next

        z部材種情報.name = namebuze
        z部材種情報.JMAX = JMAXbuze
        z部材種情報.Amount = amtbuze
    End Sub

    ''' <summary>
    ''' Sets the title, axis titles and row labels. Only every tenth row after the first gets a
    ''' label, the row number less one, so on rows standing for years 0 to zTerm they read 10, 20
    ''' and so on; row 1 keeps its label.
    ''' </summary>
    Private Sub chartform(ByRef chart As AxMSChart20Lib.AxMSChart, ByVal tabletitle As String, _
    ByVal Xtitle As String, ByVal Ytitle As String)
        'graphの様式
        Dim R1 As Integer
        With chart.Title
            .Text = tabletitle
            .TextLayout.HorzAlignment = MSChart20Lib.VtHorizontalAlignment.VtHorizontalAlignmentCenter
            .VtFont.Size = 20
        End With
        For R1 = 1 To chart.RowCount
            If R1 Mod 10 = 1 Then
                If R1 <> 1 Then
                    chart.DataGrid.RowLabel(R1, 1) = (R1 - 1).ToString
                End If
            Else
                chart.DataGrid.RowLabel(R1, 1) = ""
            End If
        Next

        With chart.Plot
            With .Axis(MSChart20Lib.VtChAxisId.VtChAxisIdX).AxisTitle
                .Text = Xtitle           ' X 軸のタイトルを設定します。
                .VtFont.Size = 14
            End With

            With .Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY).AxisTitle
                .Text = Ytitle           ' Y 軸のタイトルを設定します。
                .VtFont.Size = 14
                .TextLayout.Orientation = MSChart20Lib.VtOrientation.VtOrientationVertical
            End With
        End With

    End Sub

    ''' <summary>
    ''' Gives the fill colour for series 1 to 8; above 8 a message is shown and black is used, and
    ''' values below 1 leave the colours as passed in.
    ''' </summary>
    Private Sub DColor(ByVal i As Integer, ByRef iR As Integer, ByRef iG As Integer, ByRef iB As Integer)
        If i > 8 Then
            MessageBox.Show("色が考慮されていません")
            iR = 0 : iG = 0 : iB = 0
        End If
        Select Case i
            Case 8
                iR = 128 : iG = 255 : iB = 0
            Case 7
                iR = 0 : iG = 255 : iB = 128
            Case 6
                iR = 0 : iG = 128 : iB = 255
            Case 5
                iR = 255 : iG = 0 : iB = 0
            Case 4
                iR = 255 : iG = 128 : iB = 0
            Case 3
                iR = 255 : iG = 255 : iB = 0
            Case 2
                iR = 0 : iG = 255 : iB = 0
            Case 1
                iR = 0 : iG = 0 : iB = 255
        End Select
    End Sub

    ''' <summary>
    ''' Draws for one type the share of members at or below each state, year by year, averaged over
    ''' cycles. The type's columns in the state table start after the cycle and year columns and
    ''' after the columns of every earlier type.
    ''' </summary>
    Private Sub 健全度分布グラフ(ByVal index As Integer, ByVal tb As DataTable)
        '引数は部材種index、tb健全度分布

        Dim i, j, k, S As Integer
        Dim Stay(zTerm, z部材種情報.JMAX(index)) As Integer          '部材種ごとの状態数とする．
        Dim rank_sum(zTerm, z部材種情報.JMAX(index)) As Double

        'tbから情報をひきだす．
        Dim st As Integer
        Dim Tx As String = "経年的健全度分布"
        Dim Xtitle As String = "（年）"
        Dim Ytitle As String = "割合 %"
        st = 0

        ' With two types of five states each, index 1 gives st = 5, so its columns start at 7.
        For j = 0 To index - 1
            st = st + z部材種情報.JMAX(j) + 1
        Next


        Array.Clear(Stay, 0, Stay.Length)
        Dim startCol As Integer = 2 + st ' 対象部材種が始まる列
        For i = 0 To z部材種情報.JMAX(index)
            For j = 0 To zTerm
                ' Each cycle has zTerm + 1 rows, years 0 to zTerm, so year j of cycle k is row j +
                ' k × (zTerm + 1); with zTerm 30, year 5 of cycle 2 is row 67. Stay is Integer, so
                ' the average is rounded.
                For k = 0 To zNcycle - 1
                    Stay(j, i) = Stay(j, i) + tb.Rows(j + k * (zTerm + 1))(startCol + i)
                Next
                Stay(j, i) = Stay(j, i) / zNcycle
            Next
        Next

        S = z部材種情報.JMAX(index) '状態数
        Tx = Tx + "(" & z部材種情報.name(index) & ")"  'グラフ名
        '総数
        Array.Clear(rank_sum, 0, rank_sum.Length)
        k = z部材種情報.Amount(index)
        ' Running sums over states, then division by the type's member count: counts 60, 30 and 10
        ' of 100 become 0.6, 0.9 and 1.0, which is why the value axis ends at 1.
        For j = 0 To zTerm
            rank_sum(j, 0) = Stay(j, 0)

            For i = 0 To S - 1
                rank_sum(j, i + 1) = Stay(j, i + 1) + rank_sum(j, i)
            Next

        Next
        For j = 0 To zTerm
            For i = 0 To S
                rank_sum(j, i) = rank_sum(j, i) / k
            Next
        Next
        '健全度の数だけの名前がいる(数はS+1)
        Dim name_rank() As String
        ReDim name_rank(S)
        For i = 0 To S
            name_rank(i) = "健全度" & (i + 1).ToString
        Next

        With Chart_Stay
            .chartType = MSChart20Lib.VtChChartType.VtChChartType2dArea
            .SeriesType = MSChart20Lib.VtChSeriesType.VtChSeriesType2dBar
            With .Legend.Location
                .Visible = True
                .LocationType = MSChart20Lib.VtChLocationType.VtChLocationTypeBottomLeft
            End With

            .ColumnCount = S + 1            '列数は最大状態数＋１
            .RowCount = zTerm + 1
            chartform(Chart_Stay, Tx, Xtitle, Ytitle)

            For i = 1 To .ColumnCount
                .DataGrid.ColumnLabel(i, 1) = name_rank(i - 1)
            Next

            For j = 1 To .RowCount
                .Row = j
                For i = 1 To .ColumnCount
                    .Column = i
                    .Data = rank_sum(j - 1, i - 1)
                Next
            Next

            '軸の設定
            With .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY).ValueScale
                .Auto = False
                .Maximum = 1
                .MajorDivision = 5
            End With

            'ValueScale.MajorDivision:1目盛りなど分割数
            For j = 1 To .ColumnCount
                ' Series j takes DColor's colour for j, so a type with more than eight states
                ' triggers its message.
                With .Plot.SeriesCollection(j).DataPoints.Item(-1).Brush.FillColor
                    .Automatic = False
                    Dim iB, iR, iG As Integer
                    DColor(j, iR, iG, iB)
                    .Set(iR, iG, iB)
                End With
            Next
        End With

    End Sub

    ''' <summary>
    ''' Draws a pie of the average yearly cost per type over all years and cycles. Cost rows have no
    ''' year 0, so year j of cycle k is row j + k × zTerm, and type l sits in column 3 + l, after
    ''' cycle, year and total.
    ''' </summary>
    Private Sub 費用分布グラフ(ByVal tb As DataTable)
        '部材種の数＋１の配列を確保　累積で足す．
        'tbから必要な情報を取り出す．
        Dim i, j, k, l As Integer
        Dim name() As String
        Dim Tx, Xtitle, Ytitle As String
        Dim pay(z部材種別数) As Double

        Tx = "費用分布"
        Xtitle = ""
        Ytitle = ""
        Array.Clear(pay, 0, pay.Length)

        For l = 0 To z部材種別数
            For j = 0 To zTerm - 1
                For k = 0 To zNcycle - 1
                    pay(l) = pay(l) + tb.Rows(j + k * zTerm)(3 + l)
                Next
            Next
            ' With zTerm 30 and zNcycle 10, each type's total is divided by 300.
            pay(l) = pay(l) / (zTerm * zNcycle)

        Next

        '項目名の作成
        ReDim name(z部材種別数)
        For i = 0 To z部材種別数
            name(i) = z部材種情報.name(i)

        Next

        '値のデータ配列をつくる.pay
        With Chart_Cost
            .chartType = MSChart20Lib.VtChChartType.VtChChartType2dPie
            .SeriesType = MSChart20Lib.VtChSeriesType.VtChSeriesType2dPie
            With .Legend.Location
                .Visible = True
                .LocationType = MSChart20Lib.VtChLocationType.VtChLocationTypeBottomLeft
            End With
            '列は部材種
            .ColumnCount = z部材種別数 + 1
            '行数1

            .RowCount = 1

            chartform(Chart_Cost, Tx, Xtitle, Ytitle)

            For j = 1 To .ColumnCount
                .DataGrid.ColumnLabel(j, 1) = name(j - 1)
            Next

            '値だけこの部分で書き込む
            .Row = 1
            For j = 1 To .ColumnCount
                .Column = j
                .Data = pay(j - 1)
            Next

            For j = 1 To .ColumnCount
                With .Plot.SeriesCollection(j).DataPoints.Item(-1).Brush.FillColor
                    Dim iB, iR, iG As Integer
                    .Automatic = False
                    DColor(j, iR, iG, iB)
                    .Set(iR, iG, iB)
                End With
            Next
        End With


    End Sub

    ''' <summary>
    ''' Charts for each year the average number of candidates done and left undone, with the done
    ''' rate in percent on the second axis. The averages are held in Integer arrays, so they are
    ''' rounded, and a year without candidates counts as 100%.
    ''' </summary>
    Private Sub 達成度グラフ(ByVal tb As DataTable)
        Dim max, j, i, exponent As Integer
        Dim kasyo(zTerm, 1) As Integer
        Dim rate(zTerm) As Double
        Dim zitu_sum(zTerm), gj_sum(zTerm) As Integer
        Dim Tx, Xtitle, Ytitle As String
        Tx = "修繕対象・実施箇所"
        Xtitle = "（年）"
        Ytitle = "箇所数"

        Array.Clear(gj_sum, 0, gj_sum.Length)
        Array.Clear(zitu_sum, 0, zitu_sum.Length)


        For i = 1 To zTerm
            For j = 0 To zNcycle - 1
                ' Achievement rows start at year 1, so year i of cycle j is row (i − 1) + j ×
                ' zTerm; columns 2 and 3 hold the overall done and candidate counts.
                zitu_sum(i) = zitu_sum(i) + tb.Rows(i - 1 + j * zTerm)(2)
                gj_sum(i) = gj_sum(i) + tb.Rows(i - 1 + j * zTerm)(3)
            Next
            zitu_sum(i) = zitu_sum(i) / zNcycle
            gj_sum(i) = gj_sum(i) / zNcycle
        Next

        For i = 1 To zTerm
            kasyo(i, 1) = gj_sum(i) - zitu_sum(i)    ' 修繕もれ箇所
            kasyo(i, 0) = zitu_sum(i)           ' 実施箇所
            If gj_sum(i) = 0 Then
                rate(i) = 100
            Else
                rate(i) = zitu_sum(i) / gj_sum(i) * 100
            End If
        Next
        'グラフ描く
        With Chart_repair

            ' Chart type, labels, colours and the percent axis are set once per form, and again
            ' when the number of years changes. Other calls only write new data.
            If bl達成グラフ = False Or .RowCount <> zTerm Then

                .chartType = MSChart20Lib.VtChChartType.VtChChartType2dCombination
                .SeriesType = MSChart20Lib.VtChSeriesType.VtChSeriesType2dLine
                With .Legend.Location
                    .Visible = True
                    .LocationType = MSChart20Lib.VtChLocationType.VtChLocationTypeBottomLeft
                End With
                .ColumnCount = 3
                .RowCount = zTerm
                chartform(Chart_repair, Tx, Xtitle, Ytitle)
                With .DataGrid
                    .ColumnLabel(1, 1) = "達成率(%)"
                    .ColumnLabel(2, 1) = "実施箇所"
                    .ColumnLabel(3, 1) = "やり残し"
                End With
                ' Series 1, the rate, uses the secondary axis, whose scale is fixed at 0 to 100
                ' below.
                .Plot.SeriesCollection.Item(1).SecondaryAxis = True '1個目のデータを二軸目盛りにして書く

                For j = 1 To .ColumnCount
                    '列に色をつける
                    With .Plot.SeriesCollection(j).DataPoints.Item(-1).Brush.FillColor
                        .Automatic = False

                        Select Case j
                            Case 1
                                .Set(0, 0, 255)
                            Case 2
                                .Set(0, 255, 0)
                            Case 3
                                .Set(255, 0, 0)
                        End Select
                    End With
                Next

                '達成率の軸
                With .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY2).ValueScale
                    .Auto = False
                    .Maximum = 100
                    .MajorDivision = 10
                End With

                bl達成グラフ = True
            End If


            ' Column 1 gets the rate, and columns 2 and 3 the done and undone counts from kasyo(i,
            ' 0) and kasyo(i, 1).
            For i = 1 To .RowCount
                .Row = i
                .Column = 1
                .Data = rate(i)
                For j = 2 To .ColumnCount
                    .Column = j
                    .Data = kasyo(i, j - 2)
                Next
            Next


            ' The axis maximum keeps the two leading digits of the element count, rounded.
            ' Example: 250 stays 250, 740 stays 740 and 1260 becomes 1300; below 100 the step
            ' stays 1.
            exponent = Math.Max(Int(Math.Log10(zNindex + 1)) - 1, 0)
            max = CInt(10 ^ exponent)
            max = CInt((zNindex + 1) / max)

            '箇所数の軸
            With .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY).ValueScale
                .Auto = False
                .Maximum = CInt(max * 10 ^ exponent)       '書き込み全体の目盛り
                .MajorDivision = 10
            End With

        End With
    End Sub

    ''' <summary>
    ''' Shows the priority table filtered to year 1 and resets the year buttons; the filter compares
    ''' the year column, taken by position as column 1, with the year written as text.
    ''' </summary>
    Private Sub 優先順位(ByVal tb As DataTable)
        dv優先順位 = New DataView
        dv優先順位.Table = tb
        年度項目 = tb.Columns(1).ColumnName
        DG優先順位.DataSource = dv優先順位
        dv優先順位.RowFilter = 年度項目 & "='1'"
        優先year = 1
        lb_number.Text = 優先year.ToString & "年目"
        年数up.Enabled = True
        年数down.Enabled = False
        dv優先順位.RowFilter = 年度項目 & "='" & 優先year.ToString & "'"
    End Sub

    Private Sub 年数up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 年数up.Click
        優先year = 優先year + 1
        lb_number.Text = 優先year.ToString & "年目"
        ' Disabling the buttons at the ends keeps 優先year between 1 and 5, the years 修繕シミュレーション
        ' records.
        If 優先year = 5 Then
            年数up.Enabled = False
        End If
        If 優先year = 2 Then
            年数down.Enabled = True
        End If
        dv優先順位.RowFilter = 年度項目 & "='" & 優先year.ToString & "'"
    End Sub

    Private Sub 年数down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 年数down.Click
        優先year = 優先year - 1
        lb_number.Text = 優先year.ToString & "年目"
        If 優先year = 4 Then
            年数up.Enabled = True
        End If
        If 優先year = 1 Then
            年数down.Enabled = False
        End If
        dv優先順位.RowFilter = 年度項目 & "='" & 優先year.ToString & "'"
    End Sub

    ''' <summary>
    ''' Returns the name's position in 部材種情報.name, or -1 when it is absent.
    ''' </summary>
    Private Function 部材種番号(ByVal buzai As String) As Integer
        部材種番号 = Array.IndexOf(部材種情報.name, buzai)
    End Function


    ''' <summary>
    ''' Once results exist, bt_Select shows only on the state tab, where it redraws that chart.
    ''' </summary>
    Private Sub TabControl2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl2.SelectedIndexChanged
        If bl既存読込み Or bt_reserve.Enabled Then
            If TabControl2.SelectedTab Is Tab健全度 Then
                bt_Select.Visible = True
            Else
                bt_Select.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Panel1's first five controls stand for steps 0 to 4 in their collection order; those up to
    ''' index are enabled and the rest greyed out, so index -1 disables them all.
    ''' </summary>
    Private Sub プロセスボタンの表示(ByVal index As Integer)

        '保存にしないためは，保存前以降のシンボルは表示しない．
        Dim i As Integer
        With Panel1.Controls
            For i = 0 To index
                .Item(i).Enabled = True
                .Item(i).BackColor = SystemColors.ControlLightLight
            Next
            For i = index + 1 To 4
                .Item(i).Enabled = False
                .Item(i).BackColor = SystemColors.ScrollBar
            Next
        End With
        ' 新規結果出力 draws the last run's tables with the current members and settings, so once
        ' an earlier step is taken again it waits for the next run.
        If index < 4 Then bt_NewOutput.Enabled = False
        ' The condition panel shows from step 3 on, once conditions have been set.
        If index < 3 Then
            pl条件設定.Visible = False
        Else
            pl条件設定.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Offers to save an unsaved result when the form closes.
    ''' </summary>
    Private Sub MainForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If blreserve = False Then
            If MsgBox("シミュレーションの結果が保存されていません。保存しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                シミュレーション結果保存()
            End If
        End If
    End Sub
End Class
