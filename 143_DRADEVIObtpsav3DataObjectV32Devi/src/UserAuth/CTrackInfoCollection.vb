' Holds an ordered, index-addressable list of CTrackInfo entries on top of CollectionBase and
' answers questions about the whole list. The typed members cast or pass values through the base
' List, so every stored value is read back as CTrackInfo. Copy rebuilds the list from each
' element's own Copy, Clone returns that copy, and Equals walks both lists by position. The lookup
' and status members scan from index 0 and stop at the first hit, reading each entry's
' TrackSetting, EditFlag or status methods.
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace UserAuth
<XmlType(Namespace:="DataObjectV32.Device.UserAuth")> _
Public Class CTrackInfoCollection
    Inherits CollectionBase
    Implements ICopyPastable

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Reads and writes go through the base List, so an index outside 0 to Count - 1 raises
    ''' ArgumentOutOfRangeException rather than returning Nothing.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CTrackInfo
        Get
            Return CType(List(index), CTrackInfo)
        End Get
        Set(ByVal value As CTrackInfo)
            List(index) = value
        End Set
    End Property

#Region "Collection Extends Method"

    ''' <summary>
    ''' Returns the zero-based position the value was stored at, which equals Count before the call.
    ''' </summary>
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

#End Region 'Collection Extends Method

#Region "ICopyPastable Members"

    Public Function Copy() As CTrackInfoCollection
        Dim objInfo As New CTrackInfoCollection

        ' The new list holds whatever each element's Copy returns, in the same order and with the
        ' same count.
        For i As Integer = 0 To Count - 1
            objInfo.Add(Me.Item(i).Copy)
        Next i
        Return objInfo
    End Function

    ''' <summary>
    ''' Equality is positional, so the same entries in a different order compare unequal. A Nothing
    ''' argument or a differing Count gives False before any element is touched, and each pair is
    ''' tested through the argument's element.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If
        For i As Integer = 0 To Me.Count - 1
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                Return False
            End If
        Next i
        Return True
    End Function

#End Region

#Region "Collection Extends Information"
    ''' <summary>
    ''' トラック情報の内、TrackIDをキーとする情報を返す
    ''' </summary>
    ''' <remarks>認証ユーザーIDに対するトラック情報取得に使用する</remarks>
    Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
        Get
            For i As Integer = 0 To Me.Count - 1
                ' A blank TrackID, or one that does not parse as an Int32, is skipped. When IDs repeat, the first match wins.
                Dim parsedID As Integer
                If Integer.TryParse(Me.Item(i).TrackSetting.TrackID, parsedID) AndAlso _
                    parsedID = TrackID Then
                    Return Me.Item(i)
                End If
            Next i
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' トラック情報の内、TrackNameをキーとする情報を返す
    ''' </summary>
    Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
        Get
            ' Nothing or an empty name returns Nothing at once, so an entry with an empty
            ' TrackName is never found. Otherwise String.Equals is ordinal and case-sensitive, so
            ' "Track1" does not find "track1", and the first match in list order wins.
            If TrackName Is Nothing OrElse "".Equals(TrackName) Then
                Return Nothing
            End If
            For i As Integer = 0 To Me.Count - 1
                If TrackName.Equals(Me.Item(i).TrackSetting.TrackName) Then
                    Return Me.Item(i)
                End If
            Next i
            Return Nothing
        End Get
    End Property
#End Region

#Region "Public 登録数取得 処理"
    ''' <summary>
    ''' 編集したユーザ登録数を取得する
    ''' </summary>
    Public Function GetEntryCount() As Integer
        ' Only entries whose EditFlag is exactly Registered are counted; for flags Registered,
        ' Modified, Registered the result is 2.
        Dim iCounter As Integer = 0
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                iCounter += 1
            End If
        Next i
        Return iCounter
    End Function

#End Region

#Region "Public エラー状態取得 処理"
    Public Function IsError() As Boolean
        For i As Integer = 0 To Me.Count - 1
            ' Stops at the first entry that reports an error; an empty list returns False.
            If Me.Item(i).IsError() = True Then
                Return True
            End If
        Next i

        Return False
    End Function
#End Region

#Region "Public 編集状態取得 処理"
    Public Function IsEdited() As Boolean
        For i As Integer = 0 To Me.Count - 1
            ' True as soon as any entry reports an edit; an empty list returns False.
            If Me.Item(i).IsEdited() = True Then
                Return True
            End If
        Next i

        Return False
    End Function
#End Region

#Region "Public 情報バージョン取得 処理"
    ''' <summary>
    ''' 情報バージョンを返す
    ''' </summary>
    Public Function VersionKey() As String Implements ICopyPastable.VersionKey
        Return "DataObjectV32"
    End Function
#End Region

#Region "Public  Clone 処理"
    ''' <summary>
    ''' 各データ項目をコピー
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone

        Return Copy()

    End Function
#End Region

#Region "IDeepCloneable Members"
    ''' <summary>
    ''' コピー元オブジェクトに対し、ディープコピーで複製する設定を行う
    ''' </summary>
    ''' <remarks>二重ディープコピーを行わないために使用</remarks>
    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        ' Only the runtime type is recorded; no element values are added to info.
        info.SetType(GetType(CTrackInfoCollection))
    End Sub
#End Region

    ''' <summary>
    ''' データ数を返す
    ''' </summary>
    Public Function DataCount() As Integer Implements ICopyPastable.DataCount

        ' Same value as Count, exposed through ICopyPastable.
        Return Me.Count

    End Function

End Class
End Namespace
