' Holds a device's permanent power-saving settings as an XML-serializable object. It combines
' nested objects for low power, sleep, auto power-off and deep sleep with on/off and choice values
' kept as strings. The constructor gives every member a default, so a new instance has no Nothing
' members, and XmlSerializer leaves those defaults in place for any element missing from the
' input. Copy and Equals both walk the same nine members and hand the nested objects to their own
' Copy and Equals. The three Is… Boolean properties are XmlIgnore views over string fields, so
' only the strings reach the XML.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' XmlType gives this class the XML type name Power instead of CPower; it does not rename the
    ''' member elements.
    ''' </summary>
    <XmlType(TypeName:="Power")> _
    Public Class CPower

        Private myLowPower As CLowPower
        Private mySleepMode As CSleepMode
        ''' <summary>
        ''' Holds one of the SavePowerKey_ constants, but the setter does not check the value, so
        ''' any text is stored and serialized as given.
        ''' </summary>
        Private mySavePowerKey As String
        ''' <summary>
        ''' Stored as COMMON_ON or COMMON_OFF text; IsFaxPowerSave reads and writes it as a Boolean.
        ''' </summary>
        Private myFaxPowerSave As String

        Private myAutoPowerOff As CAutoPowerOff
        Private myFaxScanPowerSave As String

        Private myPowerKeySwitch As String


        Private myDeepSleep As CDeepSleep
        Private myElectrostaticSensor As String
        Public Const SavePowerKey_LowPower As String = "LowPower"
        Public Const SavePowerKey_SleepMode As String = "SleepMode"
        ''' <summary>
        ''' The Is… getters match this text exactly and case-sensitively, so "on" or "ON" reads as
        ''' False.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"
        Public Const PowerKeySwitch_Sleep As String = "Sleep"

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

        ''' <summary>
        ''' Sets the LowPower key, the SubPowerOff switch and Off for all three flags, and creates
        ''' every nested object; Copy and Equals rely on this because they call methods on each
        ''' member without Nothing checks.
        ''' </summary>
        Public Sub New()
            myLowPower = New CLowPower()
            mySleepMode = New CSleepMode()
            mySavePowerKey = SavePowerKey_LowPower
            myFaxPowerSave = COMMON_OFF
            myAutoPowerOff = New CAutoPowerOff()
            myFaxScanPowerSave = COMMON_OFF
            myPowerKeySwitch = PowerKeySwitch_SubPowerOff
            myDeepSleep = New CDeepSleep()
            myElectrostaticSensor = COMMON_OFF
        End Sub

        ''' <summary>
        ''' Builds a fresh CPower and then overwrites its constructor defaults one member at a time.
        ''' Nested objects come from their own Copy, and strings are assigned directly because .NET
        ''' strings are immutable. Every member of this instance must be non-Nothing.
        ''' </summary>
        Public Function Copy() As CPower
            Dim retObj As New CPower()
            With retObj
                .LowPower = LowPower.Copy()
                .SleepMode = SleepMode.Copy()
                .SavePowerKey = SavePowerKey
                .FaxPowerSave = FaxPowerSave
                .AutoPowerOff = AutoPowerOff.Copy()
                .FaxScanPowerSave = FaxScanPowerSave
                .PowerKeySwitch = PowerKeySwitch
                .DeepSleep = DeepSleep.Copy()
                .ElectrostaticSensor = ElectrostaticSensor
            End With
            Return retObj
        End Function
        ''' <summary>
        ''' Compares the nine members in declaration order and returns False at the first mismatch.
        ''' String.Equals is ordinal and case-sensitive, so "Off" and "off" differ. Neither objInfo
        ''' nor this instance's members may be Nothing. Because this is an overload taking CPower,
        ''' calls through an Object reference go to Object.Equals instead.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPower) As Boolean
            With objInfo

                If Not LowPower.Equals(.LowPower) Then Return False
                If Not SleepMode.Equals(.SleepMode) Then Return False
                If Not SavePowerKey.Equals(.SavePowerKey) Then Return False
                If Not FaxPowerSave.Equals(.FaxPowerSave) Then Return False
                If Not AutoPowerOff.Equals(.AutoPowerOff) Then Return False
                If Not FaxScanPowerSave.Equals(.FaxScanPowerSave) Then Return False
                If Not PowerKeySwitch.Equals(.PowerKeySwitch) Then Return False
                If Not DeepSleep.Equals(.DeepSleep) Then Return False
                If Not ElectrostaticSensor.Equals(.ElectrostaticSensor) Then Return False


            End With
            Return True
        End Function
        <XmlIgnore()> Public Property IsFaxPowerSave() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty field is rewritten to Off, so
                ' after one read FaxPowerSave returns "Off" and this getter yields False.
                If (myFaxPowerSave Is Nothing) OrElse (myFaxPowerSave.Length = 0) Then
                    myFaxPowerSave = COMMON_OFF
                End If
                ' Only the exact text "On" gives True; any other text gives False and is left
                ' unchanged in the field.
                If myFaxPowerSave.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writing always stores one of the two constants and replaces whatever text was
                ' there.
                If value Then
                    myFaxPowerSave = COMMON_ON
                Else
                    myFaxPowerSave = COMMON_OFF
                End If
            End Set
        End Property


        <XmlIgnore()> Public Property IsFaxScanPowerSave() As Boolean
            Get
                ' Same rule as IsFaxPowerSave: Nothing or empty becomes Off on read, and only the
                ' exact text "On" reads as True.
                If (myFaxScanPowerSave Is Nothing) OrElse (myFaxScanPowerSave.Length = 0) Then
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


        <XmlIgnore()> Public Property IsElectrostaticSensor() As Boolean
            Get
                ' Like the other two Boolean views, a missing value is stored as Off during the
                ' read.
                If (myElectrostaticSensor Is Nothing) OrElse (myElectrostaticSensor.Length = 0) Then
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

    End Class
End Namespace
