Namespace AdminSetting.Network.Parameter
    ''' <summary>CIPv4Address</summary>
    <System.Xml.Serialization.XmlType(TypeName:="IPv4Address")> _
    Public Class CIPv4Address
        ''' <summary>XML_LAN End Address</summary>
        Private myEndAddress As String
        ''' <summary>XML_LAN Start Address</summary>
        Private myStartAddress As String

        ''' <summary>XML_LAN End Address</summary>
        Public Property EndAddress() As String
            Get
                Return myEndAddress
            End Get
            Set(ByVal Value As String)
                myEndAddress = Value
            End Set
        End Property

        ''' <summary>XML_LAN Start Address</summary>
        Public Property StartAddress() As String
            Get
                Return myStartAddress
            End Get
            Set(ByVal Value As String)
                myStartAddress = Value
            End Set
        End Property

        ''' <summary>Constructor</summary>
        Public Sub New()
            myEndAddress = ""
            myStartAddress = ""
        End Sub

        ''' <summary>Copy the instance.</summary>
        Public Function Copy() As CIPv4Address
            Dim objNew As CIPv4Address
            objNew = New CIPv4Address
            With objNew
                .EndAddress = EndAddress
                .StartAddress = StartAddress
            End With
            Return (objNew)
        End Function

        ''' <summary>Match the contents of and the instance.</summary>
        Public Overloads Function Equals(ByVal objInfo As CIPv4Address) As Boolean
            Dim typData As CIPv4Address
            typData = objInfo
            With typData
                If EndAddress.Equals(.EndAddress) = False Then
                    Return False
                End If
                If StartAddress.Equals(.StartAddress) = False Then
                    Return False
                End If
            End With
            Return True
        End Function


        'DMS_TCPIP_IP_RANGE - The data of the instance is invalid.
        Public Function IsError() As Boolean
            ' Always returns False, so no range is rejected here.
            Return (False)
        End Function
        Public Sub ClearData()
            EndAddress = ""
            StartAddress = ""
        End Sub

        ''' <summary>
        ''' Builds and returns a new blank range. This instance is left unchanged.
        ''' </summary>
        Public Function SetDefault() As CIPv4Address
            Dim RetVal As New CIPv4Address
            RetVal.EndAddress = ""
            RetVal.StartAddress = ""
            Return RetVal
        End Function

        Public Function GetAddresss() As String
            Return StartAddress.ToString() + "-" + EndAddress.ToString()
        End Function
    End Class
End Namespace
