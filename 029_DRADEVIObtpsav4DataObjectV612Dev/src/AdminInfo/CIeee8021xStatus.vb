' Holds two status strings for an IEEE 802.1X connection: a connection state and an authentication
' state. The public constants list the expected texts for each. The constructor sets both fields
' to empty strings. Copy and Equals depend on that, because they call String methods on the
' properties without checking for Nothing. Equals compares the two values as exact text.
Namespace AdminInfo

    ''' <summary>
    ''' IEEE802.1X状態
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Ieee8021xStatus")> _
    Public Class CIeee8021xStatus

#Region "変数"

        ''' <summary>
        ''' 状態
        ''' </summary>
        Private myConnectStatus As String
        ''' <summary>
        ''' 認証状態
        ''' </summary>
        Private myAuthenticateStatus As String

#End Region

#Region "定数"
        ''' <summary>
        ''' 状態
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ConnectStatus_Connected As String = "Connected"
        ''' <summary>
        ''' The constants are plain strings. The setters below do not check values against them, so
        ''' any text can be stored and compared.
        ''' </summary>
        Public Const ConnectStatus_Adhoc As String = "Adhoc"
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
        Public Const ConnectStatus_NotConnected As String = "NotConnected"
        Public Const ConnectStatus_DisConnected As String = "DisConnected"
        ''' <summary>
        ''' ConnectStatus_Error and AuthenticateStatus_Error hold the same text, "Error". Which
        ''' property the value sits in is the only thing that tells the two apart.
        ''' </summary>
        Public Const ConnectStatus_Error As String = "Error"
        ''' <summary>
        ''' 認証状態
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
        ''' <summary>
        ''' Comparisons use exact text, so a value only matches this constant when it is spelled
        ''' exactly as written here.
        ''' </summary>
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
        Public Const AuthenticateStatus_Waiting As String = "Waiting"
        Public Const AuthenticateStatus_Disabled As String = "Disabled"
        Public Const AuthenticateStatus_Error As String = "Error"
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' 状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ConnectStatus() As String
            Get
                Return myConnectStatus
            End Get
            Set(ByVal Value As String)
                ' Stores the text as given. Equals and Copy expect a non-Nothing value here.
                myConnectStatus = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthenticateStatus() As String
            Get
                Return myAuthenticateStatus
            End Get
            Set(ByVal Value As String)
                myAuthenticateStatus = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings, not Nothing, let a new instance be copied and compared at once. Two
            ' new instances are equal.
            myConnectStatus = ""
            myAuthenticateStatus = ""
        End Sub

#End Region

#Region "コピー"

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIeee8021xStatus
            Dim objCopy As New CIeee8021xStatus

            ' Strings are immutable in .NET, so copying the references gives the copy values that
            ' cannot change with the original.
            With objCopy
                .ConnectStatus = Me.ConnectStatus
                .AuthenticateStatus = Me.AuthenticateStatus
            End With

            Return objCopy
        End Function

#End Region

#Region "比較"

        ''' <summary>
        ''' 同値比較する
        ''' </summary>
        ''' <param name="objInfo">比較用パラメータ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
            ' objInfo must not be Nothing; reading .ConnectStatus from Nothing throws
            ' NullReferenceException. The list classes' Equals return False in that case instead.
            With objInfo

                ' String.Equals is ordinal and case-sensitive, so "Connected" and "connected" are
                ' unequal. The first mismatch returns False without checking the second field.
                If Me.ConnectStatus.Equals(.ConnectStatus) = False Then Return False
                If Me.AuthenticateStatus.Equals(.AuthenticateStatus) = False Then Return False

            End With
            Return True
        End Function

#End Region

    End Class

End Namespace
