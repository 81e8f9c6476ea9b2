' Holds CPrintCounterInfo items in a CollectionBase-backed list, with the same Copy, Equals and
' lookup pattern as the other counter lists. GetByType turns an ETotalPrintCounterType member into
' its name and scans items in order. It returns the first matching item's Count as Long, or -1 if
' nothing matches. Copy builds a new list from each item's Copy, and Equals requires the same
' count and pairwise-equal items at each index.
Namespace AdminInfo.Counter
    ''' <summary>
    ''' プリントカウンタ情報リストクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Serializable(), _
          System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "定数"
        ''' <summary>
        ''' カウンタの種別
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ETotalPrintCounterType
            ''' <summary>
            ''' These members are looked up by name. This enum has no MonoColor kinds, so print
            ''' counters of that kind cannot be found through GetByType.
            ''' </summary>
            BwTotal         '白黒総枚数
            FullColorTotal      'フルカラー総枚数
            BiColorTotal         '２色カラー総枚数
            Total       'トータルカウント
            BwLarge           '白黒大サイズ
            FullColorLarge        'フルカラー大サイズ
            BiColorLarge           '２色カラー大サイズ
        End Enum
#End Region

#Region "コンストラクタ"
#End Region

#Region "メンバ処理"
        Default Public Property Item(ByVal index As Integer) As Parameter.CPrintCounterInfo
            Get
                ' The getter casts the stored object back to CPrintCounterInfo. An index outside 0
                ' to Count-1 raises ArgumentOutOfRangeException.
                Return CType(List(index), Parameter.CPrintCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CPrintCounterInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CPrintCounterInfo) As Integer
            ' Returns the position of the added item, which equals the Count before the add.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPrintCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CPrintCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CPrintCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function
#End Region

#Region "コピー処理"
        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks>インスタンスの値をコピーする</remarks>
        Public Function Copy() As CPrintCounterInfoList

            Dim objCopy As New CPrintCounterInfoList

            'リストの中身を全てコピーする
            For i As Integer = 0 To Me.Count - 1
                ' Items must be non-null, because Copy is called on each. The new list keeps the
                ' same order.
                objCopy.Add(Me.Item(i).Copy())
            Next

            Return objCopy

        End Function
#End Region

#Region "等価処理"
        ''' <summary>
        ''' オブジェクトの等価比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対照となるオブジェクト</param>
        ''' <returns>等価判別結果(等価:True、非等価:False)</returns>
        ''' <remarks>
        ''' <para>作成情報：2012/06/28</para>
        ''' <para>更新情報：</para>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean

            ' A Nothing argument gives False instead of an exception.
            If objInfo Is Nothing = True Then Return False

            ' Lists of different lengths are unequal before any element is compared.
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' Elements are compared pairwise by index, so a reordered list is unequal.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            Return True

        End Function
#End Region

#Region "データ全体のサーチ処理"
        ''' <summary>
        ''' データ全体のサーチ処理
        ''' </summary>
        ''' <remarks>引数のTypeと一致する場合、そのカウンタ情報を返します。</remarks>
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long

            ' The member name becomes the search key. ETotalPrintCounterType.BwLarge searches for
            ' "BwLarge".
            Dim strType As String = _Type.ToString()

            For i As Integer = 0 To Me.Count - 1

                'Typeが一致した場合、Countを返します。
                If Me.Item(i).Type.Equals(strType) = True Then
                    ' Whatever Count holds is converted to Long. A value that cannot be converted
                    ' throws instead of giving -1.
                    Return Convert.ToInt64(Me.Item(i).Count)

                End If

            Next

            ' -1 signals that no item matched, which is always the result for an empty list.
            Return -1

        End Function
#End Region

    End Class
End Namespace
