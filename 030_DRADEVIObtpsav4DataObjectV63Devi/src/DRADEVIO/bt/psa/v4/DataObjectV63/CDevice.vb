' Holds one device record: identity strings (model name, host address, MAC address, SNMP
' sysObjectID, sysName, firmware version) and nested device-data, admin, version and constraint
' objects, all serialized by the XML serializer under the "DataObject" namespace. The constructor
' fills every member with an empty string or a fresh object. Copy and Equals walk the same members
' in the same order and expect none of the nested objects to be Nothing. Setting SysObjectId runs
' chkMono, which tests the OID against three pattern tables and caches the answer in
' IsMonoMachine, so that flag reflects only the last non-empty assignment. The lookup methods turn
' text from the primary DeviceData (and HDD presence from AdminDeviceInfo) into enum values, and
' most of them fall back to a fixed default on unknown text, while the IDevice count methods read
' only DeviceDataB02's address collections.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device
Imports System.Text.RegularExpressions
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV63
    ' <summary>
    ' デバイスを表すクラス
    ' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements DRADEVIO.bt.psa.v2.DataObject.IDevice 'BSAAEC-90 Add


        Private myModelName As String
        Private myHostAddress As String
        Private myMacAddress As String
        Private mySysObjectId As String
        Private mySysName As String
        Private myFWVersion As String 'BSAアプリ用
        ''' <summary>
        ''' Three separate CDeviceData instances: the area, Fls, fax and model lookups read only
        ''' myDeviceData, and the IDevice count methods read only myDeviceDataB02.
        ''' </summary>
        Private myDeviceData As Device.CDeviceData
        Private myDeviceDataB01 As Device.CDeviceData
        Private myDeviceDataB02 As Device.CDeviceData
        ''' <summary>
        ''' Supplies the HDD presence flag that GetMyModelType combines with the support-function
        ''' category.
        ''' </summary>
        Private myAdminDeviceInfo As Device.CDeviceAdminInfo
        Private myDeviceVersionInf As Device.CDeviceVersionInf
        ''' <summary>
        ''' Copy and Equals call into each of these nested members, so each one needs to hold an
        ''' object, as the constructor provides.
        ''' </summary>
        Private myConstraintsDataList As Device.CConstraintsDataList

        ''' <summary>モデル名</summary>
        Public Property ModelName() As String Implements IDevice.ModelName
            Get
                Return myModelName
            End Get
            Set(ByVal value As String)
                myModelName = value
            End Set
        End Property

        '20141201 CHANGED S
        ' ''' <summary>ホストアドレス</summary>
        Public Property HostAddress() As String Implements IDevice.HostAddress
            '20141201 CHANGED E
            Get
                Return myHostAddress
            End Get
            Set(ByVal value As String)
                myHostAddress = value
            End Set
        End Property

        ''' <summary>MAC Address</summary>
        Public Property MacAddress() As String Implements IDevice.MacAddress
            Get
                Return myMacAddress
            End Get
            Set(ByVal value As String)
                myMacAddress = value
            End Set
        End Property

        ''' <summary>sysObjectID</summary>
        Public Property SysObjectId() As String Implements IDevice.SysObjectId
            Get
                Return mySysObjectId
            End Get
            Set(ByVal Value As String)
                ' Runs before the value is stored so IsMonoMachine follows each non-empty
                ' assignment; a Nothing or empty value is stored but leaves the previous flag
                ' unchanged.
                chkMono(Value)
                mySysObjectId = Value
            End Set
        End Property

        ''' <summary>SysName</summary>
        Public Property SysName() As String Implements IDevice.SysName
            Get
                Return mySysName
            End Get
            Set(ByVal Value As String)
                mySysName = Value
            End Set
        End Property

        ''' <summary>Firmware Version</summary>BSAアプリ用()
        Public Property FWVersion() As String Implements IDevice.FWVersion
            Get
                Return myFWVersion
            End Get
            Set(ByVal Value As String)
                myFWVersion = Value
            End Set
        End Property

        ''' <summary>デバイス情報</summary>
        Public Property DeviceData() As Device.CDeviceData
            Get
                Return myDeviceData
            End Get
            Set(ByVal value As Device.CDeviceData)
                myDeviceData = value
            End Set
        End Property

        ''' <summary>デバイス情報</summary>
        Public Property DeviceDataB01() As Device.CDeviceData
            Get
                Return myDeviceDataB01
            End Get
            Set(ByVal value As Device.CDeviceData)
                myDeviceDataB01 = value
            End Set
        End Property

        ''' <summary>デバイス情報</summary>
        Public Property DeviceDataB02() As Device.CDeviceData
            Get
                Return myDeviceDataB02
            End Get
            Set(ByVal value As Device.CDeviceData)
                myDeviceDataB02 = value
            End Set
        End Property

        ''' <summary>Admin情報</summary>
        Public Property AdminDeviceInfo() As Device.CDeviceAdminInfo
            Get
                Return myAdminDeviceInfo
            End Get
            Set(ByVal value As Device.CDeviceAdminInfo)
                myAdminDeviceInfo = value
            End Set
        End Property

        ''' <summary>デバイスバージョン情報</summary>
        Public Property DeviceVersionInf() As Device.CDeviceVersionInf
            Get
                Return myDeviceVersionInf
            End Get
            Set(ByVal value As Device.CDeviceVersionInf)
                myDeviceVersionInf = value
            End Set
        End Property

        ''' <summary>デバイス・リンケージ情報</summary>
        Public Property ConstraintsDataList() As Device.CConstraintsDataList
            Get
                Return myConstraintsDataList
            End Get
            Set(ByVal value As Device.CConstraintsDataList)
                myConstraintsDataList = value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Fields are set directly rather than through the properties, so chkMono does not run
            ' here and IsMonoMachine keeps its initial True for a new device. Afterwards every
            ' member is non-Nothing, which Copy, Equals and the lookup methods depend on.
            myModelName = ""
            myHostAddress = ""
            myMacAddress = ""
            mySysObjectId = ""
            mySysName = ""
            myFWVersion = ""
            myDeviceData = New Device.CDeviceData
            myDeviceDataB01 = New Device.CDeviceData
            myDeviceDataB02 = New Device.CDeviceData
            myAdminDeviceInfo = New Device.CDeviceAdminInfo
            myDeviceVersionInf = New Device.CDeviceVersionInf
            myConstraintsDataList = New Device.CConstraintsDataList
        End Sub


        ''' <summary>
        ''' コピーを生成する
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDevice
            Dim objectCopy As CDevice = New CDevice
            With objectCopy
                ' Strings are immutable, so sharing them is fine. Because SysObjectId is assigned
                ' through its property, chkMono runs on the copy and rebuilds its IsMonoMachine
                ' flag instead of copying it.
                .ModelName = ModelName
                .HostAddress = HostAddress
                .MacAddress = MacAddress
                .SysObjectId = SysObjectId
                .SysName = SysName
                .FWVersion = FWVersion '#212 add
                ' Nested objects are duplicated with their own Copy methods, so the result shares
                ' no nested objects with the original; each source member must be non-Nothing at
                ' this point.
                .DeviceData = DeviceData.Copy()
                .DeviceDataB01 = DeviceDataB01.Copy()
                .DeviceDataB02 = DeviceDataB02.Copy()
                .AdminDeviceInfo = AdminDeviceInfo.Copy()
                .DeviceVersionInf = DeviceVersionInf.Copy()
                .ConstraintsDataList = ConstraintsDataList.Copy()
            End With
            Return objectCopy
        End Function

        ''' <summary>
        ''' 等価比較関数
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDevice) As Boolean
            ' objInfo must not be Nothing. Members are compared in the same order Copy uses, and
            ' the first mismatch returns False without checking the rest. IsMonoMachine is not
            ' compared because it is derived from SysObjectId.
            With objInfo
                ' String.Equals compares ordinally and with case, so "abc" and "ABC" count as
                ' different.
                If ModelName.Equals(.ModelName) = False Then
                    Return False
                End If
                If HostAddress.Equals(.HostAddress) = False Then
                    Return False
                End If
                If MacAddress.Equals(.MacAddress) = False Then
                    Return False
                End If
                If SysObjectId.Equals(.SysObjectId) = False Then
                    Return False
                End If
                If SysName.Equals(.SysName) = False Then
                    Return False
                End If
                If FWVersion.Equals(.FWVersion) = False Then
                    Return False
                End If
                If DeviceData.Equals(.DeviceData) = False Then
                    Return False
                End If
                If DeviceDataB01.Equals(.DeviceDataB01) = False Then
                    Return False
                End If
                If DeviceDataB02.Equals(.DeviceDataB02) = False Then
                    Return False
                End If
                If AdminDeviceInfo.Equals(.AdminDeviceInfo) = False Then
                    Return False
                End If
                If DeviceVersionInf.Equals(.DeviceVersionInf) = False Then
                    Return False
                End If
                If ConstraintsDataList.Equals(.ConstraintsDataList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Retrieve the Market Area
        ''' </summary>
        ''' <returns>The Market Area</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''    2010/02/26:Create
        ''' </history>
        Public Function WhatIsMyMarketArea() As Device.Common.CEnumDefine.MarketAreaType
            Dim strAreaText As String
            ' Reads the market-area text from the primary DeviceData only; DeviceDataB01 and
            ' DeviceDataB02 are not consulted.
            With Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
                strAreaText = .MarketArea
            End With

            If strAreaText = "Japan" Then
                Return Device.Common.CEnumDefine.MarketAreaType.Japan
            ElseIf strAreaText = "NorthAmerica" Then
                Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
            ElseIf strAreaText = "Europe" Then
                Return Device.Common.CEnumDefine.MarketAreaType.Europe
            Else
                ' Any unrecognized text, for example "Asia", maps to NorthAmerica rather than
                ' Japan.
                Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica 'default
            End If

        End Function

        ''' <summary>
        ''' Retrieve the Market Area2
        ''' </summary>
        ''' <returns>The Market Area2</returns>
        ''' <remarks>
        ''' Revisions:
        '''     2010/02/26    Created
        ''' </remarks>
        Public Function WhatIsMyMarketArea2() As Device.Common.CEnumDefine.MarketAreaType2
            Dim strAreaText As String
            ' Same source section as WhatIsMyMarketArea, but this reads the separate MarketArea2
            ' field, which has five extra values, Others1 through Others5.
            With Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
                strAreaText = .MarketArea2
            End With

            If strAreaText = "Japan" Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Japan
            ElseIf strAreaText = "NorthAmerica" Then
                Return Device.Common.CEnumDefine.MarketAreaType2.NorthAmerica
            ElseIf strAreaText = "Europe" Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Europe
            ElseIf strAreaText = "Others1" Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Others1
            ElseIf strAreaText = "Others2" Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Others2
            ElseIf strAreaText = "Others3" Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Others3
            ElseIf strAreaText = "Others4" Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Others4
            ElseIf strAreaText = "Others5" Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Others5
            Else
                'default
            End If

        End Function

        ''' <summary>
        ''' Retrieve the Fool's Cap format
        ''' </summary>
        ''' <returns>Fool's Cap format</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''   2010/02/26 Create
        ''' </history>
        Public Function WhatIsMyFoolsCap() As Device.Common.CEnumDefine.FoolsCapType
            Dim strFoolsCapType As String
            With Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
                ' The Fls text is matched exactly against the six names "Fls1" through "Fls6".
                strFoolsCapType = .Fls
            End With

            If strFoolsCapType = "Fls1" Then
                Return Device.Common.CEnumDefine.FoolsCapType.Fls1
            ElseIf strFoolsCapType = "Fls2" Then
                Return Device.Common.CEnumDefine.FoolsCapType.Fls2
            ElseIf strFoolsCapType = "Fls3" Then
                Return Device.Common.CEnumDefine.FoolsCapType.Fls3
            ElseIf strFoolsCapType = "Fls4" Then
                Return Device.Common.CEnumDefine.FoolsCapType.Fls4
            ElseIf strFoolsCapType = "Fls5" Then
                Return Device.Common.CEnumDefine.FoolsCapType.Fls5
            ElseIf strFoolsCapType = "Fls6" Then
                Return Device.Common.CEnumDefine.FoolsCapType.Fls6
            Else
                ' Any other text, for example "Fls7", is treated as Fls1.
                Return Device.Common.CEnumDefine.FoolsCapType.Fls1
            End If
        End Function


#Region " sysObjectID and HDD "

        ''' <summary>
        ''' Combines the support-function category with HDD presence. The numeric values are fixed,
        ''' so any code that stores or compares these as integers depends on this order.
        ''' </summary>
        Public Enum DeviceModelType
            S0_Solution_With_No_Hdd = 0
            S1_Solution_With_Hdd = 1
            P0_Performance_With_No_Hdd = 2
            P1_Performance_With_Hdd = 3
            Complete = 4
            Undetermine = 5
        End Enum
        ''' <summary>
        ''' Exact texts expected in SupportFunction.MfpEquipModel; they are compared with
        ''' String.Equals, so case matters.
        ''' </summary>
        Public Const Solution_Model As String = "Solution"
        Public Const Performance_Model As String = "Performance"
        Public Const Complete_Model As String = "Complete"
        Public Function GetMyModelType() As DeviceModelType
            Dim strModelCategory As String
            Dim bFlgHdd As Boolean

            ' Both inputs are read before branching. MfpEquipModel must not be Nothing because
            ' Equals is called on it.
            strModelCategory = Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.MfpEquipModel
            bFlgHdd = Me.AdminDeviceInfo.DevicePartStatus.Hdd.IsExist
            ' And evaluates both operands, which does no harm here because both are plain
            ' Booleans. Complete requires an HDD: a Complete model without one, or any other
            ' category text such as "Standard", gives Undetermine.
            If strModelCategory.Equals(Solution_Model) And bFlgHdd Then
                Return DeviceModelType.S1_Solution_With_Hdd
            ElseIf strModelCategory.Equals(Solution_Model) And bFlgHdd = False Then
                Return DeviceModelType.S0_Solution_With_No_Hdd
            ElseIf strModelCategory.Equals(Performance_Model) And bFlgHdd Then
                Return DeviceModelType.P1_Performance_With_Hdd
            ElseIf strModelCategory.Equals(Performance_Model) And bFlgHdd = False Then
                Return DeviceModelType.P0_Performance_With_No_Hdd
            ElseIf strModelCategory.Equals(Complete_Model) And bFlgHdd Then
                Return DeviceModelType.Complete
            Else
                Return DeviceModelType.Undetermine
            End If
        End Function

#End Region

        ''' <summary>
        ''' sysObjectID prefix that IsGeneric tests for.
        ''' </summary>
        Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"

        Public Function IsGeneric() As Boolean
            ' Plain text prefix test on the stored OID. For example,
            ' "1.3.6.1.4.1.18334.1.2.1.2.1.122.2.5" is generic, while
            ' "1.3.6.1.4.1.18334.1.1.1.2.1.122.2.5" is not.
            If mySysObjectId.StartsWith(sGenericSysOId) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Two-letter fax market codes in ascending order. FaxMarketArea_BSearch needs this order,
        ''' and WhatIsMyFaxMarketArea casts the found index straight to FaxMarketAreaType. So the
        ''' entries must line up one-to-one with that enum's numeric values, and a new code has to
        ''' go in its sorted position with the enum kept in step.
        ''' </summary>
        Dim FaxMarketAreaTbl As String() = {"AR", "AT", "AU", "BE", "BR", "CA", _
                                        "CH", "CN", "DE", "DK", "ES", "EU", _
                                        "FI", "FR", "GB", "HK", "IE", "IT", _
                                        "JP", "KR", "MY", "NL", "NO", "NZ", _
                                        "OT", "PH", "PL", "PT", "RU", "SA", _
                                        "SE", "SG", "TW", "US", "VN", "ZA"}

        ''' <summary>
        ''' Binary search over FaxMarketAreaTbl. It returns the index of an exact match, or -1 when
        ''' there is no match.
        ''' </summary>
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
            Dim iTop As Integer = 0
            Dim iBottom As Integer = FaxMarketAreaTbl.Length - 1
            Dim iMid As Integer
            Dim iRet As Integer

            ' Nothing or empty keys return -1 at once, without probing the table.
            If key Is Nothing OrElse key = "" Then
                Return -1
            End If

            Do While (iTop <= iBottom)
                ' "/" is floating-point division, and assigning the result to an Integer rounds
                ' half to even. With iTop 0 and iBottom 35, the midpoint 17.5 becomes 18, which is
                ' "JP", so looking up "JP" succeeds on the first probe.
                iMid = (iBottom + iTop) / 2
                ' String.Compare here is culture-sensitive and case-sensitive, so "jp" does not
                ' match "JP" and the search ends with -1.
                iRet = String.Compare(key, FaxMarketAreaTbl(iMid))
                If iRet = 0 Then
                    Return iMid
                ElseIf iRet > 0 Then
                    iTop = iMid + 1
                Else
                    iBottom = iMid - 1
                End If
            Loop

            Return -1

        End Function

        ''' <summary>
        ''' Retrieve the Fax Market Area
        ''' </summary>
        ''' <returns>The Fax Market Area</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''   2013/01/21 Create
        ''' </history>
        Public Function WhatIsMyFaxMarketArea() As Device.Common.CEnumDefine.FaxMarketAreaType
            Dim deviceGeneralInfo As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo   'CDeviceGeneralInfo
            Dim iIndex As Integer
            ' The code text comes from the primary DeviceData's general info.
            iIndex = FaxMarketArea_BSearch(deviceGeneralInfo.FaxMarketArea)
            If iIndex <> -1 Then
                Return CType(iIndex, Device.Common.CEnumDefine.FaxMarketAreaType)
            End If

            ' A code absent from the table, for example "XX", falls back to JP.
            Return Device.Common.CEnumDefine.FaxMarketAreaType.JP
        End Function

        ''' <summary>
        ''' The class reaches ICloneable through IDevice. Cloning is the same deep copy as Copy,
        ''' returned as Object.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Copy()
        End Function

        Public Function Key() As String Implements IDevice.Key
            ' Fixed identifier for this data-object family; it is the same for every instance
            ' regardless of contents.
            Return "DataObjectV63"
        End Function

        Public Function GetAbbrCount() As Integer Implements IDevice.GetAbbrCount
            ' Each link in the chain is checked so that a missing part never throws. When any link
            ' is Nothing, the function ends without a Return and yields Integer's default value,
            ' 0.
            If Not Me.DeviceDataB02 Is Nothing AndAlso _
                Not Me.DeviceDataB02.Address Is Nothing AndAlso _
                Not Me.DeviceDataB02.Address.AbbrCollection Is Nothing Then
                Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount
            End If
        End Function

        Public Function GetGroupAbbrCount() As Integer Implements IDevice.GetGroupAbbrCount
            ' Same guarded pattern as GetAbbrCount, reading the group collection; the result is 0
            ' when any link is Nothing.
            If Not Me.DeviceDataB02 Is Nothing AndAlso _
                Not Me.DeviceDataB02.Address Is Nothing AndAlso _
                Not Me.DeviceDataB02.Address.GroupAbbrCollection Is Nothing Then
                Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount
            End If
        End Function

        Public Function GetProgramKeyCount() As Integer Implements IDevice.GetProgramKeyCount
            ' Same guarded pattern again, for the program-key collection.
            If Not Me.DeviceDataB02 Is Nothing AndAlso _
                Not Me.DeviceDataB02.Address Is Nothing AndAlso _
                Not Me.DeviceDataB02.Address.ProgramKeyCollection Is Nothing Then
                Return Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount
            End If
        End Function


        'sysoid
        Dim mySysOidTblIsZeusBK As String() = {"1.3.6.1.4.1.18334.1.1.1.2.1.101.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.101.3.*", "1.3.6.1.4.1.18334.1.1.1.2.1.102.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.102.3.*", "1.3.6.1.4.1.18334.1.1.1.2.1.108.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.108.3.*", "1.3.6.1.4.1.18334.1.1.1.2.1.109.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.109.3.*", "1.3.6.1.4.1.18334.1.1.1.2.1.110.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.110.3.*", "1.3.6.1.4.1.18334.1.1.1.2.1.111.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.111.3.*", "1.3.6.1.4.1.18334.1.1.1.2.1.112.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.112.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.101.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.101.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.102.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.102.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.108.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.108.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.109.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.109.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.110.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.110.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.111.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.111.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.112.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.112.3.*"}    'Kamome, Zeus_BK, Zeus-Si
        ''' <summary>
        ''' Each entry in these tables becomes an anchored regular expression in chkMono. There,
        ''' every "." matches any character, and the trailing ".*" accepts any suffix, including
        ''' none.
        ''' </summary>
        Dim mySysOidTblIsPoseidon As String() = {"1.3.6.1.4.1.18334.1.1.1.2.1.122.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.122.3.*", "1.3.6.1.4.1.18334.1.1.1.2.1.123.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.123.3.*", "1.3.6.1.4.1.18334.1.1.1.2.1.124.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.124.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.122.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.122.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.123.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.123.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.124.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.124.3.*"}  'Pallas, Poseidon-Si
        Dim mySysOidTblIsMinervaDRAVATRO As String() = {"1.3.6.1.4.1.18334.1.1.1.2.1.139.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.139.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.139.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.139.3.*", "1.3.6.1.4.1.18334.1.1.1.2.1.140.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.140.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.140.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.140.3.*", "1.3.6.1.4.1.18334.1.1.1.2.1.141.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.141.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.141.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.141.3.*"}   'Minerva-DRAVATRO 20161101 add
        ''' <summary>
        ''' Starts as True and is changed only by chkMono, so a device whose sysObjectID was never
        ''' set to a non-empty value reports True.
        ''' </summary>
        Private myMonoMachine As Boolean = True
        ''' <summary>
        ''' Left out of the XML. After deserialization the flag is rebuilt, because the serializer
        ''' sets SysObjectId through its property, which runs chkMono.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsMonoMachine() As Boolean
            Get
                Return myMonoMachine
            End Get
        End Property
        ''' <summary>
        ''' Sets myMonoMachine to whether sOid matches any pattern in the three tables, each wrapped
        ''' as "^pattern$".
        ''' </summary>
        Public Sub chkMono(ByVal sOid As String)
            If sOid IsNot Nothing AndAlso sOid.Length > 0 Then
                Dim blnFound As Boolean = False
                Try
                    Dim ix As Integer
                    For ix = 0 To mySysOidTblIsPoseidon.Length - 1
                        ' Example: "1.3.6.1.4.1.18334.1.1.1.2.1.122.2.5" matches the first entry
                        ' of mySysOidTblIsPoseidon, so blnFound becomes True and this loop exits.
                        If Regex.IsMatch(sOid, "^" & mySysOidTblIsPoseidon(ix) & "$") Then
                            blnFound = True
                        End If
                        If blnFound Then Exit For
                    Next
                    ' Once blnFound is True, each later loop still runs one IsMatch and then exits
                    ' on its first pass; nothing inside the Try sets the flag back to False.
                    For ix = 0 To mySysOidTblIsZeusBK.Length - 1
                        If Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusBK(ix) & "$") Then
                            blnFound = True
                        End If
                        If blnFound Then Exit For
                    Next
                    For ix = 0 To mySysOidTblIsMinervaDRAVATRO.Length - 1
                        If Regex.IsMatch(sOid, "^" & mySysOidTblIsMinervaDRAVATRO(ix) & "$") Then
                            blnFound = True
                        End If
                        If blnFound Then Exit For
                    Next

                    ' Reached only when every match call completed. An exception skips this line,
                    ' which leaves the previous flag in place.
                    myMonoMachine = blnFound
                Catch ex As Exception
                End Try
            End If
        End Sub


    End Class

End Namespace
