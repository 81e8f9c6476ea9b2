' Holds one named counter reading as a pair of strings, a counter type and its count, with public
' constants listing the type names in four groups: total, copy, print and scan/fax. Neither value
' is parsed, so any text is accepted and kept as given. Copy and the typed Equals work field by
' field, and CTypeCounterCollection calls them to copy and compare whole lists of counters. The
' class carries an XML type namespace, and its public parameterless constructor lets XmlSerializer
' create instances.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' タイプカウンター
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV31.Device.UserAuth.Parameter")> _
    Public Class CTypeCounter
        '----------------------------------------------------------------------
        ' Member
        '----------------------------------------------------------------------
        ''' <summary>カウンターのタイプ</summary>
        Private myCounterType As String = ""
        ''' <summary>カウント値</summary>
        Private myCount As String = ""

        '----------------------------------------------------------------------
        ' Const
        '----------------------------------------------------------------------
        Public Const TOTAL_COUNTER_TYPE_Bw As String = "Bw"
        Public Const TOTAL_COUNTER_TYPE_BwLarge As String = "BwLarge"
        Public Const TOTAL_COUNTER_TYPE_FullColor As String = "FullColor"
        Public Const TOTAL_COUNTER_TYPE_FullColorLarge As String = "FullColorLarge"
        Public Const TOTAL_COUNTER_TYPE_MonoColor As String = "MonoColor"
        Public Const TOTAL_COUNTER_TYPE_MonoColorLarge As String = "MonoColorLarge"
        Public Const TOTAL_COUNTER_TYPE_BiColor As String = "BiColor"
        Public Const TOTAL_COUNTER_TYPE_BiColorLarge As String = "BiColorLarge"
        Public Const TOTAL_COUNTER_TYPE_Duplex As String = "Duplex"
        Public Const TOTAL_COUNTER_TYPE_Total As String = "Total"
        Public Const TOTAL_COUNTER_TYPE_TotalLarge As String = "TotalLarge"
        Public Const TOTAL_COUNTER_TYPE_Document As String = "Document"
        Public Const TOTAL_COUNTER_TYPE_Paper As String = "Paper"

        ''' <summary>
        ''' The copy group reuses the same strings as the total group ("Bw", "Total" and so on), so
        ''' a CounterType value alone does not tell which group it belongs to.
        ''' </summary>
        Public Const COPY_COUNTER_TYPE_Bw As String = "Bw"
        Public Const COPY_COUNTER_TYPE_BwLarge As String = "BwLarge"
        Public Const COPY_COUNTER_TYPE_FullColor As String = "FullColor"
        Public Const COPY_COUNTER_TYPE_FullColorLarge As String = "FullColorLarge"
        Public Const COPY_COUNTER_TYPE_MonoColor As String = "MonoColor"
        Public Const COPY_COUNTER_TYPE_MonoColorLarge As String = "MonoColorLarge"
        Public Const COPY_COUNTER_TYPE_BiColor As String = "BiColor"
        Public Const COPY_COUNTER_TYPE_BiColorLarge As String = "BiColorLarge"
        Public Const COPY_COUNTER_TYPE_Total As String = "Total"
        Public Const COPY_COUNTER_TYPE_TotalLarge As String = "TotalLarge"

        ''' <summary>
        ''' The print group also reuses these strings, but it has no MonoColor entries.
        ''' </summary>
        Public Const PRINT_COUNTER_TYPE_Bw As String = "Bw"
        Public Const PRINT_COUNTER_TYPE_BwLarge As String = "BwLarge"
        Public Const PRINT_COUNTER_TYPE_FullColor As String = "FullColor"
        Public Const PRINT_COUNTER_TYPE_FullColorLarge As String = "FullColorLarge"
        Public Const PRINT_COUNTER_TYPE_BiColor As String = "BiColor"
        Public Const PRINT_COUNTER_TYPE_BiColorLarge As String = "BiColorLarge"
        Public Const PRINT_COUNTER_TYPE_Total As String = "Total"
        Public Const PRINT_COUNTER_TYPE_TotalLarge As String = "TotalLarge"

        ''' <summary>
        ''' The scan/fax names are distinct from every name in the other three groups.
        ''' </summary>
        Public Const SCANFAX_COUNTER_TYPE_PrintTotalBw As String = "PrintTotalBw"
        Public Const SCANFAX_COUNTER_TYPE_PrintTotalColor As String = "PrintTotalColor"
        Public Const SCANFAX_COUNTER_TYPE_PrintTotal As String = "PrintTotal"
        Public Const SCANFAX_COUNTER_TYPE_PrintLarge As String = "PrintLarge"
        Public Const SCANFAX_COUNTER_TYPE_FaxSend As String = "FaxSend"
        Public Const SCANFAX_COUNTER_TYPE_DocumentReadTotal As String = "DocumentReadTotal"
        Public Const SCANFAX_COUNTER_TYPE_DocumentReadLarge As String = "DocumentReadLarge"

        '----------------------------------------------------------------------
        ' Property
        '----------------------------------------------------------------------
        Public Property CounterType() As String
            Get
                Return Me.myCounterType
            End Get
            Set(ByVal value As String)
                Me.myCounterType = value
            End Set
        End Property

        ''' <summary>
        ''' Count is text, not a number, so Equals compares it as text: "0100" and "100" are
        ''' different counts.
        ''' </summary>
        Public Property Count() As String
            Get
                Return Me.myCount
            End Get
            Set(ByVal value As String)
                Me.myCount = value
            End Set
        End Property

        '----------------------------------------------------------------------
        ' Method
        '----------------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CTypeCounter
            ' Both strings are assigned to a new instance, and because strings are immutable the
            ' copy shares no mutable state with the original.
            Dim ret As New CTypeCounter
            With ret
                .CounterType = Me.CounterType
                .Count = Me.Count
            End With
            Return ret
        End Function
        ''' <summary>
        ''' オブジェクトのコンテンツが同一かどうか比較します。
        ''' </summary>
        ''' <param name="objInfo">比較元オブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CTypeCounter) As Boolean
            ' objInfo is used without a Nothing check, so callers must pass an instance;
            ' Me.CounterType and Me.Count must also be non-Nothing, because Equals is called on
            ' them.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "bw" does not match "Bw". This
                ' overload takes a CTypeCounter and does not override Object.Equals, so list
                ' lookups that rely on Object.Equals still compare by reference.
                If Not Me.CounterType.Equals(.CounterType) Then Return False 'カウンタータイプ
                If Not Me.Count.Equals(.Count) Then Return False 'カウント値
            End With
            Return True
        End Function
    End Class
End Namespace
