' Holds one Ethernet interface's settings and status as text. Copy builds a second instance
' holding the same six values, and Equals compares two instances value by value. Every field
' starts as an empty string, so two new objects compare equal. Strings are immutable, so the copy
' shares them with the original, and later setters on one object do not affect the other.
Imports System
Imports System.Xml.Serialization


Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.InterfaceSetting")> _
    Public Class CEthernet

        Private myEnable As String = ""
        Private myType As String = ""
        Private myMacAddress As String = ""
        Private mySpeedConfig As String = ""
        Private myCurrentSpeed As String = ""
        Private myTimeOut As String = ""

        ''' <summary>
        ''' Candidate text values for Type. Type is a plain string, so nothing here limits it to
        ''' these three.
        ''' </summary>
        Public Const EthernetType_10_100BaseT As String = "Ethernet10_100BaseT"
        Public Const EthernetType_10_100_1000BaseT As String = "Ethernet10_100_1000BaseT"
        Public Const EthernetType_100_1000BaseT As String = "Ethernet100_1000BaseT"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property MacAddress() As String
            Get
                Return myMacAddress
            End Get
            Set(ByVal value As String)
                ' Stored as given; no format check or normalisation is applied to the MAC text.
                myMacAddress = value
            End Set
        End Property

        Public Property SpeedConfig() As String
            Get
                Return mySpeedConfig
            End Get
            Set(ByVal value As String)
                mySpeedConfig = value
            End Set
        End Property

        Public Property CurrentSpeed() As String
            Get
                Return myCurrentSpeed
            End Get
            Set(ByVal value As String)
                myCurrentSpeed = value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' Copies the same six values that Equals compares, so a fresh copy equals its source.
        ''' </summary>
        Public Function Copy() As CEthernet
            Dim objInfo As New CEthernet

            With objInfo
                .Enable = Enable
                .Type = Type
                .MacAddress = MacAddress
                .SpeedConfig = SpeedConfig
                .CurrentSpeed = CurrentSpeed
                .TimeOut = TimeOut
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, as the With block reads it directly. Returns False at the
        ''' first value that differs, in declaration order. Matches are ordinal and case-sensitive,
        ''' so MAC text in a different letter case counts as different.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CEthernet) As Boolean

            With objInfo

                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                ElseIf Not Me.Type.Equals(.Type) Then
                    Return False
                ElseIf Not Me.MacAddress.Equals(.MacAddress) Then
                    Return False
                ElseIf Not Me.SpeedConfig.Equals(.SpeedConfig) Then
                    Return False
                ElseIf Not Me.CurrentSpeed.Equals(.CurrentSpeed) Then
                    Return False
                ElseIf Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If

            End With

            ' Reached only when all six values match.
            Return True
        End Function
    End Class
End Namespace
