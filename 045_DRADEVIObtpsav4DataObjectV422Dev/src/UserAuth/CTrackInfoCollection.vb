' Typed list of track entries built on CollectionBase, with lookups by track ID and by name and
' with status checks that loop over each item's own predicates. Copy, which Clone also returns,
' builds a new collection from each item's Copy. Equals compares two collections position by
' position through CTrackInfo.Equals, so order matters. The ICopyPastable members report a fixed
' version key and the item count.
Imports System.Runtime.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace UserAuth

    ''' <summary>
    ''' Track情報クラスコレクション
    ''' </summary>
    ''' <remarks>複数のTrack情報を管理する</remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.UserAuth")> _
    Public Class CTrackInfoCollection
        Inherits CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

#Region "コンストラクタ"
        ''' <summary>デフォルトコンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>指定インデックスにある設定を取得する</summary>
        ''' <param name="index">指定インデックス</param>
        ''' <value>対象オブジェクト</value>
        ''' <returns>対象オブジェクト</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get
                ' DirectCast holds because Add, Insert and this setter accept only CTrackInfo; an
                ' index outside 0 to Count - 1 raises an exception from the underlying list.
                Return DirectCast(List(index), CTrackInfo)
            End Get
            Set(ByVal Value As CTrackInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>設定をコレクションに追加する</summary>
        ''' <param name="value">追加する設定</param>
        ''' <returns>対象設定が格納されていたインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CTrackInfo) As Integer
            ' Returns the new item's zero-based position; no duplicate check is made, so the same
            ' instance can be added more than once.
            Return List.Add(CType(value, Object))
        End Function

        ''' <summary>指定オブジェクトが存在するインデックスを返す</summary>
        ''' <param name="value">捜索設定</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CTrackInfo) As Integer
            ' Matches by reference. CTrackInfo only overloads Equals for its own type, so the
            ' list's Object.Equals comparison finds the same instance, not an equal copy; the same
            ' holds for Remove and Contains.
            Return List.IndexOf(CType(value, Object))
        End Function

        ''' <summary>要素を挿入する</summary>
        ''' <param name="index">挿入インデックス</param>
        ''' <param name="value">挿入要素</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
            List.Insert(index, CType(value, Object))
        End Sub

        ''' <summary>要素を削除する</summary>
        ''' <param name="value">削除要素</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CTrackInfo)
            ' Removes the first position that holds this same instance.
            List.Remove(CType(value, Object))
        End Sub

        ''' <summary>要素の存在チェックを行う</summary>
        ''' <param name="value">調査要素</param>
        ''' <returns>要素が存在しているならtrue, それ以外ならfalse</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CTrackInfo) As Boolean
            Return List.Contains(CType(value, Object))
        End Function

        ''' <summary>自身のコピーを作成する</summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackInfoCollection
            ' Each item is copied through CTrackInfo.Copy in index order, so the new collection
            ' keeps the same order; an empty collection yields an empty copy.
            Dim s As New CTrackInfoCollection()

            For index As Integer = 0 To Count - 1
                s.Add(Me(index).Copy())
            Next

            Return s
        End Function

        ''' <summary>自身と指定オブジェクトとの比較を行う</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果（true:一致　false:不一致）</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
            ' A null argument returns False instead of throwing, and differing counts end the
            ' check before any item is compared.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Count Then
                Return False
            End If

            With objInfo
                For index As Integer = 0 To Count - 1
                    ' Calls the argument's item Equals with this collection's item at the same
                    ' index, so only setting, counter and counter-clear text are compared. The
                    ' same tracks in another order are unequal.
                    If .Item(index).Equals(Me(index)) = False Then
                        Return False
                    End If
                Next
            End With

            Return True
        End Function

        ''' <summary>指定のTrackNoに該当するTrackを返す</summary>
        ''' <param name="TrackID">指定のTrackNo</param>
        ''' <value>対象のインスタンス（存在しない場合はNothingを返す）</value>
        ''' <returns>対象のインスタンス（存在しない場合はNothingを返す）</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                Dim index As Integer

                ' TrackID is stored as text, so each stored ID is parsed before comparing.
                ' Example: "007" parses to 7 and matches a requested TrackID of 7.
                For index = 0 To Count - 1
                    ' IDs that do not parse as an Int32 are skipped. With duplicate IDs the first match is returned.
                    Dim parsedID As Integer
                    If Integer.TryParse(Me(index).TrackSetting.TrackID, parsedID) AndAlso parsedID = TrackID Then
                        Return Me(index)
                    End If
                Next

                Return Nothing
            End Get
        End Property

        ''' <summary>指定のTrack名に該当するTrack情報を返す</summary>
        ''' <param name="TrackName">指定のTrack名</param>
        ''' <value>対象のインスタンス（存在しない場合はNothingを返す）</value>
        ''' <returns>対象のインスタンス（存在しない場合はNothingを返す）</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                Dim index As Integer

                ' Nothing and the empty string both return Nothing without searching, so a track
                ' with an empty name cannot be found by name.
                If TrackName Is Nothing OrElse "".Equals(TrackName) Then
                    Return Nothing
                End If

                For index = 0 To Count - 1
                    ' String.Equals is ordinal and case-sensitive, so "Track1" does not match
                    ' "track1"; the first track with that name is returned.
                    If TrackName.Equals(Me(index).TrackSetting.TrackName) = True Then
                        Return Me(index)
                    End If
                Next

                Return Nothing
            End Get
        End Property

        ''' <summary>登録済みのTrack数を返す</summary>
        ''' <returns>登録済みのTrack数</returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            ' Only Registered counts; Modified, Appended and Deleted tracks are left out even
            ' though IsEntry treats them as entered. Example: flags Registered, Modified,
            ' Registered give 2.
            Dim count As Integer = 0                    ' 登録数をカウントする

            For index As Integer = 0 To Me.Count - 1
                ' 編集フラグを調べる
                If Me(index).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    count += 1
                End If
            Next index

            Return count
        End Function

        ''' <summary>エラー状態のデータがあるか否かを調べる</summary>
        ''' <returns>エラー状態のデータがある場合 true, ない場合 false</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Stops at the first item in an error state; an empty collection returns False.
            For index As Integer = 0 To Count - 1
                If Me(index).IsError = True Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>編集済み状態のデータがあるか否かを調べる</summary>
        ''' <returns>編集済み状態のデータがある場合 true, ない場合 false</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Stops at the first item with a pending change; a collection holding only Registered
            ' items returns False.
            For index As Integer = 0 To Count - 1
                If Me(index).IsEdited = True Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' 現在のデータ構造のバージョンを返す
        ''' </summary>
        ''' <returns>現在のデータ構造のバージョンを表す文字列</returns>
        ''' <remarks></remarks>
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            ' Fixed text that does not depend on the collection's contents.
            Return "DataObjectV422"
        End Function

        ''' <summary>
        ''' Clone
        ''' </summary>
        ''' <returns>Clone object</returns>
        ''' <remarks></remarks>
        Public Shadows Function Clone() As Object Implements System.ICloneable.Clone
            Dim obj As Object

            ' Delegates to Copy, so cloning through ICloneable gives the same per-item copies as
            ' Copy.
            obj = Copy()

            Return obj

        End Function

        ''' <summary>
        ''' GetObjectData
        ''' </summary>
        ''' <param name="info"></param>
        ''' <param name="context"></param>
        ''' <remarks></remarks>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData

            ' Only the type is recorded; no item data is added to info here.
            info.SetType(GetType(CTrackInfoCollection))

        End Sub

        ''' <summary>
        ''' 項目数取得
        ''' </summary>
        ''' <returns>count</returns>
        ''' <remarks></remarks>
        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            ' Same value as Count, so Deleted and error-state items are included.
            Return Count
        End Function

#End Region

    End Class

End Namespace
