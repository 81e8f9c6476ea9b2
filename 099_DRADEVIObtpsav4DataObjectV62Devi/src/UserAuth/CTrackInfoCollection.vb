' Holds an ordered, typed list of CTrackInfo objects. It provides deep copy, order-sensitive
' comparison, lookups by track ID and by name, and summaries of each track's edit state. The
' summary checks walk the elements, delegate to the CTrackInfo flag methods and stop at the first
' hit. Through ICopyPastable the collection also reports a version key and a count, returns a deep
' clone, and records only its type when serialized.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports System.Runtime.Serialization

Namespace UserAuth
    ''' <summary>
    ''' A CollectionBase wrapper whose typed members forward to the inner List; Add returns the new
    ''' item's zero-based index.
    ''' </summary>
    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV62.Device.UserAuth")> _
    Public Class CTrackInfoCollection
        Inherits CollectionBase
        Implements ICopyPastable

#Region "List"
        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get
                Return CType(List(index), CTrackInfo)
            End Get
            Set(ByVal Value As CTrackInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CTrackInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CTrackInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTrackInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTrackInfo) As Boolean
            Return (List.Contains(value))
        End Function
#End Region

        ''' <summary>
        ''' インスタンス複製を行う
        ''' </summary>
        ''' <returns>自分自身の複製</returns>
        Public Function Copy() As CTrackInfoCollection
            ' Copies each element through CTrackInfo.Copy in index order, so the result shares no
            ' CTrackInfo with this collection.
            Dim objCopy As New CTrackInfoCollection
            For Index As Integer = 0 To Me.Count - 1
                objCopy.Add(Me(Index).Copy())
            Next
            Return objCopy
        End Function

        ''' <summary>
        ''' 等価を判定する
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>true：等価、false：非等価</returns>
        Public Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
            ' Nothing or a different count gives False; otherwise items are compared pairwise by
            ' index, so the same tracks in another order are not equal and edit flags play no
            ' part.
            If objInfo Is Nothing Then
                Return False
            End If

            If Not objInfo.Count = Me.Count Then
                Return False
            End If

            For Index As Integer = 0 To Me.Count - 1
                If Not objInfo(Index).Equals(Me(Index)) Then
                    Return False
                End If
            Next
            Return True
        End Function

#Region "検索"
        ''' <summary>
        ''' トラックID から該当情報を取得する
        ''' </summary>
        ''' <param name="TrackID">トラックID</param>
        ''' <returns>取得結果.一致条件が存在しない場合はNothing.</returns>
        Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                ' IDs that are empty or do not parse as an Int32 are skipped. The
                ' first match wins, and EditFlag is not checked, so a deleted or failed track can
                ' be returned.
                For index As Integer = 0 To Count - 1
                    'Xmlでnil指定された情報は初期値(0)が設定される.
                    ' nil指定ならばId の有無にかかわらず有効情報とみなす
                    Dim parsedID As Integer
                    ' TryParse accepts forms such as "007" or " 7 ", and both match TrackID 7, so
                    ' IDs written differently with the same number are treated as the same track.
                    If Integer.TryParse(Me.Item(index).TrackSetting.TrackID, parsedID) AndAlso parsedID = TrackID Then
                        Return Item(index)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' トラック名称 から該当情報を取得する
        ''' </summary>
        ''' <param name="TrackName">トラック名称</param>
        ''' <returns>取得結果.一致条件が存在しない場合はNothing.</returns>
        Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                ' Nothing or an empty name returns Nothing without scanning, so a track with an
                ' empty name is never found this way.
                If TrackName Is Nothing OrElse "".Equals(TrackName) Then
                    Return Nothing
                End If
                For index As Integer = 0 To Count - 1
                    ' String.Equals is ordinal and case-sensitive, so "abc" does not find "ABC";
                    ' the first match in list order is returned.
                    If TrackName.Equals(Me.Item(index).TrackSetting.TrackName) Then
                        Return Item(index)
                    End If
                Next
                Return Nothing
            End Get
        End Property
#End Region

        ''' <summary>
        ''' コレクション内のエントリ数を返します。
        ''' </summary>
        ''' <returns>コレクション内のエントリ数を返します。</returns>
        ''' <remarks>トラックID重複チェックを行う上で使用します。</remarks>
        Public Function GetEntryCount() As Integer
            ' Counts a narrower set than CTrackInfo.IsEntry: flags Registered, Modified,
            ' Registered give 2, because pending edits and error states are skipped.
            Dim count As Integer = 0
            For index As Integer = 0 To Me.Count - 1
                'トラックID重複チェックなので、
                '登録情報のチェックのみ行う
                '論理削除は除外
                If Me(index).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    count = count + 1
                End If
            Next
            Return count
        End Function

        ''' <summary>
        ''' エラーかどうかを返します
        ''' </summary>
        ''' <returns>エラーだからtrue</returns>
        Public Function IsError() As Boolean
            ' True as soon as any track is in an error state; an empty collection gives False.
            For index As Integer = 0 To Me.Count - 1
                If (Me(index).IsError()) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 編集対象かどうかを返します
        ''' </summary>
        ''' <returns>編集対象だからtrue</returns>
        Public Function IsEdited() As Boolean
            ' True when any track has a pending change (Modified, Appended or Deleted); an empty
            ' collection gives False.
            For index As Integer = 0 To Me.Count - 1
                If (Me(index).IsEdited()) Then
                    Return True
                End If
            Next
            Return False
        End Function


#Region "外部連携"

        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            Return "DataObjectV62"
        End Function

        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Clone returns the deep Copy, so the clone is independent of this collection.
            Return Me.Copy()
        End Function

        Public Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements ISerializable.GetObjectData
            ' Only the type is recorded; no element values are added to info.
            info.SetType(GetType(CTrackInfoCollection))
        End Sub

        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            Return Me.Count
        End Function

#End Region

    End Class

End Namespace
