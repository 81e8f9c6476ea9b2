Namespace Data.Info

    ''' -----------------------------------------------------------------------------
    ''' Structure     : CUserRequestItemsVO
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' ユーザーインポート条件 - ValueObject
    ''' </summary>
    ''' <remarks>
    ''' Note  ：CUserRequestItemsVO
    ''' Histories :2014/12/11 新規作成・バグNo273
    ''' </remarks>
    ''' <history>
    ''' 2014/12/11
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Class CUserRequestItems

        '機能別追加 本体設定を使用して認証 2015/03/26 START
        ''' <summary>
        ''' 本体設定を使用して認証
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthTypeServer As Boolean
        '機能別追加 本体設定を使用して認証 2015/03/26 END

        ''' <summary>
        ''' 同時に認証管理情報をインポートする
        ''' </summary>
        ''' <remarks></remarks>
        Private myTrackOnWith As Boolean

        ''' <summary>
        ''' キー設定
        ''' </summary>
        ''' <remarks>キー設定</remarks>
        Private myKeyList As New ArrayList()

        ''' <summary>
        ''' 本体設定を使用して認証
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>本体設定を使用して認証[プロパティ]</remarks>
        Public Property AuthTypeServer() As Boolean
            Get
                Return Me.myAuthTypeServer
            End Get
            Set(ByVal value As Boolean)
                Me.myAuthTypeServer = value
            End Set
        End Property

        ''' <summary>
        ''' 同時に認証管理情報をインポートする
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackOnWith() As Boolean
            Get
                Return Me.myTrackOnWith
            End Get
            Set(ByVal value As Boolean)
                Me.myTrackOnWith = value
            End Set
        End Property

        ''' <summary>
        ''' キー設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>キー設定[プロパティ]</remarks>
        Public Property KeyList() As ArrayList
            Get
                ' Returns the live list, so a caller that adds or removes keys changes this
                ' instance and anything sharing the list.
                Return Me.myKeyList
            End Get
            Set(ByVal value As ArrayList)
                ' Stores the reference without copying. Nothing is accepted here, but Copy and
                ' SetV3DataObject then fail at Clone with NullReferenceException.
                Me.myKeyList = value
            End Set
        End Property

        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>インスタンス作成[メソッド]</remarks>
        Friend Function Copy() As CUserRequestItems
            ' Built through the function-name return variable. The two flags are values, so only
            ' the key list needs its own object.
            Copy = New CUserRequestItems
            With Copy
                '機能別追加 本体設定を使用して認証 2015/03/26 START
                .AuthTypeServer = Me.AuthTypeServer
                '機能別追加 本体設定を使用して認証 2015/03/26 END
                .TrackOnWith = Me.TrackOnWith
                ' ArrayList.Clone is shallow. The copy gets its own list, but the key objects
                ' inside it are shared with this instance.
                .KeyList = Me.KeyList.Clone
            End With
        End Function

        '機能別追加 UserID連携 2015/01/09 START
        ''' <summary>
        ''' V2データオブジェクト設定処理
        ''' </summary>
        ''' <param name="objRequest">リクエスト</param>
        ''' <remarks></remarks>
        Friend Sub SetV3DataObject(ByVal objRequest As v2.Library.FileImportLib.Data.CRequest)

            '2017/08/01 ADD START タイマー処理対応
            With objRequest.UserRequestItems
                'パラメータオブジェクトから取得
                '機能別追加 本体設定を使用して認証 2015/03/26 START
                Me.AuthTypeServer = .AuthTypeServer
                '機能別追加 本体設定を使用して認証 2015/03/26 END

                Me.TrackOnWith = .TrackOnWith
                ' Cloned so that later edits to the v2 request's list do not reach this one. The
                ' entries are still shared, and a Nothing list on the v2 side throws
                ' NullReferenceException.
                Me.KeyList = .KeyList.Clone

            End With
            '2017/08/01 ADD END タイマー処理対応

        End Sub
        '機能別追加 UserID連携 2015/01/09 END

    End Class

End Namespace
