' Holds one device's data for the DataObjectV70 layer: identity strings, several nested
' CDeviceData sets (plain, B01, B02 and their VLAN twins), admin info, version info and a
' constraints list, exposed through the v2 IDevice contract. Most members are plain property
' pairs; the logic sits in classifying the device by looking its SysObjectId up in fixed OID
' tables, in turning strings from DeviceData's general info into enums, and in deep copying and
' field-by-field comparing. Setting SysObjectId runs chkMono, so IsMonoMachine is recomputed
' whenever an id is assigned, including during XML deserialization and Copy. The constructor gives
' every nested member an instance, which Copy, Equals and the classification methods depend on.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common

Imports System.Xml.Serialization

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV70
    ''' <summary>
    ''' Places the serialized XML type of this class in the "DataObject" namespace, so XmlSerializer
    ''' output and input must use that namespace for the type.
    ''' </summary>
    <XmlType(Namespace:="DataObject")> _
    Public Class CDevice
		Implements DRADEVIO.bt.psa.v2.DataObject.IDevice
		''' <summary>
		''' Identity strings start as "" in the constructor, not Nothing, so the string Equals calls
		''' in Equals and the Substring calls in the Is...Device checks can run on a fresh instance.
		''' </summary>
		Private myModelName As String
		Private myHostAddress As String
		Private myMacAddress As String
		''' <summary>
		''' Backing store for SysObjectId; write it only through the property, otherwise chkMono is
		''' skipped and IsMonoMachine goes stale.
		''' </summary>
		Private mySysObjectId As String
		Private mySysName As String
		Private myFWVersion As String
		''' <summary>
		''' Main data set; the market-area, fax-area, Fls, model and kernel-version lookups all read
		''' from its DeviceAdminSetting.DeviceDetailInfo branch.
		''' </summary>
		Private myDeviceData As Device.CDeviceData
		Private myDeviceDataB01 As Device.CDeviceData
		''' <summary>
		''' The address-book, group and program-key counts are read only from this set.
		''' </summary>
		Private myDeviceDataB02 As Device.CDeviceData
		''' <summary>
		''' GetMyModelType reads the HDD presence flag from DevicePartStatus here.
		''' </summary>
		Private myAdminDeviceInfo As Device.CDeviceAdminInfo
		Private myDeviceVersionInf As Device.CDeviceVersionInf
		Private myConstraintsDataList As Device.CConstraintsDataList

		''' <summary>
		''' Plain flag with no logic attached in this class; it is copied and compared like the
		''' other members.
		''' </summary>
		Private myIsVLANEnable As Boolean
		Private myDeviceDataVLAN As Device.CDeviceData
		Private myDeviceDataB01VLAN As Device.CDeviceData
		Private myDeviceDataB02VLAN As Device.CDeviceData

		''' <summary>
		''' Prefix tested by IsGeneric with StartsWith, so any id beginning with these characters
		''' counts, e.g. every ".1.2.1.2..." entry in the tables below.
		''' </summary>
		Private Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"

		''' <summary>
		''' Searched by FaxMarketArea_BSearch, so it must stay sorted in ascending order (36 codes,
		''' index 0 "AR" to 35 "ZA"); the found index is cast straight to FaxMarketAreaType, so
		''' adding or moving a code shifts the enum value returned.
		''' </summary>
		Private FaxMarketAreaTbl As String() =
			{"AR", "AT", "AU", "BE", "BR", "CA", "CH",
			"CN", "DE", "DK", "ES", "EU", "FI", "FR",
			"GB", "HK", "IE", "IT", "JP", "KR", "MY",
			"NL", "NO", "NZ", "OT", "PH", "PL", "PT",
			"RU", "SA", "SE", "SG", "TW", "US", "VN", "ZA"}

		''' <summary>
		''' Compared with SupportFunction.MfpEquipModel by exact, case-sensitive String.Equals in
		''' GetMyModelType.
		''' </summary>
		Public Const Solution_Model As String = "Solution"
		Public Const Performance_Model As String = "Performance"
		Public Const Complete_Model As String = "Complete"

		''' <summary>
		''' Result of GetMyModelType; the values run 0 to 5 in declaration order, so Complete is 4
		''' and Undetermine is 5.
		''' </summary>
		Public Enum DeviceModelType
			S0_Solution_With_No_Hdd = 0
			S1_Solution_With_Hdd
			P0_Performance_With_No_Hdd
			P1_Performance_With_Hdd
			Complete
			Undetermine
		End Enum
		Public Const NETWORKTYPE_NW1 As String = "NW1"
		Public Const NETWORKTYPE_NW2 As String = "NW2"

        ''' <summary>
        ''' Starts True and is changed only by chkMono, so a device whose id was never set to a
        ''' non-empty value reports mono.
        ''' </summary>
        Private myMonoMachine As Boolean = True

        ''' <summary>
        ''' Exact-match table; the A4 check compares it against SysObjectId with its last two
        ''' characters removed, so each entry omits the final ".n" segment.
        ''' </summary>
        Private Shared LorrelorRENNEVOSysOIDTable As String() =
            {
                "1.3.6.1.4.1.18334.1.1.1.2.1.150.2",
                "1.3.6.1.4.1.18334.1.2.1.2.1.150.2",
                "1.3.6.1.4.1.18334.1.1.1.2.1.151.2",
                "1.3.6.1.4.1.18334.1.2.1.2.1.151.2",
                "1.3.6.1.4.1.18334.1.1.1.2.1.149.2",
                "1.3.6.1.4.1.18334.1.2.1.2.1.149.2"
            }

        ''' <summary>
        ''' Same OIDs as mySysOidTblSolrovikS without the pattern tail; used by IsSolrovikSDevice
        ''' and IsA4Device for exact matching.
        ''' </summary>
        Private Shared SolrovikSSysOIDTable As String() =
            {
                "1.3.6.1.4.1.18334.1.1.1.2.1.10017.2",
                "1.3.6.1.4.1.18334.1.2.1.2.1.10017.2",
                "1.3.6.1.4.1.18334.1.1.1.2.1.10018.2",
                "1.3.6.1.4.1.18334.1.2.1.2.1.10018.2"
            }

        ''' <summary>
        ''' Exact-match table for IsEagleDevice; unlike the SolrovikS table it lists both ".2" and
        ''' ".3" forms of each branch.
        ''' </summary>
        Private Shared EagleSysOIDTable As String() =
            {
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
        ''' Superset used by IsSparrowDevice and IsA4Device; the three Sparrow sub-tables that
        ''' follow together hold exactly these 20 entries, split by the 182–183, 184 and 185–186
        ''' branches, so any id matched by a sub-table also makes IsSparrowDevice true.
        ''' </summary>
        Private Shared SparrowSysOIDTable As String() =
            {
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

        ''' <summary>
        ''' The 185 and 186 entries of SparrowSysOIDTable; read by both the instance and the Shared
        ''' IsSparrow_1_2_SFP_Device.
        ''' </summary>
        Private Shared Sparrow_1_2_SFP_SysOIDTable As String() =
            {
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
        ''' The 184 entries of SparrowSysOIDTable.
        ''' </summary>
        Private Shared Sparrow_2_AIO_SysOIDTable As String() =
            {
               "1.3.6.1.4.1.18334.1.1.1.2.1.184.2",
               "1.3.6.1.4.1.18334.1.1.1.2.1.184.3",
               "1.3.6.1.4.1.18334.1.2.1.2.1.184.2",
               "1.3.6.1.4.1.18334.1.2.1.2.1.184.3"
            }

        ''' <summary>
        ''' The 182 and 183 entries of SparrowSysOIDTable.
        ''' </summary>
        Private Shared Sparrow_MFP_SysOIDTable As String() =
            {
               "1.3.6.1.4.1.18334.1.1.1.2.1.182.2",
               "1.3.6.1.4.1.18334.1.1.1.2.1.182.3",
               "1.3.6.1.4.1.18334.1.2.1.2.1.182.2",
               "1.3.6.1.4.1.18334.1.2.1.2.1.182.3",
               "1.3.6.1.4.1.18334.1.1.1.2.1.183.2",
               "1.3.6.1.4.1.18334.1.1.1.2.1.183.3",
               "1.3.6.1.4.1.18334.1.2.1.2.1.183.2",
               "1.3.6.1.4.1.18334.1.2.1.2.1.183.3"
            }

        ''' <summary>
        ''' Regex patterns for chkMono rather than literal strings: each "." matches any character
        ''' and the trailing ".*" any suffix, so an entry ending "101.2.*" matches "…101.2" and
        ''' "…101.2.5" alike.
        ''' </summary>
        Private mySysOidTblIsZeusBK As String() =
            {
                "1.3.6.1.4.1.18334.1.1.1.2.1.101.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.101.3.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.102.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.102.3.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.108.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.108.3.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.109.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.109.3.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.110.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.110.3.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.111.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.111.3.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.112.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.112.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.101.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.101.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.102.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.102.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.108.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.108.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.109.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.109.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.110.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.110.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.111.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.111.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.112.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.112.3.*"
            }

        ''' <summary>
        ''' Another chkMono pattern list; a match in any one of the six lists is enough to mark the
        ''' device mono.
        ''' </summary>
        Private mySysOidTblIsPoseidon As String() =
            {
                "1.3.6.1.4.1.18334.1.1.1.2.1.122.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.122.3.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.123.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.123.3.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.124.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.124.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.122.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.122.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.123.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.123.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.124.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.124.3.*"
            }

        ''' <summary>
        ''' chkMono pattern list, in the same ".*"-tailed format as the others.
        ''' </summary>
        Private mySysOidTblIsMinervaDRAVATRO As String() =
            {
                "1.3.6.1.4.1.18334.1.1.1.2.1.139.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.139.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.139.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.139.3.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.140.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.140.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.140.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.140.3.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.141.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.141.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.141.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.141.3.*"
            }

        ''' <summary>
        ''' chkMono pattern list covering the 156–159 branches under both ".1.1" and ".1.2" roots.
        ''' </summary>
        Private mySysOidTblIsZeusDRAVATRO As String() =
            {
                "1.3.6.1.4.1.18334.1.1.1.2.1.156.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.156.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.156.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.156.3.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.157.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.157.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.157.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.157.3.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.158.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.158.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.158.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.158.3.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.159.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.159.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.159.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.159.3.*"
            }

        ''' <summary>
        ''' Same OIDs as SolrovikSSysOIDTable, with a ".*" tail for the pattern matching in chkMono.
        ''' </summary>
        Private Shared mySysOidTblSolrovikS As String() =
            {
                "1.3.6.1.4.1.18334.1.1.1.2.1.10017.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.10017.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.10018.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.10018.2.*"
            }

        ''' <summary>
        ''' Shared, unlike the first four pattern lists, which are per-instance fields; chkMono
        ''' reads both kinds the same way.
        ''' </summary>
        Private Shared mySysOidTblZeusDRAVATRO2nd As String() =
            {
                "1.3.6.1.4.1.18334.1.1.1.2.1.165.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.165.3.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.166.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.166.3.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.167.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.167.3.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.168.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.168.3.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.169.2.*",
                "1.3.6.1.4.1.18334.1.1.1.2.1.169.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.165.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.165.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.166.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.166.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.167.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.167.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.168.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.168.3.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.169.2.*",
                "1.3.6.1.4.1.18334.1.2.1.2.1.169.3.*"
            }

		Public Property ModelName() As String _
			 Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.ModelName
			Set(ByVal value As String)
				myModelName = value
			End Set
			Get
				Return myModelName
			End Get
		End Property

		Public Property HostAddress() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.HostAddress
			Set(ByVal value As String)
				myHostAddress = value
			End Set
			Get
				Return myHostAddress
			End Get
		End Property

		Public Property MacAddress() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.MacAddress
			Set(ByVal value As String)
				myMacAddress = value
			End Set
			Get
				Return myMacAddress
			End Get
		End Property

		''' <summary>
		''' Unlike the other identity properties, this setter has a side effect: it reclassifies the
		''' device as mono or not.
		''' </summary>
		Public Property SysObjectId() As String _
			  Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.SysObjectId
			Set(ByVal value As String)
                ' Runs before the store so that IsMonoMachine and SysObjectId change together; an
                ' empty or Nothing value leaves the previous mono flag in place.
                chkMono(value)
                mySysObjectId = value
			End Set
			Get
				Return mySysObjectId
			End Get
		End Property

		Public Property SysName() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.SysName
			Set(ByVal value As String)
				mySysName = value
			End Set
			Get
				Return mySysName
			End Get
		End Property

		Public Property FWVersion() As String _
			  Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.FWVersion
			Set(ByVal value As String)
				myFWVersion = value
			End Set
			Get
				Return myFWVersion
			End Get
		End Property

		''' <summary>
		''' Reference property: the getter hands out the live nested object, so changes made through
		''' it alter this device; use Copy for an independent snapshot.
		''' </summary>
		Public Property DeviceData() As Device.CDeviceData
			Set(ByVal value As Device.CDeviceData)
				myDeviceData = value
			End Set
			Get
				Return myDeviceData
			End Get
		End Property

		Public Property DeviceDataB01() As Device.CDeviceData
			Set(ByVal value As Device.CDeviceData)
				myDeviceDataB01 = value
			End Set
			Get
				Return myDeviceDataB01
			End Get
		End Property

		Public Property DeviceDataB02() As Device.CDeviceData
			Set(ByVal value As Device.CDeviceData)
				myDeviceDataB02 = value
			End Set
			Get
				Return myDeviceDataB02
			End Get
		End Property

		Public Property AdminDeviceInfo() As Device.CDeviceAdminInfo
			Set(ByVal value As Device.CDeviceAdminInfo)
				myAdminDeviceInfo = value
			End Set
			Get
				Return myAdminDeviceInfo
			End Get
		End Property

		Public Property DeviceVersionInf() As Device.CDeviceVersionInf
			Set(ByVal value As Device.CDeviceVersionInf)
				myDeviceVersionInf = value
			End Set
			Get
				Return myDeviceVersionInf
			End Get
		End Property

		Public Property ConstraintsDataList() As Device.CConstraintsDataList
			Set(ByVal value As Device.CConstraintsDataList)
				myConstraintsDataList = value
			End Set
			Get
				Return myConstraintsDataList
			End Get
		End Property

		''' <summary>
		''' No side effects; the VLAN data sets are kept whatever this flag says.
		''' </summary>
		Public Property IsVLANEnable() As Boolean
			Set(ByVal value As Boolean)
				myIsVLANEnable = value
			End Set
			Get
				Return myIsVLANEnable
			End Get
		End Property

		Public Property DeviceDataVLAN() As Device.CDeviceData
			Set(ByVal value As Device.CDeviceData)
				myDeviceDataVLAN = value
			End Set
			Get
				Return myDeviceDataVLAN
			End Get
		End Property

		Public Property DeviceDataB01VLAN() As Device.CDeviceData
			Set(ByVal value As Device.CDeviceData)
				myDeviceDataB01VLAN = value
			End Set
			Get
				Return myDeviceDataB01VLAN
			End Get
		End Property

		Public Property DeviceDataB02VLAN() As Device.CDeviceData
			Set(ByVal value As Device.CDeviceData)
				myDeviceDataB02VLAN = value
			End Set
			Get
				Return myDeviceDataB02VLAN
			End Get
		End Property

		''' <summary>
		''' Every nested object is created here because Copy, Equals and the lookup methods
		''' dereference them without null checks.
		''' </summary>
		Public Sub New()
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

			myIsVLANEnable = False
			myDeviceDataVLAN = New Device.CDeviceData
			myDeviceDataB01VLAN = New Device.CDeviceData
			myDeviceDataB02VLAN = New Device.CDeviceData
		End Sub

		''' <summary>
		''' Deep copy: each nested member is duplicated through its own Copy, so every nested
		''' property must be non-null when this runs.
		''' </summary>
		Public Function Copy() As CDevice
			Dim objInfo As New CDevice

			objInfo.ModelName = Me.ModelName
			objInfo.HostAddress = Me.HostAddress
			objInfo.MacAddress = Me.MacAddress
			' Going through the property reruns chkMono on the copy, so its mono flag is
			' recomputed from the id rather than copied; for an empty id the copy keeps the
			' constructor default True.
			objInfo.SysObjectId = Me.SysObjectId
			objInfo.SysName = Me.SysName
			objInfo.FWVersion = Me.FWVersion
			objInfo.DeviceData = Me.DeviceData.Copy
			objInfo.DeviceDataB01 = Me.DeviceDataB01.Copy
			objInfo.DeviceDataB02 = Me.DeviceDataB02.Copy
			objInfo.AdminDeviceInfo = Me.AdminDeviceInfo.Copy
			objInfo.DeviceVersionInf = Me.DeviceVersionInf.Copy
			objInfo.ConstraintsDataList = Me.ConstraintsDataList.Copy

			objInfo.IsVLANEnable = Me.IsVLANEnable
			objInfo.DeviceDataVLAN = Me.DeviceDataVLAN.Copy
			objInfo.DeviceDataB01VLAN = Me.DeviceDataB01VLAN.Copy
			objInfo.DeviceDataB02VLAN = Me.DeviceDataB02VLAN.Copy

			Return objInfo
		End Function

		''' ----------------------------------------------------------------------------------------
		''' <summary>
		'''     This method is just to facilitate the comparison.
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks>
		'''     I assume two objects are equal if and only if all members are equal.
		''' </remarks>
		''' ----------------------------------------------------------------------------------------
		Public Overloads Function Equals(ByVal objInfo As CDevice) As Boolean

			' Fields are compared in declaration order and the first mismatch returns False;
			' nested objects are compared by their own Equals. Because this overloads rather than
			' overrides Object.Equals, a call typed as Object, such as a collection lookup, does
			' not reach it.
			With objInfo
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

				' The mono flag is not compared; it follows from SysObjectId, which is compared
				' above.
				If Not Me.IsVLANEnable.Equals(.IsVLANEnable) Then Return False
				If Not Me.DeviceDataVLAN.Equals(.DeviceDataVLAN) Then Return False
				If Not Me.DeviceDataB01VLAN.Equals(.DeviceDataB01VLAN) Then Return False
				If Not Me.DeviceDataB02VLAN.Equals(.DeviceDataB02VLAN) Then Return False

			End With

			Return True
		End Function

		Function WhatIsMyMarketArea() As Device.Common.CEnumDefine.MarketAreaType
			' Exact string match on three names; any other value, including "", falls to
			' NorthAmerica.
			Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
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

        ''' <summary>
        ''' True when the id matches the SolrovikS table or when the kernel version is exactly
        ''' "Ver_4_2_8"; any exception gives False.
        ''' </summary>
        Public Function IsSolrovikSDevice() As Boolean
            Dim tbl As New ArrayList
            Try
                tbl.AddRange(SolrovikSSysOIDTable)
                ' Drops the last two characters, e.g. "1.3.6.1.4.1.18334.1.1.1.2.1.10017.2.7"
                ' becomes "…10017.2", which is in the table; this relies on the final segment
                ' being one digit. ArrayList.Contains compares by string equality. An id shorter
                ' than two characters, such as the initial "", makes Substring throw, so the catch
                ' returns False and the kernel-version test is never reached.
                If tbl.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) Then
                    Return True
                End If
                ' Written as literal.Equals(value), so a Nothing KernelVersion gives False instead
                ' of throwing; a Nothing anywhere in the DeviceData chain still throws and is
                ' caught.
                If "Ver_4_2_8".Equals(myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.KernelVersion) Then
                    Return True
                End If
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsEagleDevice() As Boolean
            Dim tbl As New ArrayList
            ' Same trim-and-lookup as IsSolrovikSDevice, without a fallback rule: only the OID
            ' decides.
            Try
                tbl.AddRange(EagleSysOIDTable)
                If tbl.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) Then
                    Return True
                End If

                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSparrowDevice() As Boolean
            Dim tbl As New ArrayList
            ' Matches any of the 20 Sparrow entries, so it is true whenever one of the three
            ' Sparrow sub-checks below is.
            Try
                tbl.AddRange(SparrowSysOIDTable)
                If tbl.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) Then
                    Return True
                End If

                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSparrow_1_2_SFP_Device() As Boolean
            Dim tbl As New ArrayList
            ' Instance form of the SFP check; it trims this device's SysObjectId and delegates
            ' nothing to the Shared overload.
            Try
                tbl.AddRange(Sparrow_1_2_SFP_SysOIDTable)
                If tbl.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) Then
                    Return True
                End If

                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSparrow_2_AIO_Device() As Boolean
            Dim tbl As New ArrayList
            ' A short or empty id throws in Substring and is reported as False.
            Try
                tbl.AddRange(Sparrow_2_AIO_SysOIDTable)
                If tbl.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) Then
                    Return True
                End If

                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSparrow_MFP_Device() As Boolean
            Dim tbl As New ArrayList
            ' Covers the 182 and 183 branches only.
            Try
                tbl.AddRange(Sparrow_MFP_SysOIDTable)
                If tbl.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) Then
                    Return True
                End If

                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsA4Device() As Boolean

            ' Three lists are rebuilt on every call so that each Shared table can be searched with
            ' Contains; the tables themselves are not modified.
            Dim lorrelorRENNEVOTable As New ArrayList
            Dim solrovikSTable As New ArrayList
            Dim sparrowTable As New ArrayList

            Try
                lorrelorRENNEVOTable.AddRange(LorrelorRENNEVOSysOIDTable)
                solrovikSTable.AddRange(SolrovikSSysOIDTable)
                sparrowTable.AddRange(SparrowSysOIDTable)

                ' The result is the union of the LorrelorRENNEVO, SolrovikS and Sparrow tables. The SolrovikS
                ' part checks the OID only; the kernel-version rule in IsSolrovikSDevice does not
                ' apply here.
                If lorrelorRENNEVOTable.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) Then
                    Return True
                End If

                If solrovikSTable.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) Then
                    Return True
                End If

                If sparrowTable.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) Then
                    Return True
                End If

                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        Function WhatIsMyMarketArea2() As Device.Common.CEnumDefine.MarketAreaType2
            ' Exact match on eight names read from MarketArea2, a different source field from
            ' WhatIsMyMarketArea.
            Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2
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

		Function WhatIsMyFoolsCap() As Device.Common.CEnumDefine.FoolsCapType
			' Unrecognised or empty values map to Fls1, the same result as "Fls1" itself, so a
			' caller cannot tell the two cases apart.
			Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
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

		Function GetMyModelType() As DeviceModelType
			' Both reads go through nested objects without null checks, so a Nothing MfpEquipModel
			' or part-status branch throws here.
			Dim mysDevModel As String = Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.MfpEquipModel
			Dim myisHddExist As Boolean = Me.AdminDeviceInfo.DevicePartStatus.Hdd.IsExist

			' Worked cases: "Solution" with HDD gives S1, "Performance" without HDD gives P0, and
			' "Complete" is recognised only with an HDD; "Complete" without one, or any unknown
			' model string, gives Undetermine.
			If mysDevModel.Equals(Solution_Model) And myisHddExist Then
				Return DeviceModelType.S1_Solution_With_Hdd
			ElseIf mysDevModel.Equals(Solution_Model) And Not myisHddExist Then
				Return DeviceModelType.S0_Solution_With_No_Hdd
			ElseIf mysDevModel.Equals(Performance_Model) And myisHddExist Then
				Return DeviceModelType.P1_Performance_With_Hdd
			ElseIf mysDevModel.Equals(Performance_Model) And Not myisHddExist Then
				Return DeviceModelType.P0_Performance_With_No_Hdd
			ElseIf mysDevModel.Equals(Complete_Model) And myisHddExist Then
				Return DeviceModelType.Complete
			Else
				Return DeviceModelType.Undetermine
			End If

		End Function

		''' <summary>Device is a Generic device or ML/MK device.</summary>
		''' <returns>True for Generic device.</returns>
		Function IsGeneric() As Boolean
			' A direct prefix test on the backing field, so the initial "" gives False.
			If mySysObjectId.StartsWith(sGenericSysOId) Then
				Return True
			Else
				Return False
			End If
		End Function

		''' <summary>
		''' Binary search of FaxMarketAreaTbl returning the index of an exact match or -1; null and
		''' "" both return -1 before the loop, since in VB a Nothing string compares equal to "".
		''' </summary>
		Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
			Dim low As Integer = 0
			Dim high As Integer = FaxMarketAreaTbl.Length - 1
			Dim mid As Integer

			If key = Nothing OrElse key = "" Then _
				Return -1

			Do While low <= high
				' "/" is floating division, and assigning to Integer rounds half to even, so low 0
				' and high 35 give 17.5 and then mid 18; the result always lies between low and
				' high. Trace for "US": mid 18 "JP", low 19; mid 27 "PT", low 28; mid 32 "TW", low
				' 33; mid 34 "VN", high 33; mid 33 "US", found.
				mid = (high + low) / 2
				' String.Compare uses the current culture, but for these upper-case two-letter
				' codes it orders them alphabetically, which matches the table order.
				Dim result As Integer = String.Compare(key, FaxMarketAreaTbl(mid))
				If result = 0 Then
					Return mid
				ElseIf result > 0 Then
					low = mid + 1
				Else
					high = mid - 1
				End If
			Loop
			Return -1
		End Function

		Function WhatIsMyFaxMarketArea() As Device.Common.CEnumDefine.FaxMarketAreaType
			Dim cPSMgr As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo = _
				myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo

			' The field is passed unchecked; null or "" come back as -1 and take the JP fallback
			' below.
			Dim index As Integer = FaxMarketArea_BSearch(cPSMgr.FaxMarketArea)
			' The table index becomes the enum value, e.g. "US" at index 33 returns the
			' FaxMarketAreaType value 33.
			If index <> -1 Then Return CType(index, CEnumDefine.FaxMarketAreaType)
			' Any code not in the table, as well as null or "", is reported as JP.
			Return Device.Common.CEnumDefine.FaxMarketAreaType.JP

		End Function

		''' <summary>
		'''     Clone interface.  Add it so that clone all object in a list
		'''     implementing this interface
		''' </summary>
		Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.Clone
			' Returns the deep copy from Copy typed as Object, so list-cloning code reached
			' through IDevice gets independent nested data.
			Return Me.Copy
		End Function

		Function Key() As String Implements bt.psa.v2.DataObject.IDevice.Key
			' Fixed per class: every instance returns the same string whatever data it holds.
			Return "DataObjectV70"
		End Function

		''' <summary>
		''' Get number of address books in a device
		''' </summary>
		''' <returns>Number of address books.</returns>
		Public Function GetAbbrCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetAbbrCount
			' Counts only DeviceDataB02's address data; if any link in the chain is Nothing, the
			' function ends without a Return and yields Integer's default 0.
			If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.AbbrCollection IsNot Nothing Then

				Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount()
			End If
		End Function

		''' <summary>
		''' Get number of groups in a device
		''' </summary>
		''' <returns>Number of groups.</returns>
		Public Function GetGroupAbbrCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetGroupAbbrCount
			' Same null-guarded path as GetAbbrCount, reading the group collection; 0 when any
			' link is missing.
			If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing Then

				Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
			End If
		End Function

		''' <summary>
		''' Get number of programkey in a device
		''' </summary>
		''' <returns>Number of programkeys.</returns>
		Public Function GetProgramKeyCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetProgramKeyCount
			' Same pattern again for program keys, with 0 when any link is missing.
			If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing Then

				Return Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()
			End If
		End Function
        ''' <summary>
        ''' Recomputes myMonoMachine from an id; null or "" leave the flag unchanged. Each list is
        ''' scanned with an anchored regex, and because later lists can only set isMono to True, the
        ''' result is True if any pattern in any of the six lists matches.
        ''' </summary>
        Public Sub chkMono(ByVal sOid As String)
            If sOid IsNot Nothing AndAlso sOid.Length > 0 Then
                Dim isMono As Boolean = False
                Try
                    For i As Integer = 0 To mySysOidTblIsPoseidon.Length - 1
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + mySysOidTblIsPoseidon(i) + "$") Then isMono = True
                        ' Exit For leaves only the current list; the following loops still run,
                        ' but each match test can only set isMono to True, never back to False.
                        If isMono Then Exit For
                    Next
                    For j As Integer = 0 To mySysOidTblIsZeusBK.Length - 1
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + mySysOidTblIsZeusBK(j) + "$") Then isMono = True
                        If isMono Then Exit For
                    Next
                    For j As Integer = 0 To mySysOidTblIsMinervaDRAVATRO.Length - 1
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + mySysOidTblIsMinervaDRAVATRO(j) + "$") Then isMono = True
                        If isMono Then Exit For
                    Next
                    For j As Integer = 0 To mySysOidTblIsZeusDRAVATRO.Length - 1
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + mySysOidTblIsZeusDRAVATRO(j) + "$") Then isMono = True
                        If isMono Then Exit For
                    Next
                    For j As Integer = 0 To mySysOidTblSolrovikS.Length - 1
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + mySysOidTblSolrovikS(j) + "$") Then isMono = True
                        If isMono Then Exit For
                    Next
                    For j As Integer = 0 To mySysOidTblZeusDRAVATRO2nd.Length - 1
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + mySysOidTblZeusDRAVATRO2nd(j) + "$") Then isMono = True
                        If isMono Then Exit For
                    Next
                    ' Written only after every list has been scanned; if Regex throws first, the
                    ' empty catch leaves the old flag in place.
                    myMonoMachine = isMono
                Catch ex As Exception
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Left out of XML because the value can be derived: deserializing SysObjectId goes through
        ''' its setter, which rebuilds the flag.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsMonoMachine() As Boolean
            Get
                Return myMonoMachine
            End Get
        End Property
        ''' <summary>Checking sOid is Sparrow 1.2 SFP device or not</summary>
        ''' <param name="sOid">Sysobject oid string</param>
        ''' <returns>True for Sparrow 1.2 SFP device</returns>
        Shared Function IsSparrow_1_2_SFP_Device(ByVal sOid As String) As Boolean
            ' Shared form of the SFP check for a raw id; it trims the last two characters the same
            ' way, and a Nothing or too-short sOid throws inside the Try and returns False.
            Dim tbl As New ArrayList
            Try
                tbl.AddRange(Sparrow_1_2_SFP_SysOIDTable)
                If tbl.Contains(sOid.Substring(0, sOid.Length - 2)) Then
                    Return True
                End If
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Namespace
