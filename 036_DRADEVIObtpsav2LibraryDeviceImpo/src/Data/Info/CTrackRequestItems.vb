' Holds the track import options: a password-type switch and a list of requested key attributes.
' Copy writes the switch straight into the new object's field, which has the same effect as
' setting its property, and clones the key list.
Namespace Data.Info
''' <summary>
''' 追加認証情報インポート要求内容
''' </summary>
''' <remarks></remarks>
Public Class CTrackRequestItems

    ''' <summary>
    ''' トラックタイプ(パスワード)
    ''' </summary>
    ''' <remarks></remarks>
    Private myTrackTypePassword As Boolean

    ''' <summary>
    ''' 要求キー属性グループ
    ''' </summary>
    ''' <remarks></remarks>
    Private myKeyList As New Collections.ArrayList

#Region " Property "

    ''' <summary>
    ''' トラックタイプ(パスワード)
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property TrackTypePassword() As Boolean
        Get
            Return myTrackTypePassword
        End Get
        Set(ByVal Value As Boolean)
            myTrackTypePassword = Value
        End Set
    End Property

    ''' <summary>
    ''' 要求キー属性グループ
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property KeyList() As Collections.ArrayList
        Get
            Return myKeyList
        End Get
        Set(ByVal Value As Collections.ArrayList)
            myKeyList = Value
        End Set
    End Property

#End Region

#Region " Method "

    ''' <summary>
    ''' 追加認証情報インポート内容のコピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function Copy() As CTrackRequestItems
        Dim trackRequestItems As New CTrackRequestItems
        With trackRequestItems
            .myTrackTypePassword = Me.TrackTypePassword
            ' ArrayList.Clone is shallow. The copy has its own list, so adding or removing keys
            ' does not change the original, but both lists refer to the same key objects. KeyList
            ' must not be Nothing.
            .KeyList = CType(Me.KeyList.Clone, Collections.ArrayList)
        End With
        Return trackRequestItems
    End Function

#End Region

End Class
End Namespace
