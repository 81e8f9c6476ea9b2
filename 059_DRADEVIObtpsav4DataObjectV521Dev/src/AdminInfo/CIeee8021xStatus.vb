' Holds the IEEE 802.1X connection and authentication states of a device as plain strings, with
' public constants giving the expected values. No code here checks that a property holds one of
' the constants. The constructor starts both properties at an empty string, which matches none of
' the constants. Copy and Equals work field by field on the two strings.
Namespace AdminInfo

<System.Xml.Serialization.XmlType("Ieee8021xStatus")> Public Class CIeee8021xStatus


#Region "プライベート変数"

    Private myConnectStatus As String
    Private myAuthenticateStatus As String
#End Region


#Region "パブリックプロパティ"

    ''' <summary>
    ''' Compare and assign through these constants rather than retyped literals, because matching is
    ''' on exact text. For example, the authenticating value is "Authenticateing" and must match
    ''' character for character.
    ''' </summary>
    Public Const ConnectStatus_Connected As String = "Connected"
    Public Const ConnectStatus_Adhoc As String = "Adhoc"
    Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
    Public Const ConnectStatus_NotConnected As String = "NotConnected"
    Public Const ConnectStatus_DisConnected As String = "DisConnected"
    ''' <summary>
    ''' ConnectStatus_Error and AuthenticateStatus_Error share the text "Error", so a value alone
    ''' does not tell which property it came from.
    ''' </summary>
    Public Const ConnectStatus_Error As String = "Error"

    Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
    Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
    Public Const AuthenticateStatus_Waiting As String = "Waiting"
    Public Const AuthenticateStatus_Disabled As String = "Disabled"
    Public Const AuthenticateStatus_Error As String = "Error"

    '802.1x接続状態 "Connected"->接続 "Adhoc"->Adhoc "NotConnected"->未接続
    ' "DisConnected"->接続不可 "Error"->エラー
    Public Property ConnectStatus() As String
        Get
            Return myConnectStatus
        End Get
        Set(ByVal Value As String)
            myConnectStatus = Value
        End Set
    End Property


    '802.1x認証状態 "Authenticated"->認証済み "Authenticateing"->認証中
    '"Waiting"->認証待ち "Disabled"->認証無効中 "Error"->エラー
    Public Property AuthenticateStatus() As String
        Get
            Return myAuthenticateStatus
        End Get
        Set(ByVal Value As String)
            myAuthenticateStatus = Value
        End Set
    End Property


#End Region

#Region "コンストラクター(CIeee8021xStatus)"
    ''' <summary>コンストラクター</summary>
    Public Sub New()
        myConnectStatus = ""
        myAuthenticateStatus = ""
    End Sub
#End Region

#Region "パブリックメソッド"
    'オペレータ'＝'のオーバーロードができないのでメソッドとして代用
    ''' <summary>802.1x設定の情報コピーをします</summary>
    ''' <returns>同一のプロパティーを持つCIeee8021xStatusオブジェクト</returns>
    ''' <remarks>メンバー変数がコピーされたCIeee8021xStatusオブジェクトを返します</remarks>
    Public Function Copy() As CIeee8021xStatus
        Dim objCopy As New CIeee8021xStatus()
        With objCopy
            .ConnectStatus = ConnectStatus
            .AuthenticateStatus = AuthenticateStatus
        End With
        Return objCopy
    End Function

    ''' <summary>802.1x設定の比較をします</summary>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>True:一致 False:不一致</returns>
    ''' <remarks>メンバー変数の比較をします</remarks>
    Public Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
        With objInfo
            ' The comparison is ordinal and case sensitive, so "connected" does not equal
            ' ConnectStatus_Connected. Both properties on this instance must be non-Nothing, and
            ' objInfo must not be Nothing.
            If Not ConnectStatus.Equals(.ConnectStatus) Then Return False
            If Not AuthenticateStatus.Equals(.AuthenticateStatus) Then Return False
        End With
        Return True
    End Function
#End Region

End Class

End Namespace
