' Holds two status strings for an IEEE 802.1X link: the connection state and the authentication
' state. Each has public constants that list the values callers are expected to use. The setters
' accept any string, and both fields start as the empty string, which matches none of the
' constants. Copy copies both strings into a new instance. Equals compares them in order and stops
' at the first mismatch.
Imports System.Xml.Serialization

Namespace AdminInfo

    '''<remarks>
    ''' 情報更新要求時の、通信情報
    '''</remarks>
    <Serializable(), XmlType(TypeName:="Ieee8021xStatus")> _
    Public Class CIeee8021xStatus

#Region "メンバー"
        
        ''' <summary>
        ''' 接続状態
        ''' </summary>
        ''' <remarks></remarks>
        Private myConnectStatus As String = ""

        ''' <summary>
        ''' 接続状態
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ConnectStatus_Connected As String = "Connected"
        ''' <summary>
        ''' These constants describe what ConnectStatus is expected to carry, but nothing restricts
        ''' the property to them. Callers that test the state should compare against these constants
        ''' instead of retyping the literals.
        ''' </summary>
        Public Const ConnectStatus_Adhoc As String = "Adhoc"
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
        Public Const ConnectStatus_NotConnected As String = "NotConnected"
        Public Const ConnectStatus_DisConnected As String = "DisConnected"
        Public Const ConnectStatus_Error As String = "Error"

        ''' <summary>
        ''' 接続状態
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ConnectStatus() As String
            Get
                Return myConnectStatus
            End Get
            Set(ByVal value As String)
                myConnectStatus = value
            End Set
        End Property


        ''' <summary>
        ''' 認証状態
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthenticateStatus As String = ""

        ''' <summary>
        ''' 認証状態
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
        ''' <summary>
        ''' The stored value is exactly "Authenticateing", as spelled here. A comparison against any
        ''' other spelling will never match. Both this group and the ConnectStatus group use the
        ''' same "Error" text.
        ''' </summary>
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
        Public Const AuthenticateStatus_Waiting As String = "Waiting"
        Public Const AuthenticateStatus_Disabled As String = "Disabled"
        Public Const AuthenticateStatus_Error As String = "Error"

        ''' <summary>
        ''' 認証状態
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AuthenticateStatus() As String
            Get
                Return myAuthenticateStatus
            End Get
            Set(ByVal value As String)
                myAuthenticateStatus = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
#End Region

#Region "コピー処理"
        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks>インスタンスをコピーする</remarks>
        Public Function Copy() As CIeee8021xStatus
            ' Strings are immutable, so copying the references gives a fully independent copy.
            Dim objCopy As New CIeee8021xStatus
            With objCopy
                .ConnectStatus = Me.ConnectStatus
                .AuthenticateStatus = Me.AuthenticateStatus
            End With
            Return objCopy
        End Function
#End Region

#Region "等価処理"
        ''' <summary>
        ''' オブジェクトの等価比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対照となるオブジェクト</param>
        ''' <returns>等価判別結果(等価:True、非等価:False)</returns>
        ''' <remarks>
        ''' <para>作成情報：2013/02/27</para>
        ''' <para>更新情報：</para>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean

            ' objInfo is not checked for Nothing. It must be non-null, and this instance's two
            ' strings must be non-null too.
            With objInfo

                '接続状態
                If Not Me.ConnectStatus.Equals(.ConnectStatus) Then Return False

                '認証状態
                If Not Me.AuthenticateStatus.Equals(.AuthenticateStatus) Then Return False

            End With

            ' This line is reached only when both the connection and authentication strings
            ' matched exactly.
            Return True

        End Function
#End Region

#Region "保持しているデータ全体の大小比較処理"
#End Region

    End Class

End Namespace
