' Holds one device's identity strings and nested settings objects, copies and compares them, and
' derives classifications from them. Market area, market area 2, Fls, model type and fax market
' area come from fixed string or table lookups on nested fields, with fallbacks for unmatched
' values. Assigning SysObjectId runs chkMono, which matches the OID against regex tables and
' stores the mono flag that IsMonoMachine reports. IsA4Device and IsGeneric read the same OID
' directly on each call. CDeviceList is a typed CollectionBase wrapper whose Copy and Equals
' delegate element by element to CDevice.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports System.Text.RegularExpressions

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV611

    ''' <summary>
    ''' The XmlType attribute puts the serialized element in the "DataObject" namespace. Public
    ''' read/write properties round-trip through XmlSerializer, which means SysObjectId's setter,
    ''' and so chkMono, also runs during deserialization.
    ''' </summary>
    <XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements IDevice


        ''' <summary>
        ''' 機器実装状態
        '''</summary>
        ''' 
        Private myModelName As String

        ''' <summary>
        ''' These identity strings start as "" in the constructor, but their setters accept Nothing.
        ''' Equals, IsGeneric and IsA4Device call members on them, so a Nothing value makes Equals
        ''' and IsGeneric throw, while IsA4Device returns False.
        ''' </summary>
        Private myHostAddress As String
        Private myMacAddress As String
        Private mySysObjectId As String
        Private mySysName As String
        Private myFWVersion As String

        ''' <summary>
        ''' Three separate CDeviceData instances. The classification methods read only myDeviceData,
        ''' and the A410/A420/A430 counts read only myDeviceDataB02.
        ''' </summary>
        Private myDeviceData As Device.CDeviceData
        Private myDeviceDataB01 As Device.CDeviceData
        Private myDeviceDataB02 As Device.CDeviceData


        ''' <summary>
        ''' Besides Copy and Equals, GetMyModelType reads myAdminDeviceInfo for the HDD flag.
        ''' </summary>
        Private myAdminDeviceInfo As Device.CDeviceAdminInfo
        Private myDeviceVersionInf As Device.CDeviceVersionInf
        Private myConstraintsDataList As Device.CConstraintsDataList


        ''' <summary>
        ''' Every string starts as "" and every nested object is created here. A fresh instance can
        ''' therefore go through Copy, Equals and the lookup methods without a null check. Because
        ''' the mySysObjectId field is set directly, chkMono does not run, and myMonoMachine keeps
        ''' its initial True.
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


        Public Property ModelName() As String Implements IDevice.ModelName
            Get
                Return myModelName
            End Get
            Set(ByVal value As String)
                myModelName = value
            End Set
        End Property

        Public Property HostAddress() As String Implements IDevice.HostAddress
            Get
                Return myHostAddress
            End Get
            Set(ByVal value As String)
                myHostAddress = value
            End Set
        End Property

        Public Property MacAddress() As String Implements IDevice.MacAddress
            Get
                Return myMacAddress
            End Get
            Set(ByVal value As String)
                myMacAddress = value
            End Set
        End Property

        Public Property SysObjectId() As String Implements IDevice.SysObjectId
            Get
                Return mySysObjectId
            End Get
            Set(ByVal value As String)
                ' chkMono runs before the field is stored, so IsMonoMachine always reflects the
                ' most recent non-empty OID. Assigning Nothing or "" stores the value but leaves
                ' the previous mono flag unchanged.
                chkMono(value)
                mySysObjectId = value
            End Set
        End Property

        Public Property SysName() As String Implements IDevice.SysName
            Get
                Return mySysName
            End Get
            Set(ByVal value As String)
                mySysName = value
            End Set
        End Property

        Public Property FWVersion() As String Implements IDevice.FWVersion
            Get
                Return myFWVersion
            End Get
            Set(ByVal value As String)
                myFWVersion = value
            End Set
        End Property


        ''' <summary>
        ''' The setter stores the reference it is given and accepts Nothing. A Nothing here later
        ''' makes Copy, Equals and the lookup methods throw a NullReferenceException.
        ''' </summary>
        Public Property DeviceData() As Device.CDeviceData
            Get
                Return myDeviceData
            End Get
            Set(ByVal value As Device.CDeviceData)
                myDeviceData = value
            End Set
        End Property

        Public Property DeviceDataB01() As Device.CDeviceData
            Get
                Return myDeviceDataB01
            End Get
            Set(ByVal value As Device.CDeviceData)
                myDeviceDataB01 = value
            End Set
        End Property
        Public Property DeviceDataB02() As Device.CDeviceData
            Get
                Return myDeviceDataB02
            End Get
            Set(ByVal value As Device.CDeviceData)
                myDeviceDataB02 = value
            End Set
        End Property


        Public Property AdminDeviceInfo() As Device.CDeviceAdminInfo
            Get
                Return myAdminDeviceInfo
            End Get
            Set(ByVal value As Device.CDeviceAdminInfo)
                myAdminDeviceInfo = value
            End Set
        End Property

        Public Property DeviceVersionInf() As Device.CDeviceVersionInf
            Get
                Return myDeviceVersionInf
            End Get
            Set(ByVal value As Device.CDeviceVersionInf)
                myDeviceVersionInf = value
            End Set
        End Property

        Public Property ConstraintsDataList() As Device.CConstraintsDataList
            Get
                Return myConstraintsDataList
            End Get
            Set(ByVal value As Device.CConstraintsDataList)
                myConstraintsDataList = value
            End Set
        End Property




        ''' <summary>
        ''' オブジェクトを複製します
        ''' </summary>
        Public Function Copy() As CDevice
            ' Fills a new instance property by property. Nested objects are produced by their own
            ' Copy methods, so the result shares no nested reference with this instance unless
            ' those methods share one.
            Dim objDeviceInfo As New CDevice

            With objDeviceInfo

                .ModelName = Me.ModelName
                .HostAddress = Me.HostAddress
                .MacAddress = Me.MacAddress
                ' Going through the setter instead of the field makes the copy recompute its own
                ' mono flag. If the source OID is "", the copy keeps the constructor's True.
                .SysObjectId = Me.SysObjectId
                .SysName = Me.SysName
                .FWVersion = Me.FWVersion

                ' Each nested object must be non-Nothing, or the Copy call throws before the new
                ' instance is returned.
                .DeviceData = Me.DeviceData.Copy
                .DeviceDataB01 = Me.DeviceDataB01.Copy
                .DeviceDataB02 = Me.DeviceDataB02.Copy
                .AdminDeviceInfo = Me.AdminDeviceInfo.Copy
                .DeviceVersionInf = Me.DeviceVersionInf.Copy
                .ConstraintsDataList = Me.ConstraintsDataList.Copy


            End With

            Return objDeviceInfo

        End Function

        ''' <summary>
        ''' オブジェクトを比較します
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevice) As Boolean


            ' objInfo must not be Nothing, because the first member access through With would
            ' throw. Comparison stops at the first difference, so the order of the checks only
            ' affects which property is read first.
            With objInfo

                ' String.Equals is ordinal and case-sensitive, so "abc" and "ABC" count as
                ' different. The derived mono flag is not compared, since it follows from
                ' SysObjectId.
                If Not Me.ModelName.Equals(.ModelName) Then Return False
                If Not Me.HostAddress.Equals(.HostAddress) Then Return False
                If Not Me.MacAddress.Equals(.MacAddress) Then Return False
                If Not Me.SysObjectId.Equals(.SysObjectId) Then Return False
                If Not Me.SysName.Equals(.SysName) Then Return False
                If Not Me.FWVersion.Equals(.FWVersion) Then Return False

                ' The nested comparisons use each nested class's own Equals. They are only as
                ' strict as those methods make them.
                If Not Me.DeviceData.Equals(.DeviceData) Then Return False
                If Not Me.DeviceDataB01.Equals(.DeviceDataB01) Then Return False
                If Not Me.DeviceDataB02.Equals(.DeviceDataB02) Then Return False
                If Not Me.AdminDeviceInfo.Equals(.AdminDeviceInfo) Then Return False
                If Not Me.DeviceVersionInf.Equals(.DeviceVersionInf) Then Return False
                If Not Me.ConstraintsDataList.Equals(.ConstraintsDataList) Then Return False

            End With

            Return True
        End Function


        Public Function WhatIsMyMarketArea() As Device.Common.CEnumDefine.MarketAreaType

            ' Matches the exact strings "Japan", "NorthAmerica" and "Europe" from the general info
            ' of myDeviceData.
            Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea

                Case "Japan"
                    Return CEnumDefine.MarketAreaType.Japan
                Case "NorthAmerica"
                    Return CEnumDefine.MarketAreaType.NorthAmerica
                Case "Europe"
                    Return CEnumDefine.MarketAreaType.Europe

                ' Any other value, including an empty one, is reported as NorthAmerica rather than
                ' as an error. For example, "Asia" yields NorthAmerica.
                Case Else
                    Return CEnumDefine.MarketAreaType.NorthAmerica

            End Select


        End Function

        ''' <summary>
        ''' Compared by exact string equality against the OID with its last two characters removed.
        ''' These entries therefore carry no ".*" suffix, unlike the regex tables used by chkMono.
        ''' </summary>
        Private Shared LorrelorRENNEVOSysOIDTable() As String = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.150.2", _
                                                                      "1.3.6.1.4.1.18334.1.2.1.2.1.150.2", _
                                                                      "1.3.6.1.4.1.18334.1.1.1.2.1.151.2", _
                                                                      "1.3.6.1.4.1.18334.1.2.1.2.1.151.2", _
                                                                      "1.3.6.1.4.1.18334.1.1.1.2.1.149.2", _
                                                                      "1.3.6.1.4.1.18334.1.2.1.2.1.149.2"}

        Private Shared SolrovikSSysOIDTable() As String = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.10017.2", _
                                                                       "1.3.6.1.4.1.18334.1.2.1.2.1.10017.2", _
                                                                       "1.3.6.1.4.1.18334.1.1.1.2.1.10018.2", _
                                                                       "1.3.6.1.4.1.18334.1.2.1.2.1.10018.2"}

        Public Function IsA4Device() As Boolean
            Dim ArrLorrelorRENNEVO As ArrayList = New ArrayList
            Dim ArrSolrovik As ArrayList = New ArrayList


            Try

                ArrLorrelorRENNEVO.AddRange(LorrelorRENNEVOSysOIDTable)
                ' Every entry here is also a prefix in mySysOidTblSolrovikS, so a device matched by
                ' this table is reported as both A4 and mono.
                ArrSolrovik.AddRange(SolrovikSSysOIDTable)

                ' Removing two characters means the OID must be a table entry plus exactly two
                ' characters. For example, "1.3.6.1.4.1.18334.1.1.1.2.1.150.2.5" becomes
                ' "1.3.6.1.4.1.18334.1.1.1.2.1.150.2", which matches. A final ".12" leaves a
                ' trailing dot and does not match.
                If ArrLorrelorRENNEVO.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) Then
                    Return True
                End If
                If ArrSolrovik.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) Then
                    Return True
                End If
                Return False

            Catch ex As Exception
                ' An OID shorter than two characters makes Substring throw an
                ' ArgumentOutOfRangeException, and a Nothing OID throws a NullReferenceException.
                ' Both are caught here and reported as not A4.
                Return False
            End Try


        End Function

        Public Function WhatIsMyMarketArea2() As Device.Common.CEnumDefine.MarketAreaType2

            ' Same approach as WhatIsMyMarketArea, but it reads MarketArea2 and also accepts
            ' "Others1" through "Others5".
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
                Case Else
                    ' Returning Nothing from an enum-typed function yields the enum's zero value.
                    ' Unmatched input is therefore reported as whichever member has value 0, not
                    ' as a distinct "unknown" result.
                    Return Nothing

            End Select

        End Function
        ''' <summary>
        ''' Foolscap設定を返却するメソッド.
        ''' </summary>
        ''' <returns>Fools 設定種別値</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyFoolsCap() As Device.Common.CEnumDefine.FoolsCapType

            ' Maps the exact strings "Fls1" through "Fls6" to the matching FoolsCapType members.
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
                    ' Unmatched values, including empty ones, fall back to Fls1, so Fls1 cannot be
                    ' told apart from an unrecognised setting.
                    Return CEnumDefine.FoolsCapType.Fls1

            End Select

        End Function

        ''' <summary>
        ''' My Model Type をミニマムに返してくれるメソッド
        ''' </summary>
        ''' <returns>My Model Type</returns>
        ''' <remarks></remarks>
        Public Enum DeviceModelType
            ''' <summary>
            ''' The result values of GetMyModelType. Undetermine covers every combination that the
            ''' If chain does not list.
            ''' </summary>
            S0_Solution_With_No_Hdd
            S1_Solution_With_Hdd
            P0_Performance_With_No_Hdd
            P1_Performance_With_Hdd
            Complete
            Undetermine
        End Enum
        ''' <summary>
        ''' Combines the model string with the HDD presence flag. For example, "Performance" without
        ''' an HDD gives P0_Performance_With_No_Hdd, and "Complete" without an HDD gives
        ''' Undetermine.
        ''' </summary>
        Public Function GetMyModelType() As DeviceModelType

            Dim devicemodelstr As String
            Dim iIsHddExist As Boolean

            ' String.Equals below is case-sensitive, so "solution" matches none of the constants.
            ' A Nothing string throws a NullReferenceException.
            devicemodelstr = Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.MfpEquipModel

            iIsHddExist = Me.AdminDeviceInfo.DevicePartStatus.Hdd.IsExist

            ' The non-short-circuit And evaluates both operands, which is harmless here because
            ' both are already local values.
            If devicemodelstr.Equals(Solution_Model) And iIsHddExist = True Then
                Return DeviceModelType.S1_Solution_With_Hdd
            ElseIf devicemodelstr.Equals(Solution_Model) And iIsHddExist = False Then
                Return DeviceModelType.S0_Solution_With_No_Hdd
            ElseIf devicemodelstr.Equals(Performance_Model) And iIsHddExist = True Then
                Return DeviceModelType.P1_Performance_With_Hdd
            ElseIf devicemodelstr.Equals(Performance_Model) And iIsHddExist = False Then
                Return DeviceModelType.P0_Performance_With_No_Hdd
            ElseIf devicemodelstr.Equals(Complete_Model) And iIsHddExist = True Then
                ' Complete is returned only when an HDD is present. There is no Complete branch
                ' without an HDD.
                Return DeviceModelType.Complete
            Else
                Return DeviceModelType.Undetermine
            End If

        End Function
        ''' <summary>
        ''' These public constants are the exact model strings that GetMyModelType compares against.
        ''' </summary>
        Public Const Solution_Model As String = "Solution"
        Public Const Performance_Model As String = "Performance"
        Public Const Complete_Model As String = "Complete"

        ''' <summary>
        ''' Prefix used by IsGeneric. Any OID beginning with these characters counts as generic.
        ''' </summary>
        Private Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"


        Public Function IsGeneric() As Boolean
            ' Plain prefix test on the stored field. "1.3.6.1.4.1.18334.1.2.1.2.1.150.2.1" gives
            ' True, "1.3.6.1.4.1.18334.1.1.1.2.1.150.2.1" gives False, and a Nothing field throws.
            If mySysObjectId.StartsWith(sGenericSysOId) Then
                Return True
            End If
            Return False
        End Function


        ''' <summary>
        ''' Must stay in ascending order for the binary search in FaxMarketArea_BSearch. Each
        ''' entry's index is also cast directly to FaxMarketAreaType, so inserting or reordering a
        ''' code shifts the enum value of every later entry.
        ''' </summary>
        Private FaxMarketAreaTbl() As String = New String() { _
                                                            "AR", _
                                                            "AT", _
                                                            "AU", _
                                                            "BE", _
                                                            "BR", _
                                                            "CA", _
                                                            "CH", _
                                                            "CN", _
                                                            "DE", _
                                                            "DK", _
                                                            "ES", _
                                                            "EU", _
                                                            "FI", _
                                                            "FR", _
                                                            "GB", _
                                                            "HK", _
                                                            "IE", _
                                                            "IT", _
                                                            "JP", _
                                                            "KR", _
                                                            "MY", _
                                                            "NL", _
                                                            "NO", _
                                                            "NZ", _
                                                            "OT", _
                                                            "PH", _
                                                            "PL", _
                                                            "PT", _
                                                            "RU", _
                                                            "SA", _
                                                            "SE", _
                                                            "SG", _
                                                            "TW", _
                                                            "US", _
                                                            "VN", _
                                                            "ZA" _
                                                            }

        ''' <summary>
        ''' Binary search over FaxMarketAreaTbl that returns the index of an exact match, or -1 when
        ''' there is none.
        ''' </summary>
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
            Dim left As Integer = 0
            Dim middle As Integer
            Dim right As Integer = FaxMarketAreaTbl.Length - 1
            Dim res As Integer

            ' Nothing or "" returns -1 immediately without searching.
            If (key Is Nothing OrElse key = "") Then
                Return -1
            End If

            While left <= right

                ' Because "/" produces a Double, CInt rounds a .5 midpoint to the nearest even
                ' integer. With 36 entries, the first probe is CInt(17.5) = 18, which is "JP", so
                ' "JP" is found in one step.
                middle = CInt((right + left) / 2)
                ' A positive result moves the search right. Tracing "US": it probes 18 "JP", then
                ' 27 "PT", then CInt(31.5) = 32 "TW", then 34 "VN", then 33 "US", and returns 33.
                res = String.Compare(key, FaxMarketAreaTbl(middle))

                If res = 0 Then
                    Return middle
                ElseIf res > 0 Then
                    left = middle + 1
                Else
                    right = middle - 1
                End If
            End While
            Return -1
        End Function

        ''' <summary>
        ''' Fax Market Area設定を返却するメソッド.
        ''' </summary>
        ''' <returns>Fax Market Area 設定種別値</returns>
        ''' <remarks>機種追加対応</remarks>
        Public Function WhatIsMyFaxMarketArea() As Device.Common.CEnumDefine.FaxMarketAreaType
            Dim index As Integer
            With myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
                ' The code comes from the FaxMarketArea string in myDeviceData's general info. It
                ' must exactly match a two-letter entry such as "US".
                index = FaxMarketArea_BSearch(.FaxMarketArea)
                If index <> -1 Then
                    ' This cast relies on FaxMarketAreaType declaring its members in the same
                    ' order as FaxMarketAreaTbl, starting at 0.
                    Return CType(index, CEnumDefine.FaxMarketAreaType)

                Else
                    ' Unknown, empty or Nothing codes all fall back to JP, which makes them
                    ' indistinguishable from a real "JP" setting.
                    Return CEnumDefine.FaxMarketAreaType.JP
                End If
            End With

        End Function

        ''' <summary>
        ''' Satisfies ICloneable through IDevice by returning the result of Copy typed as Object.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return Copy()
        End Function

        ''' <summary>
        ''' Returns the same fixed string for every instance, regardless of the device's data.
        ''' </summary>
        Public Function Key() As String Implements IDevice.Key
            Return "DataObjectV611"
        End Function

        ''' <summary>
        ''' A410 ネーム数を取得するメソッド.
        ''' </summary>
        ''' <returns>mib件数</returns>
        ''' <remarks></remarks>
        Public Function GetAbbrCount() As Integer Implements IDevice.GetAbbrCount
            ' Each link of DeviceDataB02.Address.AbbrCollection is checked with AndAlso, so a
            ' missing link is never dereferenced.
            If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.AbbrCollection IsNot Nothing Then
                ' When any link is Nothing, the function reaches its end without a Return and
                ' yields the Integer default of 0.
                Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount
            End If
        End Function

        ''' <summary>
        ''' A420 グループ数を取得するメソッド.
        ''' </summary>
        ''' <returns>mib件数</returns>
        ''' <remarks></remarks>
        Public Function GetGroupAbbrCount() As Integer Implements IDevice.GetGroupAbbrCount
            ' Same guarded path as GetAbbrCount, but it ends at GroupAbbrCollection and likewise
            ' yields 0 when any link is Nothing.
            If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing Then
                Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount
            End If
        End Function

        ''' <summary>
        ''' A430 プログラムキー数を取得するメソッド.
        ''' </summary>
        ''' <returns>mib件数</returns>
        ''' <remarks></remarks>
        Public Function GetProgramKeyCount() As Integer Implements IDevice.GetProgramKeyCount
            ' Same guarded path, but it ends at ProgramKeyCollection and yields 0 when any link is
            ' Nothing.
            If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing Then
                Return Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount
            End If
        End Function

        ' a400検索未対応の機種もあるが、SSBデバイスを取得するためモノ機かどうかを判断する。
        ' すでに同様の機能が実装されていたため流用。
        '========================================================================================
        'SYSTEM :  Device
        'MODULE :  CDevice
        'NAME   :  chkMono
        '--------------------------------------------------------------------------------
        'INPUT  :  文字列 sOid(String) SysOid
        'OUTPUT :  無し
        '========================================================================================
        ' check モノクロ専用機 
        Private myMonoMachine As Boolean = True

        ''' <summary>
        ''' Every entry in these tables is built into "^entry$" and used as a regular expression.
        ''' The trailing ".*" accepts any suffix, and each unescaped "." matches any single
        ''' character as well as a literal dot.
        ''' </summary>
        Private mySysOidTblIsZeusBK() As String = New String() _
                            {"1.3.6.1.4.1.18334.1.1.1.2.1.101.2.*", _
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
        ''' Checked first in chkMono. Because every table feeds the same flag, the order of the
        ''' tables does not change the result.
        ''' </summary>
        Private mySysOidTblIsPoseidon() As String = New String() _
                            {"1.3.6.1.4.1.18334.1.1.1.2.1.122.2.*", _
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
        ''' Scanned by chkMono after the Zeus BK table, with the same prefix-plus-any-suffix
        ''' matching.
        ''' </summary>
        Private mySysOidTblIsMinervaDRAVATRO() As String = New String() _
                            {"1.3.6.1.4.1.18334.1.1.1.2.1.139.2.*", _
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
        '2014/04/28 No.16 追加[Start]
        Private mySysOidTblIsZeusDRAVATRO() As String = New String() _
                            {"1.3.6.1.4.1.18334.1.1.1.2.1.156.2.*", _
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
        '2014/04/28 No.16 追加[End]
        Private Shared mySysOidTblSolrovikS() As String = New String() _
                            {"1.3.6.1.4.1.18334.1.1.1.2.1.10017.2.*", _
                             "1.3.6.1.4.1.18334.1.2.1.2.1.10017.2.*", _
                             "1.3.6.1.4.1.18334.1.1.1.2.1.10018.2.*", _
                             "1.3.6.1.4.1.18334.1.2.1.2.1.10018.2.*"}

        ''' <summary>
        ''' Sets myMonoMachine to True when sOid matches an entry in any of the five tables, and to
        ''' False otherwise. It is Public, so calling it directly can change IsMonoMachine without
        ''' changing SysObjectId.
        ''' </summary>
        Public Sub chkMono(ByVal sOid As String)
            ' Nothing or "" skips the whole check, so the mono flag keeps its previous value,
            ' which is True for a new instance.
            If sOid IsNot Nothing AndAlso sOid.Length > 0 Then
                Dim bFound As Boolean = False

                Try
                    Dim intCount As Integer

                    ' Once bFound is True, each later loop still runs a single IsMatch call and
                    ' then exits, because the flag check comes after the match.
                    For intCount = 0 To mySysOidTblIsPoseidon.Length() - 1
                        If Regex.IsMatch(sOid, "^" & mySysOidTblIsPoseidon(intCount) & "$") Then
                            bFound = True
                        End If
                        If bFound Then
                            Exit For
                        End If
                    Next
                    For intCount = 0 To mySysOidTblIsZeusBK.Length() - 1
                        If Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusBK(intCount) & "$") Then
                            bFound = True
                        End If
                        If bFound Then
                            Exit For
                        End If
                    Next
                    For intCount = 0 To mySysOidTblIsMinervaDRAVATRO.Length() - 1
                        If Regex.IsMatch(sOid, "^" & mySysOidTblIsMinervaDRAVATRO(intCount) & "$") Then
                            bFound = True
                        End If
                        If bFound Then
                            Exit For
                        End If
                    Next
                    '2014/04/28 No.16 追加[Start]
                    For intCount = 0 To mySysOidTblIsZeusDRAVATRO.Length() - 1
                        If Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusDRAVATRO(intCount) & "$") Then
                            bFound = True
                        End If
                        If bFound Then
                            Exit For
                        End If
                    Next
                    '2014/04/28 No.16 追加[End]
                    For intCount = 0 To mySysOidTblSolrovikS.Length() - 1
                        ' This loop reads the Shared table, the same one the existing comment near
                        ' IsA4Device refers to.
                        If Regex.IsMatch(sOid, "^" & mySysOidTblSolrovikS(intCount) & "$") Then
                            bFound = True
                        End If
                        If bFound Then
                            Exit For
                        End If
                    Next
                    ' The flag is written only when every regex call completes. If an exception is
                    ' swallowed below, the previous value stays.
                    Me.myMonoMachine = bFound
                Catch ex As Exception
                    'do nothing
                End Try
            End If

        End Sub

        ''' <summary>
        ''' XmlIgnore keeps the derived flag out of the XML. After deserialization it is recomputed
        ''' when the SysObjectId setter runs.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property IsMonoMachine() As Boolean
            Get
                Return Me.myMonoMachine
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Strongly typed list of CDevice over CollectionBase, serialized in the same "DataObject" XML
    ''' namespace as CDevice.
    ''' </summary>
    <XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits CollectionBase

        ''' <summary>
        ''' The cast means an element stored through the untyped list must be a CDevice, or this
        ''' getter throws an InvalidCastException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                Return CType(List(index), CDevice)
            End Get
            Set(ByVal value As CDevice)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the index at which the device was appended.
        ''' </summary>
        Public Function Add(ByVal value As CDevice) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through the inner list's Object.Equals lookup, not
        ''' through CDevice's typed Equals overload.
        ''' </summary>
        Public Function IndexOf(ByVal value As CDevice) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CDevice)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CDevice) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a new list holding each element's own Copy in the same order. A Nothing element
        ''' would throw during the copy.
        ''' </summary>
        Public Function Copy() As CDeviceList

            Dim objDeviceList As New CDeviceList

            ' Count is the CollectionBase element count, read once when the loop starts.
            For i As Integer = 0 To Count - 1
                objDeviceList.Add(Me.Item(i).Copy)
            Next

            Return objDeviceList

        End Function

        ''' <summary>
        ''' オブジェクトを比較します
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceList) As Boolean

            ' Nothing or a different length returns False before any element is compared.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' Compares position by position with CDevice.Equals, so two lists holding equal
                ' devices in a different order are not equal.
                If Not objInfo.Item(i).Equals(Me(i)) Then Return False
            Next

            Return True
        End Function

    End Class

End Namespace
