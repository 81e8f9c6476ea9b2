' Holds an IEEE 802.1X port state as two free-form strings, one for the link and one for
' authentication, with named constants for the values callers compare against. Copy builds a new
' instance field by field, and Equals compares both strings in order, stopping at the first
' mismatch. Both fields start as empty strings, so a fresh or partly deserialized instance can be
' copied and compared without a null check.
Option Strict On
Imports System.Xml.Serialization
Namespace AdminInfo

    ''' <summary>
    ''' ステータス情報定義
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2017/12/05 new
    ''' </history>
    <System.Xml.Serialization.XmlType(TypeName:="Ieee8021xStatus")> _
    Public Class CIeee8021xStatus

        ''' <summary>
        ''' ConnectStatus does not enforce these constants and accepts any string. Comparison is
        ''' exact, so a stored value must match one of them character for character, case included.
        ''' </summary>
        Public Const ConnectStatus_Connected As String = "Connected"
        Public Const ConnectStatus_Adhoc As String = "Adhoc"
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
        Public Const ConnectStatus_NotConnected As String = "NotConnected"
        Public Const ConnectStatus_DisConnected As String = "DisConnected"
        Public Const ConnectStatus_Error As String = "Error"

        ''' <summary>
        ''' The text "Error" is shared with ConnectStatus_Error, so a status string on its own does
        ''' not show which of the two properties it came from.
        ''' </summary>
        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
        Public Const AuthenticateStatus_Waiting As String = "Waiting"
        Public Const AuthenticateStatus_Disabled As String = "Disabled"
        Public Const AuthenticateStatus_Error As String = "Error"

        Private myConnectStatus As String = ""
        Public Property ConnectStatus As String
            Get
                Return Me.myConnectStatus
            End Get
            Set(ByVal value As String)
                Me.myConnectStatus = value
            End Set
        End Property

        Private myAuthenticateStatus As String = ""
        Public Property AuthenticateStatus As String
            Get
                Return Me.myAuthenticateStatus
            End Get
            Set(ByVal value As String)
                Me.myAuthenticateStatus = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/12/05 new
        ''' </history>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/12/05 new
        ''' </history>
        Public Function Copy() As CIeee8021xStatus
            Dim wNewInstance As New CIeee8021xStatus()
            With wNewInstance
                .ConnectStatus = Me.ConnectStatus
                .AuthenticateStatus = Me.AuthenticateStatus
            End With
            Return wNewInstance
        End Function

        ''' <summary>
        ''' 同一判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>bool</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/12/05 new
        ''' </history>
        Public Overloads Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean

            ' objInfo must not be Nothing, or the member accesses inside the With block raise a
            ' NullReferenceException. The same happens if either string property of this instance
            ' was set to Nothing, since String.Equals is called on it.
            With objInfo

                If Me.ConnectStatus.Equals(.ConnectStatus) = False Then
                    Return False
                End If

                If Me.AuthenticateStatus.Equals(.AuthenticateStatus) = False Then
                    Return False
                End If
            End With
            ' Reached only when both strings match exactly.
            Return True
        End Function

    End Class

End Namespace
