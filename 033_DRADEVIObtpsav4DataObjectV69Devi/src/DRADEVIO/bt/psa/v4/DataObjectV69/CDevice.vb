' Holds one device's identity strings and its nested data objects as an XML-serializable record,
' and derives classifications from them: market area, fax market area, Fls level, model type, and
' whether the device is mono, A4 or generic. Setting SysObjectId runs chkMono, which matches the
' OID against four regex tables and caches the answer in myMonoMachine. As a result the flag
' follows the last non-empty OID assigned, including one assigned by Copy or by XML
' deserialization through the setter. The market-area, fax and Fls readers take their strings from
' the DeviceData → DeviceAdminSetting → DeviceDetailInfo → DeviceGeneralInfo chain and map them to
' enums. CDeviceList is a typed CollectionBase of CDevice with a deep Copy and an ordered,
' element-wise Equals.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV69

    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject")> _
    Public Class CDevice
        Implements IDevice

#Region " Member variables Declare "

        ''' <summary>
        ''' The six identity strings start as empty strings rather than Nothing, so Equals and
        ''' IsGeneric can call string methods on them directly as long as no caller assigns Nothing
        ''' through a setter.
        ''' </summary>
        Dim myModelName As String = ""
        Dim myHostAddress As String = ""
        Dim myMacAddress As String = ""
        Dim mySysObjectId As String = ""
        Dim mySysName As String = ""
        Dim myFWVersion As String = ""
        ''' <summary>
        ''' Every nested data object is created up front, so Copy, Equals and the classifier methods
        ''' can dereference them on a fresh instance; the setters below accept any replacement,
        ''' including Nothing.
        ''' </summary>
        Dim myDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData()
        Dim myDeviceDataB01 As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData()
        Dim myDeviceDataB02 As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData()
        Dim myAdminDeviceInfo As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceAdminInfo()
        Dim myDeviceVersionInf As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceVersionInf()
        Dim myConstraintsDataList As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CConstraintsDataList()

        ''' <summary>
        ''' IsGeneric tests this prefix with StartsWith, so any OID that begins with this text
        ''' counts as generic.
        ''' </summary>
        Private Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"

        ''' <summary>
        ''' Kept in ascending order because FaxMarketArea_BSearch halves it with String.Compare. The
        ''' position found is also cast straight to FaxMarketAreaType, so inserting or reordering a
        ''' code shifts the value of every code after it.
        ''' </summary>
        Private FaxMarketAreaTbl() As String = {"AR", "AT", "AU", "BE", "BR", "CA", "CH", "CN", "DE", "DK", "ES", "EU", "FI", "FR", "GB", "HK", "IE", "IT", "JP", "KR", "MY", "NL", "NO", "NZ", "OT", "PH", "PL", "PT", "RU", "SA", "SE", "SG", "TW", "US", "VN", "ZA"}

        ' Model Key Name
        Public Const Solution_Model As String = "Solution"
        ''' <summary>
        ''' GetMyModelType compares MfpEquipModel with these three constants using String.Equals,
        ''' which is exact and case-sensitive, so the device must report exactly these spellings.
        ''' </summary>
        Public Const Performance_Model As String = "Performance"
        Public Const Complete_Model As String = "Complete"

#End Region

#Region " Property define "

        Public Property ModelName() As String Implements IDevice.ModelName
            Set(ByVal Value As String)
                myModelName = Value
            End Set
            Get
                Return myModelName
            End Get
        End Property

        Public Property HostAddress() As String Implements IDevice.HostAddress
            Set(ByVal Value As String)
                myHostAddress = Value
            End Set
            Get
                Return myHostAddress
            End Get
        End Property

        Public Property MacAddress() As String Implements IDevice.MacAddress
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
            Get
                Return myMacAddress
            End Get
        End Property

        Public Property SysObjectId() As String Implements IDevice.SysObjectId
            Set(ByVal Value As String)
                ' chkMono runs before the value is stored and reads only its argument, so
                ' IsMonoMachine is refreshed from the new OID; an empty or Nothing value leaves
                ' the previous flag unchanged.
                chkMono(Value)
                mySysObjectId = Value
            End Set
            Get
                Return mySysObjectId
            End Get
        End Property

        Public Property SysName() As String Implements IDevice.SysName
            Set(ByVal Value As String)
                mySysName = Value
            End Set
            Get
                Return mySysName
            End Get
        End Property

        Public Property FWVersion() As String Implements IDevice.FWVersion
            Set(ByVal Value As String)
                myFWVersion = Value
            End Set
            Get
                Return myFWVersion
            End Get
        End Property

        ''' <summary>
        ''' The market-area, Fls and fax classifiers and GetMyModelType all read DeviceData; the B01
        ''' and B02 variants are copied and compared alongside it, and only DeviceDataB02 feeds the
        ''' address count methods.
        ''' </summary>
        Public Property DeviceData() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData)
                myDeviceData = Value
            End Set
            Get
                Return myDeviceData
            End Get
        End Property

        Public Property DeviceDataB01() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData)
                myDeviceDataB01 = Value
            End Set
            Get
                Return myDeviceDataB01
            End Get
        End Property

        Public Property DeviceDataB02() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData)
                myDeviceDataB02 = Value
            End Set
            Get
                Return myDeviceDataB02
            End Get
        End Property

        ''' <summary>
        ''' AdminDeviceInfo supplies the Hdd.IsExist flag that GetMyModelType combines with
        ''' MfpEquipModel.
        ''' </summary>
        Public Property AdminDeviceInfo() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceAdminInfo
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceAdminInfo)
                myAdminDeviceInfo = Value
            End Set
            Get
                Return myAdminDeviceInfo
            End Get
        End Property

        Public Property DeviceVersionInf() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceVersionInf
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceVersionInf)
                myDeviceVersionInf = Value
            End Set
            Get
                Return myDeviceVersionInf
            End Get
        End Property

        Public Property ConstraintsDataList() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CConstraintsDataList
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CConstraintsDataList)
                myConstraintsDataList = Value
            End Set
            Get
                Return myConstraintsDataList
            End Get
        End Property

#End Region

#Region " Non-Serialized Prop "

        '単色機か否か。放っておけば「單色機である」と仮定する。
        'この設定を行うには「SysObjectId」を設定しておかねばならない！
        '　ACC側は、デバイス配下（既に追加されている）の情報更新を行う際のみ、本フラグを使用する。
        '   ＊RefreshDeviceStateの中ってこと。
        Dim myMonoMachine As Boolean = True
        ''' <summary>
        ''' XmlIgnore keeps the flag out of serialized XML; the flag is rebuilt instead when the
        ''' serializer assigns SysObjectId through its setter, which calls chkMono.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public ReadOnly Property IsMonoMachine() As Boolean
            Get
                Return myMonoMachine
            End Get
        End Property

#End Region

#Region " ModelType "

        ''' <summary>
        ''' Regex patterns for chkMono. Each is wrapped in ^ and $, the dots act as regex wildcards
        ''' rather than literal dots, and the trailing .* accepts any tail. For example, both
        ''' 1.3.6.1.4.1.18334.1.1.1.2.1.101.2.7 and 1.3.6.1.4.1.18334.1.1.1.2.1.101.2 match the
        ''' first entry.
        ''' </summary>
        Dim mySysOidTblIsZeusBK() As String = {"1.3.6.1.4.1.18334.1.1.1.2.1.101.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.101.3.*", _
                                                "1.3.6.1.4.1.18334.1.1.1.2.1.102.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.102.3.*", _
                                                "1.3.6.1.4.1.18334.1.1.1.2.1.108.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.108.3.*", _
                                                "1.3.6.1.4.1.18334.1.1.1.2.1.109.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.109.3.*", _
                                                "1.3.6.1.4.1.18334.1.1.1.2.1.110.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.110.3.*", _
                                                "1.3.6.1.4.1.18334.1.1.1.2.1.111.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.111.3.*", _
                                                "1.3.6.1.4.1.18334.1.1.1.2.1.112.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.112.3.*", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.101.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.101.3.*", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.102.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.102.3.*", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.108.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.108.3.*", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.109.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.109.3.*", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.110.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.110.3.*", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.111.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.111.3.*", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.112.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.112.3.*"}

        ''' <summary>
        ''' A match in this table, the one above or the two below makes chkMono set the mono flag.
        ''' The scan order (Poseidon, ZeusBK, MinervaDRAVATRO, ZeusDRAVATRO) only decides how soon a
        ''' match stops the scan, not the result.
        ''' </summary>
        Dim mySysOidTblIsPoseidon() As String = {"1.3.6.1.4.1.18334.1.1.1.2.1.122.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.122.3.*", _
                                                "1.3.6.1.4.1.18334.1.1.1.2.1.123.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.123.3.*", _
                                                "1.3.6.1.4.1.18334.1.1.1.2.1.124.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.124.3.*", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.122.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.122.3.*", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.123.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.123.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.124.2.*", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.124.3.*"}

        Dim mySysOidTblIsMinervaDRAVATRO() As String = {"1.3.6.1.4.1.18334.1.1.1.2.1.139.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.139.3.*", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.139.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.139.3.*", _
                                                "1.3.6.1.4.1.18334.1.1.1.2.1.140.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.140.3.*", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.140.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.140.3.*", _
                                                "1.3.6.1.4.1.18334.1.1.1.2.1.141.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.141.3.*", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.141.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.141.3.*"}

        Dim mySysOidTblIsZeusDRAVATRO() As String = {"1.3.6.1.4.1.18334.1.1.1.2.1.156.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.156.3.*", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.156.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.156.3.*", _
                                                "1.3.6.1.4.1.18334.1.1.1.2.1.157.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.157.3.*", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.157.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.157.3.*", _
                                                "1.3.6.1.4.1.18334.1.1.1.2.1.158.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.158.3.*", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.158.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.158.3.*", _
                                                "1.3.6.1.4.1.18334.1.1.1.2.1.159.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.159.3.*", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.159.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.159.3.*"}

#End Region


        '=====================================================================
        'coded for A4 detect
        '　OID:"1.3.6.1.4.1.18334.1.N.1.2.1.150.2"~"1.3.6.1.4.1.18334.1.N.1.2.1.159.3"
        '　のいづれかのA4プロダクトであるか否か判定する。別プロダクト扱いであり
        '　Mono機であったとしても単色プロダクトには含まない。
        '　=> minerva_light 2.0(Z.150.2 , N.150.2) , Minerva_light 4色 (Z.X.151.2, N.1-2.151.2)
        Private Shared LorrelorRENNEVOSysOIDTable() As String = { _
                    "1.3.6.1.4.1.18334.1.1.1.2.1.150.2", _
                    "1.3.6.1.4.1.18334.1.2.1.2.1.150.2", _
                    "1.3.6.1.4.1.18334.1.1.1.2.1.151.2", _
                    "1.3.6.1.4.1.18334.1.2.1.2.1.151.2", _
                    "1.3.6.1.4.1.18334.1.1.1.2.1.149.2", _
                    "1.3.6.1.4.1.18334.1.2.1.2.1.149.2"}


#Region " Method define "

        ''' <summary>
        ''' The field initializers have already built the nested objects, and myMonoMachine stays
        ''' True until a non-empty SysObjectId is assigned.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Deep copy: the immutable strings are shared, and each nested object is duplicated
        ''' through its own Copy, so none of them may be Nothing. Assigning SysObjectId through the
        ''' property reruns chkMono, which gives the copy the same mono flag whenever the OID is
        ''' non-empty.
        ''' </summary>
        Public Function Copy() As CDevice
            Dim objTo As New CDevice
            With objTo
                .ModelName = ModelName
                .HostAddress = HostAddress
                .MacAddress = MacAddress
                .SysObjectId = SysObjectId
                .SysName = SysName
                .FWVersion = FWVersion
                .DeviceData = DeviceData.Copy()
                .DeviceDataB01 = DeviceDataB01.Copy()
                .DeviceDataB02 = DeviceDataB02.Copy()
                .AdminDeviceInfo = AdminDeviceInfo.Copy()
                .DeviceVersionInf = DeviceVersionInf.Copy()
                .ConstraintsDataList = ConstraintsDataList.Copy()
            End With
            Copy = objTo
        End Function

        ''' <summary>
        ''' Compares field by field and returns False at the first difference. objInfo and this
        ''' instance's strings must be non-Nothing, and nested objects use their own Equals.
        ''' IsMonoMachine is not compared because it follows SysObjectId. This method takes a
        ''' CDevice and does not override Object.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDevice) As Boolean

            With objInfo
                '-- ModelName For Device List View
                If Not Me.ModelName.Equals(.ModelName) Then : Return False : End If

                '-- HostAddress For Device List View
                If Not Me.HostAddress.Equals(.HostAddress) Then : Return False : End If

                If Not Me.MacAddress.Equals(.MacAddress) Then : Return False : End If

                '-- sys id For Device List CrossEntory
                If Not Me.SysObjectId.Equals(.SysObjectId) Then : Return False : End If

                '-- sys name For Cross Entry
                If Not Me.SysName.Equals(.SysName) Then : Return False : End If

                '-- version For Device List View
                If Not Me.FWVersion.Equals(.FWVersion) Then : Return False : End If

                '-- Add model Type for Installed Device View
                If Not Me.DeviceData.Equals(.DeviceData) Then : Return False : End If

                '-- 既存機(Vans/Zeus)については、Add model Type for Installed Device View と同一構造体でよい
                If Not Me.DeviceDataB01.Equals(.DeviceDataB01) Then : Return False : End If

                If Not Me.DeviceDataB02.Equals(.DeviceDataB02) Then : Return False : End If

                If Not Me.AdminDeviceInfo.Equals(.AdminDeviceInfo) Then : Return False : End If

                If Not Me.DeviceVersionInf.Equals(.DeviceVersionInf) Then : Return False : End If

                If Not Me.ConstraintsDataList.Equals(.ConstraintsDataList) Then : Return False : End If

            End With
            Return True
        End Function

        Public Function WhatIsMyMarketArea() As Device.Common.CEnumDefine.MarketAreaType

            ' Every link of the DeviceData chain must be non-Nothing, or this line throws; the
            ' cases below are exact, case-sensitive string matches.
            Dim MarketArea As String = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea

            Select Case (MarketArea)
                Case "Japan"
                    Return (Device.Common.CEnumDefine.MarketAreaType.Japan)
                Case "NorthAmerica"
                    Return (Device.Common.CEnumDefine.MarketAreaType.NorthAmerica)
                Case "Europe"
                    Return (Device.Common.CEnumDefine.MarketAreaType.Europe)
                ' Any other text, including an empty string, is reported as NorthAmerica rather
                ' than failing.
                Case Else
                    Return (Device.Common.CEnumDefine.MarketAreaType.NorthAmerica)
            End Select

            '必ずbreakする為ココには到達しない。

        End Function

        ''' <summary>
        ''' 対象デバイスが_150.2/_151.2のA4機であるか否か。違うならFalse
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsA4Device() As Boolean
            Dim aryA4DevCode As New ArrayList

            Try
                ' The shared table is copied into an ArrayList only so that Contains can be used,
                ' which does an exact, case-sensitive string comparison.
                aryA4DevCode.AddRange(LorrelorRENNEVOSysOIDTable)

                ' The last two characters are dropped before the lookup, so
                ' 1.3.6.1.4.1.18334.1.1.1.2.1.150.2.1 becomes ...150.2 and matches; an OID whose
                ' tail is longer or shorter will not match. A Nothing OID, or one shorter than two
                ' characters, throws inside Substring, and the Catch turns that into False.
                If aryA4DevCode.Contains(SysObjectId.Substring(0, SysObjectId.Length - 2)) Then
                    Return True
                Else
                    Return False
                End If

            Catch ex As Exception

            End Try

            Return False
        End Function

        Public Function WhatIsMyMarketArea2() As Device.Common.CEnumDefine.MarketAreaType2

            Dim MarketArea As String = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2

            ' Reads MarketArea2, a separate field from MarketArea, and maps eight exact strings.
            ' There is no Case Else, so unmatched text falls out of the function, which then
            ' returns the zero value of MarketAreaType2.
            Select Case (MarketArea)
                Case "Japan"
                    Return (Device.Common.CEnumDefine.MarketAreaType2.Japan)
                Case "NorthAmerica"
                    Return (Device.Common.CEnumDefine.MarketAreaType2.NorthAmerica)
                Case "Europe"
                    Return (Device.Common.CEnumDefine.MarketAreaType2.Europe)
                Case "Others1"
                    Return (Device.Common.CEnumDefine.MarketAreaType2.Others1)
                Case "Others2"
                    Return (Device.Common.CEnumDefine.MarketAreaType2.Others2)
                Case "Others3"
                    Return (Device.Common.CEnumDefine.MarketAreaType2.Others3)
                Case "Others4"
                    Return (Device.Common.CEnumDefine.MarketAreaType2.Others4)
                Case "Others5"
                    Return (Device.Common.CEnumDefine.MarketAreaType2.Others5)
            End Select

        End Function

        Public Function WhatIsMyFoolsCap() As Device.Common.CEnumDefine.FoolsCapType
            ' Unknown Fls text, including an empty string, falls back to Fls1 through Case Else.
            Dim FoolsCap As String = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls

            Select Case (FoolsCap)
                Case "Fls1"
                    Return (Device.Common.CEnumDefine.FoolsCapType.Fls1)
                Case "Fls2"
                    Return (Device.Common.CEnumDefine.FoolsCapType.Fls2)
                Case "Fls3"
                    Return (Device.Common.CEnumDefine.FoolsCapType.Fls3)
                Case "Fls4"
                    Return (Device.Common.CEnumDefine.FoolsCapType.Fls4)
                Case "Fls5"
                    Return (Device.Common.CEnumDefine.FoolsCapType.Fls5)
                Case "Fls6"
                    Return (Device.Common.CEnumDefine.FoolsCapType.Fls6)
                Case Else
                    Return Device.Common.CEnumDefine.FoolsCapType.Fls1
            End Select

        End Function

#End Region

        ''' <summary>
        ''' Values are implicit, 0 to 5 in declaration order as the trailing notes show, so adding a
        ''' member in the middle renumbers the members after it.
        ''' </summary>
        Public Enum DeviceModelType As Integer
            S0_Solution_With_No_Hdd        '0
            S1_Solution_With_Hdd           '1  
            P0_Performance_With_No_Hdd     '2
            P1_Performance_With_Hdd        '3
            Complete                       '4
            Undetermine                    '5
        End Enum

        ''' <summary>
        ''' Both inputs are read before any test, so a Nothing anywhere in either chain throws at
        ''' once. Each model name is paired with the HDD flag, and Complete is accepted only with an
        ''' HDD, so Complete without one, or any other text, gives Undetermine. For example,
        ''' "Performance" with Hdd.IsExist False returns P0_Performance_With_No_Hdd.
        ''' </summary>
        Public Function GetMyModelType() As DeviceModelType
            Dim MfpEquipModel As String = DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.MfpEquipModel
            Dim HddExist As Boolean = AdminDeviceInfo.DevicePartStatus.Hdd.IsExist

            If MfpEquipModel.Equals(Solution_Model) And HddExist Then
                Return DeviceModelType.S1_Solution_With_Hdd
            End If
            If MfpEquipModel.Equals(Solution_Model) And Not HddExist Then
                Return DeviceModelType.S0_Solution_With_No_Hdd
            End If
            If MfpEquipModel.Equals(Performance_Model) And HddExist Then
                Return DeviceModelType.P1_Performance_With_Hdd
            End If
            If MfpEquipModel.Equals(Performance_Model) And Not HddExist Then
                Return DeviceModelType.P0_Performance_With_No_Hdd
            End If
            If MfpEquipModel.Equals(Complete_Model) And HddExist Then
                Return DeviceModelType.Complete
            End If

            Return DeviceModelType.Undetermine
        End Function

        ''' <summary>
        ''' A plain prefix test on the stored OID. For example, 1.3.6.1.4.1.18334.1.2.1.2.1.139.2 is
        ''' generic and 1.3.6.1.4.1.18334.1.1.1.2.1.139.2 is not; the call throws if SysObjectId was
        ''' set to Nothing.
        ''' </summary>
        Public Function IsGeneric() As Boolean
            Return mySysObjectId.StartsWith(sGenericSysOId)
        End Function

#Region " FaxMarketArea binary search "
        ' KRの場合はFaxMarketAreaKey が欠落することを確認。<- Product_v2.00_20061019用情報
        'Faxがない場合はFaxMarketAreaKey が欠落することを確認。<-?
        'Fax対応機器は、Mode-A/J/K と区分けられる模様。<- Product_v2.00_20061019用情報
        ' de-Fax機の場合はOthers-1/2/3... となる模様<- Product_v2.00_20061019用情報
        ' この分については、詳細な情報が常に提供されるか否か未明のため今は応用未実施。
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
            ' Binary search over FaxMarketAreaTbl that returns the index of key, or -1; a Nothing
            ' or empty key returns -1 before the loop starts.
            Dim left As Integer = 0
            Dim right As Integer = FaxMarketAreaTbl.Length - 1
            Dim mid As Integer

            If key Is Nothing OrElse key = "" Then
                Return -1
            End If

            Do While (left <= right)
                ' The / operator produces a Double and CInt rounds halves to even, so mid always
                ' stays between left and right. For example, with left 0 and right 35, mid is 18
                ' (JP); a search for US then visits PT at 27, TW at 32 and VN at 34 before finding
                ' US at 33.
                mid = CInt((right + left) / 2)
                ' String.Compare is case-sensitive, so the key must be an uppercase code exactly
                ' as listed; a lowercase code never compares equal and is not found.
                Select Case String.Compare(key, FaxMarketAreaTbl(mid))
                    Case 0
                        Return mid
                    Case Is > 0
                        left = mid + 1
                    Case Else
                        right = mid - 1
                End Select
            Loop

            Return -1

        End Function

        Public Function WhatIsMyFaxMarketArea() As Device.Common.CEnumDefine.FaxMarketAreaType

            Dim loc As Integer
            ' my_dtlinf is read through the same DeviceData chain as the other classifiers, so
            ' every link must be non-Nothing.
            Dim my_dtlinf As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo

            loc = FaxMarketArea_BSearch(my_dtlinf.FaxMarketArea)

            ' A found index is cast straight to FaxMarketAreaType; for example, US at index 33
            ' becomes enum value 33. A missing, empty or unlisted code falls back to JP.
            If loc <> -1 Then
                Return CType(loc, Device.Common.CEnumDefine.FaxMarketAreaType)
            Else
                Return (Device.Common.CEnumDefine.FaxMarketAreaType.JP)

            End If

        End Function
#End Region

        ''' <summary>
        ''' Returns the deep copy built by Copy, typed as Object for ICloneable.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return Copy()
        End Function

        ''' <summary>
        ''' A constant identifier for this data-object format, the same for every instance whatever
        ''' its content.
        ''' </summary>
        Public Function Key() As String Implements IDevice.Key
            Return "DataObjectV69"
        End Function

#Region " Count for Address Version Up "

        ''' <summary>
        ''' Walks DeviceDataB02.Address.AbbrCollection and returns its entry count. If any link is
        ''' Nothing, the function ends without a Return and yields the Integer default of 0.
        ''' </summary>
        Public Function GetAbbrCount() As Integer Implements IDevice.GetAbbrCount
            If Not DeviceDataB02 Is Nothing Then
                If Not DeviceDataB02.Address Is Nothing Then
                    If Not DeviceDataB02.Address.AbbrCollection Is Nothing Then
                        Return DeviceDataB02.Address.AbbrCollection.GetEntryCount
                    End If
                End If
            End If
        End Function

        ''' <summary>
        ''' Uses the same null-guarded walk as GetAbbrCount, over GroupAbbrCollection, and likewise
        ''' yields 0 when any link is Nothing.
        ''' </summary>
        Public Function GetGroupAbbrCount() As Integer Implements IDevice.GetGroupAbbrCount
            If Not DeviceDataB02 Is Nothing Then
                If Not DeviceDataB02.Address Is Nothing Then
                    If Not DeviceDataB02.Address.GroupAbbrCollection Is Nothing Then
                        Return DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount
                    End If
                End If
            End If
        End Function

        ''' <summary>
        ''' Uses the same null-guarded walk as GetAbbrCount, over ProgramKeyCollection, and likewise
        ''' yields 0 when any link is Nothing.
        ''' </summary>
        Public Function GetProgramKeyCount() As Integer Implements IDevice.GetProgramKeyCount
            If Not DeviceDataB02 Is Nothing Then
                If Not DeviceDataB02.Address Is Nothing Then
                    If Not DeviceDataB02.Address.ProgramKeyCollection Is Nothing Then
                        Return DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount
                    End If
                End If
            End If
        End Function

        ''' <summary>
        ''' 現在の自身の情報から、単色機か否か判断する。。
        ''' </summary>
        ''' <remarks>
        ''' ＊SysObjectIdをセットした際に既に更新済みのはず。
        ''' </remarks>
        Public Sub chkMono(ByVal sOid As String)
            ' mono starts False and is written to myMonoMachine only after all four scans finish,
            ' so an OID that matches no table clears a previous True; an empty or Nothing sOid
            ' skips everything and keeps the old value.
            Dim mono As Boolean = False

            If Not sOid Is Nothing AndAlso sOid.Length > 0 Then
                Try
                    Dim i As Integer
                    For i = 0 To mySysOidTblIsPoseidon.Length - 1
                        ' Once a pattern matches, mono stays True and each later loop exits after
                        ' its first test, so the result is True if any entry of any table matches.
                        ' For example, 1.3.6.1.4.1.18334.1.2.1.2.1.123.3.4 matches an entry of
                        ' mySysOidTblIsPoseidon, while 1.3.6.1.4.1.18334.1.1.1.2.1.150.2 matches
                        ' none and gives False.
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + mySysOidTblIsPoseidon(i) + "$") Then
                            mono = True
                        End If
                        If mono Then Exit For
                    Next
                    For i = 0 To mySysOidTblIsZeusBK.Length - 1
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + mySysOidTblIsZeusBK(i) + "$") Then
                            mono = True
                        End If
                        If mono Then Exit For
                    Next
                    For i = 0 To mySysOidTblIsMinervaDRAVATRO.Length - 1
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + mySysOidTblIsMinervaDRAVATRO(i) + "$") Then
                            mono = True
                        End If
                        If mono Then Exit For
                    Next
                    For i = 0 To mySysOidTblIsZeusDRAVATRO.Length - 1
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + mySysOidTblIsZeusDRAVATRO(i) + "$") Then
                            mono = True
                        End If
                        If mono Then Exit For
                    Next
                    ' This line is reached only when every IsMatch call succeeded; if one throws,
                    ' the empty Catch skips the assignment and the old flag stays.
                    myMonoMachine = mono
                Catch ex As Exception
                End Try
            End If
        End Sub
#End Region

    End Class


    ''' <summary>
    ''' A typed wrapper over CollectionBase's inner list. Items are stored as Object and cast back
    ''' to CDevice on read, and the XmlType attribute puts the list in the same DataObject XML
    ''' namespace as CDevice.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits System.Collections.CollectionBase
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' index must lie between 0 and Count - 1, or the underlying list throws; the getter casts
        ''' the stored Object back to CDevice.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                Return CType(List.Item(index), CDevice)
            End Get
            Set(ByVal Value As CDevice)
                List.Item(index) = Value
            End Set
        End Property

        Function Add(ByVal value As CDevice) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains rely on the list's Object.Equals, which CDevice does not
        ''' override, so they find the same instance only, not an equal copy.
        ''' </summary>
        Function IndexOf(ByVal value As CDevice) As Integer
            Return (List.IndexOf(value))
        End Function

        Sub Insert(ByVal index As Integer, ByVal value As CDevice)
            List.Insert(index, value)
        End Sub

        Sub Remove(ByVal value As CDevice)
            List.Remove(value)
        End Sub

        Function Contains(ByVal value As CDevice) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Deep copy that keeps the same order by calling CDevice.Copy on each element, so a
        ''' Nothing element makes it throw.
        ''' </summary>
        Public Function Copy() As CDeviceList
            Dim objTo As New CDeviceList
            For nIdx As Integer = 0 To Me.Count - 1
                objTo.Add(Me.Item(nIdx).Copy())
            Next
            Copy = objTo
        End Function

        ''' <summary>
        ''' Nothing or a different Count gives False; otherwise elements are compared by position
        ''' with CDevice.Equals, so the same devices in a different order are unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If
            If Not (objInfo.Count = Me.Count) Then
                Return False
            End If
            For counter As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(counter).Equals(Me.Item(counter)) Then
                    Return False
                End If
            Next
            Return True

        End Function

    End Class

End Namespace
