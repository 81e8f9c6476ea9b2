' Holds the settings of an Ethernet interface as six text values: the enable flag, type, MAC
' address, configured speed, current speed and timeout. Nothing is parsed or validated; each value
' is stored exactly as it is set. The constructor starts each value as an empty string. Copy moves
' all six to a new instance, and Equals compares them in declaration order, returning at the first
' difference.
Namespace AdminSetting.InterfaceSetting
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.InterfaceSetting")> _
    Public Class CEthernet

        ''' <summary>Enable</summary>
        Private myEnable As String
        ''' <summary>Type</summary>
        Private myType As String
        ''' <summary>MACAddress</summary>
        Private myMacAddress As String
        ''' <summary>SpeedConfig</summary>
        Private mySpeedConfig As String
        ''' <summary>CurrentSpeed</summary>
        Private myCurrentSpeed As String
        ''' <summary>TimeOut</summary>
        Private myTimeOut As String

#Region "Property"

        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>Type</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        ''' <summary>MACAddress</summary>
        Public Property MacAddress() As String
            Get
                ' XmlSerializer names the element after the property, MacAddress, not after the
                ' spelling used in the summary.
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property
        ''' <summary>SpeedConfig</summary>
        Public Property SpeedConfig() As String
            Get
                ' SpeedConfig and CurrentSpeed are kept apart, and Equals treats a difference in
                ' either one as inequality.
                Return mySpeedConfig
            End Get
            Set(ByVal Value As String)
                mySpeedConfig = Value
            End Set
        End Property
        ''' <summary>CurrentSpeed</summary>
        Public Property CurrentSpeed() As String
            Get
                Return myCurrentSpeed
            End Get
            Set(ByVal Value As String)
                myCurrentSpeed = Value
            End Set
        End Property
        ''' <summary>TimeOut</summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Empty strings let Equals call String.Equals on each of this object's values on a fresh
        ''' instance.
        ''' </summary>
        Public Sub New()
            myEnable = ""
            myType = ""
            myMacAddress = ""
            mySpeedConfig = ""
            myCurrentSpeed = ""
            myTimeOut = ""
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' All six values are strings, which are immutable, so the copy shares nothing that can
        ''' change.
        ''' </summary>
        Public Function Copy() As CEthernet
            Dim ret As New CEthernet

            With ret
                .Enable = Me.Enable
                .Type = Me.Type
                .MacAddress = Me.MacAddress
                .SpeedConfig = Me.SpeedConfig
                .CurrentSpeed = Me.CurrentSpeed
                .TimeOut = Me.TimeOut
            End With

            Return ret
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' objInfo must not be Nothing. The comparison is ordinal, so MAC address texts that differ
        ''' only in letter case or separator characters count as different.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEthernet) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.MacAddress.Equals(.MacAddress) Then
                    Return False
                End If
                If Not Me.SpeedConfig.Equals(.SpeedConfig) Then
                    Return False
                End If
                If Not Me.CurrentSpeed.Equals(.CurrentSpeed) Then
                    Return False
                End If
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
