' Holds the power-saving settings as a serializable object. Low power, sleep, auto power-off and
' deep sleep are nested parameter objects, and the remaining settings are string flags whose
' intended values are the public constants. XmlSerializer writes the string properties, while the
' Boolean Is* wrappers are kept out of the XML and translate between those strings and True/False.
' Copy builds a deep copy by calling each nested object's Copy and reassigning the strings, and
' Equals compares the same eight members one by one. Any new field therefore has to be added to
' both methods.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Serialized under the XML type name Power rather than the class name.
    ''' </summary>
    <XmlType(TypeName:="Power")> _
    Public Class CPower
        ''' <summary>
        ''' Nested settings are created at construction so Copy and Equals can dereference them
        ''' directly; storing Nothing through a setter makes those calls raise
        ''' NullReferenceException.
        ''' </summary>
        Private myLowPower As New Parameter.CLowPower
        Private mySleepMode As New Parameter.CSleepMode
        ''' <summary>
        ''' String fields start from the constants below, so a new instance holds LowPower, Off, Off
        ''' and SubPowerOff.
        ''' </summary>
        Private mySavePowerKey As String = SavePowerKey_LowPower
        Private myFaxPowerSave As String = COMMON_OFF
        Private myAutoPowerOff As New Parameter.CAutoPowerOff
        Private myFaxScanPowerSave As String = COMMON_OFF
        Private myPowerKeySwitch As String = PowerKeySwitch_SubPowerOff
        Private myDeepSleep As New Parameter.CDeepSleep

        ''' <summary>
        ''' Intended values for SavePowerKey; the property setter stores any string without checking
        ''' it against these.
        ''' </summary>
        Public Const SavePowerKey_LowPower As String = "LowPower"
        Public Const SavePowerKey_SleepMode As String = "SleepMode"

        ''' <summary>
        ''' On/Off text shared by FaxPowerSave and FaxScanPowerSave; the Is* properties map True and
        ''' False to exactly these two strings.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"
        Public Const PowerKeySwitch_Sleep As String = "Sleep"

        Public Property LowPower() As Parameter.CLowPower
            Get
                Return myLowPower
            End Get
            Set(ByVal Value As Parameter.CLowPower)
                myLowPower = Value
            End Set
        End Property

        Public Property SleepMode() As Parameter.CSleepMode
            Get
                Return mySleepMode
            End Get
            Set(ByVal Value As Parameter.CSleepMode)
                mySleepMode = Value
            End Set
        End Property

        Public Property SavePowerKey() As String
            Get
                Return mySavePowerKey
            End Get
            Set(ByVal Value As String)
                mySavePowerKey = Value
            End Set
        End Property

        Public Property FaxPowerSave() As String
            Get
                Return myFaxPowerSave
            End Get
            Set(ByVal Value As String)
                myFaxPowerSave = Value
            End Set
        End Property

        Public Property AutoPowerOff() As Parameter.CAutoPowerOff
            Get
                Return myAutoPowerOff
            End Get
            Set(ByVal Value As Parameter.CAutoPowerOff)
                myAutoPowerOff = Value
            End Set
        End Property

        Public Property FaxScanPowerSave() As String
            Get
                Return myFaxScanPowerSave
            End Get
            Set(ByVal Value As String)
                myFaxScanPowerSave = Value
            End Set
        End Property

        Public Property PowerKeySwitch() As String
            Get
                Return myPowerKeySwitch
            End Get
            Set(ByVal Value As String)
                myPowerKeySwitch = Value
            End Set
        End Property

        Public Property DeepSleep() As Parameter.CDeepSleep
            Get
                Return myDeepSleep
            End Get
            Set(ByVal Value As Parameter.CDeepSleep)
                myDeepSleep = Value
            End Set
        End Property

        ''' <summary>
        ''' Deep copy: nested parameter objects are duplicated through their own Copy, while strings
        ''' are assigned directly because .NET strings are immutable. Changing the copy's nested
        ''' objects therefore leaves this instance untouched.
        ''' </summary>
        Public Function Copy() As CPower
            Dim objInfo As New CPower
            With objInfo
                .LowPower = Me.LowPower.Copy
                .SleepMode = Me.SleepMode.Copy
                .SavePowerKey = Me.SavePowerKey
                .FaxPowerSave = Me.FaxPowerSave
                .AutoPowerOff = Me.AutoPowerOff.Copy
                .FaxScanPowerSave = Me.FaxScanPowerSave
                .PowerKeySwitch = Me.PowerKeySwitch
                .DeepSleep = Me.DeepSleep.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Typed overload, not an override of Object.Equals, so calls through an Object reference
        ''' and hashed collections still use reference equality. Returns False at the first
        ''' differing member, and strings compare ordinally. A Nothing argument raises
        ''' NullReferenceException at the first member access.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPower) As Boolean
            With objInfo
                If Not Me.LowPower.Equals(.LowPower) Then Return False
                If Not Me.SleepMode.Equals(.SleepMode) Then Return False
                If Not Me.SavePowerKey.Equals(.SavePowerKey) Then Return False
                If Not Me.FaxPowerSave.Equals(.FaxPowerSave) Then Return False
                If Not Me.AutoPowerOff.Equals(.AutoPowerOff) Then Return False
                If Not Me.FaxScanPowerSave.Equals(.FaxScanPowerSave) Then Return False
                If Not Me.PowerKeySwitch.Equals(.PowerKeySwitch) Then Return False
                If Not Me.DeepSleep.Equals(.DeepSleep) Then Return False
            End With

            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxPowerSave() As Boolean
            Get
                ' The getter turns a missing or empty value into Off and writes it back, so
                ' reading the property can change the stored string and what is later serialized.
                If Me.myFaxPowerSave Is Nothing OrElse Me.myFaxPowerSave.Length = 0 Then Me.myFaxPowerSave = COMMON_OFF

                Dim res As Boolean
                ' Only the exact text On yields True; any other stored value, such as Yes, reads
                ' as False.
                Select Case Me.myFaxPowerSave
                    Case COMMON_ON
                        res = True
                    Case Else
                        res = False
                End Select

                Return res
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the two canonical strings, so a value set through this property
                ' always matches one of the constants.
                Select Case value
                    Case True
                        Me.myFaxPowerSave = COMMON_ON
                    Case Else
                        Me.myFaxPowerSave = COMMON_OFF
                End Select
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxScanPowerSave() As Boolean
            Get
                ' Same normalization as IsFaxPowerSave: Nothing or empty becomes Off before the
                ' comparison, so an unset value reads as False.
                If Me.myFaxScanPowerSave Is Nothing OrElse Me.myFaxScanPowerSave.Length = 0 Then Me.myFaxScanPowerSave = COMMON_OFF
                Dim res As Boolean
                Select Case Me.myFaxScanPowerSave
                    Case COMMON_ON
                        res = True
                    Case Else
                        res = False
                End Select

                Return res
            End Get
            Set(ByVal value As Boolean)
                Select Case value
                    Case True
                        Me.myFaxScanPowerSave = COMMON_ON
                    Case Else
                        Me.myFaxScanPowerSave = COMMON_OFF
                End Select
            End Set
        End Property
    End Class
End Namespace
