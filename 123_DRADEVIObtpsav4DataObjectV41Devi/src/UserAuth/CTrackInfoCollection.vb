' Holds CTrackInfo items in a typed list on top of CollectionBase, with lookup by parsed track
' number or exact name. Copy builds a new collection from each item's own Copy, and Clone,
' required by ICopyPastable, returns that same result. Equals compares the items in order, while
' GetEntryCount, IsError and IsEdited scan every item's edit flag. Lookups by value (IndexOf,
' Contains, Remove) match by reference, because CTrackInfo only overloads Equals for its own type
' and never overrides Equals(Object).
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace UserAuth
<Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.UserAuth")> _
Public Class CTrackInfoCollection
    Inherits CollectionBase
    Implements ICopyPastable
    Public Sub New()
    End Sub

#Region " Declare Function "
    ''' <summary>
    '''コレクションの指定された位置にあるCTrackInfoを取得または設定する
    ''' </summary>
    ''' <param name="index"></param>
    ''' <value>指定されたインデックスのオブジェクト</value>
    ''' <returns>指定されたインデックスのCTrackInfo</returns>
    ''' <remarks>この引数にアクセスすると、Itemが呼び出されます</remarks>
    Public Default Property Item(ByVal index As Integer) As CTrackInfo
        Get
            ' Casts the stored object back to CTrackInfo; the index must lie from 0 to Count - 1.
            Return CType(Me.List.Item(index), CTrackInfo)
        End Get
        Set(ByVal Value As CTrackInfo)
            Me.List.Item(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' CTrackInfoをコレクションの最後に追加する
    ''' </summary>
    ''' <param name="value">追加するCTrackInfo</param>
    ''' <returns>追加されたインデックス</returns>
    Public Function Add(ByVal value As CTrackInfo) As Integer
        ' Returns the new item's position, which is Count - 1 after the add.
        Return Me.List.Add(value)
    End Function

    ''' <summary>
    '''特定のCTrackInfoを検索（一致判定は参照）する
    ''' </summary>
    ''' <param name="value">検索するオブジェクト</param>
    ''' <returns>検索されたインデックス</returns>
    Public Function IndexOf(ByVal value As CTrackInfo) As Integer
        ' Gives -1 when this exact instance is not in the list; an equal copy is not found.
        Return Me.List.IndexOf(value)
    End Function

    ''' <summary>
    '''CTrackInfoをコレクションの指定されたインデックス位置に挿入する
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="value">挿入するオブジェクト</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
        Me.List.Insert(index, value)
    End Sub

    ''' <summary>
    '''コレクションから最初に出現する特定のCTrackInfoを削除する
    ''' </summary>
    ''' <param name="value">削除するオブジェクト</param>
    Public Sub Remove(ByVal value As CTrackInfo)
        ' Removes only the first occurrence of the same instance.
        Me.List.Remove(value)
    End Sub

    ''' <summary>
    ''' 指定された CTrackInfo がコレクションに含まれているかを判定する
    ''' </summary>
    ''' <param name="value">検索するオブジェクト</param>
    ''' <returns>指定されたオブジェクトが存在する場合True</returns>
    Public Function Contains(ByVal value As CTrackInfo) As Boolean
        ' True only for the same instance, not for an equal copy.
        Return Me.List.Contains(value)
    End Function
#End Region

#Region " 集計用：オーバーライド Function "
    ''' <summary>
    ''' コレクション内の全データを複製する
    ''' </summary>
    ''' <returns>複製CTrackInfoCollection</returns>
    Public Function Copy() As CTrackInfoCollection
        ' Keeps item order, so the copy at index i comes from the original item at index i.
        Dim info As New CTrackInfoCollection
        For i As Integer = 0 To Me.Count - 1
            info.Add(Me.Item(i).Copy)
        Next
        Return info
    End Function

    ''' <summary>
    ''' 対象コレクションとコレクション内データの比較
    ''' </summary>
    ''' <param name="objInfo">対象CTrackInfoCollection</param>
    ''' <returns>True:同じ False:NG</returns>
    Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
        ' Nothing or a different count fails at once, before any item is compared.
        If objInfo Is Nothing = True Then
            Return False
        ElseIf objInfo.Count <> Me.Count Then
            Return False
        End If
        For i As Integer = 0 To Me.Count - 1
            ' Order-sensitive: lists holding the same items in swapped positions are not equal.
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                Return False
            End If
        Next
        Return True
    End Function
#End Region

#Region " 独自照合 Function "
    ''' <summary>
    ''' Indexプロパティ(Track番号)
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
        Get
            ' Stored track IDs are text, so each one is parsed; non-numeric IDs are skipped, "007"
            ' matches 7, and the first match wins.
            For i As Integer = 0 To Me.Count - 1
                Dim parsedID As Integer
                If Integer.TryParse(Me.Item(i).TrackSetting.TrackID, parsedID) = True Then
                    If parsedID = TrackID Then
                        Return Me.Item(i)
                    End If
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Indexプロパティ(Track名称)
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
        Get
            ' Nothing or "" finds no match without scanning; otherwise the match is exact and
            ' case-sensitive, and the first hit is returned.
            If TrackName Is Nothing = True OrElse TrackName.Equals("") = True Then
                Return Nothing
            Else
                For i As Integer = 0 To Me.Count - 1
                    If TrackName.Equals(Me.Item(i).TrackSetting.TrackName) = True Then
                        Return Me.Item(i)
                    End If
                Next
                Return Nothing
            End If
        End Get
    End Property
#End Region

#Region " 独自集計・照合 Function "
    ''' <summary>
    ''' データ数の取得
    ''' </summary>
    ''' <returns>データ数</returns>
    Public Function GetEntryCount() As Integer
        ' Counts only Registered items: with flags Registered, Modified and Registered the result
        ' is 2, because edited or appended rows are not counted.
        Dim num As Integer = 0
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                num += 1
            End If
        Next
        Return num
    End Function

    ''' <summary>
    ''' 不正データの存在を判定する
    ''' </summary>
    ''' <returns>True:不正データあり</returns>
    Public Function IsError() As Boolean
        ' Stops at the first item in either error state.
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).IsError = True Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' 登録対象の編集済みデータの存在を判定する
    ''' </summary>
    ''' <returns>True:編集済みデータあり</returns>
    Public Function IsEdited() As Boolean
        ' True if any item is Modified, Appended or Deleted; Registered items do not count.
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).IsEdited = True Then
                Return True
            End If
        Next
        Return False
    End Function
#End Region

#Region " コレクション データ読み込み関する追加開発(V2.9A01対応)"
    ''' <summary>
    ''' オブジェクトのバージョンキーを返す（ICopyPastable）
    ''' </summary>
    ''' <returns>バージョンキー</returns>
    ''' <remarks>
    ''' V1.3A01データIO時に、DataObjectV41というバージョンキーがインスタンス属性に設定されている必要がある
    ''' </remarks>
    Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
        ' Fixed key for this data object set; it must stay the same across instances.
        Return "DataObjectV41"
    End Function

    ''' <summary>
    ''' 複製を作成する（ICopyPastable）
    ''' </summary>
    ''' <returns>複製を返す</returns>
    ''' <remarks>
    ''' IEの場合、IListに変換してしまうため、データ読み込み処理においては
    ''' 別途既存インスタンスの中に読み込んだデータをコピーする処理を行っている
    ''' </remarks>
    Public Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.Clone
        ' Returns a separate collection built by Copy.
        Return Me.Copy
    End Function

    ''' <summary>
    ''' シリアライズされるオブジェクトのデータに関する情報を取得する
    ''' </summary>
    ''' <param name="info">シリアル化するデータ</param>
    ''' <param name="context">シリアル化のためのコンテキスト情報</param>
    ''' <remarks>
    ''' 後方互換のため、常にインスタンスの型がCTrackInfoCollectionになるように設定している
    ''' </remarks>
    Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                      ByVal context As System.Runtime.Serialization.StreamingContext) _
                      Implements System.Runtime.Serialization.ISerializable.GetObjectData
        '後方互換のため変更不可
        info.SetType(GetType(CTrackInfoCollection))
    End Sub

    ''' <summary>
    ''' リストの要素数を返す（ICopyPastable）
    ''' </summary>
    ''' <returns>要素数</returns>
    Public Shadows Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
        ' Same value as Count.
        Return MyBase.Count
    End Function

#End Region

End Class

End Namespace
