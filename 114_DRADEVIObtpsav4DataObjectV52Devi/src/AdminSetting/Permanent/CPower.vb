' Holds the permanent power-saving settings: four nested parameter objects for low power, sleep
' mode, auto power off and deep sleep, and five string settings stored either as On/Off or as one
' of the named key constants. XmlSerializer writes the string fields. The Is… Boolean properties
' are ignored by the serializer and only translate between True/False and the On/Off strings in
' the same backing fields, so both views always agree. Copy and Equals walk the same nine members
' in the same order, so a new member must be added to both.
Option Strict On
Option Explicit On

Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' The serializer uses Power as this type's XML name instead of the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Power")> _
    Public Class CPower
        Public Property LowPower() As Parameter.CLowPower
            Get
                Return Me.myLowPower
            End Get
            Set(ByVal Value As Parameter.CLowPower)
                Me.myLowPower = Value
            End Set
        End Property
        Private myLowPower As Parameter.CLowPower = New Parameter.CLowPower

        Public Property SleepMode() As Parameter.CSleepMode
            Get
                Return Me.mySleepMode
            End Get
            Set(ByVal Value As Parameter.CSleepMode)
                Me.mySleepMode = Value
            End Set
        End Property
        Private mySleepMode As Parameter.CSleepMode = New Parameter.CSleepMode

        '84966
        Public Const SavePowerKey_LowPower As String = "LowPower"
        Public Const SavePowerKey_SleepMode As String = "SleepMode"
        ''' <summary>
        ''' SavePowerKey is a free string. The two constants above are the values this class knows
        ''' of, and LowPower is the default; nothing here rejects other values.
        ''' </summary>
        Public Property SavePowerKey() As String
            Get
                Return Me.mySavePowerKey
            End Get
            Set(ByVal Value As String)
                Me.mySavePowerKey = Value
            End Set
        End Property
        Private mySavePowerKey As String = SavePowerKey_LowPower

        Public Property FaxPowerSave() As String
            Get
                Return Me.myFaxPowerSave
            End Get
            Set(ByVal Value As String)
                Me.myFaxPowerSave = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts as Off. COMMON_OFF is a constant declared further down, which VB allows in an
        ''' initializer.
        ''' </summary>
        Private myFaxPowerSave As String = COMMON_OFF

        Public Property AutoPowerOff() As Parameter.CAutoPowerOff
            Get
                Return Me.myAutoPowerOff
            End Get
            Set(ByVal Value As Parameter.CAutoPowerOff)
                Me.myAutoPowerOff = Value
            End Set
        End Property
        Private myAutoPowerOff As Parameter.CAutoPowerOff = New Parameter.CAutoPowerOff

        Public Property FaxScanPowerSave() As String
            Get
                Return Me.myFaxScanPowerSave
            End Get
            Set(ByVal Value As String)
                Me.myFaxScanPowerSave = Value
            End Set
        End Property
        Private myFaxScanPowerSave As String = COMMON_OFF

        '84966
        Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"
        Public Const PowerKeySwitch_Sleep As String = "Sleep"
        ''' <summary>
        ''' Defaults to SubPowerOff. As with SavePowerKey, the setter stores any string without
        ''' checking it.
        ''' </summary>
        Public Property PowerKeySwitch() As String
            Get
                Return Me.myPowerKeySwitch
            End Get
            Set(ByVal Value As String)
                Me.myPowerKeySwitch = Value
            End Set
        End Property
        Private myPowerKeySwitch As String = PowerKeySwitch_SubPowerOff

        Public Property DeepSleep() As Parameter.CDeepSleep
            Get
                Return Me.myDeepSleep
            End Get
            Set(ByVal Value As Parameter.CDeepSleep)
                Me.myDeepSleep = Value
            End Set
        End Property
        Private myDeepSleep As Parameter.CDeepSleep = New Parameter.CDeepSleep

        '80546
        Public Property ElectrostaticSensor() As String
            Get
                Return Me.myElectrostaticSensor
            End Get
            Set(ByVal Value As String)
                Me.myElectrostaticSensor = Value
            End Set
        End Property
        Private myElectrostaticSensor As String = COMMON_OFF


        ''' <summary>
        ''' Copies the four nested objects through their own Copy and assigns the five strings
        ''' directly, which is enough because strings are immutable. Any nested property set to
        ''' Nothing on Me makes this throw.
        ''' </summary>
        Public Function Copy() As CPower
			Dim newCopy As CPower = New CPower

			With newCopy

				.LowPower = Me.LowPower.Copy
				.SleepMode = Me.SleepMode.Copy
				.SavePowerKey = Me.SavePowerKey '84966
				.FaxPowerSave = Me.FaxPowerSave
				.AutoPowerOff = Me.AutoPowerOff.Copy
				.FaxScanPowerSave = Me.FaxScanPowerSave
				.PowerKeySwitch = Me.PowerKeySwitch '84966
				.DeepSleep = Me.DeepSleep.Copy
				.ElectrostaticSensor = Me.ElectrostaticSensor '80546

			End With
			
			Return newCopy

		End Function

		''' <summary>
		''' Returns False at the first mismatch. String members use String.Equals, which is ordinal
		''' and case-sensitive, so on and On differ. A Nothing string on Me throws, while a Nothing
		''' string on objInfo simply compares unequal. objInfo itself must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CPower) As Boolean
			With objInfo

				'LowPower
				If (Me.LowPower.Equals(.LowPower) = False) Then
					Return False
				End If

				'SleepMode
				If (Me.SleepMode.Equals(.SleepMode) = False) Then
					Return False
				End If

				'SavePowerKey
				If (Me.SavePowerKey.Equals(.SavePowerKey) = False) Then
					Return False
				End If

				'FaxPowerSave
				If (Me.FaxPowerSave.Equals(.FaxPowerSave) = False) Then
					Return False
				End If

				'AutoPowerOff
				If (Me.AutoPowerOff.Equals(.AutoPowerOff) = False) Then
					Return False
				End If

				'FaxScanPowerSave
				If (Me.FaxScanPowerSave.Equals(.FaxScanPowerSave) = False) Then
					Return False
				End If

				'PowerKeySwitch
				If (Me.PowerKeySwitch.Equals(.PowerKeySwitch) = False) Then
					Return False
				End If

				'DeepSleep
				If (Me.DeepSleep.Equals(.DeepSleep) = False) Then
					Return False
				End If

				'ElectrostaticSensor
				If (Me.ElectrostaticSensor.Equals(.ElectrostaticSensor) = False) Then
					Return False
				End If

			End With
			
			Return True

		End Function

		''' <summary>
		''' These are the only two values the Is… setters write, and the getters treat only an exact
		''' match of COMMON_ON as True.
		''' </summary>
		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"

		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsFaxPowerSave() As Boolean
			Get
				' The getter repairs its own field: a Nothing or empty value is rewritten to Off
				' before the test, so merely reading this property changes what a later serialize,
				' Copy or Equals sees. Example: with myFaxPowerSave = "", the property reads False
				' and Off is left stored.
				If (Me.myFaxPowerSave Is Nothing) OrElse (Me.myFaxPowerSave.Length = 0) Then
					Me.myFaxPowerSave = COMMON_OFF
				End If

				' Any value other than exactly On, such as ON or some other word, reads as False.
				If Me.myFaxPowerSave.Equals(COMMON_ON) = True Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value = True Then
					Me.myFaxPowerSave = COMMON_ON
				Else
					Me.myFaxPowerSave = COMMON_OFF
				End If
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsFaxScanPowerSave() As Boolean
			Get
				' Same repair as IsFaxPowerSave: a Nothing or empty value becomes Off in the field
				' itself before the comparison.
				If (Me.myFaxScanPowerSave Is Nothing) OrElse (Me.myFaxScanPowerSave.Length = 0) Then
					Me.myFaxScanPowerSave = COMMON_OFF
				End If

				If Me.myFaxScanPowerSave.Equals(COMMON_ON) = True Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value = True Then
					Me.myFaxScanPowerSave = COMMON_ON
				Else
					Me.myFaxScanPowerSave = COMMON_OFF
				End If
			End Set
		End Property

		'80546
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsElectrostaticSensor() As Boolean
			Get
				' Same repair-then-compare pattern. The field defaults to Off, so a fresh CPower
				' reads False here.
				If (Me.myElectrostaticSensor Is Nothing) OrElse (Me.myElectrostaticSensor.Length = 0) Then
					Me.myElectrostaticSensor = COMMON_OFF
				End If

				If Me.myElectrostaticSensor.Equals(COMMON_ON) = True Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				' Setting True or False always stores one of the two constants, so two instances
				' set the same way compare equal in Equals.
				If Value = True Then
					Me.myElectrostaticSensor = COMMON_ON
				Else
					Me.myElectrostaticSensor = COMMON_OFF
				End If
			End Set
		End Property

    End Class

End Namespace
