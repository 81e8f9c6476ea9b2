' Maps message IDs to display strings, supplies the dialog title from the resource utility, and
' turns a simple authentication mode into its display label.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DataObjectV30B = DRADEVIO.bt.psa.v3.DataObjectV30B

Namespace Library
''' <summary>
''' メッセージ文字列定数クラス
''' </summary>
Public Class CMessage
    ''' <summary>
    ''' Keys are boxed EMessageID values, filled once by the shared constructor before first use. A
    ''' lookup with a plain Integer would not match a boxed enum key.
    ''' </summary>
    Private Shared m_MessageList As New Hashtable

    ''' <summary>
    ''' 定数でメッセージを一括管理するためのHashtable
    ''' </summary>
    Shared Sub New()
        ' Only DoDisplayMark is registered here, so GetMessage returns an empty string for
        ' DontDisplayMark and for any ID added to the enum without an entry here.
        m_MessageList(EMessageID.DoDisplayMark) = CConst.LABEL_DEFAULT
        'NameForResouceListをEMessageIDに追加したらこちらにも追加する

    End Sub
    Public Enum EMessageID As Integer
        DoDisplayMark
        DontDisplayMark
        'ここにメッセージID(ある場合)追加する

    End Enum

    ''' <summary>
    ''' 定数クラスからメッセージを取得
    ''' </summary>
    ''' <param name="_MessageID">メッセージID</param>
    ''' <returns>メッセージ定数</returns>
    Public Shared Function GetMessage(ByVal _MessageID As EMessageID) As String
        ' An unregistered ID yields an empty string rather than Nothing or an exception.
        If m_MessageList.Contains(_MessageID) = True Then
            Return Convert.ToString(m_MessageList.Item(_MessageID))
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' メッセージボックスのタイトルを取得
    ''' </summary>
    ''' <returns>MessageBoxTitile</returns>
    Public Shared Function GetMessageBoxTitle() As String

        ' Each dialog in CMessageBox uses this resource string as its title.
        Dim sMessageBoxtitile As String = CResourceUtility.GetResourceMessage("WizardTitle")
        Return sMessageBoxtitile
    End Function

    ''' <summary>
    ''' 得られた認証情報から表示するモード名を返す。
    ''' </summary>
    ''' <param name="authSetting">認証情報</param>
    ''' <returns>モード名</returns>
    Public Shared Function GetAuthModeDisplayExpression(ByVal authSetting As DataObjectV30B.Device.UserAuth.CAuthSetting) As String

        ' authSetting must not be Nothing. ErrorMode and any value not listed below both map to
        ' the error label.
        Select Case authSetting.SimpleAuthenticateMode
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                Return CConst.LABEL_AUTHMODE_NONE
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return CConst.LABEL_AUTHMODE_TRACKACCOUNT
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return CConst.LABEL_AUTHMODE_TRACKPASSWORDONLY
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return CConst.LABEL_AUTHMODE_USERONLY
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return CConst.LABEL_AUTHMODE_USERANDTRACK
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return CConst.LABEL_AUTHMODE_ERROR
            Case Else
                Return CConst.LABEL_AUTHMODE_ERROR
        End Select

    End Function
End Class
End Namespace
