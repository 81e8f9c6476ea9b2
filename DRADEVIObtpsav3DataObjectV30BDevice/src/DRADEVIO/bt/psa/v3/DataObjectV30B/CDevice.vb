' Holds what is known about one device: identifying strings, three separate CDeviceData objects,
' admin and version info, a constraints data list, and runtime-only flags for bulk maintenance. It
' implements IDevice; Clone goes through Copy, and the address-book count methods read only the
' DeviceDataB02 object. Copy and Equals work through the serialized fields and hand each nested
' object to its own Copy and Equals. Shared helpers match a SysObjectId against fixed tables of
' ids, and the WhatIs methods turn general-info strings into enum values, with a fallback for
' anything else.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Global.DRADEVIO.bt.psa.v3.DataObjectV30B
'''<summary>本体デバイス情報を保持するクラス</summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject")> _
Public Class CDevice
    Implements DRADEVIO.bt.psa.v2.DataObject.IDevice

#Region "Property"
    ''' <summary>機種名称</summary>
    ''' <remarks>
    ''' <para>注意事項：</para>
    ''' </remarks>
    Private myModelName As String = ""
    ''' <summary>
    ''' The identifying strings start empty rather than Nothing, which Equals relies on when it
    ''' calls String.Equals on each one.
    ''' </summary>
    Public Property ModelName() As String Implements IDevice.ModelName
        Get
            Return Me.myModelName
        End Get
        Set(ByVal Value As String)
            Me.myModelName = Value
        End Set
    End Property

    ''' <summary>IPアドレス または FQDN</summary>
    ''' <remarks>
    ''' <para>注意事項：</para>
    ''' </remarks>
    Private myHostAddress As String = ""
    Public Property HostAddress() As String Implements IDevice.HostAddress
        Get
            Return Me.myHostAddress
        End Get
        Set(ByVal Value As String)
            Me.myHostAddress = Value
        End Set
    End Property


    ''' <summary>MACアドレス</summary>
    ''' <remarks>
    ''' <para>注意事項：</para>
    ''' </remarks>
    Private myMacAddress As String = ""
    Public Property MacAddress() As String Implements IDevice.MacAddress
        Get
            Return Me.myMacAddress
        End Get
        Set(ByVal Value As String)
            Me.myMacAddress = Value
        End Set
    End Property


    ''' <summary>SysObjectId</summary>
    ''' <remarks>
    ''' <para>注意事項：</para>
    ''' </remarks>
    Private mySysObjectId As String = ""
    ''' <summary>
    ''' Stored as given. IsSparrow_1_2_SFP_Device and IsEagleDevice take the id as a parameter and
    ''' do not read this property, so the caller has to pass it in.
    ''' </summary>
    Public Property SysObjectId() As String Implements IDevice.SysObjectId
        Get
            Return Me.mySysObjectId
        End Get
        Set(ByVal Value As String)
            Me.mySysObjectId = Value
        End Set
    End Property


    ''' <summary>sysName</summary>
    ''' <remarks>
    ''' <para>注意事項：</para>
    ''' </remarks>
    Private mySysName As String = ""
    Public Property SysName() As String Implements IDevice.SysName
        Get
            Return Me.mySysName
        End Get
        Set(ByVal Value As String)
            Me.mySysName = Value
        End Set
    End Property


    ''' <summary>FWバージョン</summary>
    ''' <remarks>
    ''' <para>注意事項：</para>
    ''' </remarks>
    Private myFWVersion As String = ""
    Public Property FWVersion() As String Implements IDevice.FWVersion
        Get
            Return Me.myFWVersion
        End Get
        Set(ByVal Value As String)
            Me.myFWVersion = Value
        End Set
    End Property

    ''' <summary>装置データ</summary>
    ''' <remarks>
    ''' <para>注意事項：</para>
    ''' </remarks>
    Private myDeviceData As New DataObjectV30B.Device.CDeviceData
    ''' <summary>
    ''' Each nested data object is created together with the device, so Copy and Equals call into
    ''' them without null checks. The address-book count methods still check DeviceDataB02 and its
    ''' parts before using them.
    ''' </summary>
    Public Property DeviceData() As DataObjectV30B.Device.CDeviceData
        Get
            Return Me.myDeviceData
        End Get
        Set(ByVal Value As DataObjectV30B.Device.CDeviceData)
            Me.myDeviceData = Value
        End Set
    End Property

    ''' <summary>マージ前装置データ</summary>
    ''' <remarks>
    ''' <para>注意事項：</para>
    ''' </remarks>
    Private myDeviceDataB01 As New DataObjectV30B.Device.CDeviceData
    ''' <summary>
    ''' DeviceDataB01 and DeviceDataB02 are instances separate from DeviceData, and Copy clones each
    ''' one on its own, so a copy gets three independent objects.
    ''' </summary>
    Public Property DeviceDataB01() As DataObjectV30B.Device.CDeviceData
        Get
            Return Me.myDeviceDataB01
        End Get
        Set(ByVal Value As DataObjectV30B.Device.CDeviceData)
            Me.myDeviceDataB01 = Value
        End Set
    End Property

    ''' <summary>マージ後(P->Aユーザー認証有効化へとつづいた後)装置データ</summary>
    ''' <remarks>
    ''' <para>注意事項：</para>
    ''' </remarks>
    Private myDeviceDataB02 As New DataObjectV30B.Device.CDeviceData
    ''' <summary>
    ''' GetAbbrCount, GetGroupAbbrCount and GetProgramKeyCount read their counts only from this
    ''' object's Address data.
    ''' </summary>
    Public Property DeviceDataB02() As DataObjectV30B.Device.CDeviceData
        Get
            Return Me.myDeviceDataB02
        End Get
        Set(ByVal Value As DataObjectV30B.Device.CDeviceData)
            Me.myDeviceDataB02 = Value
        End Set
    End Property

    ''' <summary>管理者情報</summary>
    ''' <remarks>
    ''' <para>注意事項：</para>
    ''' </remarks>
    Private myAdminDeviceInfo As New DataObjectV30B.Device.CDeviceAdminInfo
    Public Property AdminDeviceInfo() As DataObjectV30B.Device.CDeviceAdminInfo
        Get
            Return Me.myAdminDeviceInfo
        End Get
        Set(ByVal Value As DataObjectV30B.Device.CDeviceAdminInfo)
            Me.myAdminDeviceInfo = Value
        End Set
    End Property


    ''' <summary>追加インストール一覧情報</summary>
    ''' <remarks>
    ''' <para>注意事項：</para>
    ''' </remarks>
    Private myDeviceVersionInf As New DataObjectV30B.Device.CDeviceVersionInf
    Public Property DeviceVersionInf() As DataObjectV30B.Device.CDeviceVersionInf
        Get
            Return Me.myDeviceVersionInf
        End Get
        Set(ByVal Value As DataObjectV30B.Device.CDeviceVersionInf)
            Me.myDeviceVersionInf = Value
        End Set
    End Property

    ''' <summary>障害データ一覧クラス</summary>
    ''' <remarks>
    ''' <para>注意事項：</para>
    ''' </remarks>
    Private myConstraintsDataList As New DataObjectV30B.Device.CConstraintsDataList
    ''' <summary>
    ''' Copied and compared through CConstraintsDataList's own Copy and Equals, so how deep that
    ''' goes is decided by that class.
    ''' </summary>
    Public Property ConstraintsDataList() As DataObjectV30B.Device.CConstraintsDataList
        Get
            Return Me.myConstraintsDataList
        End Get
        Set(ByVal Value As DataObjectV30B.Device.CConstraintsDataList)
            Me.myConstraintsDataList = Value
        End Set
    End Property

    ''' <summary>Poseidon 世代以降の機種か</summary>
    ''' <remarks>
    ''' <para>注意事項：nothing else in this data tells the generation; the loaded data sets it, False by default.</para>
    ''' </remarks>
    Public Property IsOverPoseidon() As Boolean

#End Region

#Region "Constructor"

    ''' <summary>コンストラクタ</summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Method"

    ''' <summary>クローンを作成する</summary>
    ''' <remarks>
    ''' <para>注意事項：</para>
    ''' </remarks>
    Public Function Copy() As CDevice
        ' Builds the new device field by field. Strings and IsOverPoseidon are assigned directly,
        ' and each nested object goes through its own Copy. TypeOfOperation, CanEightDigit and the
        ' two OpenAPI flags are not copied, so a copy (and Clone) starts with them at Non and
        ' False.
        Dim objInfo As New CDevice
        With objInfo
            .ModelName = Me.ModelName
            .HostAddress = Me.HostAddress
            .MacAddress = Me.MacAddress
            .SysObjectId = Me.SysObjectId
            .SysName = Me.SysName
            .FWVersion = Me.FWVersion
            .IsOverPoseidon = Me.IsOverPoseidon
            .DeviceData = Me.DeviceData.Copy
            .DeviceDataB01 = Me.DeviceDataB01.Copy
            .DeviceDataB02 = Me.DeviceDataB02.Copy
            .AdminDeviceInfo = Me.AdminDeviceInfo.Copy
            .DeviceVersionInf = Me.DeviceVersionInf.Copy
            .ConstraintsDataList = Me.ConstraintsDataList.Copy
        End With
        Return objInfo
    End Function

    ''' <summary>オブジェクトの同値性を調べる</summary>
    ''' <remarks>
    ''' <para>注意事項：</para>
    ''' </remarks>
    Public Overloads Function Equals(ByVal objInfo As CDevice) As Boolean
        ' Stops at the first field that differs. Strings compare ordinally and case-sensitively,
        ' and nested objects use their own Equals. IsOverPoseidon and the XmlIgnore flags are not
        ' compared, so two devices that differ only there come out equal. Because it is declared
        ' Overloads, Object.Equals(Object) stays in place, and a call through an Object reference
        ' gets reference equality.
        With objInfo
            If (Me.ModelName.Equals(.ModelName) = False) Then
                Return False
            End If
            If (Me.HostAddress.Equals(.HostAddress) = False) Then
                Return False
            End If
            If (Me.MacAddress.Equals(.MacAddress) = False) Then
                Return False
            End If
            If (Me.SysObjectId.Equals(.SysObjectId) = False) Then
                Return False
            End If
            If (Me.SysName.Equals(.SysName) = False) Then
                Return False
            End If
            If (Me.FWVersion.Equals(.FWVersion) = False) Then
                Return False
            End If
            If (Me.DeviceData.Equals(.DeviceData) = False) Then
                Return False
            End If
            If (Me.DeviceDataB01.Equals(.DeviceDataB01) = False) Then
                Return False
            End If
            If (Me.DeviceDataB02.Equals(.DeviceDataB02) = False) Then
                Return False
            End If
            If (Me.AdminDeviceInfo.Equals(.AdminDeviceInfo) = False) Then
                Return False
            End If
            If (Me.DeviceVersionInf.Equals(.DeviceVersionInf) = False) Then
                Return False
            End If
            If (Me.ConstraintsDataList.Equals(.ConstraintsDataList) = False) Then
                Return False
            End If
            Return True
        End With
    End Function


    ''' <summary>
    ''' Which network of a VLAN-capable device an access goes over (Main, Sub, Both or Non), and
    ''' the outcomes of the destination's VLAN check (Case*).
    ''' </summary>
    Public Enum VLANCase
        ''' <summary>
        ''' Non, Main, Sub and Both take the values 0 to 3, and the four Case names take 4 to 7.
        ''' Each alias below reuses one of the first four values, so Enum.Parse of "NW1" yields Main
        ''' (1), and ToString of 1 can print any name that shares it.
        ''' </summary>
        Non
        Main
        [Sub]
        Both
        CaseEnable
        CaseDisableNW1
        CaseDisaleNW2
        CaseNotVLANSupport
        ' The names bulk maintenance (004) gives the networks: NW1/VLAN1 and the main-only check (Negative, toNW1) the main,
        ' NW2/VLAN2 and Positve the sub network, VLANBoth both, the others no VLAN
        NW1 = Main
        VLAN1 = Main
        Negative = Main
        toNW1 = Main
        NW2 = [Sub]
        VLAN2 = [Sub]
        Positve = [Sub]
        VLANBoth = Both
        NONE = Non
        NONUSE = Non
        NoVLAN = Non
        VLANNone = Non
        VLANfalse = Non
        toNone = Non
        NotSetting = Non
        ''' <summary>
        ''' Another name for Non (0), so testing a value against it is the same as testing against
        ''' Non or any of the other Non aliases.
        ''' </summary>
        SUB_VLAN_0124 = Non
    End Enum

    ''' <summary>
    ''' Shared and only read in this class, so all instances use the same table. Entries are
    ''' compared as whole strings and must match the trimmed id character for character.
    ''' </summary>
    Private Shared Sparrow_1_2_SFP_SysOIDTable As String() = {
         "1.3.6.1.4.1.18334.1.1.1.2.1.185.2",
         "1.3.6.1.4.1.18334.1.1.1.2.1.185.3",
         "1.3.6.1.4.1.18334.1.2.1.2.1.185.2",
         "1.3.6.1.4.1.18334.1.2.1.2.1.185.3",
         "1.3.6.1.4.1.18334.1.1.1.2.1.186.2",
         "1.3.6.1.4.1.18334.1.1.1.2.1.186.3",
         "1.3.6.1.4.1.18334.1.2.1.2.1.186.2",
         "1.3.6.1.4.1.18334.1.2.1.2.1.186.3"
    }

    ''' <summary>
    ''' True when the SysObjectId, less its last two characters, is one of the Sparrow 1/2 SFP
    ''' models; an empty or malformed id gives False.
    ''' </summary>
    Public Shared Function IsSparrow_1_2_SFP_Device(ByVal sOid As String) As Boolean
        ' Builds a new ArrayList from the table on every call and searches it with Contains, which
        ' compares the strings with String.Equals, an ordinal match.
        Dim Array_RENNEVO As New ArrayList
        Try
            Array_RENNEVO.AddRange(Sparrow_1_2_SFP_SysOIDTable)
            ' For "1.3.6.1.4.1.18334.1.1.1.2.1.185.2.1", dropping the last two characters gives
            ' the first table entry, so the result is True. A Nothing id throws
            ' NullReferenceException, and an id shorter than two characters makes Substring throw
            ' ArgumentOutOfRangeException; the Catch turns both into False.
            If Array_RENNEVO.Contains(sOid.Substring(0, sOid.Length - 2)) = True Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>"Japan", "NorthAmerica", "Europe" を指します</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WhatIsMyMarketArea() As Device.Common.CEnumDefine.MarketAreaType
        ' Reads MarketArea through DeviceData's general info. Only the three listed strings map
        ' directly, and any other value, including an empty string, reaches the return below.
        Dim work As String = Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
        Select Case work
            Case "Japan"
                Return Device.Common.CEnumDefine.MarketAreaType.Japan
            Case "NorthAmerica"
                Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
            Case "Europe"
                Return Device.Common.CEnumDefine.MarketAreaType.Europe
        End Select
        '想定外：おそらく英国だとか言い出すんだろう
        '北米設定にしておこう
        Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
    End Function

    ''' <summary>
    ''' Fls1 --- Fls6 を指す enum を返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WhatIsMyFoolsCap() As Device.Common.CEnumDefine.FoolsCapType
        ' Only "Fls1" through "Fls6" map one to one. For example, "Fls7" or an empty string falls
        ' through to the return below.
        Dim work As String = Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
        Select Case work
            Case "Fls1"
                Return Device.Common.CEnumDefine.FoolsCapType.Fls1
            Case "Fls2"
                Return Device.Common.CEnumDefine.FoolsCapType.Fls2
            Case "Fls3"
                Return Device.Common.CEnumDefine.FoolsCapType.Fls3
            Case "Fls4"
                Return Device.Common.CEnumDefine.FoolsCapType.Fls4
            Case "Fls5"
                Return Device.Common.CEnumDefine.FoolsCapType.Fls5
            Case "Fls6"
                Return Device.Common.CEnumDefine.FoolsCapType.Fls6
        End Select
        'この下は想定外の処理として、
        '想定外の値のときは、Fls1 と返す。
        Return Device.Common.CEnumDefine.FoolsCapType.Fls1
    End Function


    Public Function Clone() As Object Implements IDevice.Clone
        ' Returns Copy's result typed as Object, so Clone follows the same rules as Copy about
        ' which fields carry over.
        Return Copy()
    End Function
    Public Function Key() As String Implements IDevice.Key
        ' The same fixed string for every instance, whatever it contains, so it tells which
        ' data-object kind this is, not which device.
        Return "DataObjectV30B"
    End Function

    ''' <summary>
    ''' 2016/08/04 追加。
    ''' アドレス帳の個別のデータが存在するとき、その個数を返す
    ''' NEStoreAddress が取得できない場合もある為、その値は参照しない。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetAbbrCount() As Integer Implements IDevice.GetAbbrCount
        ' Each link of the chain is checked before GetEntryCount is called. If any link is
        ' Nothing, the If is skipped and the function ends without a Return, which in Visual Basic
        ' yields the Integer default 0.
        If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.AbbrCollection IsNot Nothing Then
            Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount
        End If
    End Function

    ''' <summary>
    ''' 2016/08/04 追加。
    ''' アドレス帳のグループデータが存在するとき、その個数を返す
    ''' NEStoreAddressa が取得できない場合もある為、その値は参照しない。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetGroupAbbrCount() As Integer Implements IDevice.GetGroupAbbrCount
        ' Uses the same guard as GetAbbrCount, but over GroupAbbrCollection; a missing link gives
        ' 0.
        If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing Then
            Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount
        End If
    End Function

    ''' <summary>
    ''' 2016/08/04 追加。
    ''' アドレス帳のプログラムキーが存在するとき、その個数を返す
    ''' NEStoreAddressa が取得できない場合もある為、その値は参照しない。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetProgramKeyCount() As Integer Implements IDevice.GetProgramKeyCount
        ' Uses the same guard again, over ProgramKeyCollection; a missing link gives 0.
        If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing Then
            Return Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount
        End If
    End Function

#End Region

#Region "Bulk maintenance (004)"
    ''' <summary>The network a maintenance access goes over (not saved).</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property TypeOfOperation() As VLANCase
    ''' <summary>Whether the device takes eight-digit account numbers, as its load found.</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property CanEightDigit() As Boolean
    ''' <summary>The device's OpenAPI generation, where its load tells (V5; V4 of a Citrine model).</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsOpenAPIVer5() As Boolean
    ''' <summary>
    ''' XmlIgnore on all four bulk-maintenance properties keeps them out of the serialized device,
    ''' so a save and reload resets them to Non or False, and Copy does not carry them over either.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsOpenAPIVer4AndCitrine() As Boolean

    ''' <summary>The Eagle models (the later data objects' table).</summary>
    Private Shared EagleSysOIDTable As String() = {
        "1.3.6.1.4.1.18334.1.1.1.2.1.179.2",
        "1.3.6.1.4.1.18334.1.1.1.2.1.179.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.179.2",
        "1.3.6.1.4.1.18334.1.2.1.2.1.179.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.180.2",
        "1.3.6.1.4.1.18334.1.1.1.2.1.180.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.180.2",
        "1.3.6.1.4.1.18334.1.2.1.2.1.180.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.181.2",
        "1.3.6.1.4.1.18334.1.1.1.2.1.181.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.181.2",
        "1.3.6.1.4.1.18334.1.2.1.2.1.181.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.176.2",
        "1.3.6.1.4.1.18334.1.1.1.2.1.176.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.176.2",
        "1.3.6.1.4.1.18334.1.2.1.2.1.176.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.177.2",
        "1.3.6.1.4.1.18334.1.1.1.2.1.177.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.177.2",
        "1.3.6.1.4.1.18334.1.2.1.2.1.177.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.178.2",
        "1.3.6.1.4.1.18334.1.1.1.2.1.178.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.178.2",
        "1.3.6.1.4.1.18334.1.2.1.2.1.178.3"
    }

    ''' <summary>
    ''' True when the SysObjectId, less its last two characters, is an Eagle model.
    ''' </summary>
    Public Shared Function IsEagleDevice(ByVal sOid As String) As Boolean
        ' Checks for Nothing and short ids up front instead of catching, so an id of length 0 or 1
        ' returns False without an exception. An id of exactly two characters trims to an empty
        ' string, which no entry equals.
        If sOid Is Nothing OrElse sOid.Length < 2 Then Return False
        ' Array.IndexOf uses an ordinal String.Equals. "1.3.6.1.4.1.18334.1.2.1.2.1.176.3.0" trims
        ' to a table entry and returns True. The entry "1.3.6.1.4.1.18334.1.2.1.2.1.176.3" passed
        ' as is trims to "1.3.6.1.4.1.18334.1.2.1.2.1.176" and returns False.
        Return Array.IndexOf(EagleSysOIDTable, sOid.Substring(0, sOid.Length - 2)) >= 0
    End Function
#End Region

End Class

End Namespace
