' Holds the connection and authentication status of an IEEE 802.1X link as two free-form strings,
' with public constants naming the known values. Copy makes an independent object and Equals
' compares both strings. XmlSerializer writes the class under the type name Ieee8021xStatus.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminInfo.Certificate
Namespace AdminInfo
#Region "Certificate"
    <System.Xml.Serialization.XmlType(TypeName:="Ieee8021xStatus")> _
    Public Class CIeee8021xStatus
        ''' <summary>
        ''' Both fields start empty, and the setters accept any string, including ones that match
        ''' none of the constants below. Checks against the constants must therefore allow for
        ''' unknown values.
        ''' </summary>
        Private myConnectStatus As String = ""
        Private myAuthenticateStatus As String = ""

        ''' <summary>
        ''' connect status
        ''' </summary>
        Public Const ConnectStatus_Connected As String = "Connected"
        Public Const ConnectStatus_Adhoc As String = "Adhoc"
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
        Public Const ConnectStatus_NotConnected As String = "NotConnected"
        Public Const ConnectStatus_DisConnected As String = "DisConnected"
        ''' <summary>
        ''' This constant has the same text as AuthenticateStatus_Error, so the value Error alone
        ''' does not show which property it came from. XmlSerializer does not write constants.
        ''' </summary>
        Public Const ConnectStatus_Error As String = "Error"

        ''' <summary>
        ''' authenticate status
        ''' </summary>
        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
        ''' <summary>
        ''' The stored text is exactly Authenticateing, so comparisons should use this constant
        ''' rather than retyped text.
        ''' </summary>
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
        Public Const AuthenticateStatus_Waiting As String = "Waiting"
        Public Const AuthenticateStatus_Disabled As String = "Disabled"
        ''' <summary>
        ''' authenticate error
        ''' </summary>
        Public Const AuthenticateStatus_Error As String = "Error"

        Public Property ConnectStatus() As String
            Get
                Return myConnectStatus
            End Get
            Set(ByVal value As String)
                myConnectStatus = value
            End Set
        End Property

        Public Property AuthenticateStatus() As String
            Get
                Return myAuthenticateStatus
            End Get
            Set(ByVal value As String)
                myAuthenticateStatus = value
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Function Copy() As CIeee8021xStatus
            Dim objData As New CIeee8021xStatus
            With objData
                .ConnectStatus = Me.ConnectStatus
                .AuthenticateStatus = Me.AuthenticateStatus
            End With
            Return objData
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and neither property on this object may be Nothing, or a
        ''' NullReferenceException is thrown. String.Equals is ordinal and case-sensitive, so
        ''' Connected and connected differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
            With objInfo
                If Not ConnectStatus.Equals(.ConnectStatus) Then Return False
                If Not AuthenticateStatus.Equals(.AuthenticateStatus) Then Return False
            End With

            Return True
        End Function
    End Class
#End Region
End Namespace
