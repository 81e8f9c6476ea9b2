' Holds an 802.1X connection status and an authentication status as two free-form strings, with
' named constants for the values each is expected to take. The XmlType attribute gives the class
' the XML type name Ieee8021xStatus, and the serializer reads and writes the two public
' properties. Copy builds a new instance with the same two strings, and Equals compares them
' ordinally, so a copy equals its source until either side changes.
Namespace AdminInfo
    ''' <summary>
    ''' 802.1X認証の設定情報
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Ieee8021xStatus")> _
    Public Class CIeee8021xStatus


#Region "定数"

        '接続状態
        Public Const ConnectStatus_Connected As String = "Connected"
        ''' <summary>
        ''' The setters accept any string and never check it against these constants, so a value
        ''' outside this list is stored as given.
        ''' </summary>
        Public Const ConnectStatus_Adhoc As String = "Adhoc"
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
        Public Const ConnectStatus_NotConnected As String = "NotConnected"
        Public Const ConnectStatus_DisConnected As String = "DisConnected"
        Public Const ConnectStatus_Error As String = "Error"

        '認証状態
        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
        Public Const AuthenticateStatus_Waiting As String = "Waiting"
        Public Const AuthenticateStatus_Disabled As String = "Disabled"
        ''' <summary>
        ''' ConnectStatus_Error and AuthenticateStatus_Error share the text "Error", so that string
        ''' alone does not tell which property it came from.
        ''' </summary>
        Public Const AuthenticateStatus_Error As String = "Error"

#End Region

#Region "定義部"

        ''' <summary>
        ''' Both fields start as empty strings rather than Nothing, so Equals can call String.Equals
        ''' on a freshly constructed instance.
        ''' </summary>
        Private myConnectStatus As String = ""
        Private myAuthenticateStatus As String = ""

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' 接続状態
        ''' </summary>
        Public Property ConnectStatus() As String
            Get
                Return myConnectStatus
            End Get
            Set(ByVal Value As String)
                myConnectStatus = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証状態
        ''' </summary>
        Public Property AuthenticateStatus() As String
            Get
                Return myAuthenticateStatus
            End Get
            Set(ByVal Value As String)
                myAuthenticateStatus = Value
            End Set
        End Property

#End Region

#Region "Copy/Equals"

        ''' <summary>
        ''' オブジェクトのコピーを作成する
        ''' </summary>
        Public Function Copy() As CIeee8021xStatus
            Dim objNewInfo As New CIeee8021xStatus

            With objNewInfo
                .ConnectStatus = Me.ConnectStatus
                .AuthenticateStatus = Me.AuthenticateStatus
            End With
            Copy = objNewInfo
            ' Clearing the local does not affect the result, because the function's return
            ' variable already holds the reference to the new object.
            objNewInfo = Nothing
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True：等価、False：不等価</returns>
        Public Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
            ' objInfo must not be Nothing, since the With block reads its members directly.
            ' Comparison is ordinal and case-sensitive: "Connected" and "connected" count as
            ' different.
            With objInfo
                ' ConnectStatus
                If Not ConnectStatus.Equals(.ConnectStatus) Then
                    Return False
                End If
                ' AuthenticateStatus
                If Not AuthenticateStatus.Equals(.AuthenticateStatus) Then
                    Return False
                End If
            End With
            ' Reached only when both strings matched; the first mismatch has already returned
            ' False.
            Return True
        End Function

#End Region


    End Class

End Namespace
