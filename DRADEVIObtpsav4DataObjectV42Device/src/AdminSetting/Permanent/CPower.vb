Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Class information of the Save Power setting of administrator mode
    ''' </summary>
    <System.Xml.Serialization.XmlType("Power")> _
    Public Class CPower

#Region " Definitions "
        '== Definitions ==
        ''' <summary>
        ''' value of Save Power key as Low Power
        ''' </summary>
        Public Const SavePowerKey_LowPower As String = "LowPower"
        ''' <summary>
        ''' value of Save Power key as Sleep Mode
        ''' </summary>
        Public Const SavePowerKey_SleepMode As String = "SleepMode"
        ''' <summary>
        ''' enabled value of Fax Power Save
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' disabled value of Fax Power Save
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region " Property "
        '== Property ==
        ''' <summary>Low Power information</summary>
        Public Property LowPower() As CLowPower
            Get
                Return myLowPower
            End Get
            Set(ByVal Value As CLowPower)
                myLowPower = Value
            End Set
        End Property
        ''' <summary>
        ''' Every nested object starts as a new instance so that Copy and Equals can call into it on
        ''' a fresh object. Setting it to Nothing makes both of them throw NullReferenceException.
        ''' </summary>
        Private myLowPower As CLowPower = New CLowPower

        ''' <summary>Sleep Mode information</summary>
        Public Property SleepMode() As CSleepMode
            Get
                Return mySleepMode
            End Get
            Set(ByVal Value As CSleepMode)
                mySleepMode = Value
            End Set
        End Property
        Private mySleepMode As CSleepMode = New CSleepMode

        ''' <summary>Save Power key information</summary>
        Public Property SavePowerKey() As String
            Get
                Return mySavePowerKey
            End Get
            Set(ByVal Value As String)
                mySavePowerKey = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to SavePowerKey_LowPower. The setter takes any string without checking it
        ''' against the two key constants.
        ''' </summary>
        Private mySavePowerKey As String = SavePowerKey_LowPower

        ''' <summary>Fax Power Save information</summary>
        Public Property FaxPowerSave() As String
            Get
                Return myFaxPowerSave
            End Get
            Set(ByVal Value As String)
                myFaxPowerSave = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to COMMON_OFF. IsFaxPowerSave reads and rewrites this same field.
        ''' </summary>
        Private myFaxPowerSave As String = COMMON_OFF
#End Region

#Region " New "
        '== New ==
        ''' <summary>
        ''' Default constructor.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region " Method "
        '== Method ==
        ''' <summary>
        ''' Make a copy of this instance.
        ''' </summary>
        ''' <returns> 
        ''' Copied instance.
        '''</returns>
        Public Function Copy() As CPower
            Dim objInfo As New CPower

            With objInfo
                ' Nested settings are duplicated through their own Copy. Strings are assigned
                ' directly, which is enough because .NET strings are immutable.
                .LowPower = LowPower.Copy
                .SleepMode = SleepMode.Copy
                .SavePowerKey = SavePowerKey
                .FaxPowerSave = FaxPowerSave
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' check if all propertys of the two instances are identical
        ''' </summary>
        ''' <param name="objInfo">A instance to be compared</param>
        ''' <returns>True if equivalent
        ''' False if not </returns>
        Public Function Equals(ByVal objInfo As CPower) As Boolean
            ' This overloads Equals for CPower only. Object.Equals(Object) and GetHashCode are not
            ' overridden, so hashed collections still compare CPower by reference. A Nothing
            ' argument throws NullReferenceException.
            With objInfo
                If Not Me.LowPower.Equals(.LowPower) Then
                    Return False
                End If
                If Not Me.SleepMode.Equals(.SleepMode) Then
                    Return False
                End If
                ' String.Equals here is ordinal and case-sensitive, so "on" and "On" differ. A
                ' Nothing value on this side throws.
                If Not Me.SavePowerKey.Equals(.SavePowerKey) Then
                    Return False
                End If
                If Not Me.FaxPowerSave.Equals(.FaxPowerSave) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region " SOAP only "

        ''' <summary>
        ''' XmlIgnore keeps this Boolean out of the XML. Only FaxPowerSave is serialized, and this
        ''' property is just a view of it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxPowerSave() As Boolean
            Get
                '空値の保持を許さないため
                If myFaxPowerSave Is Nothing OrElse myFaxPowerSave.Length = 0 Then
                    ' Reading has a side effect: Nothing or "" is replaced by COMMON_OFF in the
                    ' field. An Equals call made after a read can therefore give a different
                    ' result than one made before it.
                    myFaxPowerSave = COMMON_OFF
                End If

                ' Only the exact string COMMON_ON reads as True. "on", "ON" or any other value
                ' reads as False.
                If myFaxPowerSave.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter only ever stores COMMON_ON or COMMON_OFF.
                If Value Then
                    '有効
                    myFaxPowerSave = COMMON_ON
                Else
                    '無効
                    myFaxPowerSave = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
