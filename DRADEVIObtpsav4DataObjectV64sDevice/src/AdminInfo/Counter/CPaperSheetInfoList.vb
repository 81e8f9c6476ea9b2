Option Strict On
Imports System.Xml.Serialization

Namespace AdminInfo.Counter

    ''' <summary>
    ''' 印刷ページ数リスト
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2017/08/19 DataObjectV64s K1k new 
    ''' </history>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.AdminInfo.Counter")> _
    Public Class CPaperSheetInfoList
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
        Default Public Property Item(ByVal index As Integer) As Parameter.CPaperSheetCounterInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(Me.List(index), Parameter.CPaperSheetCounterInfo)
            End Get
            Set(ByVal value As Parameter.CPaperSheetCounterInfo)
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
        Public Function Add(ByVal value As Parameter.CPaperSheetCounterInfo) As Integer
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
        Public Function IndexOf(ByVal value As Parameter.CPaperSheetCounterInfo) As Integer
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
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPaperSheetCounterInfo)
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
        Public Sub Remove(ByVal value As Parameter.CPaperSheetCounterInfo)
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
        Public Function Contains(ByVal value As Parameter.CPaperSheetCounterInfo) As Boolean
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
        Public Function Copy() As CPaperSheetInfoList
            Dim wNewInstance As New CPaperSheetInfoList()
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
        Public Function Equals(ByVal objInfo As CPaperSheetInfoList) As Boolean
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
        ''' Member names are compared as text against the stored Type strings. PaperSizeLong is the
        ''' one name that also accepts a different stored text, "Long".
        ''' </summary>
        Public Enum EPaperSheetType
            PrintPageTotal
            A3
            A4
            B4
            B5
            Statement
            Letter
            Legal
            Ledger
            PaperSizeLong
            Other
        End Enum

        ''' <summary>
        ''' タイプ別情報取得
        ''' </summary>
        ''' <param name="_Type"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 K1k new
        ''' </history>
        Public Function GetByType(ByVal _Type As EPaperSheetType) As Long

            ' タイプ別取得用
            Dim wType As String = _Type.ToString()

            ' Scans in list order and returns the first entry that matches either way. For
            ' example, if a "Long" entry precedes a "PaperSizeLong" entry, the "Long" count is
            ' returned.
            For Index As Integer = 0 To Me.Count - 1 Step 1
                If Me.Item(Index).Type.Equals(wType) Then
                    ' This conversion is not guarded. A Count that cannot become a Long makes the
                    ' call throw instead of returning -1.
                    Return Convert.ToInt64(Me.Item(Index).Count)
                End If
                ' This alias applies only when PaperSizeLong is requested. And does not
                ' short-circuit, so Type.Equals runs for every entry, but that cannot change the
                ' result.
                If wType = "PaperSizeLong" And Me.Item(Index).Type.Equals("Long") Then
                    Return Convert.ToInt64(Me.Item(Index).Count)
                End If
            Next

            ' 該当なし
            Return -1

        End Function

    End Class

End Namespace
