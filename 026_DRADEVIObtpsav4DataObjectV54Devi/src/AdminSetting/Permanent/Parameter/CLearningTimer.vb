' Models one learning-timer entry (day text plus an on time and an off time) and an ordered
' collection of such entries, both named for XML serialization through XmlType. The collection's
' Copy copies each entry through the entry's Copy, which in turn copies both times through
' CCommonTimeAccessValue.Copy. The collection's Equals checks the count, then compares entries
' pairwise by position using the entry's field-by-field Equals. The add, lookup and remove members
' all pass straight through to CollectionBase.List.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' XmlType sets the type name XmlSerializer uses, so renaming it changes the serialized form.
    ''' </summary>
    <XmlType("LearningTimer")> _
    Public Class CLearningTimer
        Private myWeek As String
        Private myOnTime As CCommonTimeAccessValue
        Private myOffTime As CCommonTimeAccessValue

        ''' <summary>
        ''' These seven day codes are the values the Week summary lists; the Week setter accepts any
        ''' string and does not check it against them.
        ''' </summary>
        Public Const Week_Monday As String = "Mon"
        Public Const Week_Tuesday As String = "Tue"
        Public Const Week_Wednesday As String = "Wed"
        Public Const Week_Thursday As String = "Thu"
        Public Const Week_Friday As String = "Fri"
        Public Const Week_Saturday As String = "Sat"
        Public Const Week_Sunday As String = "Sun"

        ''' <summary>
        ''' 曜日（Mon/Tue/Wed/Thu/Fri/Sat/Sun）
        ''' </summary>
        Public Property Week() As String
            Get
                Return Me.myWeek
            End Get
            Set(ByVal Value As String)
                Me.myWeek = Value
            End Set
        End Property

        ''' <summary>
        ''' On設定
        ''' </summary>
        Public Property OnTime() As CCommonTimeAccessValue
            Get
                Return Me.myOnTime
            End Get
            Set(ByVal Value As CCommonTimeAccessValue)
                Me.myOnTime = Value
            End Set
        End Property

        ''' <summary>
        ''' Off設定
        ''' </summary>
        Public Property OffTime() As CCommonTimeAccessValue
            Get
                Return Me.myOffTime
            End Get
            Set(ByVal Value As CCommonTimeAccessValue)
                Me.myOffTime = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Week starts as an empty string rather than Nothing so that Equals can call
            ' Me.Week.Equals on a freshly constructed entry.
            Me.myWeek = ""
            Me.myOnTime = New CCommonTimeAccessValue
            Me.myOffTime = New CCommonTimeAccessValue
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CLearningTimer
            Dim sendObj As New CLearningTimer
            With sendObj
                .Week = Me.Week
                .OnTime = Me.OnTime.Copy
                .OffTime = Me.OffTime.Copy
            End With
            Return sendObj
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLearningTimer) As Boolean
            ' objInfo must not be Nothing, or reading its members through With throws
            ' NullReferenceException.
            With objInfo

                ' String.Equals is ordinal and case-sensitive, so "Mon" and "mon" compare unequal;
                ' if Week was set to Nothing this line throws.
                If Not Me.Week.Equals(.Week) Then Return False
                If Not Me.OnTime.Equals(.OnTime) Then Return False
                If Not Me.OffTime.Equals(.OffTime) Then Return False
            End With

            Return True

        End Function

    End Class
    ''' <summary>
    ''' 「CLearningTimer」のコレクションクラス
    ''' </summary>
    <XmlType("LearningTimerList")> _
    Public Class CLearningTimerListCollection
        Inherits System.Collections.CollectionBase

        '''<summary>インデックス指定アクセスの定義</summary>
        Default Public Property Item(ByVal index As Integer) As CLearningTimer
            Get
                Return CType(Me.List(index), CLearningTimer)
            End Get
            Set(ByVal value As CLearningTimer)
                Me.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' コレクションへ項目追加
        ''' </summary>
        Public Function Add(ByVal value As CLearningTimer) As Integer
            ' Returns the zero-based position of the appended item, e.g. 0 for the first Add on an
            ' empty collection.
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' コレクションへ【IntoObj】が含まれているかのチェック
        ''' </summary>
        Public Function IndexOf(ByVal value As CLearningTimer) As Integer
            ' List.IndexOf, Contains and Remove match with Object.Equals(Object), which
            ' CLearningTimer does not override because its Equals is an overload taking
            ' CLearningTimer, so these find only the same instance, not an entry with equal
            ' fields.
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' コレクションへ項目挿入
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CLearningTimer)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' コレクションからの項目削除
        ''' </summary>
        Public Sub Remove(ByVal value As CLearningTimer)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' コレクションへ【value】が含まれているかのチェック
        ''' </summary>
        Public Function Contains(ByVal value As CLearningTimer) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' 複製メソッド
        ''' </summary>
        Public Function Copy() As CLearningTimerListCollection
            Dim sendObj As New CLearningTimerListCollection

            ' On an empty collection the loop runs zero times and an empty collection is returned.
            For iCnt As Integer = 0 To (Me.Count - 1)
                sendObj.Add(Me.Item(iCnt).Copy)
            Next

            Return sendObj
        End Function

        ''' <summary>
        ''' コレクションの内容比較メソッド
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLearningTimerListCollection) As Boolean

            Dim iCntIndex As Integer

            ' A Nothing argument gives False rather than an exception.
            If objInfo Is Nothing Then Return False

            If Not objInfo.Count = Me.Count Then
                Return False
            End If

            ' The comparison is order-sensitive: [Mon, Tue] against [Tue, Mon] gives False even
            ' though both hold the same entries.
            For iCntIndex = 0 To (Me.Count - 1)
                ' Each stored item must be non-null, since Equals is called on objInfo's entry
                ' with Me's entry as the argument.
                If Not objInfo.Item(iCntIndex).Equals(Me.Item(iCntIndex)) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class
End Namespace
