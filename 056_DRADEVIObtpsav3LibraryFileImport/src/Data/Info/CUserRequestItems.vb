' Holds the request options for importing USER entries: permission to copy user data when
' authentication is server based, permission to overwrite, and a list of search keys. Copy and
' SetV3DataObject copy the two Booleans and give this object a Clone of the source KeyList, so it
' does not share its list with the source.
Namespace Data.Info
    Public Class CUserRequestItems

#Region "内部変数"
        Private myAuthTypeServer As Boolean
        Private myTrackOnWith As Boolean
        ''' <summary>
        ''' Starts as an empty list. The setter accepts any list, including Nothing, and Copy then
        ''' throws on KeyList.Clone.
        ''' </summary>
        Private myKeyList As New ArrayList
#End Region

#Region "公開プロパティ"

        ''' <summary>
        ''' 認証方式がサーバ時にユーザー情報のコピーを許可する -> True
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AuthTypeServer() As Boolean
            Get
                Return myAuthTypeServer
            End Get
            Set(ByVal value As Boolean)
                myAuthTypeServer = value
            End Set
        End Property

        ''' <summary>
        ''' 上書き(ユーザー情報のコピー)を許可 -> True
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TrackOnWith() As Boolean
            Get
                Return myTrackOnWith
            End Get
            Set(ByVal value As Boolean)
                myTrackOnWith = value
            End Set
        End Property

        ''' <summary>
        ''' 検索キー用のリスト
        ''' </summary>
        ''' <remarks></remarks>
        Public Property KeyList() As ArrayList
            Get
                Return myKeyList
            End Get
            Set(ByVal value As ArrayList)
                myKeyList = value
            End Set
        End Property

#End Region

#Region "内部プロパティコピー"

        '''' <summary>
        '''' ユーザー情報オブジェクトのコピーを返す
        '''' </summary>
        '''' <value></value>
        '''' <returns></returns>
        '''' <remarks></remarks>
        Friend Function Copy() As CUserRequestItems


            Dim c As New CUserRequestItems

            With c
                .AuthTypeServer = AuthTypeServer
                .TrackOnWith = TrackOnWith
                .KeyList = CType(KeyList.Clone, ArrayList)
            End With

            Return c

        End Function

#End Region

#Region "V3オブジェクト用処理"
        ''' <summary>
        ''' objRequest and its UserRequestItems must not be Nothing, or the first property read
        ''' throws.
        ''' </summary>
        Friend Sub SetV3DataObject(ByVal objRequest As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CRequest)

            Dim data As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info.CUserRequestItems = _
                objRequest.UserRequestItems

            Me.AuthTypeServer = data.AuthTypeServer
            Me.TrackOnWith = data.TrackOnWith
            ' Because the list is cloned, keys added to the v2 list after this call do not appear
            ' in this object's list.
            Me.KeyList = CType(data.KeyList.Clone, ArrayList)

            data = Nothing

        End Sub

#End Region

    End Class
End Namespace
