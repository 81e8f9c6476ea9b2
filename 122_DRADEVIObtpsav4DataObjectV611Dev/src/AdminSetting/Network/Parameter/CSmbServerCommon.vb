' Keeps the SMB server settings as strings so they serialize as plain XML text: whether the server
' is on, which protocol set is used, and how message signing is handled. The Public constants give
' the text values these fields take, and the fields start at Off, Smb1Only and Disable. Copy and
' Equals cover the three string properties. The XmlIgnore Boolean views are left out of the XML
' and only read or write the underlying fields.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV611.Device.AdminSetting.Network.Parameter")> _
    Public Class CSmbServerCommon

        Public Const SmbProtocol_Smb1Only As String = "Smb1Only"
        Public Const SmbProtocol_Smb1Smb2 As String = "Smb1Smb2"
        Public Const SmbProtocol_Smb2Only As String = "Smb2Only"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' This is the serialized SmbServer text. IsSmbServer treats only the exact value On as
        ''' enabled.
        ''' </summary>
        Private mySmbServer As String = COMMON_OFF
        Private mySmbProtocol As String = SmbProtocol_Smb1Only

        Public Property SmbServer() As String
            Get
                Return mySmbServer
            End Get
            Set(ByVal Value As String)
                mySmbServer = Value
            End Set
        End Property

        Public Property SmbProtocol() As String
            Get
                Return mySmbProtocol
            End Get
            Set(ByVal Value As String)
                mySmbProtocol = Value
            End Set
        End Property

        Public Const SmbMsgSigningSetting_Enable As String = "Enable"
        Public Const SmbMsgSigningSetting_Disable As String = "Disable"
        Public Const SmbMsgSigningSetting_Required As String = "Required"
        Private mySmbMsgSigningSetting As String = SmbMsgSigningSetting_Disable

        Public Property SmbMsgSigningSetting() As String
            Get
                Return mySmbMsgSigningSetting
            End Get
            Set(ByVal Value As String)
                mySmbMsgSigningSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Copies the three strings into a fresh instance. Strings are immutable, so sharing them
        ''' is enough for an independent copy.
        ''' </summary>
        Public Function Copy() As CSmbServerCommon
            Dim objInfo As New CSmbServerCommon()
            With objInfo
                .SmbServer = SmbServer
                .SmbProtocol = SmbProtocol
                .SmbMsgSigningSetting = SmbMsgSigningSetting
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares ordinally and case-sensitively, field by field, and returns False at the first
        ''' mismatch, so On against on is unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSmbServerCommon) As Boolean
            With objInfo
                If Not SmbServer.Equals(.SmbServer) Then Return False
                If Not SmbProtocol.Equals(.SmbProtocol) Then Return False
                If Not SmbMsgSigningSetting.Equals(.SmbMsgSigningSetting) Then Return False
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsSmbServer() As Boolean
            Get
                ' In Visual Basic a string compared with Nothing also matches the empty string, so
                ' both cases rewrite the field to Off. Reading this property can therefore change
                ' what SmbServer returns and what Equals sees: an empty SmbServer reads back as
                ' Off after one read.
                If mySmbServer = Nothing OrElse mySmbServer.Length = 0 Then mySmbServer = COMMON_OFF

                If mySmbServer.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes back the On or Off constant, so SmbServer always holds one of those two
                ' texts after a set.
                If value = True Then
                    mySmbServer = COMMON_ON
                Else
                    mySmbServer = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSmbProtocol() As Boolean
            Get
                If mySmbProtocol = Nothing OrElse mySmbProtocol.Length = 0 Then mySmbProtocol = COMMON_OFF

                If mySmbProtocol.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    mySmbProtocol = COMMON_ON
                Else
                    mySmbProtocol = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
