' Holds an administrator's persistent power-saving settings as an XML-serializable object. It has
' nested setting objects for low power, sleep, auto power-off and deep sleep, plus string options
' whose known values are the public constants. Copy builds a new instance by cloning each nested
' object through its own Copy and assigning each string. Equals compares the same nine members in
' the same order. The three Is properties are XmlIgnore Boolean views over On/Off strings, so only
' the string form is serialized. A new member must be added to both Copy and Equals, or clones and
' comparisons will silently skip it.
Namespace AdminSetting.Permanent

    ''' <summary>
    ''' XmlSerializer uses the type name Power in place of CPower, so renaming the class does not
    ''' change the XML.
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="Power")> _
    Public Class CPower

        ''' <summary>
        ''' Nested settings are created when the instance is built, so a new CPower never holds
        ''' Nothing here. Copy and Equals dereference these members without checks and throw if a
        ''' setter has stored Nothing.
        ''' </summary>
        Private myLowPower As New Parameter.CLowPower
        Public Property LowPower() As Parameter.CLowPower
            Get
                Return Me.myLowPower
            End Get
            Set(ByVal value As Parameter.CLowPower)
                Me.myLowPower = value
            End Set
        End Property

        Private mySleepMode As New Parameter.CSleepMode
        Public Property SleepMode() As Parameter.CSleepMode
            Get
                Return Me.mySleepMode
            End Get
            Set(ByVal value As Parameter.CSleepMode)
                Me.mySleepMode = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to LowPower. The setter stores any string unchecked; the two constants are the
        ''' only values this class itself names.
        ''' </summary>
        Private mySavePowerKey As String = SavePowerKey_LowPower
        Public Const SavePowerKey_LowPower As String = "LowPower"
        Public Const SavePowerKey_SleepMode As String = "SleepMode"
        Public Property SavePowerKey() As String
            Get
                Return Me.mySavePowerKey
            End Get
            Set(ByVal value As String)
                Me.mySavePowerKey = value
           End Set
        End Property

        ''' <summary>
        ''' COMMON_ON and COMMON_OFF are the only strings the Is properties ever write. All three
        ''' On/Off fields in this class start as Off.
        ''' </summary>
        Private myFaxPowerSave As String = COMMON_OFF
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Property FaxPowerSave() As String
            Get
                Return Me.myFaxPowerSave
            End Get
            Set(ByVal value As String)
                Me.myFaxPowerSave = value
            End Set
        End Property

        Private myAutoPowerOff As New Parameter.CAutoPowerOff
        Public Property AutoPowerOff() As Parameter.CAutoPowerOff
            Get
                Return Me.myAutoPowerOff
            End Get
            Set(ByVal value As Parameter.CAutoPowerOff)
                Me.myAutoPowerOff = value
            End Set
        End Property

        Private myFaxScanPowerSave As String = COMMON_OFF
        Public Property FaxScanPowerSave() As String
            Get
                Return Me.myFaxScanPowerSave
            End Get
            Set(ByVal value As String)
                Me.myFaxScanPowerSave = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to SubPowerOff. As with the other string options, no check limits the setter to
        ''' the two constants.
        ''' </summary>
        Private myPowerKeySwitch As String = PowerKeySwitch_SubPowerOff
        Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"
        Public Const PowerKeySwitch_Sleep As String = "Sleep"
        Public Property PowerKeySwitch() As String
            Get
                Return Me.myPowerKeySwitch
            End Get
            Set(ByVal value As String)
                Me.myPowerKeySwitch = value
            End Set
        End Property

        Private myDeepSleep As New Parameter.CDeepSleep
        Public Property DeepSleep() As Parameter.CDeepSleep
            Get
                Return Me.myDeepSleep
            End Get
            Set(ByVal value As Parameter.CDeepSleep)
                Me.myDeepSleep = value
            End Set
        End Property

        Private myElectrostaticSensor As String = COMMON_OFF
        Public Property ElectrostaticSensor() As String
            Get
                Return Me.myElectrostaticSensor
            End Get
            Set(ByVal value As String)
                Me.myElectrostaticSensor = value
            End Set
        End Property
        '①add↓ zz対応
        Public Function Copy() As CPower
            ' Strings are assigned directly, which is harmless because .NET strings are immutable.
            ' Nested objects go through their own Copy, so the clone holds whatever those methods
            ' return rather than these references. The derived Is properties need no copying
            ' because they read the same fields.
            Dim obj As New CPower
            With obj
                .LowPower = Me.LowPower.Copy
                .SleepMode = Me.SleepMode.Copy
                .SavePowerKey = Me.SavePowerKey
                .FaxPowerSave = Me.FaxPowerSave
                .AutoPowerOff = Me.AutoPowerOff.Copy
                .FaxScanPowerSave = Me.FaxScanPowerSave
                .PowerKeySwitch = Me.PowerKeySwitch
                .DeepSleep = Me.DeepSleep.Copy
                .ElectrostaticSensor = Me.ElectrostaticSensor
            End With
            Return obj
        End Function
        '①add↑ 

        '②add↓ zz対応
        Public Function Equals(ByVal objInfo As CPower) As Boolean
            ' objInfo must not be Nothing, because the first member access on it throws
            ' NullReferenceException. The checks stop at the first mismatch. String members use
            ' String.Equals, which is ordinal and case-sensitive, so "on" and "On" differ. A
            ' Nothing string on this side throws, while a Nothing on the other side just yields
            ' False. The parameter is CPower rather than Object, so this does not override
            ' Object.Equals; calls through an Object reference still compare references, and
            ' GetHashCode is unchanged.
            With objInfo
                If Not Me.LowPower.Equals(.LowPower) Then Return False
                If Not Me.SleepMode.Equals(.SleepMode) Then Return False
                If Not Me.SavePowerKey.Equals(.SavePowerKey) Then Return False
                If Not Me.FaxPowerSave.Equals(.FaxPowerSave) Then Return False
                If Not Me.AutoPowerOff.Equals(.AutoPowerOff) Then Return False
                If Not Me.FaxScanPowerSave.Equals(.FaxScanPowerSave) Then Return False
                If Not Me.PowerKeySwitch.Equals(.PowerKeySwitch) Then Return False
                If Not Me.DeepSleep.Equals(.DeepSleep) Then Return False
                If Not Me.ElectrostaticSensor.Equals(.ElectrostaticSensor) Then Return False
            End With
            Return True
        End Function
        '②add↑ 
        'ver4.0.0.0\import ver2\all_models\DataObject 対応↓
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxPowerSave() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty value is rewritten to Off in the
                ' field. FaxPowerSave then returns Off, which can change a later Equals result.
                ' For example, a field holding "" becomes "Off" and the getter returns False.
                If myFaxPowerSave Is Nothing OrElse myFaxPowerSave.Length = 0 Then
                    myFaxPowerSave = COMMON_OFF
                End If
                ' Only the exact string On yields True. Any other stored text, such as "on" or
                ' "1", yields False and is left unchanged.
                If myFaxPowerSave.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(value As Boolean)
                ' The setter always stores one of the two constants, so after any assignment the
                ' getter round-trips the value.
                If value = True Then
                    myFaxPowerSave = COMMON_ON
                Else
                    myFaxPowerSave = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of FaxScanPowerSave, kept out of the XML. It follows the same rules as
        ''' IsFaxPowerSave: empty is rewritten to Off, and only exact On reads as True.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxScanPowerSave() As Boolean
            Get
                If myFaxScanPowerSave Is Nothing OrElse myFaxScanPowerSave.Length = 0 Then
                    myFaxScanPowerSave = COMMON_OFF
                End If
                If myFaxScanPowerSave.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(value As Boolean)
                If value = True Then
                    myFaxScanPowerSave = COMMON_ON
                Else
                    myFaxScanPowerSave = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of ElectrostaticSensor, kept out of the XML. It follows the same rules:
        ''' reading rewrites Nothing or empty to Off, and the setter writes only On or Off.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsElectrostaticSensor() As Boolean
            Get
                If myElectrostaticSensor Is Nothing OrElse myElectrostaticSensor.Length = 0 Then
                    myElectrostaticSensor = COMMON_OFF
                End If
                If myElectrostaticSensor.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(value As Boolean)
                If value = True Then
                    myElectrostaticSensor = COMMON_ON
                Else
                    myElectrostaticSensor = COMMON_OFF
                End If
            End Set
        End Property
        'ver4.0.0.0\import ver2\all_models\DataObject 対応↑

    End Class

End Namespace
