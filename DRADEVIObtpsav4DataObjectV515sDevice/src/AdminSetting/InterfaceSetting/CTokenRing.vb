' Holds the settings of a token ring interface with the same six string members as the Ethernet
' settings class: enable flag, type, MAC address, configured and current speed, and timeout.
' Unlike that class it defines no constants, so Type and SpeedConfig take free strings. Copy
' assigns each string to a new instance. Equals compares all six in order and returns False at the
' first difference.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' Only the XML namespace is set, so the serialized type name stays CTokenRing.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.InterfaceSetting")> _
    Public Class CTokenRing


        ''' <summary>
        ''' Each field starts empty rather than Nothing because Equals calls String.Equals on them
        ''' directly; setting a property to Nothing makes Equals throw.
        ''' </summary>
        Private myEnable As String = ""
        Private myType As String = ""
        Private myMacAddress As String = ""
        Private mySpeedConfig As String = ""
        Private myCurrentSpeed As String = ""
        Private myTimeOut As String = ""


        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property MacAddress() As String
            Get
                Return (myMacAddress)
            End Get
            Set(ByVal value As String)
                myMacAddress = value
            End Set
        End Property

        Public Property SpeedConfig() As String
            Get
                Return (mySpeedConfig)
            End Get
            Set(ByVal value As String)
                mySpeedConfig = value
            End Set
        End Property

        Public Property CurrentSpeed() As String
            Get
                Return (myCurrentSpeed)
            End Get
            Set(ByVal value As String)
                myCurrentSpeed = value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return (myTimeOut)
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' Coping opration
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTokenRing

            ' All six members are strings, so plain assignment produces a copy that later setter
            ' calls on either object do not affect.
            Dim objCopyDest As New CTokenRing
            With objCopyDest
                .Enable = Me.Enable
                .Type = Me.Type
                .MacAddress = Me.MacAddress
                .SpeedConfig = Me.SpeedConfig
                .CurrentSpeed = Me.CurrentSpeed
                .TimeOut = Me.TimeOut
            End With

            Return objCopyDest

        End Function

        ''' <summary>
        ''' compare data opration
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTokenRing) As Boolean

            ' objInfo must not be Nothing. Comparisons are ordinal and case-sensitive and run in
            ' declaration order.
            With objInfo

                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If

                If Me.MacAddress.Equals(.MacAddress) = False Then
                    Return False
                End If

                If Me.SpeedConfig.Equals(.SpeedConfig) = False Then
                    Return False
                End If

                ' CurrentSpeed is compared as well, so identical configuration with a different
                ' reported speed gives False.
                If Me.CurrentSpeed.Equals(.CurrentSpeed) = False Then
                    Return False
                End If

                If Me.TimeOut.Equals(.TimeOut) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class
End Namespace
