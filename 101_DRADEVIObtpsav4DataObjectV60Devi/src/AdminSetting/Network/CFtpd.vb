' Holds FTP server settings: an enable flag stored as Boolean text, a nested print-password
' object, and two text options for PORT command security and command prohibition. Copy and Equals
' visit the same four members, and they hand the nested object to its own Copy and Equals. The
' serializer skips two Boolean views. IsEnable parses "True"/"False" text, while
' IsPortCommandSecurity maps between True/False and the On/Off constants.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlTypeAttribute(TypeName:="Ftpd")> _
    Public Class CFtpd

#Region "Const Valiable"
        Public Const Common_Off As String = "Off"
        Public Const Common_On As String = "On"
        ''' <summary>
        ''' These two constants name values for CommandProhibition besides Common_Off. No member of
        ''' this class converts them to or from a Boolean, so callers assign them as text.
        ''' </summary>
        Public Const Prohibition_Pasv_Epsv As String = "Pasv_Epsv"
        Public Const Prohibition_Port_Eprt As String = "Port_Eprt"
#End Region

#Region "Member Valiable"
        Private myEnable As String
        Private myFtpPrintPasswordChange As CFtpPrintPasswordChange
        Private myPortCommandSecurity As String
        Private myCommandProhibition As String

#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property FtpPrintPasswordChange() As CFtpPrintPasswordChange
            Get
                Return myFtpPrintPasswordChange
            End Get
            Set(ByVal value As CFtpPrintPasswordChange)
                myFtpPrintPasswordChange = value
            End Set
        End Property
        Public Property PortCommandSecurity() As String
            Get
                Return myPortCommandSecurity
            End Get
            Set(ByVal value As String)
                myPortCommandSecurity = value
            End Set
        End Property
        Public Property CommandProhibition() As String
            Get
                Return myCommandProhibition
            End Get
            Set(ByVal value As String)
                myCommandProhibition = value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
            ' Enable starts as "False" so IsEnable can parse it. Both option strings start as
            ' "Off" rather than empty, so a new instance already holds the values the Boolean view
            ' would write.
            myEnable = "False"
            myFtpPrintPasswordChange = New CFtpPrintPasswordChange
            myPortCommandSecurity = Common_Off
            myCommandProhibition = Common_Off
        End Sub
#End Region

        Public Function Copy() As CFtpd
            Dim [myClass] As New CFtpd

            With [myClass]
                .Enable = Enable
                ' The nested print-password object goes through its own Copy instead of having its
                ' reference shared.
                .FtpPrintPasswordChange = FtpPrintPasswordChange.Copy()
                .PortCommandSecurity = PortCommandSecurity
                .CommandProhibition = CommandProhibition
            End With

            Return [myClass]

        End Function

        ''' <summary>
        ''' Enable and the two options are compared as raw, case-sensitive text, and the first
        ''' mismatch returns False. So "" and "Off" differ even though IsPortCommandSecurity reads
        ''' both as False. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFtpd) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If FtpPrintPasswordChange.Equals(.FtpPrintPasswordChange) = False Then Return False
                If PortCommandSecurity.Equals(.PortCommandSecurity) = False Then Return False
                If CommandProhibition.Equals(.CommandProhibition) = False Then Return False
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True"/"False" in any case, or numeric text. Empty text or words
                ' such as "On" raise InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPortCommandSecurity() As Boolean
            Get
                ' An empty or missing value is replaced with "Off" and stored. Reading this
                ' property can therefore change what PortCommandSecurity returns, what Equals
                ' compares and what the serializer writes.
                If String.IsNullOrEmpty(myPortCommandSecurity) Then
                    myPortCommandSecurity = Common_Off
                End If

                ' Only the exact text "On" gives True.
                If myPortCommandSecurity.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter only ever writes Common_On or Common_Off.
                If Value Then
                    myPortCommandSecurity = Common_On
                Else

                    myPortCommandSecurity = Common_Off
                End If
            End Set
        End Property
    End Class
End Namespace
