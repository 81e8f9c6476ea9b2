' Holds one device's identity (model name, host and MAC address, sysObjectID, system name,
' firmware version) and its data pages, and answers questions about the device from them.
' Assigning SysObjectId runs chkMono, which matches the OID against regex tables and caches the
' result behind IsMonoMachine. IsSolrovikSDevice, IsA4Device and IsGeneric instead test the stored
' OID again on every call. Market area, fax market area, foolscap and model type are mapped from
' strings in the main DeviceData page, plus the HDD flag in AdminDeviceInfo, and each falls back
' when the text is unknown; the address-book counts come from DeviceDataB02. Copy and Equals visit
' the same fields in the same order, so a field added to the class needs a line in each.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Collections

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV613
''' <summary>
''' XmlType puts the serialized type in the "DataObject" XML namespace; the public read/write
''' properties below form its XML content.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
Public Class CDevice
    Implements IDevice

    ' [Constant of enumrator for DeviceModelType]
    Public Enum DeviceModelType

        'Decription  : Solution Device Without HDD
        S0_Solution_With_No_Hdd = 0

        'Decription  : Solution Device With HDD
        S1_Solution_With_Hdd

        'Decription  : Performance Device Without HDD
        P0_Performance_With_No_Hdd

        'Decription  : Performance Device With HDD
        P1_Performance_With_Hdd

        'Decription  : Complete Spec
        Complete

        'Decription  : Undetermined
        Undetermine

        ' The models plug-in 176's program-key lists tell apart; GetMyModelType gives none of
        ' them, since the device data does not name them.
        MONO_425
        MONO_427
        BII_GA_MONOModel

    End Enum

''' <summary>
''' Prefix that IsGeneric tests with StartsWith. For example, "1.3.6.1.4.1.18334.1.2.1.2.1.150.2.1"
''' begins with it and counts as generic, while "1.3.6.1.4.1.18334.1.1.1.2.1.150.2.1" does not.
''' </summary>
Private Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"

#Region "#### Constant Definition ####"

    ' [Constant for Device Model Information keeps in ModelList.xml]
    Public Const Solution_Model As String = "Solution"
    ''' <summary>
    ''' GetMyModelType compares MfpEquipModel against these three strings with String.Equals, which
    ''' is ordinal and case-sensitive, so any other spelling ends in Undetermine.
    ''' </summary>
    Public Const Performance_Model As String = "Performance"
    Public Const Complete_Model As String = "Complete"

#End Region

#Region "#### Member Variables ####"

    Private myModelName As String = ""               ' Model Name
    Private myHostAddress As String = ""             ' Host Address
    Private myMacAddress As String = ""              ' MAC Address
    ''' <summary>
    ''' IsGeneric, IsSolrovikSDevice and IsA4Device read this on every call; the SysObjectId setter
    ''' also refreshes myMonoMachine through chkMono.
    ''' </summary>
    Private mySysObjectId As String = ""             ' SysOId
    Private mySysName As String = ""                 ' Sysname
    Private myFWVersion As String = ""               ' Fircmware version
    ''' <summary>
    ''' The main page. Market area, fax market area, foolscap code, kernel version and the
    ''' equip-model level are all read through its DeviceAdminSetting chain, so that chain must be
    ''' populated before those queries run. IsSolrovikSDevice is the one exception, because it
    ''' catches the error.
    ''' </summary>
    Private myDeviceData As New DataObjectV613.Device.CDeviceData           ' Device Data
    Private myDeviceDataB01 As New DataObjectV613.Device.CDeviceData           ' Device Data Page 1
    ''' <summary>
    ''' Page 2 holds the Address collections that GetAbbrCount, GetGroupAbbrCount and
    ''' GetProgramKeyCount count.
    ''' </summary>
    Private myDeviceDataB02 As New DataObjectV613.Device.CDeviceData           ' Device Data Page 2
    ''' <summary>
    ''' Supplies DevicePartStatus.Hdd.IsExist, the HDD half of GetMyModelType's decision.
    ''' </summary>
    Private myAdminDeviceInfo As New DataObjectV613.Device.CDeviceAdminInfo           ' Admin Device Info
    Private myDeviceVersionInf As New DataObjectV613.Device.CDeviceVersionInf ' Version Information
    Private myConstraintsDataList As New DataObjectV613.Device.CConstraintsDataList  ' Constraints Data List

    Private myIsVLANEnable As Boolean = False                                                       ' If this is True, VLAN is Enabled. Then we will check two data page(NW1 and NW2) for backup.
    ''' <summary>
    ''' VLAN counterparts of the three pages above. Copy and Equals handle them like the others, but
    ''' the derived queries in this class read only the non-VLAN pages, whatever IsVLANEnable says.
    ''' </summary>
    Private myDeviceDataVLAN As New DataObjectV613.Device.CDeviceData           ' Device Data
    Private myDeviceDataB01VLAN As New DataObjectV613.Device.CDeviceData        ' Device Data Page 1
    Private myDeviceDataB02VLAN As New DataObjectV613.Device.CDeviceData        ' Device Data Page 2

    ''' <summary>
    ''' Must stay sorted in String.Compare order because FaxMarketArea_BSearch binary-searches it.
    ''' Each entry's index is also returned as a FaxMarketAreaType value, so inserting or reordering
    ''' a code shifts every value after it. The 36 entries put "AR" at 0, "JP" at 18 and "ZA" at 35.
    ''' </summary>
    Private FaxMarketAreaTbl() As String = New String() {"AR", "AT", "AU", "BE", "BR", "CA", "CH", "CN", _
                                                         "DE", "DK", "ES", "EU", "FI", "FR", "GB", "HK", _
                                                         "IE", "IT", "JP", "KR", "MY", "NL", "NO", "NZ", _
                                                         "OT", "PH", "PL", "PT", "RU", "SA", "SE", "SG", _
                                                         "TW", "US", "VN", "ZA"}
#End Region

#Region "#### Constant Definition ####"

    Public Const NETWORKTYPE_NW1 As String = "NW1"
    Public Const NETWORKTYPE_NW2 As String = "NW2"
#End Region


#Region "#### Properties ####"


    Public Property ModelName() As String Implements IDevice.ModelName
        Get
            Return myModelName
        End Get
        Set(ByVal Value As String)
            myModelName = Value
        End Set
    End Property

    Public Property HostAddress() As String Implements IDevice.HostAddress
        Get
            Return myHostAddress
        End Get
        Set(ByVal Value As String)
            myHostAddress = Value
        End Set
    End Property

    Public Property MacAddress() As String Implements IDevice.MacAddress
        Get
            Return myMacAddress
        End Get
        Set(ByVal Value As String)
            myMacAddress = Value
        End Set
    End Property

    Public Property SysObjectId() As String Implements IDevice.SysObjectId
        Get
            Return mySysObjectId
        End Get
        Set(ByVal Value As String)
            ' chkMono looks only at Value. An empty or Nothing OID leaves IsMonoMachine at its
            ' previous value, which is True for a new instance.
            chkMono(Value)
            mySysObjectId = Value
        End Set
    End Property

    Public Property SysName() As String Implements IDevice.SysName
        Get
            Return mySysName
        End Get
        Set(ByVal Value As String)
            mySysName = Value
        End Set
    End Property

    Public Property FWVersion() As String Implements IDevice.FWVersion
        Get
            Return myFWVersion
        End Get
        Set(ByVal Value As String)
            myFWVersion = Value
        End Set
    End Property


    Public Property DeviceData() As DataObjectV613.Device.CDeviceData
        Get
            Return myDeviceData
        End Get
        Set(ByVal Value As DataObjectV613.Device.CDeviceData)
            myDeviceData = Value
        End Set
    End Property


    Public Property DeviceDataB01() As DataObjectV613.Device.CDeviceData
        Get
            Return myDeviceDataB01
        End Get
        Set(ByVal Value As DataObjectV613.Device.CDeviceData)
            myDeviceDataB01 = Value
        End Set
    End Property

    Public Property DeviceDataB02() As DataObjectV613.Device.CDeviceData
        Get
            Return myDeviceDataB02
        End Get
        Set(ByVal Value As DataObjectV613.Device.CDeviceData)
            myDeviceDataB02 = Value
        End Set
    End Property

    Public Property AdminDeviceInfo() As DataObjectV613.Device.CDeviceAdminInfo
        Get
            Return myAdminDeviceInfo
        End Get
        Set(ByVal Value As DataObjectV613.Device.CDeviceAdminInfo)
            myAdminDeviceInfo = Value
        End Set
    End Property

    Public Property DeviceVersionInf() As DataObjectV613.Device.CDeviceVersionInf
        Get
            Return myDeviceVersionInf
        End Get
        Set(ByVal Value As DataObjectV613.Device.CDeviceVersionInf)
            myDeviceVersionInf = Value
        End Set
    End Property

    Public Property ConstraintsDataList() As DataObjectV613.Device.CConstraintsDataList
        Get
            Return myConstraintsDataList
        End Get
        Set(ByVal Value As DataObjectV613.Device.CConstraintsDataList)
            myConstraintsDataList = Value
        End Set
    End Property

    ''' <summary>
    ''' Only stored, copied and compared here; no method in this class branches on it.
    ''' </summary>
    Public Property IsVLANEnable() As Boolean
        Get
            Return myIsVLANEnable
        End Get
        Set(ByVal Value As Boolean)
            myIsVLANEnable = Value
        End Set
    End Property

    Public Property DeviceDataVLAN() As DataObjectV613.Device.CDeviceData
        Get
            Return myDeviceDataVLAN
        End Get
        Set(ByVal Value As DataObjectV613.Device.CDeviceData)
            myDeviceDataVLAN = Value
        End Set
    End Property


    Public Property DeviceDataB01VLAN() As DataObjectV613.Device.CDeviceData
        Get
            Return myDeviceDataB01VLAN
        End Get
        Set(ByVal Value As DataObjectV613.Device.CDeviceData)
            myDeviceDataB01VLAN = Value
        End Set
    End Property

    Public Property DeviceDataB02VLAN() As DataObjectV613.Device.CDeviceData
        Get
            Return myDeviceDataB02VLAN
        End Get
        Set(ByVal Value As DataObjectV613.Device.CDeviceData)
            myDeviceDataB02VLAN = Value
        End Set
    End Property
#End Region

#Region "#### Methods ####"


    ''' <summary>
    ''' Builds a new CDevice and fills it through the public setters, calling Copy on each nested
    ''' part; a Nothing part makes its Copy call throw. Because SysObjectId goes through its setter,
    ''' the copy's mono flag is recomputed from the OID rather than carried over, and an empty OID
    ''' leaves the copy at the default True.
    ''' </summary>
    Public Function Copy() As CDevice

        Dim objDevice As New CDevice

        With Me

            objDevice.ModelName = .ModelName
            objDevice.HostAddress = .HostAddress
            objDevice.MacAddress = .MacAddress
            objDevice.SysObjectId = .SysObjectId
            objDevice.SysName = .SysName
            objDevice.FWVersion = .FWVersion
            objDevice.DeviceData = .DeviceData.Copy
            objDevice.DeviceDataB01 = .DeviceDataB01.Copy
            objDevice.DeviceDataB02 = .DeviceDataB02.Copy
            objDevice.AdminDeviceInfo = .AdminDeviceInfo.Copy
            objDevice.DeviceVersionInf = .DeviceVersionInf.Copy
            objDevice.ConstraintsDataList = .ConstraintsDataList.Copy
            objDevice.IsVLANEnable = .IsVLANEnable
            objDevice.DeviceDataVLAN = .DeviceDataVLAN.Copy
            objDevice.DeviceDataB01VLAN = .DeviceDataB01VLAN.Copy
            objDevice.DeviceDataB02VLAN = .DeviceDataB02VLAN.Copy
        End With

        Return objDevice

    End Function


    ''' <summary>
    ''' Compares field by field in Copy's order and returns False at the first difference. Strings
    ''' use ordinal String.Equals and nested parts use their own Equals; the cached mono flag is
    ''' left out because it follows SysObjectId. objInfo must not be Nothing, since the first
    ''' .ModelName read would throw. As an Overloads member it is chosen only when the argument is
    ''' typed CDevice, and Object.Equals(Object) keeps its default behavior.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDevice) As Boolean

        Dim objDevInfo As CDevice

        objDevInfo = objInfo
        With objDevInfo

            If Not myModelName.Equals(.ModelName) Then
                Return False
            End If

            If Not myHostAddress.Equals(.HostAddress) Then
                Return False
            End If

            If Not myMacAddress.Equals(.MacAddress) Then
                Return False
            End If

            If Not mySysObjectId.Equals(.SysObjectId) Then
                Return False
            End If

            If Not mySysName.Equals(.SysName) Then
                Return False
            End If


            If Not myFWVersion.Equals(.FWVersion) Then
                Return False
            End If

            If Not myDeviceData.Equals(.DeviceData) Then
                Return False
            End If

            If Not myDeviceDataB01.Equals(.DeviceDataB01) Then
                Return False
            End If

            If Not myDeviceDataB02.Equals(.DeviceDataB02) Then
                Return False
            End If

            If Not myAdminDeviceInfo.Equals(.AdminDeviceInfo) Then
                Return False
            End If

            If Not myDeviceVersionInf.Equals(.DeviceVersionInf) Then
                Return False
            End If

            If Not myConstraintsDataList.Equals(.ConstraintsDataList) Then
                Return False
            End If

            If Not myIsVLANEnable.Equals(.IsVLANEnable) Then
                Return False
            End If

            If Not myDeviceDataVLAN.Equals(.DeviceDataVLAN) Then
                Return False
            End If

            If Not myDeviceDataB01VLAN.Equals(.DeviceDataB01VLAN) Then
                Return False
            End If

            If Not myDeviceDataB02VLAN.Equals(.DeviceDataB02VLAN) Then
                Return False
            End If
        End With

        objDevInfo = Nothing
        Return True

    End Function

    ' Return Market Area information for Device
    ' 
    Public Function WhatIsMyMarketArea() As DataObjectV613.Device.Common.CEnumDefine.MarketAreaType
        ' Only the three exact strings map to their own values. Any other text, including empty,
        ' is treated as NorthAmerica.
        Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
            Case "Japan"
                Return DataObjectV613.Device.Common.CEnumDefine.MarketAreaType.Japan
            Case "NorthAmerica"
                Return DataObjectV613.Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
            Case "Europe"
                Return DataObjectV613.Device.Common.CEnumDefine.MarketAreaType.Europe
            Case Else
                Return DataObjectV613.Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
        End Select

    End Function

    ''' <summary>
    ''' Drops the last two characters of SysObjectId and looks up the rest in SolrovikSSysOIDTable.
    ''' For example, "1.3.6.1.4.1.18334.1.1.1.2.1.10017.2.4" becomes "...10017.2" and matches. A
    ''' last arc of two or more digits leaves a trailing digit or dot, so then no entry matches.
    ''' </summary>
    Public Function IsSolrovikSDevice() As Boolean

        Dim tmpSysOidTbl As New ArrayList

        Try
            ' The table is copied into a new ArrayList on each call so that Contains can be used;
            ' Contains compares with Equals, so the trimmed OID must match an entry exactly.
            tmpSysOidTbl.AddRange(SolrovikSSysOIDTable)

            ' Check SysOid
            If tmpSysOidTbl.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) = True Then
                Return True
            End If

            '  Bug.26955 Buttons are disabled on common function settings (Add, Increase, and Decrease of Sort Order' buttons) 
            If "Ver_4_2_8".Equals(Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.KernelVersion) Then
                ' The kernel version marks the device as SolrovikS even when the sysObjectID does
                ' not. This test is skipped when the trim above throws, and a missing settings
                ' object here also ends in False.
                Return True
            End If

            Return False

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Both the LorrelorRENNEVO and the SolrovikS tables count as A4, so every SolrovikS device is also an A4
    ''' device.
    ''' </summary>
    Public Function IsA4Device() As Boolean
        ' Uses the same trimmed key as IsSolrovikSDevice, checked against the LorrelorRENNEVO list
        ' and then the SolrovikS list. The kernel-version test is not repeated here, so a device
        ' that IsSolrovikSDevice accepts only through "Ver_4_2_8" returns False from this method.
        Dim tmpSysOidTbl As New ArrayList
        Dim tmpSysOidTblForSolrovikS As New ArrayList
        Try
            ' Uses the same two-character trim as IsSolrovikSDevice. Any exception, including one
            ' from an empty SysObjectId, returns False.
            tmpSysOidTbl.AddRange(LorrelorRENNEVOSysOIDTable)
            tmpSysOidTblForSolrovikS.AddRange(SolrovikSSysOIDTable)

            ' Check SysOid for LorrelorRENNEVO
            If tmpSysOidTbl.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) = True Then
                Return True
            End If

            ' Check SysOid for SolrovikS
            If tmpSysOidTblForSolrovikS.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) = True Then
                Return True
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' Return detail information on Market Area for Device
    ' 
    Public Function WhatIsMyMarketArea2() As DataObjectV613.Device.Common.CEnumDefine.MarketAreaType2
        ' Maps eight known strings. There is no Case Else, so any other text reaches End Function
        ' without a Return and yields MarketAreaType2's zero value; this differs from
        ' WhatIsMyMarketArea's explicit NorthAmerica fallback.
        Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2
            Case "Japan"
                Return DataObjectV613.Device.Common.CEnumDefine.MarketAreaType2.Japan
            Case "NorthAmerica"
                Return DataObjectV613.Device.Common.CEnumDefine.MarketAreaType2.NorthAmerica
            Case "Europe"
                Return DataObjectV613.Device.Common.CEnumDefine.MarketAreaType2.Europe
            Case "Others1"
                Return DataObjectV613.Device.Common.CEnumDefine.MarketAreaType2.Others1
            Case "Others2"
                Return DataObjectV613.Device.Common.CEnumDefine.MarketAreaType2.Others2
            Case "Others3"
                Return DataObjectV613.Device.Common.CEnumDefine.MarketAreaType2.Others3
            Case "Others4"
                Return DataObjectV613.Device.Common.CEnumDefine.MarketAreaType2.Others4
            Case "Others5"
                Return DataObjectV613.Device.Common.CEnumDefine.MarketAreaType2.Others5
        End Select

    End Function

    ' Return foolscap type for Device
    Public Function WhatIsMyFoolsCap() As DataObjectV613.Device.Common.CEnumDefine.FoolsCapType
        ' "Fls1" to "Fls6" map by name. Any other text, Nothing included, falls back to Fls1.
        Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
            Case "Fls1"
                Return DataObjectV613.Device.Common.CEnumDefine.FoolsCapType.Fls1
            Case "Fls2"
                Return DataObjectV613.Device.Common.CEnumDefine.FoolsCapType.Fls2
            Case "Fls3"
                Return DataObjectV613.Device.Common.CEnumDefine.FoolsCapType.Fls3
            Case "Fls4"
                Return DataObjectV613.Device.Common.CEnumDefine.FoolsCapType.Fls4
            Case "Fls5"
                Return DataObjectV613.Device.Common.CEnumDefine.FoolsCapType.Fls5
            Case "Fls6"
                Return DataObjectV613.Device.Common.CEnumDefine.FoolsCapType.Fls6
            Case Else
                Return DataObjectV613.Device.Common.CEnumDefine.FoolsCapType.Fls1
        End Select
    End Function

    ' Return Model Type of Device
    '
    '   S0 Solution Device with No HDD.
    '   S1 Solution Device with HDD.
    '   P0 Performance Device with no HDD.
    '   P1 Performance Device with HDD.
    '
    Public Function GetMyModelType() As DeviceModelType

        Dim sModelLevel As String
        Dim bHddExist As Boolean

        ' Both reads walk nested members unchecked, so SupportFunction and the Hdd part must
        ' exist. A Nothing MfpEquipModel would also throw at the .Equals calls below.
        sModelLevel = DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.MfpEquipModel
        bHddExist = AdminDeviceInfo.DevicePartStatus.Hdd.IsExist

        ' The branches test the level first and then the HDD flag. For example, "Performance" with
        ' no HDD passes both Solution tests and returns P0. "Complete" counts only with an HDD, so
        ' "Complete" without one, or any unknown level, gives Undetermine.
        If sModelLevel.Equals(Solution_Model) And bHddExist = True Then
            Return DeviceModelType.S1_Solution_With_Hdd
        ElseIf sModelLevel.Equals(Solution_Model) And bHddExist = False Then
            Return DeviceModelType.S0_Solution_With_No_Hdd
        ElseIf sModelLevel.Equals(Performance_Model) And bHddExist = True Then
            Return DeviceModelType.P1_Performance_With_Hdd
        ElseIf sModelLevel.Equals(Performance_Model) And bHddExist = False Then
            Return DeviceModelType.P0_Performance_With_No_Hdd
        ElseIf sModelLevel.Equals(Complete_Model) And bHddExist = True Then
            Return DeviceModelType.Complete
        Else
            Return DeviceModelType.Undetermine
        End If

    End Function


    ''' <summary>
    ''' Reads the field directly: the default empty string returns False, and a SysObjectId set to
    ''' Nothing would throw here.
    ''' </summary>
    Public Function IsGeneric() As Boolean
        If Me.mySysObjectId.StartsWith(sGenericSysOId) Then
            Return True
        End If

        Return False
    End Function


    ''' <summary>
    ''' Binary search with String.Compare that returns the matching index, or -1 for a Nothing,
    ''' empty or absent key. Because mid is computed with /, the Double average is rounded back to
    ''' Integer using banker's rounding; (0+35)/2 = 17.5 becomes 18, which still lies between low
    ''' and high, so each pass narrows the range. Tracing "US": mid 18 "JP", then 27 "PT", 32 "TW",
    ''' 34 "VN", and finally 33 "US", which is returned.
    ''' </summary>
    Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer

        Dim low As Integer = 0
        Dim high As Integer = FaxMarketAreaTbl.Length - 1
        Dim mid As Integer, flag As Integer

        If key Is Nothing OrElse key = "" Then
            Return -1
        End If

        While low <= high
            mid = (high + low) / 2
            flag = String.Compare(key, FaxMarketAreaTbl(mid))
            If flag = 0 Then
                Return mid
            ElseIf flag > 0 Then
                low = mid + 1
            Else
                high = mid - 1
            End If
        End While

        Return -1
    End Function

    Public Function WhatIsMyFaxMarketArea() As DataObjectV613.Device.Common.CEnumDefine.FaxMarketAreaType

        Dim devProp As DataObjectV613.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
        devProp = Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo

        ' The index itself is returned as the enum value through an implicit Integer-to-enum
        ' conversion, so the table order defines the mapping. A code not in the table, or an empty
        ' or Nothing code, gives JP.
        Dim result As Integer = FaxMarketArea_BSearch(devProp.FaxMarketArea)

        If Not (result = -1) Then
            Return result
        End If

        Return DataObjectV613.Device.Common.CEnumDefine.FaxMarketAreaType.JP

    End Function

    ''' <summary>
    ''' Shadows hides any inherited Clone. The IDevice contract is met with a full Copy, returned as
    ''' Object, so callers cast it back to CDevice.
    ''' </summary>
    Public Shadows Function Clone() As Object Implements IDevice.Clone
        Return Me.Copy()
    End Function

    ''' <summary>
    ''' Returns the same constant for every instance, so it identifies this class's data set rather
    ''' than a particular device.
    ''' </summary>
    Public Function Key() As String Implements IDevice.Key
        Return "DataObjectV613"
    End Function

    ''' <summary>
    ''' Each link of DeviceDataB02.Address.AbbrCollection is tested with AndAlso before it is used.
    ''' If any link is Nothing, no Return runs and the function yields Integer's default of 0.
    ''' </summary>
    Public Function GetAbbrCount() As Integer Implements IDevice.GetAbbrCount
        If Not Me.DeviceDataB02 Is Nothing AndAlso _
           Not Me.DeviceDataB02.Address Is Nothing AndAlso _
           Not Me.DeviceDataB02.Address.AbbrCollection Is Nothing Then
            Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount
        End If
    End Function

    ''' <summary>
    ''' Same guard as GetAbbrCount, applied to GroupAbbrCollection; a missing link gives 0.
    ''' </summary>
    Public Function GetGroupAbbrCount() As Integer Implements IDevice.GetGroupAbbrCount
        If Not Me.DeviceDataB02 Is Nothing AndAlso _
           Not Me.DeviceDataB02.Address Is Nothing AndAlso _
           Not Me.DeviceDataB02.Address.GroupAbbrCollection Is Nothing Then
            Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount
        End If
    End Function

    ''' <summary>
    ''' Same guard again, applied to ProgramKeyCollection; a missing link gives 0.
    ''' </summary>
    Public Function GetProgramKeyCount() As Integer Implements IDevice.GetProgramKeyCount
        If Not DeviceDataB02 Is Nothing AndAlso _
           Not DeviceDataB02.Address Is Nothing AndAlso _
           Not DeviceDataB02.Address.ProgramKeyCollection Is Nothing Then
            Return DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount
        End If
    End Function
    ''' <summary>
    ''' Exact OIDs without their last arc, which IsA4Device compares against after trimming two
    ''' characters from SysObjectId. Each model number appears under both the 18334.1.1 and the
    ''' 18334.1.2 branch.
    ''' </summary>
    Private Shared LorrelorRENNEVOSysOIDTable() As String = New String() { _
        "1.3.6.1.4.1.18334.1.1.1.2.1.150.2", "1.3.6.1.4.1.18334.1.2.1.2.1.150.2", _
        "1.3.6.1.4.1.18334.1.1.1.2.1.151.2", "1.3.6.1.4.1.18334.1.2.1.2.1.151.2", _
        "1.3.6.1.4.1.18334.1.1.1.2.1.149.2", "1.3.6.1.4.1.18334.1.2.1.2.1.149.2"}

    ''' <summary>
    ''' Exact trimmed OIDs used by IsSolrovikSDevice and IsA4Device. The same four values, with a
    ''' trailing .*, make up mySysOidTblSolrovikS for chkMono.
    ''' </summary>
    Private Shared SolrovikSSysOIDTable() As String = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.10017.2", _
                                                                  "1.3.6.1.4.1.18334.1.2.1.2.1.10017.2", _
                                                                  "1.3.6.1.4.1.18334.1.1.1.2.1.10018.2", _
                                                                  "1.3.6.1.4.1.18334.1.2.1.2.1.10018.2"}

    ''' <summary>
    ''' Regex patterns for chkMono, which anchors each one with ^ and $, so the trailing .* lets any
    ''' arcs follow the listed prefix. For example, "1.3.6.1.4.1.18334.1.1.1.2.1.101.2.7" matches
    ''' the first entry. This table and the next three are instance fields, so each CDevice holds
    ''' its own arrays, while the last two pattern tables are Shared.
    ''' </summary>
    Private mySysOidTblIsZeusBK() As String = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.101.2.*", _
                                                            "1.3.6.1.4.1.18334.1.1.1.2.1.101.3.*", _
                                                            "1.3.6.1.4.1.18334.1.1.1.2.1.102.2.*", _
                                                            "1.3.6.1.4.1.18334.1.1.1.2.1.102.3.*", _
                                                            "1.3.6.1.4.1.18334.1.1.1.2.1.108.2.*", _
                                                            "1.3.6.1.4.1.18334.1.1.1.2.1.108.3.*", _
                                                            "1.3.6.1.4.1.18334.1.1.1.2.1.109.2.*", _
                                                            "1.3.6.1.4.1.18334.1.1.1.2.1.109.3.*", _
                                                            "1.3.6.1.4.1.18334.1.1.1.2.1.110.2.*", _
                                                            "1.3.6.1.4.1.18334.1.1.1.2.1.110.3.*", _
                                                            "1.3.6.1.4.1.18334.1.1.1.2.1.111.2.*", _
                                                            "1.3.6.1.4.1.18334.1.1.1.2.1.111.3.*", _
                                                            "1.3.6.1.4.1.18334.1.1.1.2.1.112.2.*", _
                                                            "1.3.6.1.4.1.18334.1.1.1.2.1.112.3.*", _
                                                            "1.3.6.1.4.1.18334.1.2.1.2.1.101.2.*", _
                                                            "1.3.6.1.4.1.18334.1.2.1.2.1.101.3.*", _
                                                            "1.3.6.1.4.1.18334.1.2.1.2.1.102.2.*", _
                                                            "1.3.6.1.4.1.18334.1.2.1.2.1.102.3.*", _
                                                            "1.3.6.1.4.1.18334.1.2.1.2.1.108.2.*", _
                                                            "1.3.6.1.4.1.18334.1.2.1.2.1.108.3.*", _
                                                            "1.3.6.1.4.1.18334.1.2.1.2.1.109.2.*", _
                                                            "1.3.6.1.4.1.18334.1.2.1.2.1.109.3.*", _
                                                            "1.3.6.1.4.1.18334.1.2.1.2.1.110.2.*", _
                                                            "1.3.6.1.4.1.18334.1.2.1.2.1.110.3.*", _
                                                            "1.3.6.1.4.1.18334.1.2.1.2.1.111.2.*", _
                                                            "1.3.6.1.4.1.18334.1.2.1.2.1.111.3.*", _
                                                            "1.3.6.1.4.1.18334.1.2.1.2.1.112.2.*", _
                                                            "1.3.6.1.4.1.18334.1.2.1.2.1.112.3.*"}

    Private mySysOidTblIsPoseidon() As String = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.122.2.*", _
                                                              "1.3.6.1.4.1.18334.1.1.1.2.1.122.3.*", _
                                                              "1.3.6.1.4.1.18334.1.1.1.2.1.123.2.*", _
                                                              "1.3.6.1.4.1.18334.1.1.1.2.1.123.3.*", _
                                                              "1.3.6.1.4.1.18334.1.1.1.2.1.124.2.*", _
                                                              "1.3.6.1.4.1.18334.1.1.1.2.1.124.3.*", _
                                                              "1.3.6.1.4.1.18334.1.2.1.2.1.122.2.*", _
                                                              "1.3.6.1.4.1.18334.1.2.1.2.1.122.3.*", _
                                                              "1.3.6.1.4.1.18334.1.2.1.2.1.123.2.*", _
                                                              "1.3.6.1.4.1.18334.1.2.1.2.1.123.3.*", _
                                                              "1.3.6.1.4.1.18334.1.2.1.2.1.124.2.*", _
                                                              "1.3.6.1.4.1.18334.1.2.1.2.1.124.3.*"}

    ''' <summary>
    ''' Entries are grouped by model number across both branches. Order does not change the result,
    ''' since chkMono only asks whether any entry matches.
    ''' </summary>
    Private mySysOidTblIsMinervaDRAVATRO() As String = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.139.2.*", _
                                                                "1.3.6.1.4.1.18334.1.1.1.2.1.139.3.*", _
                                                                "1.3.6.1.4.1.18334.1.2.1.2.1.139.2.*", _
                                                                "1.3.6.1.4.1.18334.1.2.1.2.1.139.3.*", _
                                                                "1.3.6.1.4.1.18334.1.1.1.2.1.140.2.*", _
                                                                "1.3.6.1.4.1.18334.1.1.1.2.1.140.3.*", _
                                                                "1.3.6.1.4.1.18334.1.2.1.2.1.140.2.*", _
                                                                "1.3.6.1.4.1.18334.1.2.1.2.1.140.3.*", _
                                                                "1.3.6.1.4.1.18334.1.1.1.2.1.141.2.*", _
                                                                "1.3.6.1.4.1.18334.1.1.1.2.1.141.3.*", _
                                                                "1.3.6.1.4.1.18334.1.2.1.2.1.141.2.*", _
                                                                "1.3.6.1.4.1.18334.1.2.1.2.1.141.3.*"}

    Private mySysOidTblIsZeusDRAVATRO() As String = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.156.2.*", _
                                                             "1.3.6.1.4.1.18334.1.1.1.2.1.156.3.*", _
                                                             "1.3.6.1.4.1.18334.1.2.1.2.1.156.2.*", _
                                                             "1.3.6.1.4.1.18334.1.2.1.2.1.156.3.*", _
                                                             "1.3.6.1.4.1.18334.1.1.1.2.1.157.2.*", _
                                                             "1.3.6.1.4.1.18334.1.1.1.2.1.157.3.*", _
                                                             "1.3.6.1.4.1.18334.1.2.1.2.1.157.2.*", _
                                                             "1.3.6.1.4.1.18334.1.2.1.2.1.157.3.*", _
                                                             "1.3.6.1.4.1.18334.1.1.1.2.1.158.2.*", _
                                                             "1.3.6.1.4.1.18334.1.1.1.2.1.158.3.*", _
                                                             "1.3.6.1.4.1.18334.1.2.1.2.1.158.2.*", _
                                                             "1.3.6.1.4.1.18334.1.2.1.2.1.158.3.*", _
                                                             "1.3.6.1.4.1.18334.1.1.1.2.1.159.2.*", _
                                                             "1.3.6.1.4.1.18334.1.1.1.2.1.159.3.*", _
                                                             "1.3.6.1.4.1.18334.1.2.1.2.1.159.2.*", _
                                                             "1.3.6.1.4.1.18334.1.2.1.2.1.159.3.*"}

    ''' <summary>
    ''' The pattern form of SolrovikSSysOIDTable, so SolrovikS devices also count as mono.
    ''' </summary>
    Private Shared mySysOidTblSolrovikS() As String = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.10017.2.*", _
                                                                  "1.3.6.1.4.1.18334.1.2.1.2.1.10017.2.*", _
                                                                  "1.3.6.1.4.1.18334.1.1.1.2.1.10018.2.*", _
                                                                  "1.3.6.1.4.1.18334.1.2.1.2.1.10018.2.*"}
    ''' <summary>
    ''' chkMono checks this table last; like the others, it only needs one matching entry to set the
    ''' flag.
    ''' </summary>
    Private Shared mySysOidTblZeusDRAVATRO2nd() As String = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.165.2.*", _
                                                                  "1.3.6.1.4.1.18334.1.1.1.2.1.165.3.*", _
                                                                  "1.3.6.1.4.1.18334.1.1.1.2.1.166.2.*", _
                                                                  "1.3.6.1.4.1.18334.1.1.1.2.1.166.3.*", _
                                                                  "1.3.6.1.4.1.18334.1.1.1.2.1.167.2.*", _
                                                                  "1.3.6.1.4.1.18334.1.1.1.2.1.167.3.*", _
                                                                  "1.3.6.1.4.1.18334.1.1.1.2.1.168.2.*", _
                                                                  "1.3.6.1.4.1.18334.1.1.1.2.1.168.3.*", _
                                                                  "1.3.6.1.4.1.18334.1.1.1.2.1.169.2.*", _
                                                                  "1.3.6.1.4.1.18334.1.1.1.2.1.169.3.*", _
                                                                  "1.3.6.1.4.1.18334.1.2.1.2.1.165.2.*", _
                                                                  "1.3.6.1.4.1.18334.1.2.1.2.1.165.3.*", _
                                                                  "1.3.6.1.4.1.18334.1.2.1.2.1.166.2.*", _
                                                                  "1.3.6.1.4.1.18334.1.2.1.2.1.166.3.*", _
                                                                  "1.3.6.1.4.1.18334.1.2.1.2.1.167.2.*", _
                                                                  "1.3.6.1.4.1.18334.1.2.1.2.1.167.3.*", _
                                                                  "1.3.6.1.4.1.18334.1.2.1.2.1.168.2.*", _
                                                                  "1.3.6.1.4.1.18334.1.2.1.2.1.168.3.*", _
                                                                  "1.3.6.1.4.1.18334.1.2.1.2.1.169.2.*", _
                                                                  "1.3.6.1.4.1.18334.1.2.1.2.1.169.3.*"}

    ''' <summary>
    ''' Cached result of chkMono, exposed as IsMonoMachine. It starts True, so a device whose OID
    ''' was never set, or was set empty, reads as mono.
    ''' </summary>
    Private myMonoMachine As Boolean = True
    ''' <summary>
    ''' Tests sOid against the six pattern tables in turn and sets the flag True if any entry
    ''' matches, otherwise False. After a match, each later loop still runs its first regex before
    ''' its Exit For fires. Being Public, it can also be called directly with any OID, and the flag
    ''' then reflects that OID rather than SysObjectId.
    ''' </summary>
    Public Sub chkMono(ByVal sOid As String)
        Dim j As Integer

        If Not sOid Is Nothing AndAlso _
           sOid.Length > 0 Then
            Dim moMatched As Boolean = False
            Try
                For j = 0 To mySysOidTblIsPoseidon.Length - 1
                    ' The table entry is concatenated into the pattern without escaping, so its
                    ' characters, including the dots and the trailing .*, are read as regex
                    ' syntax.
                    If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + mySysOidTblIsPoseidon(j) + "$") Then
                        moMatched = True
                    End If
                    If moMatched Then
                        Exit For
                    End If
                Next
                For j = 0 To Me.mySysOidTblIsZeusBK.Length - 1
                    If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + Me.mySysOidTblIsZeusBK(j) + "$") Then
                        moMatched = True
                    End If
                    If moMatched Then
                        Exit For
                    End If
                Next
                For j = 0 To Me.mySysOidTblIsMinervaDRAVATRO.Length - 1
                    If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + Me.mySysOidTblIsMinervaDRAVATRO(j) + "$") Then
                        moMatched = True
                    End If
                    If moMatched Then
                        Exit For
                    End If
                Next
                For j = 0 To Me.mySysOidTblIsZeusDRAVATRO.Length - 1
                    If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + Me.mySysOidTblIsZeusDRAVATRO(j) + "$") Then
                        moMatched = True
                    End If
                    If moMatched Then
                        Exit For
                    End If
                Next
                For j = 0 To mySysOidTblSolrovikS.Length - 1
                    If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + mySysOidTblSolrovikS(j) + "$") Then
                        moMatched = True
                    End If
                    If moMatched Then
                        Exit For
                    End If
                Next
                For j = 0 To mySysOidTblZeusDRAVATRO2nd.Length - 1
                    If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + mySysOidTblZeusDRAVATRO2nd(j) + "$") Then
                        moMatched = True
                    End If
                    If moMatched Then
                        Exit For
                    End If
                Next
                ' Reached only when no regex call threw. On an exception the empty Catch leaves
                ' the previous flag unchanged.
                myMonoMachine = moMatched
            Catch ex As System.Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' XmlIgnore keeps this read-only flag out of the XML. It is rebuilt whenever SysObjectId is
    ''' assigned, which includes XmlSerializer setting that property during deserialization.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsMonoMachine() As Boolean
        Get
            Return Me.myMonoMachine
        End Get
    End Property
#End Region

End Class
End Namespace
