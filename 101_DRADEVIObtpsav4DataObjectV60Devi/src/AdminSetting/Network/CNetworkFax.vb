' Groups the network-fax SMTP send and receive settings under the XML type name NetworkFax, with
' Copy and Equals handing each nested object to its own Copy and Equals.
#Region " Imports "
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60
#End Region

Namespace AdminSetting.Network
'*****************************************************************
'*****************************************************************
'Ver5.0 Edit
'*****************************************************************
'*****************************************************************

''' <summary>
''' class of Network Fax
''' </summary>
''' <remarks></remarks>
<XmlType("NetworkFax")> _
Public Class CNetworkFax

    ''' <summary>
    ''' Both are created with the instance, so Copy and Equals work on a fresh object or one whose
    ''' XML lacked them. Setting either to Nothing makes Copy and Equals throw
    ''' NullReferenceException.
    ''' </summary>
    Private mySmtpSend As New Parameter.CSmtpSend
    Private mySmtpReceive As New Parameter.CSmtpReceive


#Region "Property"
    Public Property SmtpSend() As Parameter.CSmtpSend
        Get
            Return mySmtpSend
        End Get
        Set(ByVal value As Parameter.CSmtpSend)
            mySmtpSend = value
        End Set
    End Property
    Public Property SmtpReceive() As Parameter.CSmtpReceive
        Get
            Return mySmtpReceive
        End Get
        Set(ByVal value As Parameter.CSmtpReceive)
            mySmtpReceive = value
        End Set
    End Property
#End Region

    Public Function Copy() As CNetworkFax
        Dim objCopy As New CNetworkFax

        With objCopy
            .SmtpSend = SmtpSend.Copy
            .SmtpReceive = SmtpReceive.Copy
        End With

        Return objCopy
    End Function

    ''' <summary>
    ''' Returns False as soon as one nested Equals does. A Nothing argument throws
    ''' NullReferenceException.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CNetworkFax) As Boolean
        With objInfo

            If Not SmtpSend.Equals(.SmtpSend) Then _
                Return False

            If Not SmtpReceive.Equals(.SmtpReceive) Then _
                Return False

        End With

        Return True
    End Function
End Class

End Namespace
