' Holds a device's permanent power-saving settings as an XML-serializable object. Four settings
' are nested objects (low power, sleep mode, auto power off, deep sleep) and five are strings. The
' constructor gives every field a default, so Copy and Equals can dereference fields on a fresh
' instance. Copy builds a new instance, copying the nested objects through their own Copy. Equals
' compares field by field and stops at the first mismatch. Boolean wrapper properties, kept out of
' XML, translate the "On"/"Off" strings to and from Boolean.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' The serializer uses the type name "Power" rather than the class name, so the XML shape stays
    ''' the same if the class is renamed.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Power")> _
    Public Class CPower

        Private myLowPower As CLowPower
        Private mySleepMode As CSleepMode
        ''' <summary>
        ''' Defaults to one of the SavePowerKey_ constants, but the setter accepts any string, so
        ''' XML can supply other values.
        ''' </summary>
        Private mySavePowerKey As String
        Private myFaxPowerSave As String
        Private myAutoPowerOff As CAutoPowerOff
        Private myFaxScanPowerSave As String
        ''' <summary>
        ''' Defaults to one of the PowerKeySwitch_ constants; like SavePowerKey, any string is
        ''' accepted.
        ''' </summary>
        Private myPowerKeySwitch As String
        Private myDeepSleep As CDeepSleep
        Private myElectrostaticSensor As String

        Public Const SavePowerKey_LowPower As String = "LowPower"
        Public Const SavePowerKey_SleepMode As String = "SleepMode"
        ''' <summary>
        ''' These two values are shared by the three On/Off string settings and their Boolean
        ''' wrappers.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"
        Public Const PowerKeySwitch_Sleep As String = "Sleep"

        ''' <summary>
        ''' XmlSerializer calls this parameterless constructor before assigning elements, so any
        ''' element missing from the XML keeps the default set here.
        ''' </summary>
        Public Sub New()
            ' The nested objects are created up front because Copy and Equals call members on them
            ' without checking for Nothing.
            myLowPower = New CLowPower
            mySleepMode = New CSleepMode
            mySavePowerKey = SavePowerKey_LowPower
            myFaxPowerSave = COMMON_OFF
            myAutoPowerOff = New CAutoPowerOff
            myFaxScanPowerSave = COMMON_OFF
            myPowerKeySwitch = PowerKeySwitch_SubPowerOff
            myDeepSleep = New CDeepSleep
            myElectrostaticSensor = COMMON_OFF

        End Sub


        ''' <summary>
        ''' Copy and Equals dereference this field, so callers must not assign Nothing to it. The
        ''' same holds for the other nested-object properties.
        ''' </summary>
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

        Public Property FaxPowerSave() As String
            Get
                Return myFaxPowerSave
            End Get
            Set(ByVal value As String)
                myFaxPowerSave = value
            End Set
        End Property

        Public Property AutoPowerOff() As CAutoPowerOff
            Get
                Return myAutoPowerOff
            End Get
            Set(ByVal value As CAutoPowerOff)
                myAutoPowerOff = value
            End Set
        End Property

        Public Property FaxScanPowerSave() As String
            Get
                Return myFaxScanPowerSave
            End Get
            Set(ByVal value As String)
                myFaxScanPowerSave = value
            End Set
        End Property

        Public Property PowerKeySwitch() As String
            Get
                Return myPowerKeySwitch
            End Get
            Set(ByVal value As String)
                myPowerKeySwitch = value
            End Set
        End Property

        Public Property DeepSleep() As CDeepSleep
            Get
                Return myDeepSleep
            End Get
            Set(ByVal value As CDeepSleep)
                myDeepSleep = value
            End Set
        End Property

        Public Property ElectrostaticSensor() As String
            Get
                Return myElectrostaticSensor
            End Get
            Set(ByVal value As String)
                myElectrostaticSensor = value
            End Set
        End Property

        '''<summary>
        ''' Copy
        ''' </summary>
        ''' <returns>CPower</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPower
            ' The new instance starts with defaults, but every field is then overwritten, so none
            ' of those defaults survive.
            Dim info As New CPower
            With info
                ' Nested settings go through their own Copy, so the result does not hold the
                ' source's objects. Strings are assigned directly because String is immutable.
                .LowPower = myLowPower.Copy
                .SleepMode = mySleepMode.Copy
                .SavePowerKey = mySavePowerKey
                .FaxPowerSave = myFaxPowerSave
                .AutoPowerOff = myAutoPowerOff.Copy
                .FaxScanPowerSave = myFaxScanPowerSave
                .PowerKeySwitch = myPowerKeySwitch
                .DeepSleep = myDeepSleep.Copy
                .ElectrostaticSensor = myElectrostaticSensor
            End With
            Return info
        End Function

        '''<summary>
        ''' Equals
        ''' </summary>
        ''' <returns>True if all values are equal</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPower) As Boolean
            ' objInfo must not be Nothing. This overload takes a CPower and does not override
            ' Object.Equals(Object). A Nothing string on this side throws, while one on objInfo's
            ' side only yields False.
            With objInfo
                If myLowPower.Equals(.LowPower) = False Then Return False
                If mySleepMode.Equals(.SleepMode) = False Then Return False
                ' String.Equals is ordinal and case-sensitive, so "lowpower" does not match
                ' "LowPower".
                If mySavePowerKey.Equals(.SavePowerKey) = False Then Return False
                If myFaxPowerSave.Equals(.FaxPowerSave) = False Then Return False
                If myAutoPowerOff.Equals(.AutoPowerOff) = False Then Return False
                If myFaxScanPowerSave.Equals(.FaxScanPowerSave) = False Then Return False
                If myPowerKeySwitch.Equals(.PowerKeySwitch) = False Then Return False
                If myDeepSleep.Equals(.DeepSleep) = False Then Return False
                If myElectrostaticSensor.Equals(.ElectrostaticSensor) = False Then Return False
            End With

            ' Reached only when all nine comparisons matched.
            Return True
        End Function

#Region "Boolean Property"

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of XML, so only the string form is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxPowerSave() As Boolean
            Get
                ' Reading normalizes Nothing or "" to "Off" and writes it back, so a getter call
                ' changes the stored value. For example, "" becomes "Off", after which Equals
                ' against a default instance returns True.
                If myFaxPowerSave Is Nothing OrElse myFaxPowerSave.Length = 0 Then
                    myFaxPowerSave = COMMON_OFF
                End If

                ' Only an exact "On" gives True; "on" or "ON" give False and are left stored
                ' unchanged.
                If myFaxPowerSave.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores only the two constants, which replaces any non-standard value.
                If value Then
                    myFaxPowerSave = COMMON_ON
                Else
                    myFaxPowerSave = COMMON_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxScanPowerSave() As Boolean
            Get
                ' Same write-back normalization as IsFaxPowerSave, applied to FaxScanPowerSave.
                If myFaxScanPowerSave Is Nothing OrElse myFaxScanPowerSave.Length = 0 Then
                    myFaxScanPowerSave = COMMON_OFF
                End If

                If myFaxScanPowerSave.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myFaxScanPowerSave = COMMON_ON
                Else
                    myFaxScanPowerSave = COMMON_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsElectrostaticSensor() As Boolean
            Get
                ' Same write-back normalization, applied to ElectrostaticSensor. Its default is
                ' "Off", so this getter returns False on a new instance.
                If myElectrostaticSensor Is Nothing OrElse myElectrostaticSensor.Length = 0 Then
                    myElectrostaticSensor = COMMON_OFF
                End If

                If myElectrostaticSensor.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myElectrostaticSensor = COMMON_ON
                Else
                    myElectrostaticSensor = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
