' Holds an enable flag and a volume, both as text, with copy and comparison helpers and a Boolean
' view of the flag that XML serialization skips. Copy assigns both strings to a new instance.
' Equals compares Enable and then Volume ordinally.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

''' <summary>
''' CircuitMonitorSound on BT_Marine
''' </summary>
Public Class CCircuitMonitorSound

    Private myEnable As String = "False"
    Private myVolume As String = ""

    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' Free text with an empty default; nothing here checks a range.
    ''' </summary>
    Public Property Volume() As String
        Get
            Return myVolume
        End Get
        Set(ByVal Value As String)
            myVolume = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy this instance of CCircuitMonitorSound to Other instance
    ''' </summary>
    ''' <returns>Other instance</returns>
    Public Function Copy() As CCircuitMonitorSound
        Dim Other As CCircuitMonitorSound = New CCircuitMonitorSound
        With Other
            .Enable = Me.Enable
            .Volume = Me.Volume
        End With
        Return Other
    End Function

    ''' <summary>
    ''' Compare this instance with other instance of CCircuitMonitorSound 
    ''' </summary>
    ''' <returns>TRUE/FALSE</returns>
    Public Overloads Function Equals(ByVal objInfo As CCircuitMonitorSound) As Boolean
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.Volume.Equals(.Volume) Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' Enable
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Converts with VB rules: "True" or "False" in any case, or numeric text, is accepted.
            ' Any other text throws InvalidCastException.
            Return CType(myEnable, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            ' Stores "True" or "False". Equals against an instance holding "true" therefore
            ' returns False, although both read True here.
            myEnable = CStr(Value)
        End Set
    End Property

End Class
End Namespace
