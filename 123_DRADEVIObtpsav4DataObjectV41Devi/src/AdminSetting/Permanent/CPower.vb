' Holds the permanent power-saving settings: low-power and sleep-mode child objects plus a text
' key that defaults to "LowPower". Copy and Equals handle all three properties in the same order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter


Namespace AdminSetting.Permanent
    <XmlType("Power")> _
    Public Class CPower
        Public Property LowPower() As CLowPower = New CLowPower
        Public Property SleepMode() As CSleepMode = New CSleepMode
        ''' <summary>
        ''' SavePowerKey is plain text that defaults to the LowPower constant, and nothing in this
        ''' class checks it against these two constants.
        ''' </summary>
        Public Const SavePowerKey_LowPower = "LowPower"
        Public Const SavePowerKey_SleepMode = "SleepMode"
        Public Property SavePowerKey() As String = SavePowerKey_LowPower

        Public Function Copy() As CPower
            Dim objThis As New CPower
            With objThis
                .LowPower = Me.LowPower.Copy
                .SleepMode = Me.SleepMode.Copy
                .SavePowerKey = Me.SavePowerKey
            End With
            Return objThis
        End Function
        ''' <summary>
        ''' The instance Equals on SavePowerKey throws if this object's key is Nothing; objInfo must
        ''' not be Nothing either.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPower) As Boolean
            With objInfo
                If Not LowPower.Equals(.LowPower) Then Return False
                If Not SleepMode.Equals(.SleepMode) Then Return False
                If Not SavePowerKey.Equals(.SavePowerKey) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
