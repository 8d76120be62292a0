' Stores the data for one component: two text fields, four integer scores, and per-state arrays of
' level, cost, repair name and LCC indexed 0 to MaxState. The level and cost getters compare rank
' with wrank. When rank is below wrank they ignore the stored values, returning the index as the
' level and zero as the cost. Two Boolean flags are kept in a string array.
Namespace MySpace
Public Class buzai
    ''' <summary>
    ''' Every per-state array has MaxState as its upper bound, so valid indexes are 0 to 10 (11
    ''' slots), and a larger index throws IndexOutOfRangeException.
    ''' </summary>
    Const MaxState As Integer = 10        'Stateとは、補修の経緯、補修施策といったもの
    Dim ix(3) As Integer                  '部材ランク評価点のための変数
    'rank,wrank,prob,MAXJ　の順
    Dim str(1) As String
    ''' <summary>
    ''' Only row 0 exists; it holds the stored level for each state.
    ''' </summary>
    Dim int(0, MaxState) As Integer
    ''' <summary>
    ''' Row 0 holds the cost per state and row 1 holds the LCC per state.
    ''' </summary>
    Dim dob(1, MaxState) As Double         '部材費用
    Property kind() As String
        Get
            kind = str(0)
        End Get
        Set(ByVal Value As String)
            str(0) = Value
        End Set
    End Property
    Property way() As String
        Get
            way = str(1)
        End Get
        Set(ByVal Value As String)
            str(1) = Value
        End Set
    End Property
    Property rank() As Integer
        Get
            rank = ix(0)
        End Get
        Set(ByVal Value As Integer)
            ix(0) = Value
        End Set
    End Property
    Property wrank() As Integer
        Get
            wrank = ix(1)
        End Get
        Set(ByVal Value As Integer)
            ix(1) = Value
        End Set
    End Property
    Property prob() As Integer
        Get
            prob = ix(2)
        End Get
        Set(ByVal Value As Integer)
            ix(2) = Value
        End Set
    End Property
    Property MAXJ() As Integer
        Get
            MAXJ = ix(3)
        End Get
        Set(ByVal Value As Integer)
            ix(3) = Value
        End Set
    End Property
    ''' <summary>
    ''' As the default property, an instance can be indexed directly, so b(3) means b.level(3).
    ''' </summary>
    Default Property level(ByVal index As Integer) As Integer
        Get
            ' With rank 2 and wrank 3, level(5) returns 5 whatever was stored; with rank 3 and
            ' wrank 3 it returns int(0, 5). The setter stores the value in both cases.
            If rank < wrank Then
                level = index
            Else
                level = int(0, index)
            End If
        End Get
        Set(ByVal Value As Integer)
            int(0, index) = Value
        End Set
    End Property
    Property cost(ByVal index As Integer) As Double
        Get
            ' Uses the same rank/wrank test as level: below wrank, cost reads as 0 even though the
            ' setter still stored a value.
            If rank < wrank Then
                cost = 0
            Else
                cost = dob(0, index)
            End If
        End Get
        Set(ByVal Value As Double)
            dob(0, index) = Value
        End Set
    End Property
    Dim str1(0, MaxState) As String
    Property 補修name(ByVal index As Integer) As String
        Get
            補修name = str1(0, index)
        End Get
        Set(ByVal Value As String)
            str1(0, index) = Value
        End Set
    End Property
    Property LCC(ByVal index As Integer) As Double
        Get
            LCC = dob(1, index)
        End Get
        Set(ByVal Value As Double)
            dob(1, index) = Value
        End Set
    End Property
    ''' <summary>
    ''' The Boolean flags are held as strings, so each assignment converts the value to text and
    ''' each read converts it back.
    ''' </summary>
    Dim bl(1) As String
    Property 候補() As Boolean
        Get
            候補 = bl(0)
        End Get
        Set(ByVal Value As Boolean)
            bl(0) = Value
        End Set
    End Property
    Property 実施() As Boolean
        Get
            実施 = bl(1)
        End Get
        Set(ByVal Value As Boolean)
            bl(1) = Value
        End Set
    End Property

End Class
End Namespace
