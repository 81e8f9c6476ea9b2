' Holds CCopyCounterInfo items in a CollectionBase-backed list and adds a lookup by counter kind.
' Each item has a Type string and a Count. GetByType turns an enum member into its name, scans the
' list in order, and returns the Count of the first item whose Type matches, converted to Long. It
' returns -1 if none matches. Copy rebuilds the list through each item's Copy. Equals compares the
' count and then the items index by index.
Namespace AdminInfo.Counter
    ''' <summary>
    ''' コピーカウンタ情報リストクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Serializable(), _
          System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "定数"
        ''' <summary>
        ''' カウンタの種別
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ETotalCopyCounterType
            ''' <summary>
            ''' GetByType matches on these member names as text. Renaming a member changes which
            ''' stored Type string it finds.
            ''' </summary>
            BwTotal               '白黒総枚数
            FullColorTotal        'フルカラー総枚数
            MonoColorTotal        '単色カラー総枚数
            BiColorTotal          '２色カラー総枚数
            Total                 'トータルカウント
            BwLarge               '白黒大サイズ
            FullColorLarge        'フルカラー大サイズ
            MonoColorLarge        '単色カラー大サイズ
            BiColorLarge          '２色カラー大サイズ
        End Enum
#End Region

#Region "コンストラクタ"
#End Region

#Region "メンバ処理"
        Default Public Property Item(ByVal index As Integer) As Parameter.CCopyCounterInfo
            Get
                ' The getter casts the stored object back. An index outside 0 to Count-1 raises
                ' ArgumentOutOfRangeException.
                Return CType(List(index), Parameter.CCopyCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CCopyCounterInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CCopyCounterInfo) As Integer
            ' Returns the index the new item was stored at, which equals the old Count.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As Parameter.CCopyCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CCopyCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CCopyCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CCopyCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function
#End Region

#Region "コピー処理"
        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks>インスタンスの値をコピーする</remarks>
        Public Function Copy() As CCopyCounterInfoList

            Dim objCopy As New CCopyCounterInfoList

            'リストの中身を全てコピーする
            For i As Integer = 0 To Me.Count - 1
                ' Each element must be non-null, because Copy is called on it. The source order is
                ' kept.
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
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean

            ' A Nothing argument gives False instead of an exception.
            If objInfo Is Nothing = True Then Return False

            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' Elements are paired by position, so the same counters in a different order
                ' compare as unequal.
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
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long

            ' ToString on an enum gives the member name. ETotalCopyCounterType.FullColorTotal
            ' becomes "FullColorTotal".
            Dim strType As String = _Type.ToString()

            For i As Integer = 0 To Me.Count - 1

                'Typeが一致した場合、Countを返します。
                If Me.Item(i).Type.Equals(strType) = True Then
                    ' The stored Count is converted to Long. A value that Convert cannot turn into
                    ' a number throws instead of giving -1.
                    Return Convert.ToInt64(Me.Item(i).Count)

                End If

            Next

            ' -1 is returned when no item's Type matches the enum name, including when the list is
            ' empty.
            Return -1

        End Function
#End Region

    End Class
End Namespace
