' Holds CScanFaxCounterInfo items for scan and fax counters in a CollectionBase-backed list. The
' typed wrappers forward to the inner List. Copy rebuilds the list through each item's Copy, and
' Equals checks for Nothing, then the count, then each pair of items by index. GetByType searches
' by the name of an ETotalScanFaxCounterType member. It returns the first matching item's Count as
' Long, or -1 when nothing matches.
Namespace AdminInfo.Counter
    ''' <summary>
    ''' スキャンまたはFAXカウンタ情報リストクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Serializable(), _
          System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "定数"
        ''' <summary>
        ''' カウンタの種別
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ETotalScanFaxCounterType
            ''' <summary>
            ''' GetByType matches the Type text of stored items against these member names. A Type
            ''' string spelled differently from the member name will never be found.
            ''' </summary>
            DocumentReadTotal       '原稿読取（トータルカウント）
            DocumentReadLarge       '原稿読取（大サイズ）
            FaxReceive          'FAX受信（枚数）
            FaxSend         'FAX送信（枚数）
            PrintTotal          'プリント（トータルカウント）
            FaxPrintTotal           'FAX受信プリント（トータルカウント）
            ScanPrintBwTotal            'スキャンプリント（白黒トータルカウント）
            ScanPrintColorTotal         'スキャンプリント（カラートータルカウント）
            PrintLarge          'プリント（大サイズ）
            ScanPrintBwLarge            'スキャンプリント（白黒大サイズ）
            ScanPrintColorLarge         'スキャンプリント（カラー大サイズ）
        End Enum
#End Region

#Region "コンストラクタ"
#End Region

#Region "メンバ処理"
        Default Public Property Item(ByVal index As Integer) As Parameter.CScanFaxCounterInfo
            Get
                ' The getter casts back to CScanFaxCounterInfo. An index outside 0 to Count-1
                ' raises ArgumentOutOfRangeException from the inner list.
                Return CType(List(index), Parameter.CScanFaxCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CScanFaxCounterInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            ' Returns the index the item landed at. For an empty list, the first Add returns 0.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            ' Returns -1 when the value is not in the list.
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CScanFaxCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CScanFaxCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CScanFaxCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function
#End Region

#Region "コピー処理"
        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks>インスタンスの値をコピーする</remarks>
        Public Function Copy() As CScanFaxCounterInfoList

            Dim objCopy As New CScanFaxCounterInfoList

            'リストの中身を全てコピーする
            For i As Integer = 0 To Me.Count - 1
                ' Each stored item must be non-null, because Copy is called on it. The copies keep
                ' the source order.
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
        ''' <para>作成情報：2012/05/01</para>
        ''' <para>更新情報：2012/06/30</para>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean

            ' A Nothing argument counts as unequal instead of raising an error.
            If objInfo Is Nothing = True Then Return False

            ' A list of 3 compared with a list of 4 returns False at once.
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' Pairing is by position, so the same counters stored in a different order make
                ' the lists unequal.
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
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long

            ' The enum's member name is the key. ETotalScanFaxCounterType.FaxSend looks for the
            ' Type "FaxSend".
            Dim strType As String = _Type.ToString()

            For i As Integer = 0 To Me.Count - 1

                'Typeが一致した場合、Countを返します。
                If Me.Item(i).Type.Equals(strType) = True Then
                    ' Count is converted to Long here. A value Convert cannot turn into a number
                    ' throws instead of giving -1.
                    Return Convert.ToInt64(Me.Item(i).Count)

                End If

            Next

            ' -1 is returned when no Type matched, including when the list is empty.
            Return -1

        End Function
#End Region

    End Class
End Namespace
