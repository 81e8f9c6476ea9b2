' Holds an automatic receive check setting: an on/off flag stored as "On" or "Off" and a polling
' interval kept as text, defaulting to "15". Copy and Equals cover both strings, and IsEnable maps
' the flag to a Boolean over the same field.
Namespace AdminSetting.Network.Parameter
<Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network.Parameter")> _
Public Class CAutoReceiveCheck
    ''' <summary>
    ''' Starts enabled. Unlike the "True"/"False" flags elsewhere, this flag uses the "On"/"Off"
    ''' constants below.
    ''' </summary>
    Private myEnable As String = Enable_On
    ''' <summary>
    ''' The interval is text, and nothing here parses or limits it.
    ''' </summary>
    Private myPollingInterval As String = "15"
    Private Const Enable_On As String = "On"
    Private Const Enable_Off As String = "Off"

    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    Public Property PollingInterval() As String
        Get
            Return myPollingInterval
        End Get
        Set(ByVal Value As String)
            myPollingInterval = Value
        End Set
    End Property

#Region "Add_Ver1.5"
#Region "Copy(), Equals()"
    Public Function Copy() As CAutoReceiveCheck
        'Copy()
        Dim ret As New CAutoReceiveCheck
        With ret
            .Enable = Enable
            .PollingInterval = PollingInterval
        End With
        Copy = ret
    End Function

    Public Function Equals(ByVal objInfo As CAutoReceiveCheck) As Boolean
        'Equals()
        With objInfo
            If Enable.Equals(.Enable) = False Then
                Equals = False
            ElseIf PollingInterval.Equals(.PollingInterval) = False Then
                Equals = False
            Else
                Equals = True
            End If
        End With
    End Function
#End Region
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Only the exact text "On" reads as True; any other value, including "on" or "True",
            ' reads as False.
            If myEnable = Enable_On Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Writes one of the two constants, never any other text.
            If Value Then
                myEnable = Enable_On
            Else
                myEnable = Enable_Off
            End If
        End Set
    End Property
#End Region

End Class
End Namespace
