Option Strict Off
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.Network

#Region "CNetworkFax"

    ''' <summary>
    ''' This class provides storage function and display function of network for networkfax tag.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="NetworkFax")> Public Class CNetworkFax

#Region "Variable Declare"

        Private mySmtpSend As New Parameter.CSmtpSend   'Sending information of SmtpSend.
        Private mySmtpReceive As New Parameter.CSmtpReceive  'Receiving information of SmtpReceive.

#End Region


        'ACCESSOR FOR PROPERTIES

#Region "Accessor"

        Public Property SmtpSend() As Parameter.CSmtpSend   'Sending information of SmtpSend.
            Get
                Return mySmtpSend
            End Get
            Set(ByVal Value As Parameter.CSmtpSend)
                mySmtpSend = Value
            End Set
        End Property

        Public Property SmtpReceive() As Parameter.CSmtpReceive  'Receiving information of SmtpReceive.
            Get
                Return mySmtpReceive
            End Get
            Set(ByVal Value As Parameter.CSmtpReceive)
                mySmtpReceive = Value
            End Set
        End Property

#End Region

#Region "Function"

        ''' <summary>
        ''' Both child objects are duplicated through their own Copy, so the new instance does not
        ''' share them by reference. A Nothing SmtpSend or SmtpReceive throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Copy() As CNetworkFax

            Dim objInfo As New CNetworkFax()

            With objInfo
                .SmtpSend = SmtpSend.Copy()
                .SmtpReceive = SmtpReceive.Copy()
            End With

            Return (objInfo)

        End Function

        ''' <summary>
        ''' Each child is compared with its own Equals. objInfo must not be Nothing. This does not
        ''' override Object.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNetworkFax) As Boolean

            With objInfo
                If SmtpSend.Equals(.SmtpSend) = False Then       'Sending information of SmtpSend.

                    Return (False)

                End If

                If SmtpReceive.Equals(.SmtpReceive) = False Then   'Receiving information of SmtpReceive.

                    Return (False)

                End If
            End With

            Return (True)

        End Function

#End Region

        'CONSTRUCTOR

#Region "New"

        Public Sub New()
            MyBase.New()

        End Sub

#End Region

    End Class

#End Region

End Namespace
