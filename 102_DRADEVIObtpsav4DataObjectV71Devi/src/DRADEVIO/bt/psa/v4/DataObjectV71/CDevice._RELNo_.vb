' Holds one device's identity strings (model, host, MAC, sysObjectID, sysName, firmware) and a set
' of nested device-data, admin, version and constraints objects, and derives device
' classifications from them. Assigning SysObjectId runs chkMono, which tests the OID against
' several regex tables and caches the answer that IsMonoMachine returns. The Is...Device functions
' work differently: they cut the last two characters off the OID and look the rest up exactly in
' shared tables. The WhatIsMy... functions and GetMyModelType map strings inside DeviceData and
' AdminDeviceInfo to enums, with fixed fallbacks. The constructor creates every nested object, and
' Copy, Equals and the lookups dereference them without checks.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV71

    ''' <summary>
    ''' Device Information
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements v2.DataObject.IDevice

        ''' <summary>
        ''' モデル名
        ''' </summary>
        Private myModelName As String
        ''' <summary>
        ''' デバイスのホスト名
        ''' </summary>
        Private myHostAddress As String
        ''' <summary>
        ''' デバイスのMACアドレス(NW上のMACアドレスではない)
        ''' </summary>
        Private myMacAddress As String
        ''' <summary>
        ''' ベンダー識別子
        ''' </summary>
        Private mySysObjectId As String
        ''' <summary>
        ''' ホスト名
        ''' </summary>
        Private mySysName As String
        ''' <summary>
        ''' FW版数管理文字列
        ''' </summary>
        Private myFWVersion As String

        ''' <summary>
        ''' ※旧規約のCDeviceの[myDataObject]に該当するフィールド
        ''' </summary>
        Private myDeviceData As CDeviceData
        ''' <summary>
        ''' VirtualNic1の情報を保持するフィールド
        ''' </summary>
        Private myDeviceDataB01 As CDeviceData
        ''' <summary>
        ''' VirtualNic2の情報を保持するフィールド
        ''' </summary>
        Private myDeviceDataB02 As CDeviceData
        ''' <summary>
        ''' 管理概要 
        ''' </summary>
        Private myAdminDeviceInfo As CDeviceAdminInfo
        ''' <summary>
        ''' デバイスのスペック
        ''' </summary>
        Private myDeviceVersionInf As CDeviceVersionInf
        ''' <summary>
        ''' 使用するconstraintsデータリスト
        ''' </summary>
        Private myConstraintsDataList As CConstraintsDataList

        ''' <summary>
        ''' 装置のVLAN設定状態
        ''' </summary>
        Private myIsVLANEnable As Boolean = False

        ''' <summary>
        ''' ※旧規約のCDeviceの[myDataObject]に該当するフィールド
        ''' </summary>
        Private myDeviceDataVLAN As CDeviceData
        ''' <summary>
        ''' VirtualNic1の情報を保持するフィールド
        ''' </summary>
        Private myDeviceDataB01VLAN As CDeviceData
        ''' <summary>
        ''' VirtualNic2の情報を保持するフィールド
        ''' </summary>
        Private myDeviceDataB02VLAN As CDeviceData

        ''' <summary>
        ''' Genericデバイス判定用sysOIDプレフィックス
        ''' </summary>
        Private Const sGenericSysOId As String  = "1.3.6.1.4.1.18334.1.2" 'KM-010:Generic対応（オープン化対応）

        ''' <summary>
        ''' Fax Market Area Table
        ''' </summary>
        Private FaxMarketAreaTbl As String() = { _
            "AR", "AT", "AU", "BE", "BR", "CA", "CH", "CN", "DE", "DK", "ES", "EU", "FI", "FR", "GB", "HK", "IE", "IT", "JP", "KR", "MY", "NL", "NO", "NZ", "OT", "PH", "PL", "PT", "RU", "SA", "SE", "SG", "TW", "US", "VN", "ZA"}

        ''' <summary>
        ''' Fax Modelのきわめて簡単な記述
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Solution_Model As String = "Solution" '旧規約では「ipguard」と記述されていた
        ''' <summary>
        ''' Solution_Model, Performance_Model and Complete_Model are matched against MfpEquipModel
        ''' in GetMyModelType with ordinal String.Equals, so a model string differing only in case
        ''' or spacing ends as Undetermine.
        ''' </summary>
        Public Const Performance_Model As String = "Performance"
        Public Const Complete_Model As String = "Complete"

        'NW種別定数
        Public Const NETWORKTYPE_NW1 As String = "NW1"
        Public Const NETWORKTYPE_NW2 As String = "NW2"


        ''' <summary>
        ''' Cached result of chkMono. It starts True, and the constructor writes mySysObjectId
        ''' directly rather than through the property, so a new instance reports IsMonoMachine =
        ''' True until a non-empty SysObjectId is assigned through its setter.
        ''' </summary>
        Private myMonoMachine As Boolean = True

        ''' <summary>
        ''' OID判定用i（Mono機種用）：IsMono用：{"^OID$"}の要素まで{*}を追記してください
        ''' </summary>
        Private mySysOidTblIsZeusBK() As String = { _
           "1.3.6.1.4.1.18334.1.1.1.2.1.101.2.*", _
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

        ''' <summary>
        ''' Paper:A3　POSEIDON
        ''' </summary>
        ''' <remarks></remarks>
        Private mySysOidTblIsPoseidon() As String = { _
           "1.3.6.1.4.1.18334.1.1.1.2.1.122.2.*", _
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
        ''' Paper:A3　MINNERVA-S (Black+ Color)
        ''' </summary>
        Private mySysOidTblIsMinervaDRAVATRO() As String = { _
           "1.3.6.1.4.1.18334.1.1.1.2.1.139.2.*", _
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

        ''' <summary>
        ''' Paper:A3　ZEUS-S (MFP)
        ''' </summary>
        Private mySysOidTblIsZeusDRAVATRO() As String = { _
           "1.3.6.1.4.1.18334.1.1.1.2.1.156.2.*", _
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
        ''' Solrovik_S's Vendor ID Oid Definitions
        ''' </summary>
        Private Shared LorrelorRENNEVOSysOIDTable() As String = _
          {"1.3.6.1.4.1.18334.1.1.1.2.1.150.2", "1.3.6.1.4.1.18334.1.2.1.2.1.150.2", _
           "1.3.6.1.4.1.18334.1.1.1.2.1.151.2", "1.3.6.1.4.1.18334.1.2.1.2.1.151.2", _
           "1.3.6.1.4.1.18334.1.1.1.2.1.149.2", "1.3.6.1.4.1.18334.1.2.1.2.1.149.2"}

        ''' <summary>
        ''' Solrovik_S's Vendor ID Oid Definitions
        ''' </summary>
        Private Shared SolrovikSSysOIDTable() As String = _
          {"1.3.6.1.4.1.18334.1.1.1.2.1.10017.2", "1.3.6.1.4.1.18334.1.2.1.2.1.10017.2", _
           "1.3.6.1.4.1.18334.1.1.1.2.1.10018.2", "1.3.6.1.4.1.18334.1.2.1.2.1.10018.2"}

        ''' <summary>
        ''' Exact OIDs for IsEagleDevice, each listed with both a .2 and a .3 ending. Lookups
        ''' compare these against the device OID with its last two characters removed, so no
        ''' trailing wildcard is written here.
        ''' </summary>
        Private Shared EagleSysOIDTable() As String = _
          {"1.3.6.1.4.1.18334.1.1.1.2.1.179.2", "1.3.6.1.4.1.18334.1.1.1.2.1.179.3", _
           "1.3.6.1.4.1.18334.1.2.1.2.1.179.2", "1.3.6.1.4.1.18334.1.2.1.2.1.179.3", _
           "1.3.6.1.4.1.18334.1.1.1.2.1.180.2", "1.3.6.1.4.1.18334.1.1.1.2.1.180.3", _
           "1.3.6.1.4.1.18334.1.2.1.2.1.180.2", "1.3.6.1.4.1.18334.1.2.1.2.1.180.3", _
           "1.3.6.1.4.1.18334.1.1.1.2.1.181.2", "1.3.6.1.4.1.18334.1.1.1.2.1.181.3", _
           "1.3.6.1.4.1.18334.1.2.1.2.1.181.2", "1.3.6.1.4.1.18334.1.2.1.2.1.181.3", _
           "1.3.6.1.4.1.18334.1.1.1.2.1.176.2", "1.3.6.1.4.1.18334.1.1.1.2.1.176.3", _
           "1.3.6.1.4.1.18334.1.2.1.2.1.176.2", "1.3.6.1.4.1.18334.1.2.1.2.1.176.3", _
           "1.3.6.1.4.1.18334.1.1.1.2.1.177.2", "1.3.6.1.4.1.18334.1.1.1.2.1.177.3", _
           "1.3.6.1.4.1.18334.1.2.1.2.1.177.2", "1.3.6.1.4.1.18334.1.2.1.2.1.177.3", _
           "1.3.6.1.4.1.18334.1.1.1.2.1.178.2", "1.3.6.1.4.1.18334.1.1.1.2.1.178.3", _
           "1.3.6.1.4.1.18334.1.2.1.2.1.178.2", "1.3.6.1.4.1.18334.1.2.1.2.1.178.3"}

        ''' <summary>
        ''' Table for IsSparrowDevice. Sparrow_1_2_SFP_SysOIDTable and Sparrow_2_AIO_SysOIDTable
        ''' each list a subset of these entries, so any OID either narrower check accepts is also
        ''' accepted by IsSparrowDevice.
        ''' </summary>
        Private Shared SparrowSysOIDTable() As String = _
          {"1.3.6.1.4.1.18334.1.1.1.2.1.182.2", "1.3.6.1.4.1.18334.1.1.1.2.1.182.3", _
           "1.3.6.1.4.1.18334.1.2.1.2.1.182.2", "1.3.6.1.4.1.18334.1.2.1.2.1.182.3", _
           "1.3.6.1.4.1.18334.1.1.1.2.1.183.2", "1.3.6.1.4.1.18334.1.1.1.2.1.183.3", _
           "1.3.6.1.4.1.18334.1.2.1.2.1.183.2", "1.3.6.1.4.1.18334.1.2.1.2.1.183.3", _
           "1.3.6.1.4.1.18334.1.1.1.2.1.184.2", "1.3.6.1.4.1.18334.1.1.1.2.1.184.3", _
           "1.3.6.1.4.1.18334.1.2.1.2.1.184.2", "1.3.6.1.4.1.18334.1.2.1.2.1.184.3", _
           "1.3.6.1.4.1.18334.1.1.1.2.1.185.2", "1.3.6.1.4.1.18334.1.1.1.2.1.185.3", _
           "1.3.6.1.4.1.18334.1.2.1.2.1.185.2", "1.3.6.1.4.1.18334.1.2.1.2.1.185.3", _
           "1.3.6.1.4.1.18334.1.1.1.2.1.186.2", "1.3.6.1.4.1.18334.1.1.1.2.1.186.3", _
           "1.3.6.1.4.1.18334.1.2.1.2.1.186.2", "1.3.6.1.4.1.18334.1.2.1.2.1.186.3"}

        ''' <summary>
        ''' Read by both the instance and the Shared overload of IsSparrow_1_2_SFP_Device; it must
        ''' stay Shared for the Shared overload to reach it.
        ''' </summary>
        Private Shared Sparrow_1_2_SFP_SysOIDTable() As String = _
          {"1.3.6.1.4.1.18334.1.1.1.2.1.185.2", "1.3.6.1.4.1.18334.1.1.1.2.1.185.3", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.185.2", "1.3.6.1.4.1.18334.1.2.1.2.1.185.3", _
           "1.3.6.1.4.1.18334.1.1.1.2.1.186.2", "1.3.6.1.4.1.18334.1.1.1.2.1.186.3", _
           "1.3.6.1.4.1.18334.1.2.1.2.1.186.2", "1.3.6.1.4.1.18334.1.2.1.2.1.186.3"}

        ''' <summary>
        ''' Entries for IsSparrow_2_AIO_Device. None of them appear in Sparrow_1_2_SFP_SysOIDTable,
        ''' so the AIO and SFP checks never both return True for the same OID.
        ''' </summary>
        Private Shared Sparrow_2_AIO_SysOIDTable() As String = _
          {"1.3.6.1.4.1.18334.1.1.1.2.1.184.2", "1.3.6.1.4.1.18334.1.1.1.2.1.184.3", _
           "1.3.6.1.4.1.18334.1.2.1.2.1.184.2", "1.3.6.1.4.1.18334.1.2.1.2.1.184.3"}

        ''' <summary>
        ''' SolrovikS判定用i（Mono機種用）：IsSolrovikS用：{"^OID$"}の要素まで{*}を追記してください
        ''' </summary>
        Private Shared mySysOidTblSolrovikS() As String = { _
                   "1.3.6.1.4.1.18334.1.1.1.2.1.10017.2.*", _
                   "1.3.6.1.4.1.18334.1.2.1.2.1.10017.2.*", _
                   "1.3.6.1.4.1.18334.1.1.1.2.1.10018.2.*", _
                   "1.3.6.1.4.1.18334.1.2.1.2.1.10018.2.*"}

        ''' <summary>
        ''' 2nd ZeusS（MFP）判定用i（Mono機種用）：IsZeus用：{"^OID$"}の要素まで{*}を追記してください
        ''' </summary>
        Private Shared mySysOidTblZeusDRAVATRO2nd() As String = { _
                   "1.3.6.1.4.1.18334.1.1.1.2.1.165.2.*", _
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
        ''' Deneb　MLKs判定用i（Mono機種用）：IsDeneb用：{"^OID$"}の要素まで{*}を追記してください
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared mySysOidTblDenebRENNEVO() As String = { _
           "1.3.6.1.4.1.18334.1.1.1.2.1.193.2.*", _
           "1.3.6.1.4.1.18334.1.1.1.2.1.193.3.*", _
           "1.3.6.1.4.1.18334.1.1.1.2.1.194.2.*", _
           "1.3.6.1.4.1.18334.1.1.1.2.1.194.3.*", _
           "1.3.6.1.4.1.18334.1.1.1.2.1.195.2.*", _
           "1.3.6.1.4.1.18334.1.1.1.2.1.195.3.*", _
           "1.3.6.1.4.1.18334.1.1.1.2.1.196.2.*", _
           "1.3.6.1.4.1.18334.1.1.1.2.1.196.3.*"}


        ''' <summary>
        ''' モデル名
        ''' </summary>
        Public Property ModelName() As String Implements v2.DataObject.IDevice.ModelName
            Get
                Return myModelName
            End Get
            Set(ByVal value As String)
                myModelName = value
            End Set
        End Property

        ''' <summary>
        ''' デバイスのホスト名
        ''' </summary>
        Public Property HostAddress() As String Implements v2.DataObject.IDevice.HostAddress
            Get
                Return myHostAddress
            End Get
            Set(ByVal value As String)
                myHostAddress = value
            End Set
        End Property

        ''' <summary>
        ''' デバイスのMACアドレス(NW上のMACアドレスではない)
        ''' </summary>
        Public Property MacAddress() As String Implements v2.DataObject.IDevice.MacAddress
            Get
                Return myMacAddress
            End Get
            Set(ByVal value As String)
                myMacAddress = value
            End Set
        End Property

        ''' <summary>
        ''' ベンダー識別子
        ''' </summary>
        Public Property SysObjectId() As String Implements v2.DataObject.IDevice.SysObjectId
            Get
                Return mySysObjectId
            End Get
            Set(ByVal value As String)
                ' chkMono runs before the value is stored, on every assignment including XML
                ' deserialization and Copy, so IsMonoMachine follows the latest non-empty OID. A
                ' Nothing or empty value leaves the flag computed for the previous OID in place.
                chkMono(value)
                mySysObjectId = value
            End Set
        End Property

        ''' <summary>
        ''' ホスト名
        ''' </summary>
        Public Property SysName() As String Implements v2.DataObject.IDevice.SysName
            Get
                Return mySysName
            End Get
            Set(ByVal value As String)
                mySysName = value
            End Set
        End Property

        ''' <summary>
        ''' FW版数管理文字列
        ''' </summary>
        Public Property FWVersion() As String Implements v2.DataObject.IDevice.FWVersion
            Get
                Return myFWVersion
            End Get
            Set(ByVal value As String)
                myFWVersion = value
            End Set
        End Property

        ''' <summary>
        ''' デバイスID情報を保持するフィールド
        ''' </summary>
        Public Property DeviceData() As CDeviceData
            Get
                Return myDeviceData
            End Get
            Set(ByVal value As CDeviceData)
                myDeviceData = value
            End Set
        End Property

        ''' <summary>
        ''' VirtualNic1の情報を保持するフィールド
        ''' </summary>
        Public Property DeviceDataB01() As CDeviceData
            Get
                Return myDeviceDataB01
            End Get
            Set(ByVal value As CDeviceData)
                myDeviceDataB01 = value
            End Set
        End Property

        ''' <summary>
        ''' VirtualNic2の情報を保持するフィールド
        ''' </summary>
        Public Property DeviceDataB02() As CDeviceData
            Get
                Return myDeviceDataB02
            End Get
            Set(ByVal value As CDeviceData)
                myDeviceDataB02 = value
            End Set
        End Property

        ''' <summary>
        ''' 管理概要
        ''' </summary>
        Public Property AdminDeviceInfo() As CDeviceAdminInfo
            Get
                Return myAdminDeviceInfo
            End Get
            Set(ByVal value As CDeviceAdminInfo)
                myAdminDeviceInfo = value
            End Set
        End Property

        ''' <summary>
        ''' デバイスのスペック
        ''' </summary>
        Public Property DeviceVersionInf() As CDeviceVersionInf
            Get
                Return myDeviceVersionInf
            End Get
            Set(ByVal value As CDeviceVersionInf)
                myDeviceVersionInf = value
            End Set
        End Property

        ''' <summary>
        ''' 使用するconstraintsデータリスト
        ''' </summary>
        Public Property ConstraintsDataList() As CConstraintsDataList
            Get
                Return myConstraintsDataList
            End Get
            Set(ByVal value As CConstraintsDataList)
                myConstraintsDataList = value
            End Set
        End Property

        ''' <summary>
        ''' 装置のVLAN設定状態
        ''' </summary>
        Public Property IsVLANEnable() As Boolean
            Get
                Return myIsVLANEnable
            End Get
            Set(ByVal value As Boolean)
                myIsVLANEnable = value
            End Set
        End Property

        ''' <summary>
        ''' ※旧規約のCDeviceの[myDataObject]に該当するフィールド
        ''' </summary>
        Public Property DeviceDataVLAN() As CDeviceData
            Get
                Return myDeviceDataVLAN
            End Get
            Set(ByVal value As CDeviceData)
                myDeviceDataVLAN = value
            End Set
        End Property

        ''' <summary>
        ''' VirtualNic1の情報を保持するフィールド
        ''' </summary>
        Public Property DeviceDataB01VLAN() As CDeviceData
            Get
                Return myDeviceDataB01VLAN
            End Get
            Set(ByVal value As CDeviceData)
                myDeviceDataB01VLAN = value
            End Set
        End Property

        ''' <summary>
        ''' VirtualNic2の情報を保持するフィールド
        ''' </summary>
        Public Property DeviceDataB02VLAN() As CDeviceData
            Get
                Return myDeviceDataB02VLAN
            End Get
            Set(ByVal value As CDeviceData)
                myDeviceDataB02VLAN = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks>インスタンス生成時に全てのフィールドがインスタンス化されます。</remarks>
        Public Sub New()
            ' Every string starts empty rather than Nothing so that Equals, IsGeneric and the OID
            ' trims can call methods on them. Every nested object is created so that Copy, Equals
            ' and the lookups can dereference at least this first level. chkMono does not run
            ' here, because mySysObjectId is set on the field.
            MyBase.New()
            myModelName = ""
            myHostAddress = ""
            myMacAddress = ""
            mySysObjectId = ""
            mySysName = ""
            myFWVersion = ""

            myDeviceData = New CDeviceData()
            myDeviceDataB01 = New CDeviceData()
            myDeviceDataB02 = New CDeviceData()
            myAdminDeviceInfo = New CDeviceAdminInfo()
            myDeviceVersionInf = New CDeviceVersionInf()
            myConstraintsDataList = New CConstraintsDataList()
            myIsVLANEnable = False

            myDeviceDataVLAN = New CDeviceData()
            myDeviceDataB01VLAN = New CDeviceData()
            myDeviceDataB02VLAN = New CDeviceData()
        End Sub

        ''' <summary>
        ''' オブジェクトの内容のコピーを返します
        ''' </summary>
        ''' <returns>オブジェクトの内容のコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDevice
            Dim newInstance As CDevice = Nothing

            ' The object initializer goes through the public setters, so assigning SysObjectId
            ' reruns chkMono on the copy and rebuilds its IsMonoMachine from the OID. Each nested
            ' object is duplicated by its own Copy, so every one must be non-Nothing or a
            ' NullReferenceException is thrown. Strings are assigned as they are, since they are
            ' immutable.
            newInstance = New CDevice() With {
                .ModelName = ModelName,
                .HostAddress = HostAddress,
                .MacAddress = MacAddress,
                .SysObjectId = SysObjectId,
                .SysName = SysName,
                .FWVersion = FWVersion,
                .DeviceData = DeviceData.Copy(),
                .DeviceDataB01 = DeviceDataB01.Copy(),
                .DeviceDataB02 = DeviceDataB02.Copy(),
                .AdminDeviceInfo = AdminDeviceInfo.Copy(),
                .DeviceVersionInf = DeviceVersionInf.Copy(),
                .ConstraintsDataList = ConstraintsDataList.Copy(),
                .IsVLANEnable = IsVLANEnable,
                .DeviceDataVLAN = DeviceDataVLAN.Copy(),
                .DeviceDataB01VLAN = DeviceDataB01VLAN.Copy(),
                .DeviceDataB02VLAN = DeviceDataB02VLAN.Copy()
            }

            Return newInstance
        End Function

        ''' <summary>
        ''' 内容が同一か判定(Boolean)
        ''' </summary>
        ''' <param name="objInfo">判定オブジェクト</param>
        ''' <returns>
        ''' <para>True:同じ内容</para>
        ''' <para>False:異なる内容</para>
        ''' </returns>
        ''' <remarks>内容が同一であればTrueが返ります</remarks>
        Public Overloads Function Equals(ByVal objInfo As CDevice) As Boolean
            ' The result defaults to True, and each check below returns False at the first member
            ' that differs, so reaching End Function means all sixteen members compared equal. A
            ' Nothing objInfo, or a Nothing member on this instance, makes the call throw instead
            ' of returning False.
            Equals = True

            With objInfo
                ' String.Equals is ordinal and case-sensitive, so host or MAC strings that differ
                ' only in letter case count as different devices.
                If Not Me.ModelName.Equals(.ModelName) Then Return False
                If Not Me.HostAddress.Equals(.HostAddress) Then Return False
                If Not Me.MacAddress.Equals(.MacAddress) Then Return False
                If Not Me.SysObjectId.Equals(.SysObjectId) Then Return False
                If Not Me.SysName.Equals(.SysName) Then Return False
                If Not Me.FWVersion.Equals(.FWVersion) Then Return False
                If Not Me.DeviceData.Equals(.DeviceData) Then Return False
                If Not Me.DeviceDataB01.Equals(.DeviceDataB01) Then Return False
                If Not Me.DeviceDataB02.Equals(.DeviceDataB02) Then Return False
                If Not Me.AdminDeviceInfo.Equals(.AdminDeviceInfo) Then Return False
                If Not Me.DeviceVersionInf.Equals(.DeviceVersionInf) Then Return False
                If Not Me.ConstraintsDataList.Equals(.ConstraintsDataList) Then Return False
                If Not Me.IsVLANEnable.Equals(.IsVLANEnable) Then Return False
                If Not Me.DeviceDataVLAN.Equals(.DeviceDataVLAN) Then Return False
                If Not Me.DeviceDataB01VLAN.Equals(.DeviceDataB01VLAN) Then Return False
                If Not Me.DeviceDataB02VLAN.Equals(.DeviceDataB02VLAN) Then Return False
            End With
        End Function

        ''' <summary>
        ''' 自機のマーケットエリアを返す
        ''' </summary>
        ''' <returns>MarketAreaType</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyMarketArea() As CEnumDefine.MarketAreaType
            ' MarketArea is matched against the enum member names, so it must read Japan,
            ' NorthAmerica or Europe exactly; any other value falls through to NorthAmerica. A
            ' Nothing link anywhere in the DeviceData chain throws, because nothing here is
            ' caught.
            Dim MarketName As String = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
            Select Case MarketName
                Case CEnumDefine.MarketAreaType.Japan.ToString
                    Return CEnumDefine.MarketAreaType.Japan
                Case CEnumDefine.MarketAreaType.NorthAmerica.ToString
                    Return CEnumDefine.MarketAreaType.NorthAmerica
                Case CEnumDefine.MarketAreaType.Europe.ToString
                    Return CEnumDefine.MarketAreaType.Europe
                Case Else
                    Return CEnumDefine.MarketAreaType.NorthAmerica  'KM-010:Generic対応（オープン化対応）
            End Select
        End Function

        '[2010/09/16] KM-011 DSデバイス機器判定，自機器対応を拡張（通訳部：KM-003モデル用）
        ''' <summary>
        ''' Solrovik_Sデバイス判定
        ''' Sysオブジェクト名上一桁とKernelVersionから判断する場合
        ''' </summary>
        ''' <returns>Solrovik_Sの場合TRUEを返す</returns>
        ''' <remarks></remarks>
        Public Function IsSolrovikSDevice() As Boolean
            Dim lstOid As ArrayList = New ArrayList()
            Try
                lstOid.AddRange(SolrovikSSysOIDTable)
                ' The last two characters of the OID are cut off, and the rest must equal a table
                ' entry exactly (ArrayList.Contains uses ordinal string equality). For example,
                ' ...10017.2.5 trims to ...10017.2 and is found, while ...10017.2.12 trims to
                ' ...10017.2. and is not. An OID shorter than two characters, or Nothing, makes
                ' Substring throw, and the Catch turns that into False.
                If Not lstOid.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) Then
                    ' An OID outside the table still counts as Solrovik_S when the kernel version is
                    ' exactly "Ver_4_2_8" (case-sensitive). If any level of the device data chain
                    ' is Nothing, the exception is caught and the result is False.
                    If "Ver_4_2_8".Equals(Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.KernelVersion) Then
                        Return True
                    End If
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            ' Reached only when the trimmed OID is listed in SolrovikSSysOIDTable. The kernel
            ' version is not consulted in that case.
            Return True
        End Function 'IsSolrovikSDevice
        '[/2010/09/16]

        '[2014/04/16] 
        ''' <summary>
        ''' EagleXXXXX
        ''' </summary>
        ''' <returns>EagleXXXXXの場合TRUEを返す</returns>
        ''' <remarks></remarks>
        Public Function IsEagleDevice() As Boolean
            Dim lstOid As ArrayList = New ArrayList()
            Try
                ' The table lists both .2 and .3 endings, so both variants of each entry pass the
                ' check that follows.
                lstOid.AddRange(EagleSysOIDTable)
                ' Same two-character trim and exact lookup as IsSolrovikSDevice. Any exception gives
                ' False.
                If Not lstOid.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) Then
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function 'EagleXXXXX

        ''' <summary>
        ''' Sparrow-1 SFP
        ''' Sparrow-1 SFP+
        ''' Sparrow-1.5
        ''' </summary>
        ''' <returns>SparrowXXXXXの場合TRUEを返す</returns>
        ''' <remarks></remarks>
        Public Function IsSparrowDevice() As Boolean
            Dim lstOid As ArrayList = New ArrayList()
            Try
                lstOid.AddRange(SparrowSysOIDTable)
                If Not lstOid.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) Then
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function 'SparrowXXXXX

        ''' <summary>
        ''' Sparrow-1 SFP
        ''' Sparrow-1 SFP+
        ''' </summary>
        ''' <returns>Sparrow_1_2_SFP_Devの場合TRUEを返す</returns>
        ''' <remarks></remarks>
        Public Function IsSparrow_1_2_SFP_Device() As Boolean
            Dim lstOid As ArrayList = New ArrayList()
            Try
                lstOid.AddRange(Sparrow_1_2_SFP_SysOIDTable)
                ' Instance form of the Shared overload at the end of the class, applied to this
                ' device's SysObjectId.
                If Not lstOid.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) Then
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function 'Sparrow_1_2_SFP_Dev

        ''' <summary>
        ''' Uses the same trim and exact lookup as IsSparrowDevice, restricted to
        ''' Sparrow_2_AIO_SysOIDTable. A Nothing OID, or one shorter than two characters, returns
        ''' False through the Catch.
        ''' </summary>
        Public Function IsSparrow_2_AIO_Device() As Boolean
            Dim lstOid As ArrayList = New ArrayList()
            Try
                lstOid.AddRange(Sparrow_2_AIO_SysOIDTable)
                If Not lstOid.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) Then
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function 'Sparrow_2

        ''' <summary>
        ''' Poseidon_Aport_B1_Dev_A4　以降
        ''' </summary>
        ''' <returns>Solrovik_S_A4_Devの場合TRUEを返す</returns>
        ''' <remarks></remarks>
        Public Function IsA4Device() As Boolean
            Dim lstLorrelorRENNEVOOid As ArrayList = New ArrayList()
            Dim lstSolrovik_sOid As ArrayList = New ArrayList()
            Try
                lstLorrelorRENNEVOOid.AddRange(LorrelorRENNEVOSysOIDTable)
                lstSolrovik_sOid.AddRange(SolrovikSSysOIDTable)

                ' A4 means the trimmed OID appears in the LorrelorRENNEVO or the Solrovik_S table. Only ".2"
                ' entries are listed, and the kernel-version rule of IsSolrovikSDevice does not
                ' apply here.
                If lstLorrelorRENNEVOOid.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) Then Return True
                If lstSolrovik_sOid.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) Then Return True

                ' Reached when the trimmed OID is in neither table; the .3 endings that other
                ' tables accept are not listed for A4.
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 自機のマーケットエリアを返す
        ''' </summary>
        ''' <returns>MarketAreaType2 : KM-017:KCS5対応（"Others1"～"Others5"を追加）</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyMarketArea2() As CEnumDefine.MarketAreaType2
            ' Works like WhatIsMyMarketArea but reads MarketArea2 and adds five Others names.
            ' There is no Case Else, so an unmatched string leaves the function without a Return,
            ' and VB then yields the default value of MarketAreaType2, which is the enum's zero
            ' value.
            Dim MarketName As String = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2
            Select Case MarketName
                Case CEnumDefine.MarketAreaType2.Japan.ToString
                    Return CEnumDefine.MarketAreaType2.Japan
                Case CEnumDefine.MarketAreaType2.NorthAmerica.ToString
                    Return CEnumDefine.MarketAreaType2.NorthAmerica
                Case CEnumDefine.MarketAreaType2.Europe.ToString
                    Return CEnumDefine.MarketAreaType2.Europe
                Case CEnumDefine.MarketAreaType2.Others1.ToString  'KM-017:KCS5対応
                    Return CEnumDefine.MarketAreaType2.Others1
                Case CEnumDefine.MarketAreaType2.Others2.ToString
                    Return CEnumDefine.MarketAreaType2.Others2
                Case CEnumDefine.MarketAreaType2.Others3.ToString
                    Return CEnumDefine.MarketAreaType2.Others3
                Case CEnumDefine.MarketAreaType2.Others4.ToString
                    Return CEnumDefine.MarketAreaType2.Others4
                Case CEnumDefine.MarketAreaType2.Others5.ToString
                    Return CEnumDefine.MarketAreaType2.Others5
            End Select
        End Function

        '[2010/10/25] KM-003 Fls_OK/NG判定の対応(通訳部）
        ''' <summary>
        ''' 自機のFool's-Capの設定
        ''' </summary>
        ''' <returns>FoolsCapType</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyFoolsCap() As CEnumDefine.FoolsCapType
            ' An unknown, empty or Nothing Fls string maps to Fls1, the same result as an explicit
            ' Fls1. Callers therefore cannot tell a missing setting from a real Fls1.
            Dim FoolsCap As String = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
            Select Case FoolsCap
                Case CEnumDefine.FoolsCapType.Fls1.ToString
                    Return CEnumDefine.FoolsCapType.Fls1
                Case CEnumDefine.FoolsCapType.Fls2.ToString
                    Return CEnumDefine.FoolsCapType.Fls2
                Case CEnumDefine.FoolsCapType.Fls3.ToString
                    Return CEnumDefine.FoolsCapType.Fls3
                Case CEnumDefine.FoolsCapType.Fls4.ToString
                    Return CEnumDefine.FoolsCapType.Fls4
                Case CEnumDefine.FoolsCapType.Fls5.ToString
                    Return CEnumDefine.FoolsCapType.Fls5
                Case CEnumDefine.FoolsCapType.Fls6.ToString
                    Return CEnumDefine.FoolsCapType.Fls6
                Case Else
                    Return CEnumDefine.FoolsCapType.Fls1
            End Select
        End Function

        ''' <summary>
        ''' 自機のモデルタイプを判別し ENUMで返す
        ''' </summary>
        ''' <returns>DeviceModelType</returns>
        ''' <remarks></remarks>
        Public Function GetMyModelType() As DeviceModelType
            ' Both inputs are read before any test, so a Nothing anywhere on either chain throws.
            ' A Nothing MfpEquipModel also throws at the first Equals below. The non-short-circuit
            ' And is harmless here, because both operands are plain values.
            Dim myMfpEquipModel As String = DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.MfpEquipModel
            Dim myHddState As Boolean = AdminDeviceInfo.DevicePartStatus.Hdd.IsExist

            ' Solution and Performance each split into with-HDD and without-HDD results, but
            ' Complete matches only with an HDD present. Complete without an HDD, or any other
            ' model string, therefore ends in Undetermine. Example: Performance with Hdd.IsExist
            ' False returns P0_Performance_With_No_Hdd.
            If myMfpEquipModel.Equals(Solution_Model) And myHddState = True Then
                Return DeviceModelType.S1_Solution_With_Hdd
            End If
            If myMfpEquipModel.Equals(Solution_Model) And myHddState = False Then
                Return DeviceModelType.S0_Solution_With_No_Hdd
            End If
            If myMfpEquipModel.Equals(Performance_Model) And myHddState = True Then
                Return DeviceModelType.P1_Performance_With_Hdd
            End If
            If myMfpEquipModel.Equals(Performance_Model) And myHddState = False Then
                Return DeviceModelType.P0_Performance_With_No_Hdd
            End If
            If myMfpEquipModel.Equals(Complete_Model) And myHddState = True Then
                Return DeviceModelType.Complete
            End If

            Return DeviceModelType.Undetermine
        End Function
        ''' <summary>
        ''' Members take implicit values 0 to 8 in declaration order, so S0_Solution_With_No_Hdd is
        ''' 0 and is also the default of an unset DeviceModelType variable. Inserting a member
        ''' shifts every later value, which matters wherever the numbers are stored or compared.
        ''' </summary>
        Public Enum DeviceModelType
            S0_Solution_With_No_Hdd   'ipguard_With_No_Hdd
            S1_Solution_With_Hdd      'ipguard_With_Hdd
            P0_Performance_With_No_Hdd   'Performance_With_No_Hdd  ※従来装置のModelNameはFCL1000まで Performanceは未存在の形式のため
            P1_Performance_With_Hdd      'Performance_With_Hdd     ※従来装置のModelNameはFCL1000まで Performanceは未存在の形式のため
            Complete
            Undetermine
            ' The models plug-in 035's scan and fax lists tell apart; GetMyModelType gives none of
            ' them, since the device data does not name them.
            bizhub_4021_CCD
            bizhub_3601_CCD
            Iq500
        End Enum

        ''' <summary>
        ''' Genericデバイスか否か
        ''' </summary>
        ''' <returns>Genericデバイス ⇒ True</returns>
        ''' <remarks>KM-010:Generic対応（オープン化対応）</remarks>
        Public Function IsGeneric() As Boolean
            ' A plain text-prefix test, so any OID beginning with sGenericSysOId counts as
            ' Generic, including the table entries above that start with the same text. A
            ' SysObjectId assigned Nothing makes StartsWith throw here.
            If Me.mySysObjectId.StartsWith(sGenericSysOId) Then
                Return True
            End If
            Return False
        End Function 'IsGeneric

        ''' <summary>
        ''' Search Fax Market Area By Key
        ''' </summary>
        ''' <param name="key">Market Area</param>
        ''' <returns>index on List</returns>
        ''' <remarks></remarks>
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer

            ' 初期化
            Dim upper As Integer = 0
            ' upper is the low bound and lower is the high bound of the search window, which
            ' starts as the whole table. The search gives correct results only while
            ' FaxMarketAreaTbl stays sorted ascending under String.Compare, so a new code must be
            ' inserted in order. WhatIsMyFaxMarketArea also ties each table position to a
            ' FaxMarketAreaType value.
            Dim lower As Integer = FaxMarketAreaTbl.Length - 1

            ' キーが未設定の場合
            If key Is Nothing OrElse key = "" Then Return -1

            ' バイナリサーチ
            While (upper <= lower)

                ' 中央の要素を求める
                Dim center As Integer
                ' The / operator yields a Double, and CType rounds a .5 tie to the nearest even
                ' integer. Over the 36 entries, the first probe is (35 + 0) / 2 = 17.5, which
                ' rounds to 18, the position of JP, so a JP key is found in one step.
                center = CType((lower + upper) / 2, Integer)

                ' キーと中央の要素の一致をチェックする
                Dim result As Integer = String.Compare(key, FaxMarketAreaTbl(center))
                ' String.Compare here is culture-aware and case-sensitive, so a lowercase key such
                ' as jp never compares equal to an entry, and the search ends at -1.
                If result = 0 Then Return center

                ' A positive result means the key sorts after the probed entry, so the low bound
                ' moves past center; otherwise the high bound moves below it. The loop stops when
                ' the bounds cross, and the function returns -1.
                If 0 < result Then
                    upper = center + 1
                Else
                    lower = center - 1
                End If
            End While

            Return -1
        End Function

        ''' <summary>
        ''' 自機のFaxマーケットエリアを返す
        ''' </summary>
        ''' <returns>FaxMarketAreaType</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyFaxMarketArea() As CEnumDefine.FaxMarketAreaType
            ' A Nothing link up to DeviceGeneralInfo throws here. A Nothing FaxMarketArea is
            ' handled, because FaxMarketArea_BSearch returns -1 for it.
            Dim wk_AdminDeviceGeneralInfo As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
            wk_AdminDeviceGeneralInfo = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo

            Dim FaxMarketArea As String = wk_AdminDeviceGeneralInfo.FaxMarketArea

            ' The table position is cast directly to FaxMarketAreaType, so the enum's members must
            ' follow the table's order; for example, JP gives index 18. A missing, empty or
            ' unlisted code falls back to the JP member.
            Dim index As Integer = FaxMarketArea_BSearch(FaxMarketArea)
            If Not index = -1 Then
                Return CType(index, CEnumDefine.FaxMarketAreaType)
            Else
                Return CEnumDefine.FaxMarketAreaType.JP
            End If
        End Function

        ''' <summary>
        ''' Returns the object built by Copy, typed as Object; as with Copy, the clone's
        ''' IsMonoMachine is recomputed from its SysObjectId.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Me.Copy()
        End Function

        Public Function Key() As String Implements v2.DataObject.IDevice.Key
            ' A fixed string, the same for every instance and independent of device content.
            Return "DataObjectV71"
        End Function

        ''' <summary>
        ''' アドレス帳機能によって登録された短縮宛先のエントリ数を取得します
        ''' </summary>
        ''' <returns>登録されているエントリ数</returns>
        Public Function GetAbbrCount() As Integer Implements v2.DataObject.IDevice.GetAbbrCount
            Dim count As Integer = 0

            ' Address-book counts come from DeviceDataB02 only. Each link is tested with AndAlso,
            ' so a missing part of the chain gives 0 instead of throwing.
            If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.AbbrCollection IsNot Nothing Then
                count = Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount()
            End If

            Return count
        End Function

        ''' <summary>
        ''' アドレス帳機能によって登録された短縮宛先グループのエントリ数を取得します
        ''' </summary>
        ''' <returns>登録されているエントリ数</returns>
        Public Function GetGroupAbbrCount() As Integer Implements v2.DataObject.IDevice.GetGroupAbbrCount
            Dim count As Integer = 0

            ' Uses the same guarded chain as GetAbbrCount, ending at GroupAbbrCollection; any
            ' missing link gives 0.
            If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing Then
                count = Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
            End If

            Return count
        End Function

        ''' <summary>
        ''' プログラムキーのエントリ数を取得します
        ''' </summary>
        ''' <returns>登録されているエントリ数</returns>
        Public Function GetProgramKeyCount() As Integer Implements v2.DataObject.IDevice.GetProgramKeyCount
            Dim count As Integer = 0

            ' Uses the same guarded chain again, ending at ProgramKeyCollection; any missing link
            ' gives 0.
            If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing Then
                count = Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()
            End If

            Return count
        End Function

        ''' <summary>
        ''' SysObjectIDからカラー未使用機器か判別し、
        ''' カラー未使用機器ならメンバを更新する
        ''' </summary>
        Public Sub chkMono(sOid As String)
            ' A Nothing or empty OID skips all matching, so the flag keeps its earlier value,
            ' which is True on a fresh instance.
            If Not sOid Is Nothing AndAlso sOid.Length > 0 Then
                ' res is never reset between tables. Once one table matches, each later loop
                ' performs one regex call and then exits on its first pass, and the flag ends
                ' True.
                Dim res As Boolean = False
                Try
                    'Mono機検出
                    For idx As Integer = 0 To mySysOidTblDenebRENNEVO.Length - 1
                        ' Each entry is wrapped in ^ and $ and used as a regular expression. Its
                        ' dots are regex wildcards, and the trailing .* matches any remainder,
                        ' including none. As a result, an entry ending 101.2.* accepts the OID
                        ' ending 101.2 itself and any longer OID whose text begins that way.
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblDenebRENNEVO(idx) & "$") Then
                            res = True
                        End If
                        If res Then
                            Exit For
                        End If
                    Next
                    For idx As Integer = 0 To mySysOidTblIsPoseidon.Length - 1
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblIsPoseidon(idx) & "$") Then
                            res = True
                        End If
                        If res Then
                            Exit For
                        End If
                    Next
                    For idx As Integer = 0 To mySysOidTblIsZeusBK.Length - 1
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusBK(idx) & "$") Then
                            res = True
                        End If
                        If res Then
                            Exit For
                        End If
                    Next
                    For idx As Integer = 0 To mySysOidTblIsMinervaDRAVATRO.Length - 1
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblIsMinervaDRAVATRO(idx) & "$") Then
                            res = True
                        End If
                        If res Then
                            Exit For
                        End If
                    Next
                    For idx As Integer = 0 To mySysOidTblIsZeusDRAVATRO.Length - 1
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusDRAVATRO(idx) & "$") Then
                            res = True
                        End If
                        If res Then
                            Exit For
                        End If
                    Next
                    For idx As Integer = 0 To mySysOidTblSolrovikS.Length - 1
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblSolrovikS(idx) & "$") Then
                            res = True
                        End If
                        If res Then
                            Exit For
                        End If
                    Next
                    For idx As Integer = 0 To mySysOidTblZeusDRAVATRO2nd.Length - 1
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblZeusDRAVATRO2nd(idx) & "$") Then
                            res = True
                        End If
                        If res Then
                            Exit For
                        End If
                    Next

                    ' res is False when no table matched, so a recognised OID followed later by an
                    ' unlisted one sets the flag back to False. If a regex call throws, the Catch
                    ' skips this line and the flag keeps its previous value.
                    myMonoMachine = res
                Catch ex As Exception

                End Try
            End If
        End Sub

        ''' <summary>
        ''' カラー未使用機器か否か
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property IsMonoMachine() As Boolean
            Get
                ' Read-only and marked XmlIgnore, so the flag is not written to XML. After
                ' deserialization it is rebuilt when the serializer assigns SysObjectId and the
                ' setter calls chkMono.
                Return myMonoMachine
            End Get
        End Property


        ''' <summary>
        ''' Sparrow_1_1_3 SFP判定
        ''' </summary>
        ''' <param name="sOid">SysObjectID</param>
        ''' <returns>Sparrow_1_1_3 SFPの場合TRUEを返す</returns>
        Public Shared Function IsSparrow_1_2_SFP_Device(ByVal sOid As String) As Boolean
        
            ' Shared form of the SFP check for a raw OID string, callable without a CDevice
            ' instance. It applies the same two-character trim and exact lookup. A Nothing or
            ' too-short sOid makes Substring throw, and the Catch returns False.
            Dim lstOid As ArrayList = New ArrayList()
            Try
                lstOid.AddRange(Sparrow_1_2_SFP_SysOIDTable)
                If Not lstOid.Contains(sOid.Substring(0, sOid.Length - 2)) Then
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function 'Sparrow_1_2_SFP_Dev

    End Class
End Namespace
