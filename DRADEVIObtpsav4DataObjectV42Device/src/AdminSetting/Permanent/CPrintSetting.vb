' Holds the administrator-mode print settings and the refer-licence settings as XML-serializable
' data objects. CPrintSetting gathers one sub-setting object per print area plus a direct-print
' flag string, and CReferLicenceSetting wraps a single group list. Both follow one pattern. Copy
' builds a new instance and fills it from each part's own Copy. Equals walks the parts in a fixed
' order and returns False at the first difference. Both rely on every part being non-Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

#Region "1 Print"
    ''' <summary>
    ''' All information of Print
    ''' </summary>
    Public Class CPrintSetting

        ''' <summary>General information</summary>
        Public Property GeneralSetting() As CGeneralSetting
            Get
                Return myGeneralSetting
            End Get
            Set(ByVal Value As CGeneralSetting)
                myGeneralSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' Each sub-setting starts as a fresh instance so Copy and Equals can call into it without
        ''' a null check; assigning Nothing through the setter makes both of them throw.
        ''' </summary>
        Private myGeneralSetting As CGeneralSetting = New CGeneralSetting

        ''' <summary>PCL information</summary>
        Public Property PclSetting() As CPclSetting
            Get
                Return myPclSetting
            End Get
            Set(ByVal Value As CPclSetting)
                myPclSetting = Value
            End Set
        End Property
        Private myPclSetting As CPclSetting = New CPclSetting

        ''' <summary>PS information</summary>
        Public Property PsSetting() As CPsSetting
            Get
                Return myPsSetting
            End Get
            Set(ByVal Value As CPsSetting)
                myPsSetting = Value
            End Set
        End Property
        Private myPsSetting As CPsSetting = New CPsSetting

        ''' <summary>TIFF information</summary>
        Public Property TiffSetting() As CTiffSetting
            Get
                Return myTiffSetting
            End Get
            Set(ByVal Value As CTiffSetting)
                myTiffSetting = Value
            End Set
        End Property
        Private myTiffSetting As CTiffSetting = New CTiffSetting

        ''' <summary>USB information</summary>
        Public Property UsbPrint() As CUsbPrint
            Get
                Return myUsbPrint
            End Get
            Set(ByVal Value As CUsbPrint)
                myUsbPrint = Value
            End Set
        End Property
        Private myUsbPrint As CUsbPrint = New CUsbPrint

        Public Property PswcDirectPrint() As String
            Get
                Return myPswcDirectPrint
            End Get
            Set(ByVal Value As String)
                myPswcDirectPrint = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts empty rather than "On" or "Off"; IsPswcDirectPrint reads this empty default as
        ''' enabled, because only the exact text "Off" counts as disabled.
        ''' </summary>
        Private myPswcDirectPrint As String = ""

        ''' <summary>Pin Code Print information</summary>
        Public Property DriverPasswordSetting() As CDriverPasswordSetting
            Get
                Return myDriverPasswordSetting
            End Get
            Set(ByVal Value As CDriverPasswordSetting)
                myDriverPasswordSetting = Value
            End Set
        End Property
        Private myDriverPasswordSetting As CDriverPasswordSetting = New CDriverPasswordSetting


#Region " Method "

        ''' <summary>
        ''' Copy this instance
        ''' </summary>
        ''' <returns>Copied instance</returns>
        Public Function Copy() As CPrintSetting
            Dim objInfo As New CPrintSetting

            With objInfo
                ' Each object-valued part is filled from its own Copy, so how deep the copy goes
                ' is decided by those parts; the string below is assigned directly because strings
                ' cannot be changed in place.
                .GeneralSetting = GeneralSetting.Copy
                .PclSetting = PclSetting.Copy
                .PsSetting = PsSetting.Copy
                .TiffSetting = TiffSetting.Copy
                .UsbPrint = UsbPrint.Copy
                .PswcDirectPrint = PswcDirectPrint
                .DriverPasswordSetting = DriverPasswordSetting.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Compares field by field against objInfo in declaration order; objInfo must not be
        ''' Nothing, because the first member access through the With block would throw.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean
            With objInfo
                If Not Me.GeneralSetting.Equals(.GeneralSetting) Then
                    Return False
                End If
                If Not Me.PclSetting.Equals(.PclSetting) Then
                    Return False
                End If
                If Not Me.PsSetting.Equals(.PsSetting) Then
                    Return False
                End If
                If Not Me.TiffSetting.Equals(.TiffSetting) Then
                    Return False
                End If
                If Not Me.UsbPrint.Equals(.UsbPrint) Then
                    Return False
                End If
                ' String.Equals compares ordinally and case-sensitively, so "on" and "On" differ
                ' here even though both read as enabled through IsPswcDirectPrint.
                If Not Me.PswcDirectPrint.Equals(.PswcDirectPrint) Then
                    Return False
                End If
                If Not Me.DriverPasswordSetting.Equals(.DriverPasswordSetting) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

#Region " SOAP only "
        '#### SOAP的に便利なメソッド

        ''' <summary>
        ''' パラメータのFeatureから有効/無効を返す。
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPswcDirectPrint() As Boolean
            Get
                ' Any value other than exactly "Off" gives True: "" gives True, "on" gives True,
                ' "Off" gives False; a Nothing value compares like "" in this VB string
                ' comparison, so it also gives True.
                If myPswcDirectPrint = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes only the two values "On" and "Off". Setting then reading
                ' therefore round-trips, and Equals on two instances set this way matches.
                If Value Then
                    '有効
                    myPswcDirectPrint = "On"
                Else
                    '無効
                    myPswcDirectPrint = "Off"
                End If
            End Set
        End Property
#End Region

    End Class
#End Region


    ''' <summary>
    ''' Class information of Refer Licence setting of administrator mode
    ''' </summary>
    Public Class CReferLicenceSetting

#Region " Property "
        '== Property ==
        ''' <summary>Refer Licence information</summary>
		<System.Xml.Serialization.XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified), _
		System.Xml.Serialization.XmlArrayItem(ElementName:="ReferLicenceGroup", Type:=GetType(CReferLicenceGroup), Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property ReferLicenceGroupList() As CReferLicenceGroupList
			Get
				Return myReferLicenceGroupList
			End Get
			Set(ByVal Value As CReferLicenceGroupList)
				myReferLicenceGroupList = Value
			End Set
		End Property
		''' <summary>
		''' The list starts non-Nothing so Copy and Equals can call into it directly; the property's
		''' XmlArray and XmlArrayItem attributes make the serializer write it as one wrapper element
		''' holding unqualified ReferLicenceGroup items.
		''' </summary>
		Private myReferLicenceGroupList As New CReferLicenceGroupList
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
        Public Function Copy() As CReferLicenceSetting
			Dim objInfo As New CReferLicenceSetting

			With objInfo
				' Fills the new instance from the list's own Copy, so how deep the copy goes is
				' decided by that list type.
				.ReferLicenceGroupList = ReferLicenceGroupList.Copy
			End With

			Return objInfo
		End Function

		''' <summary>
		''' check if all propertys of the two instances are identical
		''' </summary>
		''' <param name="objInfo">A instance to be compared</param>
		''' <returns>True if equivalent
		''' False if not </returns>
		Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
			With objInfo
				' Equality rests entirely on the list's own Equals; objInfo must not be Nothing,
				' since the member access through With would throw.
				If Not Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList) Then
					Return False
				End If
            End With

            Return True
        End Function
#End Region

    End Class

End Namespace
