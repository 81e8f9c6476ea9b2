' Holds the power-saving admin settings, serialized to XML under the type name "Power". Five
' nested setting objects sit beside five string switches whose expected values are the constants
' below. The constructor gives every member a default, and Copy and Equals dereference every
' member without checks. The Boolean Is* properties translate three of the switches to and from
' the "On"/"Off" strings. They are excluded from XML, so only the string form is stored.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    <System.Xml.Serialization.XmlType(TypeName:="Power")> _
    Public Class CPower

#Region "Contants Declaration"

        ''' <summary>
        ''' COMMON_ON and COMMON_OFF are the only values the Is* setters write, and the Is* getters
        ''' treat nothing but COMMON_ON as true.
        ''' </summary>
        Public Const SavePowerKey_LowPower As String = "LowPower"
        Public Const SavePowerKey_SleepMode As String = "SleepMode"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"
        Public Const PowerKeySwitch_Sleep As String = "Sleep"


#End Region

#Region "Variables"

        ''' <summary>
        ''' The string fields are meant to hold one of the constants, but the public setters accept
        ''' any string, including Nothing.
        ''' </summary>
        Private myLowPower As CLowPower
        Private mySleepMode As CSleepMode
        Private mySavePowerKey As String
        Private myFaxPowerSave As String
        Private myAutoPowerOff As CAutoPowerOff
        Private myFaxScanPowerSave As String
        Private myPowerKeySwitch As String
        Private myDeepSleep As CDeepSleep
        Private myElectrostaticSensor As String
        Private myManualStapleSetting As CManualStapleSetting

#End Region

#Region "Constructor"
        ''' <summary>
        ''' Every field is filled here because Copy and Equals call methods on all ten members; a
        ''' member later set to Nothing makes them throw NullReferenceException.
        ''' </summary>
        Public Sub New()
            myLowPower = New CLowPower
            mySleepMode = New CSleepMode
            mySavePowerKey = CPower.SavePowerKey_LowPower
            myFaxPowerSave = CPower.COMMON_OFF
            myAutoPowerOff = New CAutoPowerOff
            myFaxScanPowerSave = CPower.COMMON_OFF
            myPowerKeySwitch = CPower.PowerKeySwitch_SubPowerOff
            myDeepSleep = New CDeepSleep
            myElectrostaticSensor = CPower.COMMON_OFF
            myManualStapleSetting = New CManualStapleSetting
        End Sub
#End Region

#Region "Public Methods"

        ''' <summary>
        ''' The new instance's constructor defaults are all overwritten. Nested objects are
        ''' duplicated through their own Copy, so editing the copy's LowPower, SleepMode,
        ''' AutoPowerOff, DeepSleep or ManualStapleSetting leaves this object unchanged. Strings are
        ''' immutable, so sharing them is enough.
        ''' </summary>
        Public Function Copy() As CPower
            Dim objPower As New CPower
            objPower.LowPower = Me.LowPower.Copy
            objPower.SleepMode = Me.SleepMode.Copy
            objPower.SavePowerKey = Me.SavePowerKey
            objPower.FaxPowerSave = Me.FaxPowerSave
            objPower.AutoPowerOff = Me.AutoPowerOff.Copy
            objPower.FaxScanPowerSave = Me.FaxScanPowerSave
            objPower.PowerKeySwitch = Me.PowerKeySwitch
            objPower.DeepSleep = Me.DeepSleep.Copy
            objPower.ElectrostaticSensor = Me.ElectrostaticSensor
            objPower.ManualStapleSetting = Me.ManualStapleSetting.Copy

            Return objPower

        End Function

        ''' <summary>
        ''' This overloads rather than overrides Object.Equals, so it runs only when the argument's
        ''' static type is CPower. objInfo must not be Nothing. Members are checked in declaration
        ''' order and the first mismatch returns False. String switches compare ordinally, so "on"
        ''' and "On" differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPower) As Boolean

            Dim objOther As CPower = objInfo
            If Not Me.LowPower.Equals(objOther.LowPower) Then
                Return False
            ElseIf Not Me.SleepMode.Equals(objOther.SleepMode) Then
                Return False
            ElseIf Not Me.SavePowerKey.Equals(objOther.SavePowerKey) Then
                Return False
            ElseIf Not Me.FaxPowerSave.Equals(objOther.FaxPowerSave) Then
                Return False
            ElseIf Not Me.AutoPowerOff.Equals(objOther.AutoPowerOff) Then
                Return False
            ElseIf Not Me.FaxScanPowerSave.Equals(objOther.FaxScanPowerSave) Then
                Return False
            ElseIf Not Me.PowerKeySwitch.Equals(objOther.PowerKeySwitch) Then
                Return False
            ElseIf Not Me.DeepSleep.Equals(objOther.DeepSleep) Then
                Return False
            ElseIf Not Me.ElectrostaticSensor.Equals(objOther.ElectrostaticSensor) Then
                Return False
            ElseIf Not Me.ManualStapleSetting.Equals(objOther.ManualStapleSetting) Then
                Return False
            End If

            objOther = Nothing
            Return True

        End Function
#End Region

#Region "Properties"
        ''' <summary>
        ''' The setters here and below store the given reference without copying it, so the caller
        ''' and this object share the nested settings afterwards.
        ''' </summary>
        Public Property LowPower() As CLowPower
            Get
                Return myLowPower
            End Get
            Set(ByVal Value As CLowPower)
                myLowPower = Value
            End Set
        End Property

        Public Property SleepMode() As CSleepMode
            Get
                Return mySleepMode
            End Get
            Set(ByVal Value As CSleepMode)
                mySleepMode = Value
            End Set
        End Property

        Public Property ManualStapleSetting() As CManualStapleSetting
            Get
                Return myManualStapleSetting
            End Get
            Set(ByVal Value As CManualStapleSetting)
                myManualStapleSetting = Value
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

        Public Property AutoPowerOff() As CAutoPowerOff
            Get
                Return myAutoPowerOff
            End Get
            Set(ByVal Value As CAutoPowerOff)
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

        Public Property DeepSleep() As CDeepSleep
            Get
                Return myDeepSleep
            End Get
            Set(ByVal Value As CDeepSleep)
                myDeepSleep = Value
            End Set
        End Property

        Public Property ElectrostaticSensor() As String
            Get
                Return myElectrostaticSensor
            End Get
            Set(ByVal Value As String)
                myElectrostaticSensor = Value
            End Set
        End Property


        ''' <summary>
        ''' The getter writes back into the field: an empty or Nothing value is replaced by "Off"
        ''' before the test. For example, FaxPowerSave = "" reads as False and afterwards holds
        ''' "Off", which can change a later Equals result. Any value other than exactly "On", such
        ''' as "on", reads as False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsFaxPowerSave() As Boolean
            Get
                If myFaxPowerSave Is Nothing OrElse myFaxPowerSave.Length = 0 Then
                    myFaxPowerSave = CPower.COMMON_OFF
                End If

                If myFaxPowerSave.Equals(CPower.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                ' The setter stores only the two constants, so values set through this property
                ' always compare equal to other instances using the same constants.
                If value Then
                    myFaxPowerSave = CPower.COMMON_ON
                Else
                    myFaxPowerSave = CPower.COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Follows the same rule as IsFaxPowerSave: empty or Nothing is rewritten to "Off", and
        ''' only an exact "On" reads as True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsFaxScanPowerSave() As Boolean
            Get

                If myFaxScanPowerSave Is Nothing OrElse myFaxScanPowerSave.Length = 0 Then
                    myFaxScanPowerSave = CPower.COMMON_OFF
                End If

                If myFaxScanPowerSave.Equals(CPower.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myFaxScanPowerSave = CPower.COMMON_ON
                Else
                    myFaxScanPowerSave = CPower.COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Follows the same rule for ElectrostaticSensor, which the constructor already sets to
        ''' "Off".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsElectrostaticSensor() As Boolean
            Get

                If myElectrostaticSensor Is Nothing OrElse myElectrostaticSensor.Length = 0 Then
                    myElectrostaticSensor = CPower.COMMON_OFF
                End If

                If myElectrostaticSensor.Equals(CPower.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myElectrostaticSensor = CPower.COMMON_ON
                Else
                    myElectrostaticSensor = CPower.COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
