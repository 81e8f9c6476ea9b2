' Wraps the registered header and footer stamp list so it can be copied and compared as one
' setting. Copy passes the list to its own Copy, and Equals returns the list's own Equals result.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 双書－ヘッダー・フッター往査の永続オプション設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CHeaderFooterInf

        '****************************************************
        '属性プロパティ定義
        '****************************************************

        ''' <summary>登録ヘッダー・フッダー</summary>
        Public Property HeaderFooterStampList() As Parameter.CHeaderFooterStampList
            Get
                Return myHeaderFooterStampList
            End Get
            Set(ByVal Value As Parameter.CHeaderFooterStampList)
                ' Accepts Nothing, but Copy and Equals then have no list to call. The field is
                ' created at construction, so a new instance has one.
                myHeaderFooterStampList = Value
            End Set
        End Property

        '****************************************************
        'メンバー変数定義
        '****************************************************

        Private myHeaderFooterStampList As New Parameter.CHeaderFooterStampList '登録ヘッダー・フッダー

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
        Public Function Copy() As CHeaderFooterInf
            Dim th As New CHeaderFooterInf
            With th
                ' The copy receives whatever the list's own Copy returns, rather than the same
                ' reference.
                .HeaderFooterStampList = HeaderFooterStampList.Copy
            End With
            Return th
        End Function

        ''' <summary>
        ''' 一致比較 
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致(True)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
            With objInfo
                ' The answer is exactly the list's own Equals result. objInfo must not be Nothing.
                If HeaderFooterStampList.Equals(.HeaderFooterStampList) = False Then Return False
            End With
            Return True
        End Function

    End Class


End Namespace
