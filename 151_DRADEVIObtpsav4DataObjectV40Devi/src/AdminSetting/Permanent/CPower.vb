' Holds a device's permanent power settings under the XML type name Power: child objects for
' LowPower and SleepMode plus a SavePowerKey string. Copy and Equals cover all three members in
' the same order.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    <System.Xml.Serialization.XmlType(TypeName:="Power")> _
    Public Class CPower
        Public Sub New()
            Me.LowPower = New CLowPower
            Me.SleepMode = New CSleepMode
            ' SavePowerKey defaults to SavePowerKey_LowPower. The setter accepts any string, so
            ' the two constants below are named values but are not enforced.
            Me.SavePowerKey = SavePowerKey_LowPower
        End Sub

        Private myLowPower As CLowPower
        Private mySleepMode As CSleepMode
        Private mySavePowerKey As String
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
        Public Const SavePowerKey_LowPower As String = "LowPower"
        Public Const SavePowerKey_SleepMode As String = "SleepMode"

        Public Function Copy() As CPower
            Dim objInfo As New CPower
            With objInfo
                .LowPower = Me.LowPower.Copy()
                .SleepMode = Me.SleepMode.Copy()
                .SavePowerKey = Me.SavePowerKey
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CPower) As Boolean
            With objInfo
                If Not Me.LowPower.Equals(.LowPower) Then Return False
                If Not Me.SleepMode.Equals(.SleepMode) Then Return False
                ' The comparison is ordinal and case-sensitive, so for example "sleepmode" does
                ' not equal SavePowerKey_SleepMode.
                If Not Me.SavePowerKey.Equals(.SavePowerKey) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
