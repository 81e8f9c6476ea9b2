' Holds a set of CTrackInfo objects as a typed CollectionBase, with lookups by numeric track ID
' and by name, and checks that summarize the edit state of all entries. Copy builds a new
' collection from each track's own Copy, and the copy-paste interface reuses it through Clone
' while reporting a fixed version key and the item count. Equals compares collections position by
' position through CTrackInfo.Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Namespace UserAuth
    ''' <summary>
    ''' トラック情報の固まりを保持するコレクションクラスです
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV69.Device.UserAuth")> _
    Public Class CTrackInfoCollection
        Inherits CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

#Region " プロパティ "
        ''' <summary>
        ''' インデックスに対応する要素を取得します
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get
                ' CType throws InvalidCastException for an element that is not a CTrackInfo, and
                ' an index outside 0 to Count-1 throws ArgumentOutOfRangeException.
                Return CType(MyBase.List(index), CTrackInfo)
            End Get
            Set(ByVal Value As CTrackInfo)
                MyBase.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' TransformTrackIDに対応する要素を取得します
        ''' </summary>
        ''' <value>TransformTrackID</value>
        ''' <returns>TransformTrackIDに対応するトラック情報</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                ' TrackID is text: non-numeric IDs are skipped, leading zeros still match ("007"
                ' finds 7), and the first match wins. Text such as "1.5" or numbers beyond Int32
                ' are skipped as well. Returns
                ' Nothing when nothing matches.
                For icnt As Integer = 0 To Me.Count - 1
                    Dim parsedID As Integer
                    If Integer.TryParse(Me.Item(icnt).TrackSetting.TrackID, parsedID) Then
                        ' The Integer argument is compared with the freshly parsed value, so every
                        ' call is a linear scan that parses each ID again.
                        If parsedID = TrackID Then
                            Return Me.Item(icnt)
                        End If
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' TrackNameに対応する要素を取得します
        ''' </summary>
        ''' <value>TrackName</value>
        ''' <returns>TrackNameに対応するトラック情報</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                ' Nothing and the empty string return Nothing without scanning, so a track with no
                ' name can never be found by name.
                If TrackName Is Nothing Then
                    Return Nothing
                ElseIf "".Equals(TrackName) Then
                    Return Nothing
                End If
                For icnt As Integer = 0 To Me.Count - 1
                    ' String.Equals is ordinal and case-sensitive, so "Sales" does not find
                    ' "sales"; the first track with a matching name wins.
                    If TrackName.Equals(Me.Item(icnt).TrackSetting.TrackName) Then
                        Return Me.Item(icnt)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' トラック情報の登録件数を調べます
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer

            ' Counts only Registered entries, not the edit states that IsEntry also accepts; for
            ' example, flags Registered, Appended, Registered and OnError give 2.
            Dim rtnInt As Integer = 0
            For icnt As Integer = 0 To Me.Count - 1
                If Me.Item(icnt).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    rtnInt += 1
                End If
            Next
            Return rtnInt

        End Function

        ''' <summary>
        ''' エラーエントリを保持しているかどうかを調べます
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean

            Dim rtnBool As Boolean = False

            ' Stops at the first track whose IsError is True; an empty collection gives False.
            For icnt As Integer = 0 To Me.Count - 1
                If Me.Item(icnt).IsError() = True Then
                    rtnBool = True
                    Exit For
                End If
            Next
            Return rtnBool

        End Function

        ''' <summary>
        ''' 編集されているかどうかを調べます
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean

            Dim rtnBool As Boolean = False

            ' The same scan using CTrackInfo.IsEdited, so Modified, Appended or Deleted on any
            ' track gives True.
            For icnt As Integer = 0 To Me.Count - 1
                If Me.Item(icnt).IsEdited() = True Then
                    rtnBool = True
                    Exit For
                End If
            Next
            Return rtnBool

        End Function
#End Region

#Region " メソッド "

#Region "Factoryからバージョンキーを取得する"

        Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
            ' The key is fixed text, the same for every instance and independent of the contents.
            Return "DataObjectV69" ' DataObjectV60ver.9の場合
        End Function

#End Region

        Public Function Copy() As CTrackInfoCollection
            Dim objTrackList As New CTrackInfoCollection
            For icnt As Integer = 0 To Me.Count - 1
                ' Each track in the new collection comes from CTrackInfo.Copy, which keeps its
                ' EditFlag and display flag.
                objTrackList.Add(Me.Item(icnt).Copy)
            Next
            Return objTrackList
        End Function

        ''' <summary>
        ''' リストの末尾に要素を追加します
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CTrackInfo) As Integer
            ' Passing through List runs CollectionBase validation, so adding Nothing throws
            ' ArgumentNullException; the new index is returned.
            Return MyBase.List.Add(value)
        End Function
        ''' <summary>
        ''' リストの中で指定された対象に最初に検索された位置を返します
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CTrackInfo) As Integer
            Return MyBase.List.IndexOf(value)
        End Function
        ''' <summary>
        ''' 指定されたインデックス位置にあるリストに特定の要素を挿入します
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
            ' index may range from 0 to Count, and inserting at Count appends.
            MyBase.List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' リストから特定のオブジェクトを検索して最初に発生する項目を削除します
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CTrackInfo)
            ' Throws ArgumentException when value is not present, and only the first occurrence is
            ' removed.
            MyBase.List.Remove(value)
        End Sub
        ''' <summary>
        ''' 特定の要素が要素に含まれているかどうかを特定してください
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CTrackInfo) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトの値が等しいかどうかを判断します
        ''' </summary>
        ''' <param name="objInfo">比較対象となるオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
            If objInfo Is Nothing Then Return False

            ' The comparison is order-sensitive and pairwise; because CTrackInfo.Equals ignores
            ' EditFlag, collections whose tracks differ only in edit state still compare equal.
            If objInfo.Count <> Me.Count Then Return False
            For ic As Integer = 0 To Me.Count - 1
                If objInfo.Item(ic).Equals(Me.Item(ic)) = False Then Return False
            Next

            Return True
        End Function

#Region "Clone, GetObjectData, DataCount"
        Public Function Clone() As Object Implements v2.DataObject.ICopyPastable.Clone
            ' Returns the new collection built by Copy, never this instance.
            Return Me.Copy()
        End Function

        Public Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            ' Only the type is stored in SerializationInfo and no item values are added, so
            ' serialization through this path records no tracks.
            info.SetType(GetType(CTrackInfoCollection))
        End Sub

        Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
            ' Equals the CollectionBase Count, the number of tracks held.
            Return Count
        End Function
#End Region

#End Region
    End Class

End Namespace
