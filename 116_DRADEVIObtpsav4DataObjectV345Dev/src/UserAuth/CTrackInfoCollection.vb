' Holds CTrackInfo entries in a typed, ordered list built on CollectionBase and answers questions
' about them as a group. The lookups walk the list from index 0 and return the first entry whose
' TrackSetting matches, either by numeric TrackID or by exact TrackName, or Nothing if none does.
' Copy builds a new collection from each item's own Copy, and Clone passes that result to the
' ICopyPastable caller. Equals, IsError and IsEdited each defer to the item's own method of the
' same name, so their answers follow the items' current state.
Imports System.Xml.Serialization

Namespace UserAuth
''' <summary>情報一覧</summary>
<XmlType(Namespace:="DataObjectV345.Device.UserAuth")> _
Public Class CTrackInfoCollection : Inherits System.Collections.CollectionBase : Implements v2.DataObject.ICopyPastable

    Default Public Property Item(ByVal index As Integer) As CTrackInfo
        Get
            ' Valid indexes run from 0 to Count-1; any other index makes the underlying list throw
            ' ArgumentOutOfRangeException.
            Return CType(Me.List.Item(index), CTrackInfo)
        End Get
        Set(ByVal Value As CTrackInfo)
            Me.List.Item(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CTrackInfo) As Integer
        Return (Me.List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CTrackInfo) As Integer
        Return (Me.List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CTrackInfo)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CTrackInfo) As Boolean
        Return (Me.List.Contains(value))
    End Function

    ''' <summary>オブジェクトをコピーしてコレクションを返す</summary>
    ''' <returns>コピーしたコレクション</returns>
    Public Function Copy() As CTrackInfoCollection

        Dim objCollection As New CTrackInfoCollection
        For i As Integer = 0 To Me.Count - 1
            ' The new collection holds what each item's Copy returns, in the same order as this
            ' one.
            objCollection.Add(Me.Item(i).Copy())
        Next

        Return objCollection
    End Function

    ''' <summary>コレクションの内容を比較</summary>
    ''' <param name="objInfo">比較するコレクション</param>
    ''' <returns>True:一致,False:相違</returns>
    Public Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean

        If (objInfo Is Nothing) Then
            Return False
        End If
        ' A difference in count returns False before any item is looked at. With equal counts,
        ' items are compared position by position, so the same items in another order are unequal.
        If (objInfo.Count <> Me.Count) Then
            Return False
        End If

        For i As Integer = 0 To Me.Count - 1
            If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' ItemByTrackID
    ''' </summary>
    Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
        Get
            For idx As Integer = 0 To Me.Count - 1
                ' Entries whose TrackID fails IsNumeric are skipped, so CInt is never reached for
                ' them. For example "007" is numeric and converts to 7, which matches a TrackID
                ' argument of 7.
                If (IsNumeric(Me.Item(idx).TrackSetting.TrackID) = True) Then
                    If (CInt(Me.Item(idx).TrackSetting.TrackID) = TrackID) Then
                        Return Me.Item(idx)
                    End If
                End If
            Next
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' ItemByTrackName (TrackNameをキーにユーザーの設定を検索)
    ''' </summary>
    Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
        Get
            ' Nothing or an empty name returns Nothing at once, so an entry with an empty
            ' TrackName is never found. Otherwise String.Equals compares case-sensitively and the
            ' first match wins.
            If TrackName Is Nothing OrElse TrackName.Equals("") Then
                Return Nothing
            End If
            For idx As Integer = 0 To Me.Count - 1
                If TrackName.Equals(Me.Item(idx).TrackSetting.TrackName) = True Then
                    Return Me.Item(idx)
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>データを持っているエントリ数を返す</summary>
    Public Function GetEntryCount() As Integer
        Dim intNum As Integer = 0

        For i As Integer = 0 To Me.Count - 1
            ' Only the Registered state counts; entries in any other EditFlag state are left out.
            If (Me.Item(i).EditFlag = Common.CEnumDefine.EEditFlag.Registered) Then
                intNum += 1
            End If
        Next
        Return intNum
    End Function

    ''' <summary>エラーデータを含む場合にTrue</summary>
    Public Function IsError() As Boolean
        ' The loop stops at the first item that reports an error, and an empty collection gives
        ' False.
        For i As Integer = 0 To Me.Count - 1
            If (Me.Item(i).IsError() = True) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>未保存データ（編集データ）を含む場合にTrue</summary>
    Public Function IsEdited() As Boolean
        For i As Integer = 0 To Me.Count - 1
            If (Me.Item(i).IsEdited() = True) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>バージョン情報取得</summary>
    Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
        ' CUserInfoCollection returns the same key string.
        Return "DataObjectV345"
    End Function

    ''' <summary>コピー処理</summary>
    Function Clone() As Object Implements v2.DataObject.ICopyPastable.Clone
        ' Clone gives the same result as Copy, typed as Object for the interface.
        Return Me.Copy()
    End Function

    ''' <summary>
    ''' Serializeの内容を決める
    ''' </summary>
    ''' <param name="info">シリアライズ情報</param>
    ''' <param name="context">データの転送先情報</param>
    Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements v2.DataObject.ICopyPastable.GetObjectData
        ' Only the type is recorded; no item values are added to info here.
        info.SetType(GetType(CTrackInfoCollection))
    End Sub

    ''' <summary>
    ''' データ数を返す
    ''' </summary>
    Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
        ' Unlike GetEntryCount, this counts every entry whatever its EditFlag.
        Return Count
    End Function


End Class    '' end class CTrackInfoCollection

End Namespace
