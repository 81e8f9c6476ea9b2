' Groups the SMTP send and SMTP receive settings of network fax into one serializable object. Copy
' clones both parts through their own Copy, and Equals requires both to match.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlType(TypeName:="NetworkFax")> _
    Public Class CNetworkFax
#Region "Constructors"
        Public Sub New()
        End Sub
#End Region

#Region "Methods"

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CNetworkFax
            Dim Obj As New CNetworkFax
            With Obj
                ' Both nested objects must be non-Nothing here and in Equals, because their
                ' methods are called without a check. The field initialisers ensure this until
                ' Nothing is assigned.
                .SmtpSend = Me.SmtpSend.Copy()
                .SmtpReceive = Me.SmtpReceive.Copy()
            End With
            Return Obj
        End Function


        ''' <summary>
        ''' Overloads, so it is used only for a CNetworkFax-typed argument. Calls through Object
        ''' compare references.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFax) As Boolean
            Dim tmpObjInfo As CNetworkFax = objInfo 'キャスト

            If Not Me.SmtpSend.Equals(tmpObjInfo.SmtpSend) Then
                Return False
            End If
            If Not Me.SmtpReceive.Equals(tmpObjInfo.SmtpReceive) Then
                Return False
            End If

            Return True

        End Function


#End Region

#Region "Properties"

        ''' <summary>
        ''' SmtpSend
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SmtpSend() As CSmtpSend
            Get
                Return mySmtpSend
            End Get
            Set(ByVal Value As CSmtpSend)
                mySmtpSend = Value
            End Set
        End Property
        Private mySmtpSend As New CSmtpSend()

        ''' <summary>
        ''' SmtpReceive
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SmtpReceive() As CSmtpReceive
            Get
                Return mySmtpReceive
            End Get
            Set(ByVal Value As CSmtpReceive)
                mySmtpReceive = Value
            End Set
        End Property
        Private mySmtpReceive As New CSmtpReceive()

#End Region
    End Class
End Namespace
