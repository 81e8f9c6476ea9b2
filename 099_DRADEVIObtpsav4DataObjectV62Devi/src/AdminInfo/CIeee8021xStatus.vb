' Holds the connection state and the authentication state of an IEEE 802.1X link as two strings
' for XML serialization, with constants naming the strings those properties are meant to carry.
' Copy builds a new instance field by field, and Equals compares the same two fields in the same
' order. Both values start as empty strings, so a new instance can be copied or compared before
' anything is set.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' typeName fixes the XML type name as written here, so renaming the class does not change the
    ''' serialized name.
    ''' </summary>
    <XmlType(typeName:="Ieee8021xStatus")> _
    Public Class CIeee8021xStatus

#Region "Member Variables and Attributes"
        ''' <summary>
        ''' The empty default lets Copy and Equals read ConnectStatus on an instance that was never
        ''' filled in.
        ''' </summary>
        Private myConnectStatus As String = ""
        Public Property ConnectStatus() As String
            Get
                Return Me.myConnectStatus
            End Get
            Set(ByVal value As String)
                Me.myConnectStatus = value
            End Set
        End Property

        Private myAuthenticateStatus As String = ""
        Public Property AuthenticateStatus() As String
            Get
                Return Me.myAuthenticateStatus
            End Get
            Set(ByVal value As String)
                Me.myAuthenticateStatus = value
            End Set
        End Property
#End Region

#Region "Constant"
        ''' <summary>
        ''' Const members are shared, so XmlSerializer writes none of them; ConnectStatus_Error and
        ''' AuthenticateStatus_Error hold the same text, so the string "Error" alone does not tell
        ''' which property it came from.
        ''' </summary>
        Public Const ConnectStatus_Connected As String = "Connected"
        Public Const ConnectStatus_Adhoc As String = "Adhoc"
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
        Public Const ConnectStatus_NotConnected As String = "NotConnected"
        Public Const ConnectStatus_DisConnected As String = "DisConnected"
        Public Const ConnectStatus_Error As String = "Error"
        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
        Public Const AuthenticateStatus_Waiting As String = "Waiting"
        Public Const AuthenticateStatus_Disabled As String = "Disabled"
        Public Const AuthenticateStatus_Error As String = "Error"

#End Region

#Region "Constructor"
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "Public Method"
        ''' <summary>
        ''' Create an instace and returns.
        ''' </summary>
        ''' <returns>Returns the generated instance.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIeee8021xStatus
            ' Strings are immutable, so assigning them directly still leaves the copy independent
            ' of the original.
            Dim retInfo As New CIeee8021xStatus
            With retInfo
                .ConnectStatus = Me.ConnectStatus
                .AuthenticateStatus = Me.AuthenticateStatus
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' To compare the instances.
        ''' </summary>
        ''' <param name="objInfo">The instance to compare.</param>
        ''' <returns>True - The instances are same.<br/>
        ''' False - The instances are not same.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
            ' Comparison is ordinal and case-sensitive: a ConnectStatus of "Connected" against
            ' "connected" returns False at the first check, and AuthenticateStatus is then never
            ' looked at.
            With objInfo
                If Not Me.ConnectStatus.Equals(.ConnectStatus) Then Return False
                If Not Me.AuthenticateStatus.Equals(.AuthenticateStatus) Then Return False
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
