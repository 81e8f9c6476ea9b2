' Holds the mail-sending authentication choice as a mode string plus two settings, one plain text
' and one nested CSmtpAuthSetting object. Copy and Equals treat the three as a unit, handing the
' nested object to its own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    Public Class CMailSendAuthentication
        Private myType As String
        Private myPopBeforeSmtpSetting As String
        Private mySmtpAuthSetting As CSmtpAuthSetting

        ''' <summary>
        ''' Expected values for Type; New starts at SendMode_Off, and nothing here rejects other
        ''' text.
        ''' </summary>
        Public Const SendMode_Off As String = "Off"
        Public Const SendMode_PopBeforeSmtp As String = "PopBeforeSmtp"
        Public Const SendMode_SmtpAuthentication As String = "SmtpAuthentication"
        Public Const SendMode_Both As String = "Both"

        Public Sub New()
            myType = SendMode_Off
            myPopBeforeSmtpSetting = ""
            ' Created up front because Copy and Equals call methods on it, so it must stay
            ' non-Nothing.
            mySmtpAuthSetting = New CSmtpAuthSetting
        End Sub

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property PopBeforeSmtpSetting() As String
            Get
                Return myPopBeforeSmtpSetting
            End Get
            Set(ByVal value As String)
                myPopBeforeSmtpSetting = value
            End Set
        End Property

        Public Property SmtpAuthSetting() As CSmtpAuthSetting
            Get
                Return mySmtpAuthSetting
            End Get
            Set(ByVal value As CSmtpAuthSetting)
                mySmtpAuthSetting = value
            End Set
        End Property

        Public Function Copy() As CMailSendAuthentication
            Dim tmp As New CMailSendAuthentication
            With tmp
                .Type = Me.Type
                .PopBeforeSmtpSetting = Me.PopBeforeSmtpSetting
                .SmtpAuthSetting = Me.SmtpAuthSetting.Copy
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' The two strings compare ordinally and the nested setting through its own Equals; objInfo
        ''' must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailSendAuthentication) As Boolean
            With CType(objInfo, CMailSendAuthentication)
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.PopBeforeSmtpSetting.Equals(.PopBeforeSmtpSetting) = False Then
                    Return False
                End If
                If Me.SmtpAuthSetting.Equals(.SmtpAuthSetting) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
