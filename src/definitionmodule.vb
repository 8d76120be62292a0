''' <summary>
''' Shared simulation settings: cycle count, normal and special terms, annual and three-year special
''' budgets, social discount rate and the construction price estimation method, readable anywhere in
''' the project without qualification.
''' </summary>
Module DefinitionModule
    Public 条件初期 As Boolean
    Public Ncycle As Integer             'シミュレーション回数
    Public Term As Integer                   'シミュレーション期間
    Public SpTerm As Integer             '特別のシミュレーション期間
    Public Budget As Integer         '年間投資可能額
    Public SpBudget As Integer             '３年間の特別投資可能額
    Public SocialRate As Double         '社会的割引率
    Public EstimationMethod As String       '工事価格の算出法の選択


End Module
