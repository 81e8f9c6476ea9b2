' Holds the permanent power-saving settings: a low-power object, a sleep-mode object, and a text
' key whose defined values are LowPower and SleepMode. Copy and Equals handle all three members.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Serialized under the XML type name Power, not the class name.
    ''' </summary>
    <XmlType(TypeName:="Power")> _
    Public Class CPower
        ''' <summary>
        ''' The setter does not check values against these constants, so any string is stored and
        ''' compared as given. A new instance starts with LowPower.
        ''' </summary>
        Public Const SavePowerKey_LowPower As String = "LowPower"
        Public Const SavePowerKey_SleepMode As String = "SleepMode"

        ''' <summary>
        ''' Both child objects always exist and are copied and compared whatever the key holds.
        ''' </summary>
        Private myLowPower As New CLowPower
        Private mySleepMode As New CSleepMode
        Private mySavePowerKey As String = SavePowerKey_LowPower

        Public Property LowPower() As CLowPower
            Get
                Return myLowPower
            End Get
            Set(ByVal value As CLowPower)
                myLowPower = value
            End Set
        End Property

        Public Property SleepMode() As CSleepMode
            Get
                Return mySleepMode
            End Get
            Set(ByVal value As CSleepMode)
                mySleepMode = value
            End Set
        End Property

        Public Property SavePowerKey() As String
            Get
                Return mySavePowerKey
            End Get
            Set(ByVal value As String)
                mySavePowerKey = value
            End Set
        End Property

        Public Function Copy() As CPower
            Dim objInfo As New CPower()
            With objInfo
                .LowPower = Me.LowPower.Copy()
                .SleepMode = Me.SleepMode.Copy()
                .SavePowerKey = Me.SavePowerKey
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CPower) As Boolean
            With objInfo
                If Me.LowPower.Equals(.LowPower) = False Then Return False
                If Me.SleepMode.Equals(.SleepMode) = False Then Return False
                ' This comparison is ordinal and case-sensitive, so a key of "sleepmode" does not
                ' equal "SleepMode".
                If Me.SavePowerKey.Equals(.SavePowerKey) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
