' Groups the SMTP authentication choice for mail receiving: a type string, the set of permitted
' methods and the list of account entries. The constructor builds non-Nothing children (type
' "Off", all methods "On", empty list), and Copy and Equals rely on this because they call into
' those children without checks. Copy duplicates each child through its own Copy, and Equals
' compares type, methods and list in that order, stopping at the first difference.
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CMailReceiveSmtpAuthentication
        ' Constant
        Public Const AuthenticationType_Off As String = "Off"
        ''' <summary>
        ''' Value strings for AuthenticationType; the property itself accepts any text, and nothing
        ''' here checks it against these two.
        ''' </summary>
        Public Const AuthenticationType_SmtpAuthentication As String = "SmtpAuthentication"

        ' Functions for serialization
        Public Sub New()
            myAuthenticationType = AuthenticationType_Off
            myAuthenticationMethod = New CMailReceiveSmtpAuthenticationMethod
            mySmtpAuthSettingList = New CMailReceiveSmtpAuthSettingList
        End Sub

#Region "Property"
        ' AuthenticationType
        Private myAuthenticationType As String
        Public Property AuthenticationType() As String
            Get
                Return myAuthenticationType
            End Get
            Set(ByVal Value As String)
                myAuthenticationType = Value
            End Set
        End Property

        ' AuthenticationMethod
        Private myAuthenticationMethod As CMailReceiveSmtpAuthenticationMethod
        Public Property AuthenticationMethod() As CMailReceiveSmtpAuthenticationMethod
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal Value As CMailReceiveSmtpAuthenticationMethod)
                myAuthenticationMethod = Value
            End Set
        End Property

        ' SmtpAuthSetting
        Private mySmtpAuthSettingList As CMailReceiveSmtpAuthSettingList
        Public Property SmtpAuthSettingList() As CMailReceiveSmtpAuthSettingList
            Get
                Return mySmtpAuthSettingList
            End Get
            Set(ByVal Value As CMailReceiveSmtpAuthSettingList)
                mySmtpAuthSettingList = Value
            End Set
        End Property
#End Region

#Region "Method"
        Public Function Copy() As CMailReceiveSmtpAuthentication
            Dim tmpAuthentication As CMailReceiveSmtpAuthentication = New CMailReceiveSmtpAuthentication
            With tmpAuthentication
                .AuthenticationType = AuthenticationType
                .AuthenticationMethod = AuthenticationMethod.Copy()
                .SmtpAuthSettingList = SmtpAuthSettingList.Copy()
            End With
            Return tmpAuthentication
        End Function

        ''' <summary>
        ''' objInfo must be non-Nothing; AuthenticationType is compared with ordinal String.Equals,
        ''' and a Nothing list on objInfo makes the list comparison return False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailReceiveSmtpAuthentication) As Boolean
            Dim obj As CMailReceiveSmtpAuthentication = CType(objInfo, CMailReceiveSmtpAuthentication)
            If Not AuthenticationType.Equals(obj.AuthenticationType) Then Return False
            If Not AuthenticationMethod.Equals(obj.AuthenticationMethod) Then Return False
            If Not SmtpAuthSettingList.Equals(obj.SmtpAuthSettingList) Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Returns True as soon as one entry reads IsPasswordEnable as True, and an empty list
        ''' gives False. Each entry's PasswordEnable text must convert to Boolean ("False" reads as
        ''' False), or the loop throws.
        ''' </summary>
        Public Function IsSetPassword() As Boolean
            For Each SmtpAuth As CMailReceiveSmtpAuthSetting In SmtpAuthSettingList
                If SmtpAuth.IsPasswordEnable = True Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region
    End Class

End Namespace
