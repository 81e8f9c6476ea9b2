' A typed collection of copy-counter entries built on CollectionBase. Every add, insert and set
' goes through the base List property, which rejects Nothing with ArgumentNullException, and each
' read casts the element back to its type. Copy returns a new list holding a copy of each element
' in the same order. Equals compares two lists position by position, so the order of elements
' matters. IndexOf, Contains and Remove search through the inner list, which uses
' Object.Equals(Object); the element's typed Equals, which takes a different parameter type, is
' not called by them.
Namespace AdminInfo.Counter
    ''' <summary>
    ''' コピーカウンタ情報リスト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "プロパティ"

        ''' <summary>
        ''' 指定されたインデックスを持つ要素を取得する
        ''' </summary>
        ''' <param name="index">取得する要素のインデックス</param>
        ''' <value>取得または設定したい値</value>
        ''' <returns>取得した値</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As Parameter.CCopyCounterInfo
            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the
                ' inner list.
                Return DirectCast(List(index), Parameter.CCopyCounterInfo)
            End Get
            Set(ByVal value As Parameter.CCopyCounterInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 末尾に要素を追加する
        ''' </summary>
        ''' <param name="value">追加する値</param>
        ''' <returns>追加されたインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As Parameter.CCopyCounterInfo) As Integer
            ' The returned index equals Count before the call, so the first Add returns 0 and the
            ' next returns 1.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' 要素の位置を返す
        ''' </summary>
        ''' <param name="value">位置を調べる要素</param>
        ''' <returns>見つかったインデックス。見つからなかった場合は-1を返す</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As Parameter.CCopyCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 要素を挿入する
        ''' </summary>
        ''' <param name="index">挿入される位置</param>
        ''' <param name="value">挿入する値</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CCopyCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定された要素を削除する
        ''' </summary>
        ''' <param name="value">削除する要素</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As Parameter.CCopyCounterInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定された値を持つ要素が含まれるか調べる
        ''' </summary>
        ''' <param name="value">調べる値</param>
        ''' <returns>値が見つかればTrue、見つからなければFalse</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As Parameter.CCopyCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCopyCounterInfoList
            Dim objResult As New CCopyCounterInfoList
            Dim i As Integer
            ' Each element is copied through CCopyCounterInfo.Copy, which builds a new object, so
            ' the two lists share no element instances. An empty list skips the loop and returns
            ' an empty list.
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
        Public Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            ' A count mismatch ends the check early. After that, elements are paired by position,
            ' so [A, B] against [B, A] gives False, and Equals is called on the other list's
            ' element.
            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me(i)) Then Return False
            Next
            Return True
        End Function

#End Region

    End Class

End Namespace
