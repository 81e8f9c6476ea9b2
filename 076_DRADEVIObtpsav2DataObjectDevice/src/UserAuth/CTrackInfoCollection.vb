' Keeps an ordered, typed list of CTrackInfo entries on top of CollectionBase. It adds what the
' device data layer needs: a deep copy, an order-sensitive comparison, lookup by track number or
' by name, and summary checks over each entry's edit state. Clone goes through Copy, so a clone
' shares no CTrackInfo instances with its source. VersionKey and DataCount are ICopyPastable
' members. Clone and GetObjectData are also implemented through that interface, which shows that
' it carries ICloneable and ISerializable with it.
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace UserAuth
''' <summary>
''' トラック情報コレクション
''' </summary>
<XmlTypeAttribute(Namespace := "DataObject.Device.UserAuth") > _
Public Class CTrackInfoCollection
    Inherits CollectionBase
    Implements ICopyPastable

    Public Default Property Item(ByVal index As Integer) As CTrackInfo
        Get
            ' DirectCast throws InvalidCastException if the underlying list holds an object of
            ' another type. A stored Nothing passes through unchanged.
            Return DirectCast(Me.List.Item(index), CTrackInfo)
        End Get
        Set(ByVal value As CTrackInfo)
            Me.List.Item(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As CTrackInfo) As Integer
        ' Returns the zero-based position at which the underlying IList stored the entry.
        Return Me.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CTrackInfo) As Integer
        Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CTrackInfo)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CTrackInfo) As Boolean
        Return Me.List.Contains(value)
    End Function

    ''' <summary>
    ''' コピー関数
    ''' </summary>
    ''' <returns>オブジェクト</returns>
    Public Function Copy() As CTrackInfoCollection
        Dim newObj As New CTrackInfoCollection()

        Dim i As Integer
        ' Each element is duplicated through its own Copy, so editing an entry of the new
        ' collection does not reach this one. A Nothing entry would throw NullReferenceException
        ' here.
        For i = 0 To Count - 1
            newObj.Add(Me(i).Copy())
        Next

        Return newObj
    End Function

    ''' <summary>
    ''' 比較関数
    ''' </summary>
    ''' <param name="objInfo">比較対象オブジェクト</param>
    ''' <returns>TRUEの場合は一致していることを表す</returns>
    Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
        If objInfo Is Nothing Then
            Equals = False
            Return Equals
        End If

        With objInfo
            ' Lists of different length are never equal. Two empty lists compare equal because the
            ' loop below does not run.
            If .Count <> Me.Count Then
                Equals = False
                Return Equals
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' The comparison is positional, so the same entries in a different order make the
                ' lists unequal. The other list's element is the receiver of Equals.
                If Not .Item(i).Equals(Me.Item(i)) Then
                    Equals = False
                    Return Equals
                End If
            Next i
        End With

        Return True
    End Function

    ''' <summary>
    ''' トラックID(番号)にて1件取得(一致する最初の1件を返す)
    ''' </summary>
    ''' <param name="TrackID">トラックID</param>
    ''' <returns>トラック情報</returns>
    Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
        Get
            For i As Integer = 0 To Me.Count - 1
                Dim parsedID As Integer
                ' TrackID is held as text. Entries whose TrackID does not parse as an Integer are
                ' skipped instead of failing the lookup. For example "007" parses to 7 and matches
                ' a TrackID argument of 7, while "A1" is passed over.
                If Integer.TryParse(Me.Item(i).TrackSetting.TrackID, parsedID) Then
                    If parsedID = TrackID Then
                        Return Me.Item(i)
                    End If
                End If
            Next
            ' Returns Nothing when nothing matches, including on an empty collection, so callers
            ' must check the result before use.
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' トラック名にて1件取得(一致する最初の1件を返す)
    ''' </summary>
    ''' <param name="TrackName">トラック名</param>
    ''' <returns>トラック情報</returns>
    Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
        Get
            ' A Nothing or empty name is rejected up front, so an empty search can never match
            ' entries whose name is blank.
            If TrackName Is Nothing OrElse "".Equals(TrackName) Then Return Nothing
            For i As Integer = 0 To Me.Count - 1
                ' String.Equals is ordinal and case-sensitive here, so "Track1" does not match
                ' "track1". An entry whose TrackName is Nothing never matches. The first match in
                ' list order wins when names repeat.
                If TrackName.Equals(Me.Item(i).TrackSetting.TrackName) Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' 登録済み件数を取得する
    ''' </summary>
    ''' <returns>登録件数</returns>
    Public Function GetEntryCount() As Integer
        Dim i As Integer
        Dim entryCount As Integer = 0

        For i = 0 To Count - 1
            ' Only the Registered flag is counted; Modified, Appended, Deleted and error states
            ' are left out. For flags Registered, Modified, Registered the result is 2.
            If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                entryCount += 1
            End If
        Next i

        Return entryCount
    End Function

    ''' <summary>
    ''' Error中が存在するか確認
    ''' </summary>
    ''' <returns>TRUE:存在する、FALSE:存在しない</returns>
    Public Function IsError() As Boolean
        For i As Integer = 0 To Me.Count - 1
            ' Stops at the first entry that reports an error. An empty collection returns False.
            If Me.Item(i).IsError() Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' 編集中のデータが存在するか確認
    ''' </summary>
    ''' <returns>TRUE:存在する、FALSE:存在しない</returns>
    Public Function IsEdited() As Boolean
        For i As Integer = 0 To Me.Count - 1
            ' Returns True as soon as one entry reports an edit; it returns False for an empty
            ' collection.
            If Me.Item(i).IsEdited() Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' ﾊﾞｰｼﾞｮﾝｷｰの取得
    ''' </summary>
    ''' <returns>VersionKey</returns>
    Public Function VersionKey() As String Implements ICopyPastable.VersionKey
        ' Returns the same fixed key for every instance, and the user collection returns it too.
        Return "DataObjectV2"
    End Function

    ''' <summary>
    ''' 複製メソッド（シリアライズ用）
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Return Copy()
    End Function

    ''' <summary>
    ''' シリアライズ追加クラス用インターフェース
    ''' </summary>
    ''' <param name="info">シリアライズ追加情報</param>
    ''' <param name="context">コンテキスト情報</param>
    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                             ByVal context As System.Runtime.Serialization.StreamingContext) Implements ISerializable.GetObjectData
        ' Only the target type is recorded; this method adds no entries to info.
        info.SetType(GetType(CTrackInfoCollection))
    End Sub

    ''' <summary>
    ''' 含有数の取得
    ''' </summary>
    ''' <returns>含有数</returns>
    Public Function DataCount() As Integer Implements ICopyPastable.DataCount
        ' Same value as CollectionBase.Count, exposed under the name the interface requires.
        Return Count
    End Function
End Class
End Namespace
