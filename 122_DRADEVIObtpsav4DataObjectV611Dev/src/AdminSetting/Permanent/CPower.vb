' Holds the power-management part of the permanent admin settings as an XML-serializable object
' with the type name Power. It mixes nested parameter objects with plain string settings. Three of
' those strings (FaxPowerSave, FaxScanPowerSave, ElectrostaticSensor) also have a Boolean view
' marked XmlIgnore. Each Boolean view reads and writes the same backing field, so callers can use
' either form while the XML only ever carries the string. Copy builds a new instance by assigning
' strings and calling each nested object's own Copy. Equals walks the same nine members in the
' same order and returns False at the first mismatch.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent


#Region "CPower Class"

    '-- ADD-IN 2012/12/26
    <XmlType(TypeName:="Power")> _
    Public Class CPower

#Region "Constants"

        ''' <summary>
        ''' Named values for SavePowerKey, and a new instance starts at LowPower. The setter stores
        ''' any string, so nothing enforces that the value is one of these two.
        ''' </summary>
        Public Const SavePowerKey_LowPower As String = "LowPower"
        Public Const SavePowerKey_SleepMode As String = "SleepMode"

        ''' <summary>
        ''' Text form of the three On/Off flags in this class. The Is* getters compare against
        ''' COMMON_ON exactly, so the case of the stored text matters.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Named values for PowerKeySwitch, which defaults to SubPowerOff. As with the other string
        ''' settings, no check ties a stored value to these constants.
        ''' </summary>
        Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"

        Public Const PowerKeySwitch_Sleep As String = "Sleep"

#End Region

#Region "Items - LowPower"

        ''' <summary>
        ''' Created with the instance, so Copy and Equals can dereference it on a fresh object
        ''' without a Nothing check. Assigning Nothing through the setter makes both methods throw.
        ''' </summary>
        Private myLowPower As Parameter.CLowPower = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLowPower '-- MOD-IN 2012/12/28
        Public Property LowPower() As Parameter.CLowPower
            Get
                Return myLowPower
            End Get
            Set(ByVal Value As Parameter.CLowPower)
                myLowPower = Value
            End Set
        End Property
#End Region

#Region "Items - SleepMode"

        Private mySleepMode As Parameter.CSleepMode = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CSleepMode '-- MOD-IN 2012/12/28
        Public Property SleepMode() As Parameter.CSleepMode
            Get
                Return mySleepMode
            End Get
            Set(ByVal Value As Parameter.CSleepMode)
                mySleepMode = Value
            End Set
        End Property
#End Region

#Region "Items - SavePowerKey"

        ''' <summary>
        ''' Serialized as a plain string. Equals compares it with String.Equals, which is ordinal
        ''' and case-sensitive, and throws if this instance holds Nothing here.
        ''' </summary>
        Private mySavePowerKey As String = SavePowerKey_LowPower
        Public Property SavePowerKey() As String
            Get
                Return mySavePowerKey
            End Get
            Set(ByVal Value As String)
                mySavePowerKey = Value
            End Set
        End Property
#End Region

#Region "Items - FaxPowerSave"

        ''' <summary>
        ''' Starts as Off, the same value the Boolean getter substitutes for an empty field.
        ''' </summary>
        Private myFaxPowerSave As String = COMMON_OFF
        Public Property FaxPowerSave() As String
            Get
                Return myFaxPowerSave
            End Get
            Set(ByVal Value As String)
                myFaxPowerSave = Value
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of FaxPowerSave, excluded from XML so the flag is written only once, as
        ''' text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFaxPowerSave() As Boolean
            Get
                ' Reading also repairs the field: Nothing or "" is replaced by Off before the
                ' test. A getter call therefore changes what FaxPowerSave returns and what Equals
                ' compares afterwards.
                If Me.myFaxPowerSave Is Nothing OrElse Me.myFaxPowerSave.Length = 0 Then
                    Me.myFaxPowerSave = CPower.COMMON_OFF
                End If
                ' Only the exact text On counts as true. For example "ON", "on" or "Yes" all give
                ' False and are left as they are.
                If Me.myFaxPowerSave.Equals(CPower.COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Stores only the two canonical strings, so after any set the serialized value is
                ' exactly On or Off.
                If Value Then
                    Me.myFaxPowerSave = CPower.COMMON_ON
                Else
                    Me.myFaxPowerSave = CPower.COMMON_OFF
                End If
            End Set
        End Property

#End Region

#Region "Items - AutoPowerOff"

        ''' <summary>
        ''' Nested object, copied through its own Copy and compared through its own Equals. Like the
        ''' other nested members it must not be Nothing when either method runs.
        ''' </summary>
        Private myAutoPowerOff As Parameter.CAutoPowerOff = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CAutoPowerOff '-- MOD-IN 2012/12/28
        Public Property AutoPowerOff() As Parameter.CAutoPowerOff
            Get
                Return myAutoPowerOff
            End Get
            Set(ByVal Value As Parameter.CAutoPowerOff)
                myAutoPowerOff = Value
            End Set
        End Property

#End Region

#Region "Items - FaxScanPowerSave"

        Private myFaxScanPowerSave As String = COMMON_OFF
        Public Property FaxScanPowerSave() As String
            Get
                Return myFaxScanPowerSave
            End Get
            Set(ByVal Value As String)
                myFaxScanPowerSave = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsFaxScanPowerSave() As Boolean
            Get
                ' Same normalization as IsFaxPowerSave: a missing or empty FaxScanPowerSave
                ' becomes Off on the first read.
                If myFaxScanPowerSave Is Nothing OrElse myFaxScanPowerSave.Length = 0 Then
                    '-- ADD-IN 2013/04/08
                    myFaxScanPowerSave = CPower.COMMON_OFF
                End If
                If myFaxScanPowerSave.Equals(CPower.COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myFaxScanPowerSave = CPower.COMMON_ON
                Else
                    myFaxScanPowerSave = CPower.COMMON_OFF
                End If
            End Set
        End Property

#End Region

#Region "Items - PowerKeySwitch"

        Private myPowerKeySwitch As String = PowerKeySwitch_SubPowerOff
        Public Property PowerKeySwitch() As String
            Get
                Return myPowerKeySwitch
            End Get
            Set(ByVal Value As String)
                myPowerKeySwitch = Value
            End Set
        End Property
#End Region

#Region "Items - DeepSleep"

        '-- ADD-IN 2012/12/28
        Private myDeepSleep As Parameter.CDeepSleep = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CDeepSleep '-- MOD-IN 2012/12/28
        Public Property DeepSleep() As Parameter.CDeepSleep
            Get
                Return myDeepSleep
            End Get
            Set(ByVal Value As Parameter.CDeepSleep)
                myDeepSleep = Value
            End Set
        End Property

#End Region

#Region "Items - ElectrostaticSensor"

        'No.1-10
        Private myElectrostaticSensor As String = COMMON_OFF
        ''' <summary>
        ''' Starts as Off and follows the same rules as the fax flags through IsElectrostaticSensor:
        ''' an empty value becomes Off when read, and only the exact text On is true.
        ''' </summary>
        Public Property ElectrostaticSensor() As String
            Get
                Return myElectrostaticSensor
            End Get
            Set(ByVal Value As String)
                myElectrostaticSensor = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsElectrostaticSensor() As Boolean
            Get
                If myElectrostaticSensor Is Nothing OrElse myElectrostaticSensor.Length = 0 Then
                    '-- ADD-IN 2013/04/08
                    myElectrostaticSensor = CPower.COMMON_OFF
                End If
                If myElectrostaticSensor.Equals(CPower.COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myElectrostaticSensor = CPower.COMMON_ON
                Else
                    myElectrostaticSensor = CPower.COMMON_OFF
                End If
            End Set
        End Property

#End Region

#Region "Methods"
        Public Function Copy() As CPower
            ' The new instance first gets its own default nested objects, which are then
            ' overwritten with the results of this instance's Copy calls. Strings are assigned
            ' directly, which is enough because .NET strings are immutable.
            Dim objNew As New CPower

            With objNew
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

            Return objNew
        End Function

        Public Function Equals(ByVal objInfo As CPower) As Boolean
            ' Because of the With block on objInfo, a Nothing argument throws at the first member
            ' access instead of returning False.
            With objInfo
                ' Checks stop at the first difference, so later members are never touched. For
                ' example, a differing LowPower returns False before SleepMode's Equals runs.
                If Not Me.LowPower.Equals(.LowPower) Then
                    Return False
                End If
                If Not Me.SleepMode.Equals(.SleepMode) Then
                    Return False
                End If
                If Not Me.SavePowerKey.Equals(.SavePowerKey) Then
                    Return False
                End If
                If Not Me.FaxPowerSave.Equals(.FaxPowerSave) Then
                    Return False
                End If
                If Not Me.AutoPowerOff.Equals(.AutoPowerOff) Then
                    Return False
                End If
                ' Compared as stored text, so a blank value and Off differ here until
                ' IsFaxScanPowerSave has been read on that instance, because only that getter
                ' rewrites the blank.
                If Not Me.FaxScanPowerSave.Equals(.FaxScanPowerSave) Then
                    Return False
                End If
                If Not Me.PowerKeySwitch.Equals(.PowerKeySwitch) Then
                    Return False
                End If
                If Not Me.DeepSleep.Equals(.DeepSleep) Then
                    Return False
                End If
                If Not Me.ElectrostaticSensor.Equals(.ElectrostaticSensor) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
#End Region

End Namespace
