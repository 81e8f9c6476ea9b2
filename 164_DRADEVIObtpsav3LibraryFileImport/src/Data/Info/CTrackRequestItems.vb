Namespace Data.Info
    ''' -----------------------------------------------------------------------------
    ''' Project	 : Common_Import_DLL
    ''' Class	 : CTrackRequestItems
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    認証管理情報のインポート条件
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2005/6/30	Created
    '''	    2014/12/20	共有サーバ対応（新規作成）
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Class CTrackRequestItems

        ''' <summary>
        '''  トラック種類：パスワード
        ''' </summary>
        ''' <remarks></remarks>
        Private myTrackTypePassword As Boolean
        ''' <summary>
        ''' キーとなる項目
        ''' </summary>
        ''' <remarks></remarks>
        Private myKeyList As New ArrayList

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''  トラック種類：パスワード -  プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        '''   2014/12/2
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>トラック種類[プロパティ]</remarks>
        ''' <history>
        '''   2014/12/2
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Property TrackTypePassword() As Boolean
            Get
                Return Me.myTrackTypePassword
            End Get
            Set(ByVal value As Boolean)
                Me.myTrackTypePassword = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''    キーとなる項目 - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        '''   2014/12/2
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Public Property KeyList() As ArrayList
            Get
                ' Returns the live list, not a copy, so edits through it change this instance.
                Return Me.myKeyList
            End Get
            Set(ByVal value As ArrayList)
                Me.myKeyList = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        '''   2014/12/2
        ''' </history>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2/12/2014	Created
        ''' </history>
        Friend Function Copy() As CTrackRequestItems
            Copy = New CTrackRequestItems
            With Copy
                ' Writes the field directly. This has the same effect as going through
                ' TrackTypePassword, because the setter adds nothing.
                .myTrackTypePassword = Me.TrackTypePassword
                ' A shallow clone: the new instance gets its own list, but it holds the same key
                ' objects as this one.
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
            With objRequest.TrackRequestItems

                ' The flag and the key list are replaced wholesale; nothing from the earlier state
                ' of this object is kept.
                Me.myTrackTypePassword = .TrackTypePassword
                ' A Nothing KeyList on the v2 side throws NullReferenceException at Clone. The
                ' entries themselves are shared, not duplicated.
                Me.KeyList = .KeyList.Clone

            End With
            '2017/08/01 ADD END タイマー処理対応
        End Sub
        '機能別追加 UserID連携 2015/01/09 END

    End Class


End Namespace
