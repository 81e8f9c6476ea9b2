' Holds the user import options: an authentication-mode switch, a switch for linking users to
' tracks, and a list of requested key attributes. A new instance has both switches False and an
' empty list. Copy sets both switches through their properties and clones the key list.
Namespace Data.Info
''' <summary>
''' ユーザー認証情報インポート要求内容
''' </summary>
''' <remarks></remarks>
Public Class CUserRequestItems

    ''' <summary>
    ''' 認証動作
    ''' </summary>
    ''' <remarks></remarks>
    Private myAuthTypeServer As Boolean
    ''' <summary>
    ''' トラック紐付け
    ''' </summary>
    ''' <remarks></remarks>
    Private myTrackOnWith As Boolean

    ''' <summary>
    ''' 要求キー属性グループ
    ''' </summary>
    ''' <remarks></remarks>
    Private myKeyList As New Collections.ArrayList

#Region " Property "

    ''' <summary>
    ''' 認証動作
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property AuthTypeServer() As Boolean
        Get
            Return myAuthTypeServer
        End Get
        Set(ByVal Value As Boolean)
            myAuthTypeServer = Value
        End Set
    End Property

    ''' <summary>
    ''' トラック紐付け
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property TrackOnWith() As Boolean
        Get
            Return myTrackOnWith
        End Get
        Set(ByVal Value As Boolean)
            myTrackOnWith = Value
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
    ''' ユーザー認証情報インポート内容のコピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function Copy() As CUserRequestItems
        Dim userRequestItems As New CUserRequestItems
        With userRequestItems
            .AuthTypeServer = Me.AuthTypeServer
            .TrackOnWith = Me.TrackOnWith
            ' Clone gives a separate list that holds the same element references. Membership is
            ' independent between the copies, but the elements themselves are shared. Calling Copy
            ' while KeyList is Nothing throws.
            .KeyList = CType(Me.KeyList.Clone, Collections.ArrayList)
        End With
        Return userRequestItems
    End Function

#End Region

End Class
End Namespace
