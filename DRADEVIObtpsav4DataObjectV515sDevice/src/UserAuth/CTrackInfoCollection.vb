' Holds an ordered list of CTrackInfo entries and answers questions about the list as a whole. The
' two lookups walk from index 0 and return the first entry whose track setting matches, either by
' parsed numeric ID or by exact name, or Nothing when none does. Copy builds a new collection from
' each entry's own Copy result, and Clone returns that copy to meet the ICopyPastable contract.
' Equals, IsError, IsEdited and GetEntryCount each ask every entry in turn and combine the
' answers, so their results depend only on the entries and their order.
Imports System
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace UserAuth

    ''' <summary>
    ''' トラックコレクション
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType([Namespace]:="DataObjectV515s.Device.UserAuth")> _
    Public Class CTrackInfoCollection : Inherits System.Collections.CollectionBase
        Implements ICopyPastable

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            '特に記述する事はない
        End Sub


        ''' <summary>
        ''' インデックス
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get
                Return CType(Me.List(index), CTrackInfo)
            End Get
            Set(ByVal value As CTrackInfo)
                ' Replaces the entry at that position. An index outside 0 to Count-1 makes the
                ' underlying list throw ArgumentOutOfRangeException, and so does the getter.
                Me.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the first entry whose TrackSetting.TrackID text parses as an integer equal to
        ''' TrackID. Entries whose ID does not parse are skipped instead of throwing. For example,
        ''' "007" and " 7" both match 7, but "7a" matches nothing. The result is Nothing when no
        ''' entry matches or the collection is empty.
        ''' </summary>
        Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                For i As Integer = 0 To Me.Count - 1
                    Dim parsedID As Integer
                    If Integer.TryParse(Me.Item(i).TrackSetting.TrackID, parsedID) AndAlso parsedID = TrackID Then
                        Return Me.Item(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                ' Nothing and the empty string are rejected before the loop. Because of this, an
                ' empty name never matches an entry whose track name is also empty.
                If TrackName Is Nothing Then Return Nothing
                If "".Equals(TrackName) Then Return Nothing

                For i As Integer = 0 To Me.Count - 1
                    ' String.Equals here is ordinal and case-sensitive, so "Track1" does not match
                    ' "track1". Calling it on the argument, which is known to be non-empty, means
                    ' an entry whose TrackName is Nothing just fails to match.
                    If TrackName.Equals(Me.Item(i).TrackSetting.TrackName) Then
                        Return Me.Item(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property


        ''' <summary>
        ''' 追加処理
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CTrackInfo) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' インデックス取得処理
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CTrackInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 挿入処理
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除処理
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CTrackInfo)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 含有処理
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CTrackInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackInfoCollection
            ' Builds a new collection that holds, at each index, the result of that entry's Copy,
            ' keeping the source order.
            Dim objNewColl As New CTrackInfoCollection
            For i As Integer = 0 To Me.Count - 1
                objNewColl.Add(Me(i).Copy)
            Next
            Return objNewColl
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
            ' Equal only when both collections have the same count and each pair at the same index
            ' is equal by CTrackInfo.Equals. Order matters, so the same entries in a different
            ' order compare unequal, while two empty collections compare equal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If objInfo(i).Equals(Me(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' エントリー数取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            Dim myCount As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                ' Only entries flagged Registered are counted. Appended, Modified or error entries
                ' are left out, so three Registered entries and one Appended entry give 3.
                If Me(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                    myCount += 1
                End If
            Next
            Return myCount
        End Function

        ''' <summary>
        ''' エラー状態か否か
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            For i As Integer = 0 To Me.Count - 1
                ' Stops at the first entry that reports an error. An empty collection is never in
                ' error.
                If Me(i).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 編集されているか否か
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Me.Count - 1
                ' True as soon as any entry reports an edit, and False for an empty collection.
                If Me(i).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' DataObject Versionキー値取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            ' A fixed key for this data-object set. CUserInfoCollection.VersionKey returns the
            ' same string.
            Return "DataObjectV515s"
        End Function

        ''' <summary>
        ''' クローン生成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements ICopyPastable.Clone
            ' Returns the Copy result, typed as Object.
            Return Me.Copy
        End Function

        ''' <summary>
        ''' SerializeInfo設定
        ''' </summary>
        ''' <param name="info"></param>
        ''' <param name="context"></param>
        ''' <remarks></remarks>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ICopyPastable.GetObjectData
            ' Records only the type to serialize. No member values are added to the
            ' SerializationInfo.
            info.SetType(GetType(CTrackInfoCollection))
        End Sub

        ''' <summary>
        ''' データの数
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            Return Me.Count
        End Function

    End Class
End Namespace
