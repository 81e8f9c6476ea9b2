' Holds the network fax mail settings as two nested parameter objects, one for sending and one for
' receiving, each created when the instance is constructed. Copy and Equals both hand the work to
' the nested objects' own Copy and Equals. As a result, how deep a duplicate goes and what counts
' as equal are decided by those two types.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
    Public Class CNetworkFax
        ''' <summary>
        ''' Both fields are created up front so Copy and Equals can call into them without null
        ''' checks. Assigning Nothing through either setter makes both methods throw.
        ''' </summary>
        Private mySmtpSend As Parameter.CSmtpSend = New Parameter.CSmtpSend
        Private mySmtpReceive As Parameter.CSmtpReceive = New Parameter.CSmtpReceive

#Region "Property"
        Public Property SmtpSend() As Parameter.CSmtpSend
            Get
                Return mySmtpSend
            End Get
            Set(ByVal Value As Parameter.CSmtpSend)
                mySmtpSend = Value
            End Set
        End Property

        Public Property SmtpReceive() As Parameter.CSmtpReceive
            Get
                Return mySmtpReceive
            End Get
            Set(ByVal Value As Parameter.CSmtpReceive)
                mySmtpReceive = Value
            End Set
        End Property
#End Region

#Region "Operator"
        ''' <summary>
        ''' copy object.
        ''' </summary>
        ''' <returns>instance of CNetworkFax</returns>
        Public Function Copy() As CNetworkFax
            Dim objInfo As CNetworkFax = Nothing

            objInfo = New CNetworkFax()

            With objInfo
                ' The new instance's default sub-objects are replaced with the results of the
                ' nested Copy calls, so it does not hold this instance's send or receive objects.
                .SmtpSend = Me.SmtpSend.Copy
                .SmtpReceive = Me.SmtpReceive.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Checks the object's property is same as  current object or not
        ''' </summary>
        ''' <param name="objInfo">The object you want to compare</param>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFax) As Boolean
            ' objInfo must not be Nothing, because reading .SmtpSend from it throws
            ' NullReferenceException.
            With objInfo
                If Not Me.SmtpSend.Equals(.SmtpSend) Then
                    Return False
                ElseIf Not Me.SmtpReceive.Equals(.SmtpReceive) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
