''' <summary>
''' Lets the user edit the simulation settings (Term, Ncycle, Budget, SpBudget, SpTerm, SocialRate
''' and EstimationMethod), and load them from or save them to an Excel workbook. テキストボックスへ copies
''' the settings into the boxes and radio buttons, and テキストボックスから copies them back. Importing fills
''' tb条件 from the workbook and calls CommonCondition with True. Exporting reads the boxes, then
''' fills tb条件 from the settings before xls_from_table writes it. Defaults are set only on the first
''' Load, so later openings show the last values.
''' </summary>
Public Class シミュレーション条件

    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Load resets this to False. The first export after that builds tb条件 with Make_tb条件, and later
    ''' exports pass the existing table to CommonCondition with False.
    ''' </summary>
    Private データテーブル作成 As Boolean
    ''' <summary>
    ''' Holds either the first table read from an imported workbook or the table built for export,
    ''' and both go through CommonCondition.
    ''' </summary>
    Private tb条件 As DataTable

    Private Sub シミュレーション条件_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 条件初期 stays True once set, so reopening the form keeps the values entered earlier instead
        ' of these defaults.
        If Not 条件初期 Then
            Term = 10
            Ncycle = 1
            Budget = 10000
            SpBudget = 1000
            SpTerm = 0

            ' SocialRate is stored as a fraction, so 0.04 appears as 4 in tb_rate, and テキストボックスから
            ' divides by 100 again.
            SocialRate = 0.04

            rb_LCC.Checked = True
            EstimationMethod = "LCC"

            条件初期 = True

        End If

        テキストボックスへ()

        データテーブル作成 = False

    End Sub

    Private Sub bt_input_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_input.Click
        Dim excelDataSet As DataSet
        Dim oleDbConnection1 As New System.Data.OleDb.OleDbConnection
        Dim oleDbDataAdapter1 As New System.Data.OleDb.OleDbDataAdapter
        Dim oleDbCommand1 As New System.Data.OleDb.OleDbCommand
        Dim fileDirectory As String

        fileDirectory = System.IO.Directory.GetCurrentDirectory()

        With OpenFileDialog1
            .Filter = "Microsoft Excel ブック (*.xls)|*.xls"
            .InitialDirectory = fileDirectory
            ' Cancelling leaves the settings and tb条件 untouched.
            If .ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If
            fileDirectory = System.IO.Path.GetFullPath(.FileName)
        End With

        Try
            excelDataSet = New System.Data.DataSet()

            ' The Jet 4.0 provider reads .xls files. HDR=Yes treats the first row as column names,
            ' and IMEX=1 reads mixed-type columns as text.
            oleDbConnection1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & fileDirectory & ";Extended Properties=""Excel 8.0; HDR=Yes;IMEX=1;"""

            With oleDbCommand1
                .CommandText = "Select * From [Sheet1$]"
                .Connection = oleDbConnection1
            End With

            oleDbDataAdapter1.SelectCommand = oleDbCommand1
            ' Fill opens and closes the closed connection itself.
            oleDbDataAdapter1.Fill(excelDataSet)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ' A failed read returns before tb条件 or any setting is replaced.
            Exit Sub
        End Try

        tb条件 = excelDataSet.Tables(0)

        ' True is passed on import and False on export.
        Call CommonCondition(tb条件, Term, Ncycle, Budget, SpBudget, SpTerm, SocialRate, EstimationMethod, True)

        テキストボックスへ()

    End Sub

    Private Sub bt_output_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_output.Click
        Dim fileDirectory As String


        Try
            テキストボックスから()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try

        ' The first export after Load builds a new table from the settings, and later ones update
        ' tb条件 in place.
        If Not データテーブル作成 Then
            Call Make_tb条件(tb条件)
            データテーブル作成 = True
        Else
            Call CommonCondition(tb条件, Term, Ncycle, Budget, SpBudget, SpTerm, SocialRate, EstimationMethod, False)
        End If

        fileDirectory = System.IO.Directory.GetCurrentDirectory()

        With SaveFileDialog1
            .Filter = "Microsoft Excel ブック (*.xls)|*.xls"
            .InitialDirectory = fileDirectory
            If .ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If
            Try
                ' A write error shows its message and skips the saved notice.
                xls_from_table(.FileName, tb条件)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Exit Sub
            End Try
            MessageBox.Show("保存しました。")
        End With

    End Sub

    Private Sub テキストボックスへ()
        tb_term.Text = Term.ToString
        tb_cycle.Text = Ncycle.ToString
        tb_budget.Text = Budget.ToString
        tb_spbudget.Text = SpBudget.ToString
        tb_spterm.Text = SpTerm.ToString
        ' Rounding to 6 places keeps float error out of the box: 0.29 * 100 is
        ' 28.999999999999996, shown as 29. A fraction such as 2.5 stays.
        tb_rate.Text = Math.Round(SocialRate * 100, 6).ToString

        ' Any other EstimationMethod value leaves both radio buttons as they are.
        Select Case EstimationMethod
            Case "LCC"
                rb_LCC.Checked = True
            Case "重要度"
                rb_Important.Checked = True
        End Select

    End Sub

    Private Sub テキストボックスから()
        ' Every box is converted before any setting changes, so a box that holds no number throws
        ' here and leaves all the settings as they were.
        Dim 変換() As Object = {CInt(tb_term.Text), CInt(tb_cycle.Text), CInt(tb_budget.Text), CInt(tb_spbudget.Text), CInt(tb_spterm.Text), CDbl(tb_rate.Text)}

        Term = CInt(tb_term.Text)
        Ncycle = CInt(tb_cycle.Text)
        Budget = CInt(tb_budget.Text)
        SpBudget = CInt(tb_spbudget.Text)
        SpTerm = CInt(tb_spterm.Text)
        SocialRate = CDbl(tb_rate.Text)
        ' A box showing 2.5 becomes 0.025.
        SocialRate /= 100

        ' Any state other than rb_LCC checked is taken as 重要度.
        If rb_LCC.Checked = True Then
            EstimationMethod = "LCC"
        Else
            EstimationMethod = "重要度"
        End If

    End Sub

    ''' <summary>
    ''' btSelect has DialogResult OK, so the caller sees OK after the fields are copied. A box
    ''' that holds no number is reported, nothing is copied and the result goes back to None.
    ''' </summary>
    Private Sub 閉じる(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSelect.Click
        Try
            テキストボックスから()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Me.DialogResult = DialogResult.None
            Exit Sub
        End Try
        Me.Close()

    End Sub

End Class
