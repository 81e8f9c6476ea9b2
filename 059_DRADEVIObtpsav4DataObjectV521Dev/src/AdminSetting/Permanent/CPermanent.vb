' Holds four groups of administrator settings as plain data objects that XmlSerializer can write
' and read through their public properties. Each constructor fills every field with a default,
' either a new Parameter object or a fixed string, so a fresh instance holds no Nothing fields.
' Copy builds a new instance, then overwrites each child with that child's own Copy result and
' each string with the same reference, which is enough because strings are immutable. Equals walks
' the fields in declaration order and returns False at the first mismatch, so it needs a
' non-Nothing argument. The XmlIgnore Boolean properties read and write the same "On"/"Off"
' strings, so only the string form reaches the XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

#Region " Permanent "

#Region " CPermanentNetworkFax"

	''' <summary>
	''' Groups the network fax report object and the fax setting object so they can be copied and
	''' compared as one unit.
	''' </summary>
	Public Class CPermanentNetworkFax

#Region "Variable"

		Private myNetworkFaxReport As Parameter.CNetworkFaxReport
		Private myNetworkFaxSetting As Parameter.CNetworkFaxSetting

#End Region

#Region "Property"
		''' <summary>
		''' The setter accepts Nothing, after which Copy and Equals raise NullReferenceException
		''' when they call into this member.
		''' </summary>
		Public Property NetworkFaxReport() As Parameter.CNetworkFaxReport
			Get
				Return myNetworkFaxReport
			End Get
			Set(ByVal Value As Parameter.CNetworkFaxReport)
				myNetworkFaxReport = Value
			End Set
		End Property

		Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
			Get
				Return myNetworkFaxSetting
			End Get
			Set(ByVal Value As Parameter.CNetworkFaxSetting)
				myNetworkFaxSetting = Value
			End Set
		End Property
#End Region

#Region "Constructor"
		''' <summary>
		''' Creating both children here lets Copy and Equals call into them without Nothing checks;
		''' XmlSerializer also runs this parameterless constructor before it assigns deserialized
		''' values.
		''' </summary>
		Public Sub New()

			myNetworkFaxReport = New Parameter.CNetworkFaxReport

			myNetworkFaxSetting = New Parameter.CNetworkFaxSetting

		End Sub
#End Region

#Region "Function"
		''' --- <summary>
		''' The copy function
		''' </summary>
		''' <returns>A CPermanentNetworkFax object</returns>
		''' <remarks>
		''' </remarks>
		Public Function Copy() As CPermanentNetworkFax

			' The new instance already holds default children from its constructor; the
			' assignments below discard them in favour of copies of this object's children.
			Dim ret As New CPermanentNetworkFax

			With ret

				.NetworkFaxReport = Me.NetworkFaxReport.Copy()

				.NetworkFaxSetting = Me.NetworkFaxSetting.Copy()

			End With

			Return ret

		End Function

		''' --- <summary>
		''' The comparing function
		''' </summary>
		''' <param name="objInfo">A CPermanentNetworkFax object to compare to current CPermanentNetworkFax object.</param>
		''' <returns>True if content of two compared object are same.</returns>
		''' <remarks>
		''' </remarks>
		Public Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean

			' objInfo must not be Nothing, because reading .NetworkFaxReport on it raises
			' NullReferenceException; the children's own Equals decides what counts as equal.
			With objInfo

				If Not Me.NetworkFaxReport.Equals(.NetworkFaxReport) Then Return False

				If Not Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) Then Return False

			End With

			Return True

		End Function
#End Region

	End Class

#End Region

#Region " Power "

	''' <summary>
	''' XmlSerializer uses "Power" as the XML type name of this class instead of "CPower".
	''' </summary>
	<XmlType("Power")> _
	Public Class CPower

#Region "Variable"
		Private myLowPower As Parameter.CLowPower
		Private mySleepMode As Parameter.CSleepMode

		''' <summary>
		''' These string fields carry literal text written to the XML; the setters accept any text,
		''' and only the constructor and the Is* properties below limit them to the constants.
		''' </summary>
		Private mySavePowerKey As String
		Private myFaxPowerSave As String
        Private myAutoPowerOff As Parameter.CAutoPowerOff
		Private myFaxScanPowerSave As String
        Private myPowerKeySwitch As String

        Private myDeepSleep As Parameter.CDeepSleep
        Private myElectrostaticSensor As String

		''' <summary>
		''' Named values for the string settings: the SavePowerKey_ pair for SavePowerKey, the
		''' PowerKeySwitch_ pair for PowerKeySwitch, and COMMON_ON/COMMON_OFF for the On/Off fields;
		''' comparisons against them are case-sensitive.
		''' </summary>
		Public Const SavePowerKey_LowPower As String = "LowPower"
		Public Const SavePowerKey_SleepMode As String = "SleepMode"
		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"
		Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"
		Public Const PowerKeySwitch_Sleep As String = "Sleep"
#End Region

#Region "Property"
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
            Set(ByVal value As String)
                myFaxScanPowerSave = value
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

        Public Property ElectrostaticSensor() As String
            Get
                Return myElectrostaticSensor
            End Get
            Set(ByVal Value As String)
                myElectrostaticSensor = Value
            End Set
        End Property

#End Region

#Region "Constructor"
		''' <summary>
		''' Defaults are LowPower for the save-power key, SubPowerOff for the power key switch and
		''' Off for the three On/Off fields; the nested settings take whatever defaults their
		''' Parameter constructors give.
		''' </summary>
		Public Sub New()
			myLowPower = New Parameter.CLowPower
			mySleepMode = New Parameter.CSleepMode

			mySavePowerKey = SavePowerKey_LowPower
			myFaxPowerSave = COMMON_OFF
			myAutoPowerOff = New Parameter.CAutoPowerOff
			myFaxScanPowerSave = COMMON_OFF

            myPowerKeySwitch = PowerKeySwitch_SubPowerOff
            myDeepSleep = New Parameter.CDeepSleep
            myElectrostaticSensor = COMMON_OFF

        End Sub

#End Region

#Region "Function"
		Public Function Copy() As CPower
			' Nested settings go through their own Copy and string fields are shared; the order of
			' assignments does not matter because no setter reads another field.
			Dim ret As New CPower

			With ret
				.LowPower = Me.LowPower.Copy()				' Low Power Timer
				.SleepMode = Me.SleepMode.Copy()			' Sleep Mode Timer
				.SavePowerKey = Me.SavePowerKey
                .FaxPowerSave = Me.FaxPowerSave
				.AutoPowerOff = Me.AutoPowerOff.Copy()
                .FaxScanPowerSave = Me.FaxScanPowerSave
                .PowerKeySwitch = Me.PowerKeySwitch
				.DeepSleep = Me.DeepSleep.Copy()			' DeepSleep
                .ElectrostaticSensor = Me.ElectrostaticSensor
            End With

			Return ret
		End Function

		''' --- <summary>
		''' The comparing function
		''' </summary>
		''' <param name="objInfo">The object to compare</param>
		''' <returns>True if content of two objects are same.</returns>
		''' <remarks>
		''' </remarks>
		Public Function Equals(ByVal objInfo As CPower) As Boolean

			' The first differing field ends the comparison. String fields use String.Equals,
			' which is ordinal and case-sensitive, so "on" and "On" differ; a Nothing string on
			' this side throws, while Nothing on the other side just yields False.
			With objInfo
				If Not Me.LowPower.Equals(.LowPower) Then Return False         ' Low Power Timer
				If Not Me.SleepMode.Equals(.SleepMode) Then Return False       ' Sleep Mode Timer
				If Not Me.SavePowerKey.Equals(.SavePowerKey) Then Return False
                If Not Me.FaxPowerSave.Equals(.FaxPowerSave) Then Return False
				If Not Me.AutoPowerOff.Equals(.AutoPowerOff) Then Return False
                If Not Me.FaxScanPowerSave.Equals(.FaxScanPowerSave) Then Return False
                If Not Me.PowerKeySwitch.Equals(.PowerKeySwitch) Then Return False
				If Not Me.DeepSleep.Equals(.DeepSleep) Then Return False            ' DeepSleep
                If Not Me.ElectrostaticSensor.Equals(.ElectrostaticSensor) Then Return False

            End With

            Return True
        End Function

#End Region

#Region "Unused Property"

        ''' <summary>
        ''' Boolean view of FaxPowerSave, excluded from the XML so the string stays the only
        ''' serialized form.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFaxPowerSave() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty field is rewritten to "Off", so
                ' afterwards FaxPowerSave and Equals see "Off" instead of the empty value.
                If myFaxPowerSave Is Nothing OrElse myFaxPowerSave.Length = 0 Then
                    myFaxPowerSave = COMMON_OFF
                End If
                ' Only the exact text "On" gives True; for example "ON", "Off" or "Standby" all
                ' read as False.
                If myFaxPowerSave.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal Value As Boolean)
                ' True maps to "On" and False to "Off", so reading and writing back normalizes any
                ' other stored text.
                If Value Then
                    myFaxPowerSave = COMMON_ON
                Else
                    myFaxPowerSave = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same normalizing getter and On/Off setter as IsFaxPowerSave, applied to
        ''' FaxScanPowerSave.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFaxScanPowerSave() As Boolean
            Get
                If myFaxScanPowerSave Is Nothing OrElse myFaxScanPowerSave.Length = 0 Then
                    myFaxScanPowerSave = COMMON_OFF
                End If
                If myFaxScanPowerSave.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myFaxScanPowerSave = COMMON_ON
                Else
                    myFaxScanPowerSave = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same pattern for ElectrostaticSensor: Nothing or empty reads as False and is stored back
        ''' as "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsElectrostaticSensor() As Boolean
            Get
                If myElectrostaticSensor Is Nothing OrElse myElectrostaticSensor.Length = 0 Then
                    myElectrostaticSensor = COMMON_OFF
                End If
                If myElectrostaticSensor.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myElectrostaticSensor = COMMON_ON
                Else
                    myElectrostaticSensor = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

#End Region

#Region "Print Setting"
#Region "CPrintSetting"
    ''' <summary>
    ''' Bundles the general, Pcl, Ps, Tiff, USB print and driver password setting objects with the
    ''' PswcDirectPrint string, using the same construct, copy and compare pattern as the other
    ''' classes.
    ''' </summary>
    Public Class CPrintSetting

#Region "Variable"
        Private myGeneralSetting As Parameter.CGeneralSetting
        Private myPclSetting As Parameter.CPclSetting
        Private myPsSetting As Parameter.CPsSetting
        Private myTiffSetting As Parameter.CTiffSetting
        Private myUsbPrint As Parameter.CUsbPrint

        ''' <summary>
        ''' Stored as text; this class has no named constants for it, and the constructor leaves it
        ''' empty rather than "On" or "Off".
        ''' </summary>
        Private myPswcDirectPrint As String

        Private myDriverPasswordSetting As Parameter.CDriverPasswordSetting
#End Region

#Region "Property"
        Public Property GeneralSetting() As Parameter.CGeneralSetting
            Get
                Return myGeneralSetting
            End Get
            Set(ByVal Value As Parameter.CGeneralSetting)
                myGeneralSetting = Value
            End Set
        End Property

        Public Property PclSetting() As Parameter.CPclSetting
            Get
                Return myPclSetting
            End Get
            Set(ByVal Value As Parameter.CPclSetting)
                myPclSetting = Value
            End Set
        End Property

        Public Property PsSetting() As Parameter.CPsSetting
            Get
                Return myPsSetting
            End Get
            Set(ByVal Value As Parameter.CPsSetting)
                myPsSetting = Value
            End Set
        End Property

        Public Property TiffSetting() As Parameter.CTiffSetting
            Get
                Return myTiffSetting
            End Get
            Set(ByVal Value As Parameter.CTiffSetting)
                myTiffSetting = Value
            End Set
        End Property

        Public Property UsbPrint() As Parameter.CUsbPrint
            Get
                Return myUsbPrint
            End Get
            Set(ByVal Value As Parameter.CUsbPrint)
                myUsbPrint = Value
            End Set
        End Property

        Public Property PswcDirectPrint() As String
            Get
                Return myPswcDirectPrint
            End Get
            Set(ByVal Value As String)
                myPswcDirectPrint = Value
            End Set
        End Property

        Public Property DriverPasswordSetting() As Parameter.CDriverPasswordSetting
            Get
                Return myDriverPasswordSetting
            End Get
            Set(ByVal Value As Parameter.CDriverPasswordSetting)
                myDriverPasswordSetting = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()

            myGeneralSetting = New Parameter.CGeneralSetting

            myPclSetting = New Parameter.CPclSetting

            myPsSetting = New Parameter.CPsSetting

            myTiffSetting = New Parameter.CTiffSetting

            myUsbPrint = New Parameter.CUsbPrint

            PswcDirectPrint = ""

            myDriverPasswordSetting = New Parameter.CDriverPasswordSetting

        End Sub
#End Region

#Region "Function"
        Public Function Copy() As CPrintSetting

            ' Every nested object is replaced by its Copy, while PswcDirectPrint is shared as the
            ' same immutable string.
            Dim ret As New CPrintSetting

            With ret
                .GeneralSetting = Me.GeneralSetting.Copy()
                .PclSetting = Me.PclSetting.Copy()
                .PsSetting = Me.PsSetting.Copy()
                .TiffSetting = Me.TiffSetting.Copy()
                .UsbPrint = Me.UsbPrint.Copy()
                .PswcDirectPrint = Me.PswcDirectPrint
                .DriverPasswordSetting = Me.DriverPasswordSetting.Copy()
            End With

            Return ret
        End Function

        Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean

            ' objInfo must be non-Nothing; the checks stop at the first nested setting whose
            ' Equals returns False.
            With objInfo

                If Not Me.GeneralSetting.Equals(.GeneralSetting) Then Return False

                If Not Me.PclSetting.Equals(.PclSetting) Then Return False

                If Not Me.PsSetting.Equals(.PsSetting) Then Return False

                If Not Me.TiffSetting.Equals(.TiffSetting) Then Return False

                If Not Me.UsbPrint.Equals(.UsbPrint) Then Return False

                ' Case-sensitive ordinal comparison, so "" and "Off" are unequal; it throws if
                ' this object's value is Nothing.
                If Not Me.PswcDirectPrint.Equals(.PswcDirectPrint) Then Return False

                If Not Me.DriverPasswordSetting.Equals(.DriverPasswordSetting) Then Return False

            End With

            Return True

        End Function

#End Region

#Region "Unused Property"
        ''' <summary>
        ''' Boolean view of PswcDirectPrint, kept out of the XML.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPswcDirectPrint() As Boolean
            Get
                ' Only the exact text "Off" gives False: with the constructor default "" or with
                ' Nothing, which the VB = operator treats as "", the getter returns True, and
                ' unlike the power class it never rewrites the field.
                If Me.myPswcDirectPrint = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes only "On" or "Off", so after any assignment the getter and the
                ' string agree.
                If Value Then
                    Me.myPswcDirectPrint = "On"
                Else
                    Me.myPswcDirectPrint = "Off"
                End If
            End Set
        End Property
#End Region

    End Class
#End Region
#End Region

#Region "Refer Licence"
#Region "CReferLicenceSetting"
    ''' <summary>
    ''' Wraps a single ReferLicenceGroup list so it can be serialized, copied and compared with the
    ''' same pattern as the other settings.
    ''' </summary>
    Public Class CReferLicenceSetting

#Region "Variable"
        Private myReferLicenceGroupList As Parameter.CReferLicenceGroupList
#End Region

#Region "Property"
        ''' <summary>
        ''' XmlSerializer writes the list as one wrapper element named after the property, holding
        ''' one ReferLicenceGroup element per entry, each typed as CReferLicenceGroup and without
        ''' namespace qualification.
        ''' </summary>
        <XmlArrayItem("ReferLicenceGroup", GetType(Parameter.CReferLicenceGroup), Form:=Schema.XmlSchemaForm.Unqualified), _
        XmlArray(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Property ReferLicenceGroupList() As Parameter.CReferLicenceGroupList
            Get
                Return myReferLicenceGroupList
            End Get
            Set(ByVal Value As Parameter.CReferLicenceGroupList)
                myReferLicenceGroupList = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
            ' Starts with a new list object so Copy and Equals can call into it before any data is
            ' loaded.
            myReferLicenceGroupList = New Parameter.CReferLicenceGroupList
        End Sub
#End Region

#Region "Function"
        Public Function Copy() As CReferLicenceSetting

            Dim ret As New CReferLicenceSetting

            With ret
                ' The copied list comes from the list's own Copy, so how deep the copy goes is
                ' decided there.
                .ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy()
            End With

            Return ret
        End Function

        Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean

            With objInfo
                ' Equality rests entirely on the list type's Equals, and objInfo must not be
                ' Nothing.
                If Not Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList) Then Return False
            End With

            Return True

        End Function
#End Region

    End Class
#End Region
#End Region

#End Region

End Namespace
