' Carries the options for one user information import request: two flags, AuthTypeServer and
' TrackOnWith, both False until set, and a key list held in an ArrayList that starts empty. Copy,
' visible only inside this assembly, yields a new request whose flags match and whose key list is
' a separate shallow clone.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant

Namespace Data.Info

    '''---------------------------------------------------------------------------------------------''' 
    '''<summary>
    ''' ユーザー情報のインポート要求情報を定義するクラス
    ''' </summary>
    '''--------------------------------------------------------------------------------------------''' 
    Public Class CUserRequestItems

        ''' <summary>ログインユーザー名指定(初期値)</summary>
        Private myAuthTypeServer As Boolean

        ''' <summary>認証機能に合わせて追跡情報を入れ替える(初期値)</summary>
        Private myTrackOnWith As Boolean

        ''' <summary>キーリスト(初期値)</summary>
        Private myKeyList As New ArrayList

#Region "プロパティ"

        ''' <summary>ログインユーザー名指定(初期値)を設定・取得します。</summary>
        ''' <value>ログインユーザー名指定(初期値)</value>
        Public Property AuthTypeServer() As Boolean
            Set(ByVal Value As Boolean)
                myAuthTypeServer = Value
            End Set
            Get
                Return myAuthTypeServer
            End Get
        End Property

        ''' <summary>認証機能に合わせて追跡情報を入れ替える(初期値)を設定・取得します。</summary>
        ''' <value>認証機能に合わせて追跡情報を入れ替える(初期値)</value>
        Public Property TrackOnWith() As Boolean
            Set(ByVal Value As Boolean)
                myTrackOnWith = Value
            End Set
            Get
                Return myTrackOnWith
            End Get
        End Property

        ''' <summary>キーリスト(初期値)を設定・取得します。</summary>
        ''' <value>キーリスト(初期値)</value>
        Public Property KeyList() As ArrayList
            Set(ByVal Value As ArrayList)
                ' Stores the reference as given, so the caller and this object share one list, and
                ' a Nothing value here makes Copy throw at Clone.
                myKeyList = Value
            End Set
            Get
                Return myKeyList
            End Get
        End Property

#End Region

#Region "内部専用メソッド"

        ''' <summary>
        ''' 自クラスの値を返す
        ''' </summary>
        ''' <returns>自クラスの値</returns>
        Friend Function Copy() As CUserRequestItems
            Dim myUserRequestItems As New CUserRequestItems

            With myUserRequestItems
                .AuthTypeServer = Me.AuthTypeServer
                .TrackOnWith = Me.TrackOnWith
                ' Clone gives the copy its own ArrayList holding the same elements; for example, a
                ' source list of three keys yields a new list of three, and removing one from the
                ' copy still leaves three in the source.
                .KeyList = DirectCast(Me.KeyList.Clone, ArrayList)
            End With

            Return myUserRequestItems
        End Function


#End Region

    End Class

End Namespace
