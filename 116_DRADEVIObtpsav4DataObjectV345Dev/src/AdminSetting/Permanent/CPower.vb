' Groups the power-saving settings: a low power part, a sleep mode part, and a text key that names
' one of the two. A new instance sets the key to LowPower and creates both parts, so Copy and
' Equals find no Nothing member on a fresh object.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Gives the XML type the name Power in place of the class name when XmlSerializer writes or
    ''' reads it.
    ''' </summary>
    <XmlType(TypeName:="Power")> _
    Public Class CPower
        Private myLowPower As Parameter.CLowPower
        Private mySleepMode As Parameter.CSleepMode
        ''' <summary>
        ''' Meant to hold one of the two constants below; the setter accepts any string without
        ''' checking it.
        ''' </summary>
        Private mySavePowerKey As String
        Public Const SavePowerKey_LowPower As String = "LowPower"
        Public Const SavePowerKey_SleepMode As String = "SleepMode"
        Public Property LowPower() As Parameter.CLowPower
            Get
                Return myLowPower
            End Get
            Set(ByVal value As Parameter.CLowPower)
                myLowPower = value
            End Set
        End Property
        Public Property SleepMode() As Parameter.CSleepMode
            Get
                Return mySleepMode
            End Get
            Set(ByVal value As Parameter.CSleepMode)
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
        Public Sub New()
            Me.myLowPower = New Parameter.CLowPower
            Me.mySleepMode = New Parameter.CSleepMode
            Me.mySavePowerKey = SavePowerKey_LowPower
        End Sub
        Public Function Copy() As CPower
            Dim ret As New CPower
            With ret
                .LowPower = Me.LowPower.Copy
                .SleepMode = Me.SleepMode.Copy
                .SavePowerKey = Me.SavePowerKey
            End With
            Return ret
        End Function
        Public Function Equals(ByVal objInfo As CPower) As Boolean
            With objInfo
                If Me.LowPower.Equals(.LowPower) = False Then Return False
                If Me.SleepMode.Equals(.SleepMode) = False Then Return False
                ' String.Equals is ordinal and case-sensitive, so "lowpower" does not match
                ' "LowPower".
                If Me.SavePowerKey.Equals(.SavePowerKey) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
