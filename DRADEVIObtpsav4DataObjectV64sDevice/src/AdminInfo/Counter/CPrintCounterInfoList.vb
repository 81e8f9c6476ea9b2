Option Strict On
Imports System.Xml.Serialization

Namespace AdminInfo.Counter

    ''' <summary>
    ''' プリントカウンター情報リスト
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2017/08/19 DataObjectV64s K1k new 
    ''' </history>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' プロパティ
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 K1k new
        ''' </history>
        Default Public Property Item(ByVal index As Integer) As Parameter.CPrintCounterInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(Me.List(index), Parameter.CPrintCounterInfo)
            End Get
            Set(ByVal value As Parameter.CPrintCounterInfo)
                Me.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 要素追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 K1k new
        ''' </history>
        Public Function Add(ByVal value As Parameter.CPrintCounterInfo) As Integer
            ' Returns the index where the element was placed. CollectionBase rejects Nothing with
            ' ArgumentNullException.
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' インデックス取得
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 K1k new
        ''' </history>
        Public Function IndexOf(ByVal value As Parameter.CPrintCounterInfo) As Integer
            ' Matching uses the elements' Object.Equals(Object), not a typed Equals overload.
            ' Returns -1 when the value is absent.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 要素挿入
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 K1k new
        ''' </history>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPrintCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 要素削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 K1k new
        ''' </history>
        Public Sub Remove(ByVal value As Parameter.CPrintCounterInfo)
            ' CollectionBase throws ArgumentException when the value is not in the list.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 存在確認
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 K1k new
        ''' </history>
        Public Function Contains(ByVal value As Parameter.CPrintCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 K1k new
        ''' </history>
        Public Function Copy() As CPrintCounterInfoList
            Dim wNewInstance As New CPrintCounterInfoList()
            For Index As Integer = 0 To Count - 1 Step 1
                ' Each element is copied through its own Copy and appended in the same order.
                wNewInstance.Add((Me.Item(Index).Copy))
            Next
            Return wNewInstance

        End Function

        ''' <summary>
        ''' 同一判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 K1k new 
        ''' </history>
        Public Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Comparison is positional, so equal elements in a different order make the lists
            ' unequal.
            For Index As Integer = 0 To Count - 1 Step 1
                If objInfo.Item(Index).Equals(Me.Item(Index)) = False Then
                    Return False
                End If
            Next
            Return True

        End Function

        ''' <summary>
        ''' タイプ別情報取得
        ''' </summary>
        ''' <param name="_Type"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 K1k new
        ''' </history>
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long

            ' タイプ別取得用
            Dim wType As String = _Type.ToString()

            ' An entry matches only when its Type text equals the enum member name exactly, and
            ' the first match wins. The -1 below keeps absence distinct from a real count of 0.
            For Index As Integer = 0 To Me.Count - 1 Step 1
                If Me.Item(Index).Type.Equals(wType) Then
                    ' This conversion is not guarded. A Count that cannot become a Long makes the
                    ' call throw instead of returning -1.
                    Return Convert.ToInt64(Me.Item(Index).Count)
                End If
            Next

            ' 該当なし
            Return -1

        End Function

        ''' <summary>
        ''' Unlike the copy counter types, there is no MonoColor member. The LongSize names have no
        ''' alias, so a stored type must spell them exactly.
        ''' </summary>
        Public Enum ETotalPrintCounterType
            BwTotal
            FullColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            BiColorLarge
            BwLongSize
            FullColorLongSize
            BiColorLongSize
        End Enum

    End Class

End Namespace
