' Wraps the registered file-list stamp pattern list so it can be copied and compared as one
' setting. Copy passes the list to its own Copy, and Equals returns the list's own Equals result.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 双書－一覧表刻印の永続オプション設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CFileListStamp

        '****************************************************
        '属性プロパティ定義
        '****************************************************
        ''' <summary>登録一覧表省略刻印パターン</summary>
        Public Property RegistFileStampList() As Parameter.CRegistFileStampList
            Get
                Return myRegistFileStampList
            End Get
            Set(ByVal Value As Parameter.CRegistFileStampList)
                ' Accepts Nothing, but Copy and Equals then have no list to call. The field is
                ' created at construction, so a new instance has one.
                myRegistFileStampList = Value
            End Set
        End Property

        '****************************************************
        'メンバー変数定義
        '****************************************************

        Private myRegistFileStampList As New Parameter.CRegistFileStampList  '登録一覧表省略刻印パターン

        '****************************************************
        'メソッド定義
        '****************************************************

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFileListStamp
            Dim th As New CFileListStamp
            With th
                ' The copy receives whatever the list's own Copy returns, rather than the same
                ' reference.
                .RegistFileStampList = RegistFileStampList.Copy
            End With
            Return th
        End Function

        ''' <summary>
        ''' 一致比較 
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致(True)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFileListStamp) As Boolean
            With objInfo
                ' The answer is exactly the list's own Equals result. objInfo must not be Nothing.
                If RegistFileStampList.Equals(.RegistFileStampList) = False Then Return False
            End With
            Return True
        End Function

    End Class


End Namespace
