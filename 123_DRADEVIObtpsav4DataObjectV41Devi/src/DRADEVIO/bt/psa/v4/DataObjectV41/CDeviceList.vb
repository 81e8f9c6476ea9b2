Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV41

    ''' <summary>
    ''' Device情報の集合クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits CollectionBase

        ''' <summary>
        ''' 指定したインデックスのDevice情報クラスを返す。
        ''' インデックスが配列範囲外の場合Exceptionを発生する
        ''' </summary>
        ''' <value>取得するCDevice クラスの位置を表すインデックス</value>
        ''' <returns>指定位置のCDevice クラス</returns>
        ''' <remarks></remarks>
        Default Public Overloads Property Item(ByVal index As Integer) As CDevice
            Get
                ' An index outside 0..Count-1 throws ArgumentOutOfRangeException from
                ' CollectionBase. A Nothing entry comes back as Nothing.
                Return CType(List(index), CDevice)
            End Get
            Set(ByVal Value As CDevice)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' コレクションの一番最後に指定されCDeviceオブジェクトを追加する。
        ''' </summary>
        ''' <param name="value">追加するCDeviceオブジェクト</param>
        ''' <returns>なんらかの数値　詳細設定情報では未使用</returns>
        ''' <remarks></remarks>
        Public Overloads Function Add(ByVal value As CDevice) As Integer
            ' Returns the index at which the device was placed, which is Count-1 after the add.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' CDeviceオブジェクトがコレクションの中にあればその位置を返す
        ''' </summary>
        ''' <param name="value">検索するCDeviceオブジェクト</param>
        ''' <returns>CDeviceオブジェクトの存在している位置を表すインデックス番号、存在しない場合は -1</returns>
        ''' <remarks></remarks>
        Public Overloads Function IndexOf(ByVal value As CDevice) As Integer
            ' List compares through Equals(Object), not the typed CDevice.Equals overload, so a
            ' field-equal copy may not be found.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 指定された位置にインデックスを挿入する。
        ''' </summary>
        ''' <param name="index">挿入位置を表すインデックス番号 </param>
        ''' <param name="value">挿入するCDeviceオブジェクト</param>
        ''' <remarks></remarks>
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CDevice)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定したCDeviceオブジェクトをコレクションから削除する。
        ''' </summary>
        ''' <param name="value">削除するCDeviceオブジェクト</param>
        ''' <remarks></remarks>
        Public Overloads Sub Remove(ByVal value As CDevice)
            ' Removes the first entry that List finds through Equals(Object). Nothing happens if
            ' none matches.
            List.Remove(value)
        End Sub


        ''' <summary>
        ''' 指定したCDeviceオブジェクトがコレクションに存在しているかどうか
        ''' </summary>
        ''' <param name="value">CDeviceオブジェクト</param>
        ''' <returns>存在すればTrue　 存在しなければ False</returns>
        ''' <remarks></remarks>
        Public Overloads Function Contains(ByVal value As CDevice) As Boolean
            ' Uses the same Equals(Object) lookup as IndexOf, not field-by-field device
            ' comparison.
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' オブジェクトをコピーする(ディープコピー)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' 
        Public Function Copy() As CDeviceList
            Dim ret As New CDeviceList

            For indexX As Integer = 0 To Me.Count - 1
                ' Each element is deep copied in order. A Nothing element throws here.
                ret.Add(Me.Item(indexX).Copy)
            Next

            Return ret
        End Function

        ''' <summary>
        ''' Equalsメソッドのオーバーライド
        ''' EndUserInfoのプロパティの中で[NULL]の項目が存在する場合が有るため
        ''' 独自にEqualsを実装する必要がある。
        ''' </summary>
        ''' <param name="objInfo">CDeviceListクラスのインスタンス</param>
        ''' <returns>一致すればTrue、一致しなければFalse</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceList) As Boolean

            'objInfoが[Nothing]ならば、比較対象が存在しないので
            '不一致として　[False]　を返す。
            If objInfo Is Nothing Then
                Return False
            End If

            'コレクション内の件数が異なればFalse
            If objInfo.Count <> Me.Count Then
                ' Lists of different length are unequal without comparing any element.
                Return False
            End If

            'それぞれの CDevice クラスが一致するか比較する
            For indexX As Integer = 0 To Me.Count - 1
                ' Order matters, so the same devices in different positions compare unequal. The
                ' argument's element is the receiver: a Nothing there throws, while a Nothing in
                ' this list gives False.
                If objInfo.Item(indexX).Equals(Me.Item(indexX)) = False Then
                    Return False
                End If
            Next

            'ここまで処理が来れば Device情報全てが一致したのでTrue
            Return True
        End Function

    End Class

End Namespace
