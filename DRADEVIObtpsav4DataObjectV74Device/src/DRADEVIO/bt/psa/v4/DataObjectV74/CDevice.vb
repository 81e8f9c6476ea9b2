' Holds one device's identity strings and nested detail objects, with a deep copy,
' member-by-member equality and several classifiers. The constructor gives every string the value
' "" and every nested member a fresh instance. Copy and Equals depend on this, because they
' dereference each member without null checks. Setting SysObjectId runs chkMono, which tests the
' identifier against regex tables and stores the result behind IsMonoMachine. That flag is left
' out of XML, so it is rebuilt each time the setter runs. Other classifiers compare a trimmed
' identifier with exact-value tables, or turn strings inside DeviceData into enum values with
' fallbacks.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

'================================================================================
' クラス名		：CDevice
' 機能			：装置詳細情報を取得データの構造をもつクラス
'--------------------------------------------------------------------------------
Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV74
''' <summary>
''' XmlSerializer writes the public read/write properties under this XML type namespace; read-only
''' and XmlIgnore members are not part of that shape.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
Public Class CDevice
    Implements bt.psa.v2.DataObject.IDevice

#Region "==========データ宣言=========="

#Region "デバイスモデルプロパティ"
    ''' <summary>
    ''' GetMyModelType returns one of these. The members take the implicit values 0 to 5 in
    ''' declaration order, so reordering them changes their numeric values.
    ''' </summary>
    Public Enum DeviceModelType As Integer
        S0_Solution_With_No_Hdd
        S1_Solution_With_Hdd

        P0_Performance_With_No_Hdd
        P1_Performance_With_Hdd

        Complete
        Undetermine
    End Enum
#End Region

#End Region


#Region "==========機能定義=========="
    'モデル名
    Private myModelName As String
    'MFP-IP'
    Private myHostAddress As String                     'MFPのIP
    'MACアドレス
    Private myMacAddress As String                      'MFPのMACアドレス
    'SysOID
    Private mySysObjectId As [String]
    'SysName
    Private mySysName As [String]
    'FWバージョン'
    Private myFWVersion As String                       'MFPのFwVersion
    '装置詳細データ
    Private myDeviceData As v4.DataObjectV74.Device.CDeviceData
    '装置詳細データ（B01：あらかじめ抜粋）
    Private myDeviceDataB01 As v4.DataObjectV74.Device.CDeviceData
    ''' <summary>
    ''' GetAbbrCount, GetGroupAbbrCount and GetProgramKeyCount read their counts from this object's
    ''' Address collections.
    ''' </summary>
    Private myDeviceDataB02 As v4.DataObjectV74.Device.CDeviceData

    Private myAdminDeviceInfo As v4.DataObjectV74.Device.CDeviceAdminInfo
    'デバイスのバージョン情報　'
    Private myDeviceVersionInf As v4.DataObjectV74.Device.CDeviceVersionInf
    Private myConstraintsDataList As v4.DataObjectV74.Device.CConstraintsDataList

    Private myIsVLANEnable As Boolean
    ''' <summary>
    ''' The three VLAN detail objects are copied and compared like their non-VLAN counterparts, but
    ''' nothing else in this class reads them.
    ''' </summary>
    Private myDeviceDataVLAN As v4.DataObjectV74.Device.CDeviceData
    '装置詳細データ（B01：あらかじめ抜粋）
    Private myDeviceDataB01VLAN As v4.DataObjectV74.Device.CDeviceData
    Private myDeviceDataB02VLAN As v4.DataObjectV74.Device.CDeviceData

    Public Property ModelName() As String Implements bt.psa.v2.DataObject.IDevice.ModelName
        Get
            Return myModelName
        End Get
        Set(ByVal value As String)
            myModelName = value
        End Set
    End Property

    Public Property HostAddress() As String Implements bt.psa.v2.DataObject.IDevice.HostAddress
        Get
            Return myHostAddress
        End Get
        Set(ByVal value As String)
            myHostAddress = value
        End Set
    End Property

    Public Property MacAddress() As String Implements bt.psa.v2.DataObject.IDevice.MacAddress
        Get
            Return myMacAddress
        End Get
        Set(ByVal value As String)
            myMacAddress = value
        End Set
    End Property

    Public Property SysObjectId() As String Implements bt.psa.v2.DataObject.IDevice.SysObjectId
        Get
            Return mySysObjectId
        End Get
        Set(ByVal value As String)
            ' chkMono runs before the value is stored and recomputes IsMonoMachine. A Nothing or
            ' empty value leaves the previous flag as it was. XmlSerializer also sets the property
            ' through here, which is how the flag comes back after deserialization.
            chkMono(value)
            mySysObjectId = value
        End Set
    End Property

    Public Property SysName() As String Implements bt.psa.v2.DataObject.IDevice.SysName
        Get
            Return mySysName
        End Get
        Set(ByVal value As String)
            mySysName = value
        End Set
    End Property

    Public Property FWVersion() As String Implements bt.psa.v2.DataObject.IDevice.FWVersion
        Get
            Return myFWVersion
        End Get
        Set(ByVal value As String)
            myFWVersion = value
        End Set
    End Property

    Public Property DeviceData() As v4.DataObjectV74.Device.CDeviceData
        Get
            Return myDeviceData
        End Get
        Set(ByVal value As v4.DataObjectV74.Device.CDeviceData)
            myDeviceData = value
        End Set
    End Property

    Public Property DeviceDataB01() As v4.DataObjectV74.Device.CDeviceData
        Get
            Return myDeviceDataB01
        End Get
        Set(ByVal value As v4.DataObjectV74.Device.CDeviceData)
            myDeviceDataB01 = value
        End Set
    End Property

    Public Property DeviceDataB02() As v4.DataObjectV74.Device.CDeviceData
        Get
            Return myDeviceDataB02
        End Get
        Set(ByVal value As v4.DataObjectV74.Device.CDeviceData)
            myDeviceDataB02 = value
        End Set
    End Property

    Public Property AdminDeviceInfo() As v4.DataObjectV74.Device.CDeviceAdminInfo
        Get
            Return myAdminDeviceInfo
        End Get
        Set(ByVal value As v4.DataObjectV74.Device.CDeviceAdminInfo)
            myAdminDeviceInfo = value
        End Set
    End Property

    Public Property DeviceVersionInf() As v4.DataObjectV74.Device.CDeviceVersionInf
        Get
            Return myDeviceVersionInf
        End Get
        Set(ByVal value As v4.DataObjectV74.Device.CDeviceVersionInf)
            myDeviceVersionInf = value
        End Set
    End Property

    Public Property ConstraintsDataList() As v4.DataObjectV74.Device.CConstraintsDataList
        Get
            Return myConstraintsDataList
        End Get
        Set(ByVal value As v4.DataObjectV74.Device.CConstraintsDataList)
            myConstraintsDataList = value
        End Set
    End Property

    Public Property IsVLANEnable() As Boolean
        Get
            Return myIsVLANEnable
        End Get
        Set(ByVal value As Boolean)
            myIsVLANEnable = value
        End Set
    End Property

    Public Property DeviceDataVLAN() As v4.DataObjectV74.Device.CDeviceData
        Get
            Return myDeviceDataVLAN
        End Get
        Set(ByVal value As v4.DataObjectV74.Device.CDeviceData)
            myDeviceDataVLAN = value
        End Set
    End Property

    Public Property DeviceDataB01VLAN() As v4.DataObjectV74.Device.CDeviceData
        Get
            Return myDeviceDataB01VLAN
        End Get
        Set(ByVal value As v4.DataObjectV74.Device.CDeviceData)
            myDeviceDataB01VLAN = value
        End Set
    End Property

    Public Property DeviceDataB02VLAN() As v4.DataObjectV74.Device.CDeviceData
        Get
            Return myDeviceDataB02VLAN
        End Get
        Set(ByVal value As v4.DataObjectV74.Device.CDeviceData)
            myDeviceDataB02VLAN = value
        End Set
    End Property

    '======================================================
    '処理概要：コンストラクタ
    '入力：無し
    '返り値：自クラスのインスタンス
    '特記事項：無し
    Public Sub New()
        ' Every reference member gets a non-null value here. Copy, Equals and the classifiers
        ' dereference these members directly, so replacing one with Nothing through a setter makes
        ' those calls throw.
        MyBase.New()
        myModelName = ""
        myHostAddress = ""
        myMacAddress = ""
        mySysObjectId = ""
        mySysName = ""
        myFWVersion = ""
        ' Each detail object is a separate instance, so changing one slot never touches another.
        myDeviceData = New DataObjectV74.Device.CDeviceData()
        myDeviceDataB01 = New DataObjectV74.Device.CDeviceData()
        myDeviceDataB02 = New DataObjectV74.Device.CDeviceData()

        myAdminDeviceInfo = New DataObjectV74.Device.CDeviceAdminInfo

        myDeviceVersionInf = New DataObjectV74.Device.CDeviceVersionInf
        myConstraintsDataList = New DataObjectV74.Device.CConstraintsDataList

        myIsVLANEnable = False
        myDeviceDataVLAN = New DataObjectV74.Device.CDeviceData()
        myDeviceDataB01VLAN = New DataObjectV74.Device.CDeviceData()
        myDeviceDataB02VLAN = New DataObjectV74.Device.CDeviceData()

    End Sub

    '======================================================
    '処理概要：装置単体情報　深いコピー
    '入力：無し
    '返り値：自クラスのインスタンス
    '特記事項：無し
    Public Function Copy() As CDevice
        Copy = New CDevice()
        With Copy
            .ModelName = Me.ModelName
            .HostAddress = Me.HostAddress
            .MacAddress = Me.MacAddress
            ' Going through the property setter runs chkMono on the new instance, which rebuilds
            ' the copy's IsMonoMachine. If the identifier is empty, the copy keeps the default
            ' True.
            .SysObjectId = Me.SysObjectId
            .SysName = Me.SysName
            .FWVersion = Me.FWVersion
            ' Each nested member is duplicated by its own Copy, so the result shares no mutable
            ' detail objects with the source. Strings can be shared because they are immutable.
            .DeviceData = Me.DeviceData.Copy()
            .DeviceDataB01 = Me.DeviceDataB01.Copy()
            .DeviceDataB02 = Me.DeviceDataB02.Copy()

            .AdminDeviceInfo = Me.AdminDeviceInfo.Copy()

            .DeviceVersionInf = Me.DeviceVersionInf.Copy()
            .ConstraintsDataList = Me.ConstraintsDataList.Copy()
            .IsVLANEnable = Me.IsVLANEnable
            .DeviceDataVLAN = Me.DeviceDataVLAN.Copy()
            '装置詳細データ（B01：あらかじめ抜粋）
            .DeviceDataB01VLAN = Me.DeviceDataB01VLAN.Copy()
            .DeviceDataB02VLAN = Me.DeviceDataB02VLAN.Copy()
        End With
    End Function

    '====================================================================================
    ' メソッド名	：Equals
    ' 機能			：自分自身と引数の内容が一致するかを判断する。
    ' 返り値		：True   ：一致する
    '				：False  ：一致しない
    ' 機能説明		：保持している全てのメンバを比較して、判断する。
    '--------------------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CDevice) As Boolean
        ' This overloads Object.Equals for CDevice arguments only. A Nothing argument throws at
        ' the first member access. The checks stop at the first difference. Strings compare
        ' ordinally and case-sensitively, and nested objects use their own Equals. IsMonoMachine
        ' is not compared.
        With objInfo
            If Not ModelName.Equals(.ModelName) Then Return False
            If Not HostAddress.Equals(.HostAddress) Then Return False
            If Not MacAddress.Equals(.MacAddress) Then Return False
            If Not SysObjectId.Equals(.SysObjectId) Then Return False
            If Not SysName.Equals(.SysName) Then Return False
            If Not FWVersion.Equals(.FWVersion) Then Return False
            If Not DeviceData.Equals(.DeviceData) Then Return False
            If Not DeviceDataB01.Equals(.DeviceDataB01) Then Return False
            If Not DeviceDataB02.Equals(.DeviceDataB02) Then Return False

            If Not AdminDeviceInfo.Equals(.AdminDeviceInfo) Then Return False

            If Not DeviceVersionInf.Equals(.DeviceVersionInf) Then Return False
            If Not ConstraintsDataList.Equals(.ConstraintsDataList) Then Return False
            If Not IsVLANEnable.Equals(.IsVLANEnable) Then Return False
            If Not DeviceDataVLAN.Equals(.DeviceDataVLAN) Then Return False
            '装置詳細データ（B01：あらかじめ抜粋）
            If Not DeviceDataB01VLAN.Equals(.DeviceDataB01VLAN) Then Return False
            If Not DeviceDataB02VLAN.Equals(.DeviceDataB02VLAN) Then Return False

            ' Reached only when every member matched.
            Equals = True
        End With
    End Function


    Public Function WhatIsMyMarketArea() As CEnumDefine.MarketAreaType
        Dim strMarketArea As String
        ' A Nothing DeviceAdminSetting, DeviceDetailInfo or DeviceGeneralInfo anywhere along this
        ' chain throws NullReferenceException, because there is no Catch.
        strMarketArea = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
        ' Only the three exact strings are recognised. Any other value, including "" or Nothing,
        ' falls to the NorthAmerica fallback.
        Select Case strMarketArea
            Case "Japan"
                Return CEnumDefine.MarketAreaType.Japan
            Case "NorthAmerica"
                Return CEnumDefine.MarketAreaType.NorthAmerica
            Case "Europe"
                Return CEnumDefine.MarketAreaType.Europe
            Case Else
                Return CEnumDefine.MarketAreaType.NorthAmerica
        End Select
    End Function
#Region "モデル判定"

    ''' <summary>
    ''' IsGeneric tests the identifier against this prefix with StartsWith.
    ''' </summary>
    Private Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"

    Public Function IsSolrovikSDevice() As Boolean

        Dim Array_RENNEVO As New ArrayList

        Try
            Array_RENNEVO.AddRange(SolrovikSSysOIDTable)

            ' The last two characters are cut off before the exact lookup. For example,
            ' "1.3.6.1.4.1.18334.1.1.1.2.1.10017.2.5" becomes
            ' "1.3.6.1.4.1.18334.1.1.1.2.1.10017.2", which is in SolrovikSSysOIDTable. An
            ' identifier shorter than two characters, including the constructor's "", makes
            ' Substring throw, and the Catch returns False.
            If Array_RENNEVO.Contains(sysobjectid.Substring(0, sysobjectid.Length - 2)) = True Then
                Return True
            End If

            ' This second route to True ignores the identifier: the kernel version string in
            ' DeviceData must equal this literal exactly. A Nothing version throws and is caught
            ' as False.
            If myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.KernelVersion.Equals("Ver_4_2_8") = True Then
                Return True
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function


#Region "LorrelorRENNEVO"
    ''' <summary>
    ''' Exact trimmed identifiers that only IsA4Device reads.
    ''' </summary>
    Private Shared LorrelorRENNEVOSysOIDTable As String() = {
        "1.3.6.1.4.1.18334.1.1.1.2.1.150.2",
        "1.3.6.1.4.1.18334.1.2.1.2.1.150.2",
        "1.3.6.1.4.1.18334.1.1.1.2.1.151.2",
        "1.3.6.1.4.1.18334.1.2.1.2.1.151.2",
        "1.3.6.1.4.1.18334.1.1.1.2.1.149.2",
        "1.3.6.1.4.1.18334.1.2.1.2.1.149.2"
    }


#End Region
    ''' <summary>
    ''' IsSolrovikSDevice and IsA4Device both read this table. mySysOidTblSolrovikS holds the same
    ''' values as regex patterns for chkMono.
    ''' </summary>
    Private Shared SolrovikSSysOIDTable As String() = {
        "1.3.6.1.4.1.18334.1.1.1.2.1.10017.2",
        "1.3.6.1.4.1.18334.1.2.1.2.1.10017.2",
        "1.3.6.1.4.1.18334.1.1.1.2.1.10018.2",
        "1.3.6.1.4.1.18334.1.2.1.2.1.10018.2"
    }

#Region "Eagle DiatriⅢ展開用 2013.04.30"
    ''' <summary>
    ''' Same identifiers as mySysOidTblEagleH without the trailing .*; this form serves the exact
    ''' lookup in IsEagleDevice.
    ''' </summary>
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

    Public Function IsEagleDevice() As Boolean

        Dim Array_RENNEVO As New ArrayList

        Try
            Array_RENNEVO.AddRange(EagleSysOIDTable)

            ' Same two-character trim and catch-all False as IsSolrovikSDevice, but with no
            ' kernel-version route.
            If Array_RENNEVO.Contains(sysobjectid.Substring(0, sysobjectid.Length - 2)) = True Then
                Return True
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region

#Region "Sparrow 展開用 2014.04.15"

    ''' <summary>
    ''' Holds every entry of the Sparrow_1_2_SFP, Sparrow_2_AIO and Sparrow_MFP tables below, so any
    ''' identifier that passes one of those subset checks also passes IsSparrowDevice.
    ''' </summary>
    Private Shared SparrowSysOIDTable As String() = {
        "1.3.6.1.4.1.18334.1.1.1.2.1.182.2",
        "1.3.6.1.4.1.18334.1.1.1.2.1.182.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.182.2",
        "1.3.6.1.4.1.18334.1.2.1.2.1.182.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.183.2",
         "1.3.6.1.4.1.18334.1.1.1.2.1.183.3",
         "1.3.6.1.4.1.18334.1.2.1.2.1.183.2",
         "1.3.6.1.4.1.18334.1.2.1.2.1.183.3",
         "1.3.6.1.4.1.18334.1.1.1.2.1.184.2",
         "1.3.6.1.4.1.18334.1.1.1.2.1.184.3",
         "1.3.6.1.4.1.18334.1.2.1.2.1.184.2",
         "1.3.6.1.4.1.18334.1.2.1.2.1.184.3",
         "1.3.6.1.4.1.18334.1.1.1.2.1.185.2",
         "1.3.6.1.4.1.18334.1.1.1.2.1.185.3",
         "1.3.6.1.4.1.18334.1.2.1.2.1.185.2",
         "1.3.6.1.4.1.18334.1.2.1.2.1.185.3",
         "1.3.6.1.4.1.18334.1.1.1.2.1.186.2",
         "1.3.6.1.4.1.18334.1.1.1.2.1.186.3",
         "1.3.6.1.4.1.18334.1.2.1.2.1.186.2",
        "1.3.6.1.4.1.18334.1.2.1.2.1.186.3"
    }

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

    Private Shared Sparrow_2_AIO_SysOIDTable As String() = {
         "1.3.6.1.4.1.18334.1.1.1.2.1.184.2",
         "1.3.6.1.4.1.18334.1.1.1.2.1.184.3",
         "1.3.6.1.4.1.18334.1.2.1.2.1.184.2",
         "1.3.6.1.4.1.18334.1.2.1.2.1.184.3"
    }


    ''' <summary>
    ''' The 182 and 183 entries of SparrowSysOIDTable. The AIO table holds 184, and the SFP table
    ''' holds 185 and 186.
    ''' </summary>
    Private Shared Sparrow_MFP_SysOIDTable As String() = {
        "1.3.6.1.4.1.18334.1.1.1.2.1.182.2",
        "1.3.6.1.4.1.18334.1.1.1.2.1.182.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.182.2",
        "1.3.6.1.4.1.18334.1.2.1.2.1.182.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.183.2",
         "1.3.6.1.4.1.18334.1.1.1.2.1.183.3",
         "1.3.6.1.4.1.18334.1.2.1.2.1.183.2",
         "1.3.6.1.4.1.18334.1.2.1.2.1.183.3"
    }

    Public Function IsSparrowDevice() As Boolean
        Dim Array_RENNEVO As New ArrayList
        Try
            Array_RENNEVO.AddRange(SparrowSysOIDTable)
            ' Same trim-and-lookup as the other exact-table checks; an empty or short identifier
            ' ends in the Catch as False.
            If Array_RENNEVO.Contains(sysobjectid.Substring(0, sysobjectid.Length - 2)) = True Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function IsSparrow_1_2_SFP_Device() As Boolean
        Dim Array_RENNEVO As New ArrayList
        Try
            ' Instance form of the shared overload further down, applied to this object's
            ' SysObjectId.
            Array_RENNEVO.AddRange(Sparrow_1_2_SFP_SysOIDTable)
            If Array_RENNEVO.Contains(sysobjectid.Substring(0, sysobjectid.Length - 2)) = True Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function IsSparrow_2_AIO_Device() As Boolean
        Dim Array_RENNEVO As New ArrayList
        Try
            Array_RENNEVO.AddRange(Sparrow_2_AIO_SysOIDTable)
            If Array_RENNEVO.Contains(sysobjectid.Substring(0, sysobjectid.Length - 2)) = True Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function IsSparrow_MFP_Device() As Boolean
        Dim Array_RENNEVO As New ArrayList
        Try
            Array_RENNEVO.AddRange(Sparrow_MFP_SysOIDTable)
            If Array_RENNEVO.Contains(sysobjectid.Substring(0, sysobjectid.Length - 2)) = True Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

    ''' <summary>
    ''' True when the identifier matches an entry of the Deneb table (mySysOidTblDenebRENNEVO), read
    ''' as chkMono reads it; False for an unset identifier.
    ''' </summary>
    Public Function IsDenebDevice() As Boolean
        If sysobjectid Is Nothing Then
            Return False
        End If
        For Each sPattern As String In mySysOidTblDenebRENNEVO
            ' Each entry is anchored at both ends and ends in .*, which accepts any suffix, so no
            ' trim is needed. Unlike the Try-wrapped checks, this method returns False for Nothing
            ' before any matching starts.
            If System.Text.RegularExpressions.Regex.IsMatch(sysobjectid, "^" & sPattern & "$") Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' True for identifiers in the LorrelorRENNEVO or SolrovikS tables, using the same two-character trim as
    ''' IsSolrovikSDevice.
    ''' </summary>
    Public Function IsA4Device() As Boolean

        Dim Array_RENNEVO As New ArrayList
        Dim Array_Solrovik As New ArrayList

        Try
            Array_RENNEVO.AddRange(LorrelorRENNEVOSysOIDTable)
            Array_Solrovik.AddRange(CDevice.SolrovikSSysOIDTable)

            ' The two tables are checked one after the other, and either match returns True. A
            ' short or empty identifier throws in Substring and ends as False.
            If Array_RENNEVO.Contains(sysobjectid.Substring(0, sysobjectid.Length - 2)) = True Then
                Return True
            End If
            If Array_Solrovik.Contains(sysobjectid.Substring(0, sysobjectid.Length - 2)) = True Then
                Return True
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Function WhatIsMyMarketArea2() As CEnumDefine.MarketAreaType2
        Dim strMarketArea As String
        ' Reads the MarketArea2 field, not the MarketArea field that WhatIsMyMarketArea uses,
        ' through the same unguarded chain.
        strMarketArea = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2

        ' There is no Case Else. An unlisted value leaves the function without a Return, so it
        ' yields the zero value of MarketAreaType2.
        Select Case strMarketArea
            Case "Japan"
                Return CEnumDefine.MarketAreaType2.Japan
            Case "NorthAmerica"
                Return CEnumDefine.MarketAreaType2.NorthAmerica
            Case "Europe"
                Return CEnumDefine.MarketAreaType2.Europe
            Case "Others1"
                Return CEnumDefine.MarketAreaType2.Others1
            Case "Others2"
                Return CEnumDefine.MarketAreaType2.Others2
            Case "Others3"
                Return CEnumDefine.MarketAreaType2.Others3
            Case "Others4"
                Return CEnumDefine.MarketAreaType2.Others4
            Case "Others5"
                Return CEnumDefine.MarketAreaType2.Others5
        End Select
    End Function

    Public Function WhatIsMyFoolsCap() As CEnumDefine.FoolsCapType
        Dim strFoolsCap As String
        strFoolsCap = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
        ' Unlisted, empty or Nothing values fall back to Fls1, the same result as "Fls1" itself,
        ' so a caller cannot tell the two cases apart.
        Select Case strFoolsCap
            Case "Fls1"
                Return CEnumDefine.FoolsCapType.Fls1
            Case "Fls2"
                Return CEnumDefine.FoolsCapType.Fls2
            Case "Fls3"
                Return CEnumDefine.FoolsCapType.Fls3
            Case "Fls4"
                Return CEnumDefine.FoolsCapType.Fls4
            Case "Fls5"
                Return CEnumDefine.FoolsCapType.Fls5
            Case "Fls6"
                Return CEnumDefine.FoolsCapType.Fls6
            Case Else
                Return CEnumDefine.FoolsCapType.Fls1
        End Select
    End Function

    ''' <summary>
    ''' XmlIgnore keeps the flag out of serialized XML. It starts as True and only chkMono changes
    ''' it, so a device whose identifier was never set, or was set to "", reads as monochrome.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsMonoMachine() As Boolean
        Get
            Return myMonoMachine
        End Get
    End Property


#Region "モデル機種の判定"
    ''' <summary>
    ''' GetMyModelType expects these exact, case-sensitive values in SupportFunction.MfpEquipModel.
    ''' </summary>
    Public Const Solution_Model As String = "Solution"
    Public Const Performance_Model As String = "Performance"
    Public Const Complete_Model As String = "Complete"

    Public Const NETWORKTYPE_NW1 As String = "NW1"
    Public Const NETWORKTYPE_NW2 As String = "NW2"

    Public Function GetMyModelType() As DeviceModelType
        Dim model As String
        ' A Nothing model string throws NullReferenceException at the first Equals below, and so
        ' does a Nothing anywhere in either chain.
        model = Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.MfpEquipModel
        Dim HasHDD As Boolean = Me.AdminDeviceInfo.DevicePartStatus.Hdd.IsExist


        ' The tests run in order and the first match wins. For example, "Performance" without an
        ' HDD fails both Solution tests and the Performance-with-HDD test, then returns
        ' P0_Performance_With_No_Hdd. "Complete" without an HDD, and any unknown model string,
        ' reach Undetermine.
        If model.Equals(Solution_Model) And HasHDD = True Then
            Return DeviceModelType.S1_Solution_With_Hdd
        End If
        If model.Equals(Solution_Model) And HasHDD = False Then
            Return DeviceModelType.S0_Solution_With_No_Hdd
        End If
        If model.Equals(Performance_Model) And HasHDD = True Then
            Return DeviceModelType.P1_Performance_With_Hdd
        End If
        If model.Equals(Performance_Model) And HasHDD = False Then
            Return DeviceModelType.P0_Performance_With_No_Hdd
        End If
        If model.Equals(Complete_Model) And HasHDD = True Then
            Return DeviceModelType.Complete
        End If
        Return DeviceModelType.Undetermine
    End Function
#End Region

    Public Function IsGeneric() As Boolean
        ' Reads the field directly, so a Nothing identifier throws, while the constructor's ""
        ' returns False. For example, "1.3.6.1.4.1.18334.1.2.1.2.1.150.2.1" starts with the prefix
        ' and returns True, but the same string with "18334.1.1" returns False.
        If mySysObjectId.StartsWith(sGenericSysOId) Then
            Return True
        Else
            Return False
        End If
    End Function



#Region "Fax市場の機械属性？"

    ''' <summary>
    ''' The codes must stay in ascending order for the binary search. Each position is also cast
    ''' straight to FaxMarketAreaType, so index 18 ("JP") becomes enum value 18. Inserting a code
    ''' shifts the mapping of every code after it.
    ''' </summary>
    Private FaxMarketAreaTbl As String() = _
        {"AR", "AT", "AU", "BE", "BR", "CA", "CH", "CN", _
        "DE", "DK", "ES", "EU", "FI", "FR", "GB", "HK", _
        "IE", "IT", "JP", "KR", "MY", "NL", "NO", "NZ", _
        "OT", "PH", "PL", "PT", "RU", "SA", "SE", "SG", _
        "TW", "US", "VN", "ZA"}

    Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
        Dim m_max As Integer = FaxMarketAreaTbl.Length - 1
        Dim m_min As Integer = 0
        ' Nothing or "" returns -1 at once, which the caller treats as not found.
        If key Is Nothing OrElse key = "" Then
            Return -1
        End If
        While m_min <= m_max
            ' The division gives a Double, and CInt rounds halves to even. For the full table (0
            ' to 35), 17.5 rounds to 18, which is "JP", so "JP" is found on the first probe.
            Dim m_mid As Integer = CInt((m_max + m_min) / 2)
            ' String.Compare is case-sensitive, so a lower-case key such as "jp" matches no entry
            ' and the search ends at -1.
            Select Case String.Compare(key, FaxMarketAreaTbl(m_mid))
                Case 0 'Ｘ($MID) = a($KEY)
                    Return m_mid
                Case Is > 0 'Ｘ($MID) < a($KEY)
                    m_min = m_mid + 1
                Case Else 'Ｘ($MID) > a($KEY)
                    m_max = m_mid - 1
            End Select
        End While
        Return -1
    End Function

    Public Function WhatIsMyFaxMarketArea() As CEnumDefine.FaxMarketAreaType
        Dim general As v4.DataObjectV74.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo = _
            Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
        Dim ind As Integer = FaxMarketArea_BSearch(general.FaxMarketArea)
        ' A code that is not found, including an empty or Nothing FaxMarketArea, falls back to JP.
        If ind <> -1 Then
            Return CType(ind, CEnumDefine.FaxMarketAreaType)
        End If
        Return CEnumDefine.FaxMarketAreaType.JP
    End Function
#End Region

#End Region


    ''' <summary>
    ''' ICloneable entry point; it returns the same deep copy as Copy, typed as Object.
    ''' </summary>
    Function Clone() As Object Implements System.ICloneable.Clone
        Return Copy()
    End Function

    Public Function Key() As String Implements bt.psa.v2.DataObject.IDevice.Key
        ' The same constant comes back for every instance, whatever data it holds.
        Return "DataObjectV74"
    End Function

    Public Function GetAbbrCount() As Integer Implements bt.psa.v2.DataObject.IDevice.GetAbbrCount
        ' If DeviceDataB02, its Address or the collection is Nothing, no Return runs and the
        ' function yields 0, the same as an empty collection. OrElse stops at the first Nothing,
        ' so the later links are never dereferenced.
        If Not (Me.DeviceDataB02 Is Nothing OrElse _
                Me.DeviceDataB02.Address Is Nothing OrElse _
                Me.DeviceDataB02.Address.AbbrCollection Is Nothing) Then

            Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount()
        End If

    End Function

    Public Function GetGroupAbbrCount() As Integer Implements bt.psa.v2.DataObject.IDevice.GetGroupAbbrCount
        ' Same null guard and 0 result as GetAbbrCount, applied to the group collection.
        If Not (Me.DeviceDataB02 Is Nothing OrElse _
                Me.DeviceDataB02.Address Is Nothing OrElse _
                Me.DeviceDataB02.Address.GroupAbbrCollection Is Nothing) Then

            Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
        End If

    End Function

    Public Function GetProgramKeyCount() As Integer Implements bt.psa.v2.DataObject.IDevice.GetProgramKeyCount

        ' Same null guard and 0 result as GetAbbrCount, applied to the program-key collection.
        If Not (Me.DeviceDataB02 Is Nothing OrElse _
                Me.DeviceDataB02.Address Is Nothing OrElse _
                Me.DeviceDataB02.Address.ProgramKeyCollection Is Nothing) Then

            Return Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()

        End If

    End Function

#Region "System-OID"

    ''' <summary>
    ''' chkMono wraps each pattern in ^ and $ and passes it to Regex.IsMatch. The trailing .*
    ''' accepts any suffix, and each unescaped dot matches any one character. Unlike the Shared
    ''' tables, this is a per-instance field, but every instance holds the same values.
    ''' </summary>
    Private mySysOidTblIsZeusBK As String() = {
            "1.3.6.1.4.1.18334.1.1.1.2.1.101.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.101.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.102.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.102.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.108.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.108.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.109.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.109.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.110.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.110.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.111.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.111.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.112.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.112.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.101.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.101.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.102.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.102.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.108.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.108.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.109.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.109.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.110.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.110.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.111.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.111.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.112.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.112.3.*"
        }

    '# Poseidon用モノクロOID追加 2008/10/21
    Private mySysOidTblIsPoseidon As String() = {
            "1.3.6.1.4.1.18334.1.1.1.2.1.122.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.122.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.123.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.123.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.124.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.124.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.122.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.122.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.123.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.123.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.124.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.124.3.*"
        }
    ''' <summary>
    ''' Another per-instance pattern table read only by chkMono, in the same form as
    ''' mySysOidTblIsZeusBK.
    ''' </summary>
    Private mySysOidTblIsMinervaDRAVATRO As String() = {
            "1.3.6.1.4.1.18334.1.1.1.2.1.139.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.139.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.139.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.139.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.140.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.140.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.140.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.140.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.141.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.141.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.141.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.141.3.*"
        }
    ''' <summary>
    ''' Per-instance patterns read only by chkMono; the Shared table mySysOidTblZeusDRAVATRO2nd
    ''' below holds a further set in the same form.
    ''' </summary>
    Private mySysOidTblIsZeusDRAVATRO As String() = {
        "1.3.6.1.4.1.18334.1.1.1.2.1.156.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.156.3.*",
        "1.3.6.1.4.1.18334.1.2.1.2.1.156.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.156.3.*",
        "1.3.6.1.4.1.18334.1.1.1.2.1.157.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.157.3.*",
        "1.3.6.1.4.1.18334.1.2.1.2.1.157.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.157.3.*",
        "1.3.6.1.4.1.18334.1.1.1.2.1.158.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.158.3.*",
        "1.3.6.1.4.1.18334.1.2.1.2.1.158.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.158.3.*",
        "1.3.6.1.4.1.18334.1.1.1.2.1.159.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.159.3.*",
         "1.3.6.1.4.1.18334.1.2.1.2.1.159.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.159.3.*"
    }
#End Region

#Region "デバッグ對策 2015.12.11"
    ''' <summary>
    ''' Pattern form of SolrovikSSysOIDTable, so chkMono also flags those devices as monochrome.
    ''' </summary>
    Private Shared mySysOidTblSolrovikS As String() = {
        "1.3.6.1.4.1.18334.1.1.1.2.1.10017.2.*",
        "1.3.6.1.4.1.18334.1.2.1.2.1.10017.2.*",
        "1.3.6.1.4.1.18334.1.1.1.2.1.10018.2.*",
        "1.3.6.1.4.1.18334.1.2.1.2.1.10018.2.*"
    }

    ''' <summary>
    ''' Shared patterns, read only by chkMono.
    ''' </summary>
    Private Shared mySysOidTblZeusDRAVATRO2nd As String() = {
        "1.3.6.1.4.1.18334.1.1.1.2.1.165.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.165.3.*",
        "1.3.6.1.4.1.18334.1.1.1.2.1.166.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.166.3.*",
        "1.3.6.1.4.1.18334.1.1.1.2.1.167.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.167.3.*",
        "1.3.6.1.4.1.18334.1.1.1.2.1.168.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.168.3.*",
        "1.3.6.1.4.1.18334.1.1.1.2.1.169.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.169.3.*",
        "1.3.6.1.4.1.18334.1.2.1.2.1.165.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.165.3.*",
        "1.3.6.1.4.1.18334.1.2.1.2.1.166.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.166.3.*",
        "1.3.6.1.4.1.18334.1.2.1.2.1.167.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.167.3.*",
        "1.3.6.1.4.1.18334.1.2.1.2.1.168.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.168.3.*",
        "1.3.6.1.4.1.18334.1.2.1.2.1.169.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.169.3.*"
    }

    ''' <summary>
    ''' chkMono and IsDenebDevice both read this table, so a change here affects both the monochrome
    ''' flag and the Deneb check.
    ''' </summary>
    Private Shared mySysOidTblDenebRENNEVO As String() = {
        "1.3.6.1.4.1.18334.1.1.1.2.1.193.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.193.3.*",
        "1.3.6.1.4.1.18334.1.1.1.2.1.194.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.194.3.*",
        "1.3.6.1.4.1.18334.1.1.1.2.1.195.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.195.3.*",
        "1.3.6.1.4.1.18334.1.1.1.2.1.196.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.196.3.*"
       }

#Region "Eagle DiatriⅢ展開用 2013.04.30"
    ''' <summary>
    ''' Pattern form of EagleSysOIDTable, read only by chkMono.
    ''' </summary>
    Private Shared mySysOidTblEagleH As String() = {
        "1.3.6.1.4.1.18334.1.1.1.2.1.179.2.*",
        "1.3.6.1.4.1.18334.1.1.1.2.1.179.3.*",
        "1.3.6.1.4.1.18334.1.2.1.2.1.179.2.*",
        "1.3.6.1.4.1.18334.1.2.1.2.1.179.3.*",
        "1.3.6.1.4.1.18334.1.1.1.2.1.180.2.*",
        "1.3.6.1.4.1.18334.1.1.1.2.1.180.3.*",
        "1.3.6.1.4.1.18334.1.2.1.2.1.180.2.*",
        "1.3.6.1.4.1.18334.1.2.1.2.1.180.3.*",
        "1.3.6.1.4.1.18334.1.1.1.2.1.181.2.*",
        "1.3.6.1.4.1.18334.1.1.1.2.1.181.3.*",
        "1.3.6.1.4.1.18334.1.2.1.2.1.181.2.*",
        "1.3.6.1.4.1.18334.1.2.1.2.1.181.3.*",
        "1.3.6.1.4.1.18334.1.1.1.2.1.176.2.*",
        "1.3.6.1.4.1.18334.1.1.1.2.1.176.3.*",
        "1.3.6.1.4.1.18334.1.2.1.2.1.176.2.*",
        "1.3.6.1.4.1.18334.1.2.1.2.1.176.3.*",
         "1.3.6.1.4.1.18334.1.1.1.2.1.177.2.*",
         "1.3.6.1.4.1.18334.1.1.1.2.1.177.3.*",
         "1.3.6.1.4.1.18334.1.2.1.2.1.177.2.*",
         "1.3.6.1.4.1.18334.1.2.1.2.1.177.3.*",
         "1.3.6.1.4.1.18334.1.1.1.2.1.178.2.*",
         "1.3.6.1.4.1.18334.1.1.1.2.1.178.3.*",
         "1.3.6.1.4.1.18334.1.2.1.2.1.178.2.*",
         "1.3.6.1.4.1.18334.1.2.1.2.1.178.3.*"
    }

    ''' <summary>
    ''' Starts as True and changes only inside chkMono.
    ''' </summary>
    Private myMonoMachine As Boolean = True

#End Region

    ''' <summary>
    ''' This is public, so calling it directly overwrites IsMonoMachine without changing
    ''' SysObjectId, and the two can then disagree.
    ''' </summary>
    Public Sub chkMono(ByVal sOid As String)

        ' Nothing or empty input returns without touching myMonoMachine.
        If Not sOid Is Nothing AndAlso sOid.Length > 0 Then
            Dim bFound As Boolean = False
            Try
#Region "Eagle DiatriⅢ展開用 2013.04.30"
                ' Once bFound is True, each later loop runs one regex on its first entry and
                ' exits. The order of the eight tables therefore changes only the amount of work,
                ' not the result.
                For i As Integer = 0 To mySysOidTblEagleH.Length - 1

                    If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblEagleH(i) & "$") = True Then
                        bFound = True
                    End If
                    If bFound Then
                        Exit For
                    End If

                Next

#End Region

#Region "デバッグ對策 2015.12.11"
                For i As Integer = 0 To mySysOidTblDenebRENNEVO.Length - 1

                    If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblDenebRENNEVO(i) & "$") = True Then
                        bFound = True
                    End If
                    If bFound Then
                        Exit For
                    End If

                Next
#End Region

                For i As Integer = 0 To mySysOidTblIsPoseidon.Length - 1

                    If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblIsPoseidon(i) & "$") = True Then
                        bFound = True
                    End If
                    If bFound Then
                        Exit For
                    End If

                Next

                For i As Integer = 0 To mySysOidTblIsZeusBK.Length - 1

                    If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusBK(i) & "$") = True Then
                        bFound = True
                    End If
                    If bFound Then
                        Exit For
                    End If

                Next

                For i As Integer = 0 To mySysOidTblIsMinervaDRAVATRO.Length - 1

                    If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblIsMinervaDRAVATRO(i) & "$") = True Then
                        bFound = True
                    End If
                    If bFound Then
                        Exit For
                    End If

                Next

                For i As Integer = 0 To mySysOidTblIsZeusDRAVATRO.Length - 1

                    If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusDRAVATRO(i) & "$") = True Then
                        bFound = True
                    End If
                    If bFound Then
                        Exit For
                    End If

                Next

#Region "デバッグ對策 2015.12.11"
                For i As Integer = 0 To mySysOidTblSolrovikS.Length - 1

                    If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblSolrovikS(i) & "$") = True Then
                        bFound = True
                    End If
                    If bFound Then
                        Exit For
                    End If

                Next

                For i As Integer = 0 To mySysOidTblZeusDRAVATRO2nd.Length - 1

                    If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblZeusDRAVATRO2nd(i) & "$") = True Then
                        bFound = True
                    End If
                    If bFound Then
                        Exit For
                    End If

                Next
#End Region

                ' Written only when every loop finishes. An exception from any regex jumps past
                ' this line and keeps the previous flag.
                myMonoMachine = bFound
            Catch ex As Exception
            End Try
        End If

    End Sub

#Region "Sparrow 2015.04.24"
    ''' <summary>
    ''' Checks any identifier without needing an instance. A Nothing or too-short sOid throws inside
    ''' the Try and yields False. For example, "1.3.6.1.4.1.18334.1.1.1.2.1.185.3.1" is trimmed to
    ''' "1.3.6.1.4.1.18334.1.1.1.2.1.185.3", which is in the table.
    ''' </summary>
    Public Shared Function IsSparrow_1_2_SFP_Device(ByVal sOid As String) As Boolean
        Dim Array_RENNEVO As New ArrayList
        Try
            Array_RENNEVO.AddRange(Sparrow_1_2_SFP_SysOIDTable)
            If Array_RENNEVO.Contains(sOid.Substring(0, sOid.Length - 2)) = True Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#End Region

#End Region

End Class

End Namespace
