' Holds token ring interface settings as six strings, all empty at start, with the same field
' layout as CEthernet but no list of candidate values. Copy copies each string into a new
' instance. Equals compares all six in declaration order and returns False at the first ordinal
' mismatch, so later fields are not examined once one differs.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV613.Device.AdminSetting.InterfaceSetting")> _
    Public Class CTokenRing

#Region " Declaration "

        Private myEnable As String = ""
        Private myType As String = ""
        Private myMacAddress As String = ""
        ''' <summary>
        ''' SpeedConfig and CurrentSpeed are separate strings, and nothing here keeps them
        ''' consistent.
        ''' </summary>
        Private mySpeedConfig As String = ""
        Private myCurrentSpeed As String = ""
        Private myTimeOut As String = ""

#End Region


#Region " Public Property "

        Public Property Enable() As String
            Get
                Return (Me.myEnable)
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return (Me.myType)
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property MacAddress() As String
            Get
                Return (Me.myMacAddress)
            End Get
            Set(ByVal Value As String)
                Me.myMacAddress = Value
            End Set
        End Property

        Public Property SpeedConfig() As String
            Get
                Return (Me.mySpeedConfig)
            End Get
            Set(ByVal Value As String)
                Me.mySpeedConfig = Value
            End Set
        End Property

        Public Property CurrentSpeed() As String
            Get
                Return (Me.myCurrentSpeed)
            End Get
            Set(ByVal Value As String)
                Me.myCurrentSpeed = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return (Me.myTimeOut)
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

#End Region

#Region " Public Method "

        ''' <summary>
        ''' Parameterless constructor, which XmlSerializer needs; the field initializers give every
        ''' field its empty starting value.
        ''' </summary>
        Public Sub New()

        End Sub

        Public Function Copy() As CTokenRing
            Dim objInfo As New CTokenRing
            objInfo.Enable = Me.Enable
            objInfo.Type = Me.Type
            objInfo.MacAddress = Me.MacAddress
            objInfo.SpeedConfig = Me.SpeedConfig
            objInfo.CurrentSpeed = Me.CurrentSpeed
            objInfo.TimeOut = Me.TimeOut
            ' Strings are immutable, so the copy is unaffected by later assignments on this
            ' instance.
            Return (objInfo)
        End Function

        Public Function Equals(ByVal objInfo As CTokenRing) As Boolean
            ' Precondition: objInfo must not be Nothing, and none of this instance's strings may
            ' be Nothing.
            With objInfo
                Select Case True
                    Case Not Me.Enable.Equals(.Enable) : Return (False)
                    Case Not Me.Type.Equals(.Type) : Return (False)
                    Case Not Me.MacAddress.Equals(.MacAddress) : Return (False)
                    Case Not Me.SpeedConfig.Equals(.SpeedConfig) : Return (False)
                    Case Not Me.CurrentSpeed.Equals(.CurrentSpeed) : Return (False)
                    ' The timeout is compared as text, so "30" and "030" are unequal.
                    Case Not Me.TimeOut.Equals(.TimeOut) : Return (False)
                End Select
            End With
            Return (True)
        End Function

#End Region

    End Class
End Namespace
