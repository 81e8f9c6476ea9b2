' A typed CollectionBase list of total-counter entries. Copy returns a new list filled with copies
' of each element in order, and Equals compares lengths and then elements at the same positions.
' GetByType finds a counter by name: it converts an ETotalCounterType2 member to its name and
' scans from the front. It returns the first entry whose Type equals that name, giving its Count
' as a Long, or -1 when no entry has that Type.
Namespace AdminInfo.Counter
    ''' <summary>
    ''' 合計カウンタ情報リスト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits System.Collections.CollectionBase


        ''' <summary>
        ''' 指定されたインデックスを持つ要素を取得する
        ''' </summary>
        ''' <param name="index">取得する要素のインデックス</param>
        ''' <value>取得または設定したい値</value>
        ''' <returns>取得した値</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As Parameter.CTotalCounterInfo
            Get
                Return DirectCast(List(index), Parameter.CTotalCounterInfo)
            End Get
            Set(ByVal value As Parameter.CTotalCounterInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 末尾に要素を追加する
        ''' </summary>
        ''' <param name="value">追加する値</param>
        ''' <returns>追加されたインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
            ' Returns the index the element was stored at, equal to Count before the call; Nothing
            ' is refused by CollectionBase with ArgumentNullException.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' 要素の位置を返す
        ''' </summary>
        ''' <param name="value">位置を調べる要素</param>
        ''' <returns>見つかったインデックス。見つからなかった場合は-1を返す</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 要素を挿入する
        ''' </summary>
        ''' <param name="index">挿入される位置</param>
        ''' <param name="value">挿入する値</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定された要素を削除する
        ''' </summary>
        ''' <param name="value">削除する要素</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定された値を持つ要素が含まれるか調べる
        ''' </summary>
        ''' <param name="value">調べる値</param>
        ''' <returns>値が見つかればTrue、見つからなければFalse</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTotalCounterInfoList
            Dim objResult As New CTotalCounterInfoList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objResult.Add(Me(i).Copy())
            Next

            Return objResult
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
            ' Order matters: each element is compared with the one at the same index in the other
            ' list, by calling that element's typed Equals.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Matching is an ordinal, case-sensitive comparison of Type with the enum name: entries
        ''' ("Total", "120000") and ("DuplexTotal", "8800") make GetByType(DuplexTotal) return 8800.
        ''' An empty or non-numeric Count raises FormatException, an out-of-range one raises
        ''' OverflowException, and a Count of Nothing yields 0. A stored "-1" reads like a miss.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long
            Dim strType As String = CType(_Type, ETotalCounterType2).ToString
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Me(i).Type.Equals(strType) = True Then
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Entries are looked up by member name through ToString, so the numbers 0 to 4 play no
        ''' part in GetByType; renaming a member would stop it matching existing Type strings.
        ''' </summary>
        Public Enum ETotalCounterType2
            Total = 0
            DuplexTotal = 1
            Document = 2
            Paper = 3

            TotalLarge = 4
        End Enum

    End Class

End Namespace
