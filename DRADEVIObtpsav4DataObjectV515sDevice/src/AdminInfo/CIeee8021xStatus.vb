Namespace AdminInfo

    ''' <summary>
    ''' IEEE802.1X状態取得クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="Ieee8021xStatus")> _
    Public Class CIeee8021xStatus

#Region "定数"
        ''' <summary>
        ''' 接続状態 -接続済み-
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ConnectStatus_Connected As String = "Connected"

        ''' <summary>
        ''' 接続状態 -Adhoc-
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ConnectStatus_Adhoc As String = "Adhoc"

        ''' <summary>
        ''' 接続状態 -Adhoc80211-
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"

        ''' <summary>
        ''' 接続状態 -未接続-
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ConnectStatus_NotConnected As String = "NotConnected"

        ''' <summary>
        ''' 接続状態 -接続切断中-
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ConnectStatus_DisConnected As String = "DisConnected"

        ''' <summary>
        ''' 接続状態 -異常-
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ConnectStatus_Error As String = "Error"

        ''' <summary>
        ''' 認証状態 -認証済み-
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"

        ''' <summary>
        ''' 認証状態 -認証中-
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"

        ''' <summary>
        ''' 認証状態 -待機中-
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AuthenticateStatus_Waiting As String = "Waiting"

        ''' <summary>
        ''' 認証状態 -OFF-
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AuthenticateStatus_Disabled As String = "Disabled"

        ''' <summary>
        ''' 認証状態 -異常-
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AuthenticateStatus_Error As String = "Error"
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' 接続状態
        ''' </summary>
        ''' <remarks></remarks>
        Private myConnectStatus As String
        ''' <summary>
        ''' Expected to hold one of the ConnectStatus_ constants, but any string is accepted.
        ''' ConnectStatus_Error and AuthenticateStatus_Error share the text "Error", so check a
        ''' value against the constants for its own property.
        ''' </summary>
        Public Property ConnectStatus() As String
            Get
                Return myConnectStatus
            End Get
            Set(ByVal value As String)
                myConnectStatus = value
            End Set
        End Property

        ''' <summary>
        '''  認証状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myAuthenticateStatus As String
        ''' <summary>
        ''' Expected to hold one of the AuthenticateStatus_ constants, compared as exact text. The
        ''' constant strings must stay exactly as written for values to keep matching.
        ''' </summary>
        Public Property AuthenticateStatus() As String
            Get
                Return myAuthenticateStatus
            End Get
            Set(ByVal value As String)
                myAuthenticateStatus = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' A new instance holds empty strings, which equal none of the constants above.
            myConnectStatus = ""
            myAuthenticateStatus = ""
        End Sub

        ''' <summary>
        ''' クラス内容 コピー機能
        ''' </summary>
        ''' <returns>コピー内容 クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As Device.AdminInfo.CIeee8021xStatus
            Dim sTemp As New Device.AdminInfo.CIeee8021xStatus
            With sTemp
                ' Sharing the strings gives an independent copy, since .NET strings are immutable.
                .ConnectStatus = Me.ConnectStatus
                .AuthenticateStatus = Me.AuthenticateStatus
            End With
            Return sTemp

        End Function

        ''' <summary>
        ''' クラス比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As Device.AdminInfo.CIeee8021xStatus) As Boolean
            With objInfo

                ' objInfo must not be Nothing. Ordinal, case-sensitive comparison: "connected"
                ' does not equal ConnectStatus_Connected.
                If Me.ConnectStatus.Equals(.ConnectStatus) = False Then
                    Return False
                End If
                If Me.AuthenticateStatus.Equals(.AuthenticateStatus) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

End Namespace
