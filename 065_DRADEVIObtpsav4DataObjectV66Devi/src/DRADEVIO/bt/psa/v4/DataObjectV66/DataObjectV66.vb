' Holds one device's identity strings and several nested data blocks: three device data sets,
' admin info, version info and a constraints list. It also provides CDeviceList, a typed list of
' such devices. Query methods read the general info inside DeviceData and the HDD status inside
' AdminDeviceInfo, map the stored text onto enumerations such as market area, fax market area and
' model type, and fall back to fixed defaults for unrecognised text. Assigning SysObjectId is the
' only way the mono-machine flag changes, because the setter matches the OID against four pattern
' tables. Copy and Equals visit every field and hand the nested objects to their own Copy and
' Equals, and CDeviceList repeats this element by element. The flag is marked XmlIgnore, so after
' XML deserialization it is rebuilt only through the SysObjectId setter.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports System.Xml.Serialization
Imports System.Text.RegularExpressions
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV66

    ''' <summary>
    ''' Implements the v2 IDevice interface, so Clone, Key, the count methods and the identity
    ''' properties are what version-independent callers see; the remaining members are specific to
    ''' this data object.
    ''' </summary>
    <XmlType(Namespace:="DataObject")> Public Class CDevice
        Implements DRADEVIO.bt.psa.v2.DataObject.IDevice

        Private myModelName As String               '型式名
        Private myHostAddress As String             '機器IPアドレス
        Private myMacAddress As String              'Macアドレス
        ''' <summary>
        ''' Read by IsGeneric and matched by chkMono; every assignment except the one in the
        ''' constructor goes through the SysObjectId setter, which refreshes myMonoMachine first.
        ''' </summary>
        Private mySysObjectId As String             'sysObjectID（OID)
        Private mySysName As String                 'sysName
        Private myFWVersion As String               'SC Firmware Version
        ''' <summary>
        ''' Source of the general info strings (MarketArea, MarketArea2, Fls, FaxMarketArea) and of
        ''' MfpEquipModel used by the WhatIsMy and GetMyModelType methods.
        ''' </summary>
        Private myDeviceData As Device.CDeviceData  'DeviceData:B注意!この構成だとどんどん鬼つえ〜にファットになるっぽい
        Private myDeviceDataB01 As Device.CDeviceData
        ''' <summary>
        ''' Source of the address book collections counted by GetAbbrCount, GetGroupAbbrCount and
        ''' GetProgramKeyCount.
        ''' </summary>
        Private myDeviceDataB02 As Device.CDeviceData

        ''' <summary>
        ''' Supplies the Hdd.IsExist flag that GetMyModelType combines with the equipment model
        ''' string.
        ''' </summary>
        Private myAdminDeviceInfo As Device.CDeviceAdminInfo
        Private myDeviceVersionInf As Device.CDeviceVersionInf
        Private myConstraintsDataList As Device.CConstraintsDataList

        '2010/03暫定追加
        Private Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"

        ''' <summary>
        ''' Thirty-six two-letter codes (indexes 0 to 35) that must stay in ascending order because
        ''' FaxMarketArea_BSearch halves the range on each comparison. A found index is cast
        ''' straight to FaxMarketAreaType, so the enum's numeric values must follow this table's
        ''' order; adding a code means inserting it in sorted position and shifting the enum to
        ''' match.
        ''' </summary>
        Private FaxMarketAreaTbl As String() = New String(35) { _
                            "AR", "AT", "AU", "BE", "BR", "CA", "CH", "CN", "DE", "DK" _
                        , "ES", "EU", "FI", "FR", "GB", "HK", "IE", "IT", "JP", "KR" _
                        , "MY", "NL", "NO", "NZ", "OT", "PH", "PL", "PT", "RU", "SA" _
                        , "SE", "SG", "TW", "US", "VN", "ZA"}

        ''' <summary>
        ''' Result of GetMyModelType; the S/P prefix and the 0/1 digit encode the equipment model
        ''' string and whether an HDD is present.
        ''' </summary>
        Public Enum DeviceModelType
            S0_Solution_With_No_Hdd
            S1_Solution_With_Hdd
            P0_Performance_With_No_Hdd
            P1_Performance_With_Hdd
            Complete
            Undetermine
        End Enum

        ''' <summary>
        ''' Compared by exact, case-sensitive String.Equals against MfpEquipModel in GetMyModelType,
        ''' so device text must match these spellings exactly.
        ''' </summary>
        Public Const Solution_Model As String = "Solution"
        Public Const Performance_Model As String = "Performance"
        Public Const Complete_Model As String = "Complete"

        ''' <summary>
        ''' Starts True and keeps that value until chkMono runs with a non-empty OID, so a device
        ''' whose OID was never set, or set to Nothing or "", reports itself as mono.
        ''' </summary>
        Private myMonoMachine As Boolean = True

        'Zeusのsysoidのマッチテーブル
        Private mySysOidTblIsZeusBK As String() = New String(27) _
        { "1.3.6.1.4.1.18334.1.1.1.2.1.101.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.101.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.102.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.102.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.108.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.108.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.109.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.109.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.110.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.110.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.111.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.111.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.112.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.112.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.101.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.101.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.102.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.102.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.108.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.108.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.109.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.109.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.110.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.110.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.111.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.111.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.112.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.112.3.*" _
        }

        'Poseidonのsysoidのマッチテーブル
        Private mySysOidTblIsPoseidon As String() = New String(11) _
        { "1.3.6.1.4.1.18334.1.1.1.2.1.122.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.122.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.123.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.123.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.124.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.124.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.122.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.122.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.123.2.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.123.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.124.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.124.3.*" _
        }

        'Minerva-Sのsysoidのマッチテーブル
        Private mySysOidTblIsMinervaDRAVATRO As String() = New String(11) _
        { "1.3.6.1.4.1.18334.1.1.1.2.1.139.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.139.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.139.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.139.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.140.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.140.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.140.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.140.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.141.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.141.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.141.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.141.3.*" _
        }

        'Zeus-Sのsysoidのマッチテーブル
        Private mySysOidTblIsZeusDRAVATRO As String() = New String(15) _
        { "1.3.6.1.4.1.18334.1.1.1.2.1.156.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.156.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.156.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.156.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.157.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.157.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.157.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.157.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.158.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.158.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.158.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.158.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.159.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.159.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.159.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.159.3.*" _
        }

        ''' <summary>
        ''' Every string starts as "" and every nested object is created, so Copy, Equals and the
        ''' query methods can run on a fresh instance without meeting Nothing. The constructor
        ''' writes mySysObjectId directly, so chkMono does not run here.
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
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを返す
        ''' </summary>
        ''' <returns>オブジェクトのコピー</returns>
        ''' <remarks>オブジェクトのコピーを返す</remarks>
        Public Function Copy() As CDevice
            ' Builds the copy through the public setters, so assigning SysObjectId re-runs chkMono
            ' and recomputes the copy's IsMonoMachine from the OID instead of copying the flag.
            ' Strings are shared, which is harmless since they are immutable; nested objects are
            ' duplicated through their own Copy methods.
            Dim objInfo As New CDevice
            With objInfo
                .ModelName = Me.ModelName
                .HostAddress = Me.HostAddress
                .MacAddress = Me.MacAddress
                .SysObjectId = Me.SysObjectId
                .SysName = Me.SysName
                .FWVersion = Me.FWVersion
                ' Each nested object must be non-Nothing here, because Copy is called on it
                ' directly.
                .DeviceData = Me.DeviceData.Copy
                .DeviceDataB01 = Me.DeviceDataB01.Copy
                .DeviceDataB02 = Me.DeviceDataB02.Copy
                .AdminDeviceInfo = Me.AdminDeviceInfo.Copy
                .DeviceVersionInf = Me.DeviceVersionInf.Copy
                .ConstraintsDataList = Me.ConstraintsDataList.Copy

            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' オブジェクトの比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>内容が一致している場合true</returns>
        ''' <remarks>オブジェクトの比較を行う</remarks>
        Public Function Equals(ByVal objInfo As CDevice) As Boolean
            ' Field-by-field comparison that stops at the first difference. objInfo and all of
            ' this instance's fields must be non-Nothing, since Equals is called on them directly.
            ' IsMonoMachine is not compared, but it follows from SysObjectId, which is.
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
            End With
            Return True
        End Function


        ''' <summary>
        ''' POD情報から機器のMarketArea情報を生成し返します。
        ''' </summary>
        ''' <returns>MarketArea情報</returns>
        ''' <remarks>▼▼POD情報から機器のMarketArea情報を生成し返します。▼▼</remarks>
        Public Function WhatIsMyMarketArea() As Device.Common.CEnumDefine.MarketAreaType
            ' Select Case on a String uses binary comparison under the default Option Compare, so
            ' "japan" does not match "Japan" and falls to the NorthAmerica default below.
            Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
                Case "Japan"
                    Return Device.Common.CEnumDefine.MarketAreaType.Japan
                Case "NorthAmerica"
                    Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
                Case "Europe"
                    Return Device.Common.CEnumDefine.MarketAreaType.Europe
                Case Else
                    '該当無しのデフォルトをNorthAmericaとする
                    Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
            End Select

        End Function

        ''' <summary>
        ''' POD情報から機器のMarketArea2情報を返します。
        ''' </summary>
        ''' <returns>MarketArea2情報</returns>
        ''' <remarks>▼▼POD情報から機器のMarketArea2情報を生成し返します。▼▼</remarks>
        Public Function WhatIsMyMarketArea2() As Device.Common.CEnumDefine.MarketAreaType2
            ' Maps the eight exact strings Japan, NorthAmerica, Europe and Others1 to Others5 onto
            ' MarketAreaType2; the comparison is case-sensitive like the one in
            ' WhatIsMyMarketArea.
            Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2
                Case "Japan"
                    Return Device.Common.CEnumDefine.MarketAreaType2.Japan
                Case "NorthAmerica"
                    Return Device.Common.CEnumDefine.MarketAreaType2.NorthAmerica
                Case "Europe"
                    Return Device.Common.CEnumDefine.MarketAreaType2.Europe
                Case "Others1"
                    Return Device.Common.CEnumDefine.MarketAreaType2.Others1
                Case "Others2"
                    Return Device.Common.CEnumDefine.MarketAreaType2.Others2
                Case "Others3"
                    Return Device.Common.CEnumDefine.MarketAreaType2.Others3
                Case "Others4"
                    Return Device.Common.CEnumDefine.MarketAreaType2.Others4
                Case "Others5"
                    Return Device.Common.CEnumDefine.MarketAreaType2.Others5
            End Select
        End Function

        ''' <summary>
        ''' POD情報から機器のFls情報を生成し返します。
        ''' </summary>
        ''' <returns>Fls情報(比率)</returns>
        ''' <remarks>▼▼POD情報から機器のFls情報を生成し返します。▼▼</remarks>
        Public Function WhatIsMyFoolsCap() As Device.Common.CEnumDefine.FoolsCapType
            ' Accepts only the exact texts "Fls1" to "Fls6"; anything else, including "", yields
            ' Fls1.
            Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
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
                Case Else
                    Return Device.Common.CEnumDefine.FoolsCapType.Fls1
            End Select
        End Function

        ''' <summary>
        ''' Hold Devicetypeをまで知ります。
        ''' </summary>
        ''' <returns>DeviceModelType</returns>
        ''' <remarks>Hold Devicetypeを返します。</remarks>
        Public Function GetMyModelType() As DeviceModelType
            ' Reads the equipment model text and the HDD presence flag. Both paths must resolve to
            ' non-Nothing objects, and equipModel must be non-Nothing, because Equals is called on
            ' it.
            Dim equipModel As String = Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.MfpEquipModel
            Dim hasHdd As Boolean = Me.AdminDeviceInfo.DevicePartStatus.Hdd.IsExist

            ' The non-short-circuit And evaluates both sides, which is harmless here. Example:
            ' "Performance" with no HDD reaches P0_Performance_With_No_Hdd. "Complete" with no HDD
            ' matches no branch and falls to Undetermine, as does any unlisted or differently
            ' cased model text.
            If equipModel.Equals(Solution_Model) And hasHdd = True Then
                Return DeviceModelType.S1_Solution_With_Hdd
            ElseIf equipModel.Equals(Solution_Model) And hasHdd = False Then
                Return DeviceModelType.S0_Solution_With_No_Hdd
            ElseIf equipModel.Equals(Performance_Model) And hasHdd = True Then
                Return DeviceModelType.P1_Performance_With_Hdd
            ElseIf equipModel.Equals(Performance_Model) And hasHdd = False Then
                Return DeviceModelType.P0_Performance_With_No_Hdd
            ElseIf equipModel.Equals(Complete_Model) And hasHdd = True Then
                Return DeviceModelType.Complete
            Else
                Return DeviceModelType.Undetermine
            End If
        End Function

        ''' <summary>
        ''' 機器のsysoidを調べて汎用OIDであるか判断する。
        ''' </summary>
        ''' <returns>True: 汎用OIDである。</returns>
        ''' <remarks>汎用OIDであるかをチェックする</remarks>
        Public Function IsGeneric() As Boolean
            ' A literal prefix test on the stored OID; any OID that begins with sGenericSysOId
            ' counts as generic, including the entries in the pattern tables whose second-level
            ' segment after 18334.1 is 2. The field must not be Nothing here.
            Select Case True
                Case Me.mySysObjectId.StartsWith(sGenericSysOId)
                    Return True
                ' (1 = 0) evaluates to False, so any OID without the prefix is reported as not
                ' generic.
                Case Else
                    '（仮）ALL No-Match
                    Return (1 = 0)
            End Select
        End Function

        ''' <summary>
        ''' FaxMarketAreaTblの検索用関数を実行します。
        ''' </summary>
        ''' <param name="key">検索文字列</param>
        ''' <returns>result</returns>
        ''' <remarks>FaxMarketAreaTblの検索を行う関数です。</remarks>
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
            ' Binary search over FaxMarketAreaTbl that returns the matching index, or -1 when the
            ' key is absent, Nothing or empty.
            Dim low As Integer
            low = 0
            Dim high As Integer
            high = FaxMarketAreaTbl.Length - 1

            Dim result As Integer
            result = -1

            ' Nothing or "" returns -1 before the loop, and WhatIsMyFaxMarketArea then maps -1 to
            ' JP.
            If key Is Nothing OrElse key = "" Then
                Return result
            End If

            Dim middle As Integer
            Dim ret As Integer
            Do While (low <= high)
                ' "/" is floating-point division and CType rounds half to even. With low 0 and
                ' high 35, 17.5 becomes 18, which is "JP", so a JP key is found on the first probe
                ' and the result is 18. The midpoint always stays between low and high.
                middle = CType(((high + low) / 2), Integer)
                ' Uses a culture-sensitive comparison. For uppercase two-letter ASCII codes it
                ' gives the same order the table is sorted in. A positive result means the key
                ' sorts after the probe, so the search moves right.
                ret = String.Compare(key, FaxMarketAreaTbl(middle))

                If ret = 0 Then
                    result = middle
                    Exit Do
                ElseIf ret > 0 Then
                    low = middle + 1
                Else
                    high = middle - 1
                End If
            Loop

            Return result
        End Function

        ''' <summary>
        ''' FaxMarketAreaType情報を返します。
        ''' </summary>
        ''' <returns>FaxMarketAreaType</returns>
        ''' <remarks>FaxMarketAreaType情報を生成し返します。</remarks>
        Public Function WhatIsMyFaxMarketArea() As Device.Common.CEnumDefine.FaxMarketAreaType
            Dim buff As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
            buff = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo

            '2009.02.02 暫定対処 "EA" -> "JP"
            '実装場面では、String.Equalsが使えないので独自実装で
            Dim chkInt As Integer
            ' Looks up the device's fax market area code; the returned index doubles as the enum
            ' value.
            chkInt = FaxMarketArea_BSearch(buff.FaxMarketArea)

            ' Any code not in the table, including an empty one, yields JP rather than an error.
            If Not (chkInt = -1) Then
                Return CType(chkInt, Device.Common.CEnumDefine.FaxMarketAreaType)
            Else
                Return Device.Common.CEnumDefine.FaxMarketAreaType.JP
            End If
            '処理終わり
        End Function

        ''' <summary>
        ''' Satisfies IDevice.Clone by returning the deep copy from Copy typed as Object, so callers
        ''' must cast back to CDevice.
        ''' </summary>
        Public Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.Clone
            Return Me.Copy
        End Function

        ''' <summary>
        ''' オブジェクト格納データのDataObjectバージョン判別(いつか使われるかも..)
        ''' ※必要かどうかは使われてみないと....
        ''' </summary>
        ''' <returns>DataObjectバージョン識別子</returns>
        ''' <remarks>データ処理のバージョン識別(読み込んだ時点で内コnvert必要)識別用</remarks>
        Public Function Key() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.Key
            ' Returns a fixed identifier that names which data object layout this instance
            ' carries, for callers that must tell versions apart.
            Return "DataObjectV66"
        End Function

        ''' <summary>
        ''' 機器保持住所録件数を返す
        ''' </summary>
        ''' <returns>個別件数（個数）</returns>
        ''' <remarks>機器保持住所録件数を返す</remarks>
        Public Function GetAbbrCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetAbbrCount
            ' Walks DeviceDataB02, then Address, then AbbrCollection, stopping at the first
            ' Nothing. When any link is missing, the function ends without a Return and so yields
            ' Integer's default of 0.
            If Not Me.DeviceDataB02 Is Nothing AndAlso _
                Not Me.DeviceDataB02.Address Is Nothing AndAlso _
                Not Me.DeviceDataB02.Address.AbbrCollection Is Nothing Then
                Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount
            End If
        End Function

        ''' <summary>
        ''' 機器保持グループ住所録件数を返す
        ''' </summary>
        ''' <returns>個別件数（個数）</returns>
        ''' <remarks>機器保持グループ住所録件数を返す</remarks>
        Public Function GetGroupAbbrCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetGroupAbbrCount
            ' Same null-guarded path as GetAbbrCount, ending at GroupAbbrCollection; yields 0 when
            ' any link is Nothing.
            If Not Me.DeviceDataB02 Is Nothing AndAlso _
                    Not Me.DeviceDataB02.Address Is Nothing AndAlso _
                    Not Me.DeviceDataB02.Address.GroupAbbrCollection Is Nothing Then
                Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount
            End If
        End Function

        ''' <summary>
        ''' プログラムキー住所録件数を返す
        ''' </summary>
        ''' <returns>個別件数（個数）</returns>
        ''' <remarks>プログラムキー住所録件数を返す</remarks>
        Public Function GetProgramKeyCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetProgramKeyCount
            ' Same null-guarded path, ending at ProgramKeyCollection; yields 0 when any link is
            ' Nothing.
            If Not Me.DeviceDataB02 Is Nothing AndAlso _
                Not Me.DeviceDataB02.Address Is Nothing AndAlso _
                Not Me.DeviceDataB02.Address.ProgramKeyCollection Is Nothing Then
                Return Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount
            End If
        End Function

        ''' <summary>
        ''' Sets myMonoMachine to True when sOid fully matches any pattern in the four tables, and
        ''' to False otherwise. A Nothing or empty OID, or an exception during matching, leaves the
        ''' previous value untouched.
        ''' </summary>
        Public Sub chkMono(ByVal sOid As String)
            If sOid IsNot Nothing AndAlso sOid.Length > 0 Then
                Dim ismono As Boolean = False
                Try
                    ' ismono carries over between the four loops. Once one table matches, each
                    ' later loop runs a single match test and exits, and the True result is kept.
                    For i As Integer = 0 To mySysOidTblIsPoseidon.Length - 1 Step 1
                        ' Each table entry is used as a regular expression anchored with ^ and $.
                        ' Its unescaped dots match any single character, and the trailing ".*"
                        ' accepts any remainder, including none. So an entry ending in "101.2.*"
                        ' accepts the OID that stops right after "101.2" and any OID that
                        ' continues from there.
                        If Regex.IsMatch(sOid, "^" & mySysOidTblIsPoseidon(i) & "$") = True Then
                            ismono = True
                        End If
                        If ismono Then Exit For
                    Next i
                    For i As Integer = 0 To mySysOidTblIsZeusBK.Length - 1 Step 1
                        If Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusBK(i) & "$") = True Then
                            ismono = True
                        End If
                        If ismono Then Exit For
                    Next i
                    For i As Integer = 0 To mySysOidTblIsMinervaDRAVATRO.Length - 1 Step 1
                        If Regex.IsMatch(sOid, "^" & mySysOidTblIsMinervaDRAVATRO(i) & "$") = True Then
                            ismono = True
                        End If
                        If ismono Then Exit For
                    Next i
                    For i As Integer = 0 To mySysOidTblIsZeusDRAVATRO.Length - 1 Step 1
                        If Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusDRAVATRO(i) & "$") = True Then
                            ismono = True
                        End If
                        If ismono Then Exit For
                    Next i

                    ' Assigned only after all four tables are scanned, so a failure partway
                    ' through the scan never leaves a half-computed value.
                    Me.myMonoMachine = ismono
                Catch ex As Exception

                End Try
            End If
        End Sub

        ''' <summary>
        ''' Excluded from XML so that deserialized objects get the flag rebuilt from SysObjectId
        ''' through its setter instead of from stored data.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property IsMonoMachine() As Boolean
            Get
                Return Me.myMonoMachine
            End Get
        End Property

        ''' <summary>型式名</summary>
        Public Property ModelName() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.ModelName
            Get
                Return Me.myModelName
            End Get
            Set(ByVal Value As String)
                Me.myModelName = Value
            End Set
        End Property

        ''' <summary>機器IPアドレス</summary>
        Public Property HostAddress() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.HostAddress
            Get
                Return Me.myHostAddress
            End Get
            Set(ByVal Value As String)
                Me.myHostAddress = Value
            End Set
        End Property

        ''' <summary>Macアドレス</summary>
        Public Property MacAddress() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.MacAddress
            Get
                Return Me.myMacAddress
            End Get
            Set(ByVal Value As String)
                Me.myMacAddress = Value
            End Set
        End Property

        ''' <summary>sysObjectID（OID)</summary>
        Public Property SysObjectId() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.SysObjectId
            Get
                Return Me.mySysObjectId
            End Get
            Set(ByVal Value As String)
                ' chkMono runs before the store, so IsMonoMachine is already consistent with the
                ' new OID. Copy and XML deserialization both pass through here.
                chkMono(Value)
                Me.mySysObjectId = Value
            End Set
        End Property

        ''' <summary>sysName</summary>
        Public Property SysName() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.SysName
            Get
                Return Me.mySysName
            End Get
            Set(ByVal Value As String)
                Me.mySysName = Value
            End Set
        End Property

        ''' <summary>SC Firmware Version</summary>
        Public Property FWVersion() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.FWVersion
            Get
                Return Me.myFWVersion
            End Get
            Set(ByVal Value As String)
                Me.myFWVersion = Value
            End Set
        End Property

        ''' <summary>DeviceData:注意!この構成だとどんどん鬼つえ〜にファットになるっぽい</summary>
        Public Property DeviceData() As Device.CDeviceData
            Get
                Return Me.myDeviceData
            End Get
            Set(ByVal Value As Device.CDeviceData)
                Me.myDeviceData = Value
            End Set
        End Property

        ''' <summary>Device Data</summary>
        Public Property DeviceDataB01() As Device.CDeviceData
            Get
                Return Me.myDeviceDataB01
            End Get
            Set(ByVal Value As Device.CDeviceData)
                Me.myDeviceDataB01 = Value
            End Set
        End Property

        ''' <summary>Device Data</summary>
        Public Property DeviceDataB02() As Device.CDeviceData
            Get
                Return Me.myDeviceDataB02
            End Get
            Set(ByVal Value As Device.CDeviceData)
                Me.myDeviceDataB02 = Value
            End Set
        End Property

        ''' <summary>上書き機能</summary>
        Public Property AdminDeviceInfo() As Device.CDeviceAdminInfo
            Get
                Return Me.myAdminDeviceInfo
            End Get
            Set(ByVal Value As Device.CDeviceAdminInfo)
                Me.myAdminDeviceInfo = Value
            End Set
        End Property

        ''' <summary>インストール済みバージョン</summary>
        Public Property DeviceVersionInf() As Device.CDeviceVersionInf
            Get
                Return Me.myDeviceVersionInf
            End Get
            Set(ByVal Value As Device.CDeviceVersionInf)
                Me.myDeviceVersionInf = Value
            End Set
        End Property

        ''' <summary>制約事項データリスト</summary>
        Public Property ConstraintsDataList() As Device.CConstraintsDataList
            Get
                Return Me.myConstraintsDataList
            End Get
            Set(ByVal Value As Device.CConstraintsDataList)
                Me.myConstraintsDataList = Value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Typed wrapper over CollectionBase for CDevice items. Item, Add, IndexOf, Insert, Remove and
    ''' Contains forward to the inner list, which compares items with Object.Equals rather than the
    ''' field-wise CDevice.Equals.
    ''' </summary>
    <XmlType(Namespace:="DataObject")> Public Class CDeviceList
        Inherits CollectionBase
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Casts the stored Object back to CDevice; an out-of-range index throws from the
        ''' underlying list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                Return CType(List.Item(index), CDevice)
            End Get
            Set(ByVal value As CDevice)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CDevice) As Integer
            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CDevice) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CDevice)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CDevice) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' オブジェクトのコピーを返す
        ''' </summary>
        ''' <returns>オブジェクトのコピー</returns>
        ''' <remarks>オブジェクトのコピーを返す</remarks>
        Public Function Copy() As CDeviceList
            ' Deep copy that keeps the original order, with each element duplicated through
            ' CDevice.Copy, so every element must be non-Nothing.
            Dim objInfo As New CDeviceList
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function
        ''' <summary>
        ''' オブジェクトの比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>内容が一致している場合true</returns>
        ''' <remarks>オブジェクトの比較を行う</remarks>
        Public Function Equals(ByVal objInfo As CDeviceList) As Boolean
            ' Returns False for Nothing or a different count. It then compares position by
            ' position with the field-wise CDevice.Equals, so the same devices in a different
            ' order count as unequal.
            If objInfo Is Nothing OrElse objInfo.Count <> Me.Count Then
                Return False
            Else
                For i As Integer = 0 To Me.Count - 1
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                Next
            End If
            Return True
        End Function
    End Class
End Namespace
