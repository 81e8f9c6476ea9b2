' Holds user options: two flags and a list of item keys. Copy gives a new instance with both flags
' copied and its own key list, so list membership can change on the copy without affecting the
' source.
Namespace Data.Info
    ''' <summary>
    ''' ユーザー情報
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CUserRequestItems

        Private myAuthTypeServer As Boolean
        Private myTrackOnWith As Boolean
        ''' <summary>
        ''' Created eagerly so a new instance has an empty list to clone; if a caller assigns
        ''' Nothing, Copy throws a NullReferenceException.
        ''' </summary>
        Private myKeyList As New ArrayList

        ''' <summary>
        ''' 認証情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property AuthTypeServer() As Boolean
            Get
                Return myAuthTypeServer
            End Get
            Set(ByVal value As Boolean)
                myAuthTypeServer = value
            End Set
        End Property

        ''' <summary>
        ''' 認証方式
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property TrackOnWith() As Boolean
            Get
                Return myTrackOnWith
            End Get
            Set(ByVal value As Boolean)
                myTrackOnWith = value
            End Set
        End Property

        ''' <summary>
        ''' 項目リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property KeyList() As ArrayList
            Get
                Return myKeyList
            End Get
            Set(ByVal value As ArrayList)
                myKeyList = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー情報をコピーします。
        ''' </summary>
        ''' <returns>コピーした結果</returns>
        ''' <remarks>
        ''' </remarks>
        Friend Function Copy() As CUserRequestItems

            Dim newItems As New CUserRequestItems
            With newItems
                .AuthTypeServer = AuthTypeServer
                .TrackOnWith = TrackOnWith
                ' ArrayList.Clone makes a shallow copy, so the two lists can differ in membership,
                ' but any mutable element objects stay shared between the instances.
                .KeyList = CType(KeyList.Clone, ArrayList)
            End With
            Return newItems

        End Function
    End Class
End Namespace
