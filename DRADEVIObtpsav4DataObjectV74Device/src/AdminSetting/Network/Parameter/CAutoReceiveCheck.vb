' Holds an On/Off switch and a polling interval for automatic receive checking, both kept as
' strings written to XML. The constructor enables the switch with an interval of "15". Copy and
' Equals cover both strings, and IsEnable maps the switch to and from a Boolean. The interval is
' never parsed or range-checked here, so any text set on it is kept.
Option Explicit On
Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CAutoReceiveCheck

        Private myEnable As String
        Private myPollingInterval As String
        ''' <summary>
        ''' The tokens are private, so callers outside the class set the switch through IsEnable or
        ''' by writing the literal text into Enable.
        ''' </summary>
        Private Const Enable_On As String = "On"
        Private Const Enable_Off As String = "Off"

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Public Property PollingInterval() As String
            Get
                Return Me.myPollingInterval
            End Get
            Set(ByVal value As String)
                Me.myPollingInterval = value
            End Set
        End Property

        Public Sub New()
            Me.myEnable = Enable_On
            ' The default is text, not a number, and Equals compares it as text, so "15" and "015"
            ' are unequal.
            Me.myPollingInterval = "15"
        End Sub

        ''' <summary>
        ''' Copies current CAutoReceiveCheck instance.
        ''' </summary>
        ''' <returns>New CAutoReceiveCheck instance</returns>
        Public Function Copy() As CAutoReceiveCheck
            Dim ItemCopy As New CAutoReceiveCheck
            With ItemCopy
                .Enable = Me.Enable
                .PollingInterval = Me.PollingInterval
            End With
            Return ItemCopy
        End Function

        ''' <summary>
        ''' Compares all CAutoReceiveCheck property values between the current instance and the argument.
        ''' </summary>
        ''' <param name="objInfo">The object to be compared</param>
        ''' <returns>True/False</returns>
        Public Function Equals(ByVal objInfo As CAutoReceiveCheck) As Boolean
            With objInfo
                ' Both strings of this instance must be non-Nothing; Nothing on the argument side
                ' gives False.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PollingInterval.Equals(.PollingInterval) Then Return False
            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Uses the = operator without normalizing, so the field is left as it is. Nothing,
                ' empty or any text except "On" gives False.
                Return (Me.myEnable = Enable_On)
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myEnable = Enable_On
                Else
                    Me.myEnable = Enable_Off
                End If
            End Set
        End Property

    End Class

End Namespace
