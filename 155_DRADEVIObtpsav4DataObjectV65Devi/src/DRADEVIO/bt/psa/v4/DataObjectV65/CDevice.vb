' Holds one device's identity strings and its nested data sections as an XML-serializable object,
' and derives classifications from them: market area, fax market area, model type, a generic flag
' and a mono flag. The classification methods read strings inside DeviceData and AdminDeviceInfo
' and map them to enum values, each with its own fallback or none. Setting SysObjectId runs
' chkMono, which matches the value against three pattern tables and stores the result behind
' IsMonoMachine. The serializer skips that property, so the flag is rebuilt whenever the
' identifier is assigned. CDeviceList is a typed CollectionBase of these devices with element-wise
' Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports System.Text.RegularExpressions

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV65
    ''' <summary>
    ''' The XmlType attribute puts the serialized type in the DataObject namespace. The IDevice
    ''' members implemented here are the six identity strings, Clone, Key and the three entry
    ''' counts.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> Public Class CDevice
        Implements bt.psa.v2.DataObject.IDevice
        Private myModelName As String
        Private myHostAddress As String
        Private myMacAddress As String
        Private mySysObjectId As String
        Private mySysName As String
        Private myFWVersion As String
        ''' <summary>
        ''' Three sections of the same CDeviceData type sit side by side. In this file only
        ''' DeviceData feeds the classification methods, only DeviceDataB02 feeds the entry counts,
        ''' and DeviceDataB01 takes part only in Copy and Equals.
        ''' </summary>
        Private myDeviceData As Device.CDeviceData
        Private myDeviceDataB01 As Device.CDeviceData
        Private myDeviceDataB02 As Device.CDeviceData
        Private myAdminDeviceInfo As Device.CDeviceAdminInfo
        Private myDeviceVersionInf As Device.CDeviceVersionInf
        Private myConstraintsDataList As Device.CConstraintsDataList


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
                ' chkMono runs before the value is stored, so IsMonoMachine follows the last
                ' non-empty identifier assigned, including one assigned while deserializing.
                ' Nothing or an empty value leaves the flag as it was.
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
        ''' IsGeneric tests identifiers against this prefix.
        ''' </summary>
        Private Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"

        ''' <summary>
        ''' Every string starts empty and every section non-Nothing, so the methods below can
        ''' dereference them on a fresh object. mySysObjectId is assigned directly, bypassing
        ''' chkMono, so a new device reports IsMonoMachine as True.
        ''' </summary>
        Public Sub New()
            myModelName = ""
            myHostAddress = ""
            myMacAddress = ""
            mySysObjectId = ""
            mySysName = ""
            myFWVersion = ""
            myDeviceData = New Device.CDeviceData()
            myDeviceDataB01 = New Device.CDeviceData()
            myDeviceDataB02 = New Device.CDeviceData()
            myAdminDeviceInfo = New Device.CDeviceAdminInfo()
            myDeviceVersionInf = New Device.CDeviceVersionInf()
            myConstraintsDataList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.CConstraintsDataList()
        End Sub

        ''' <summary>
        ''' Strings are shared since they are immutable, and each section is duplicated through its
        ''' own Copy. Because SysObjectId goes through its setter, chkMono recomputes the copy's
        ''' mono flag from the identifier rather than carrying the flag over.
        ''' </summary>
        Public Function Copy() As CDevice
            Dim objReturnValue As New CDevice()
            With objReturnValue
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
            Return objReturnValue
        End Function

        ''' <summary>
        ''' Compares fields in declaration order and returns False at the first difference; strings
        ''' use ordinal String.Equals and sections their own Equals. The derived mono flag is not
        ''' compared. As an overload, it is chosen only when the argument is typed CDevice; calls
        ''' through Object still use reference equality.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevice) As Boolean
            With objInfo
                If Not ModelName.Equals(.ModelName) Then
                    Return False
                End If
                If Not HostAddress.Equals(.HostAddress) Then
                    Return False
                End If
                If Not MacAddress.Equals(.MacAddress) Then
                    Return False
                End If
                If Not SysObjectId.Equals(.SysObjectId) Then
                    Return False
                End If
                If Not SysName.Equals(.SysName) Then
                    Return False
                End If
                If Not FWVersion.Equals(.FWVersion) Then
                    Return False
                End If
                If Not DeviceData.Equals(.DeviceData) Then
                    Return False
                End If
                If Not DeviceDataB01.Equals(.DeviceDataB01) Then
                    Return False
                End If
                If Not DeviceDataB02.Equals(.DeviceDataB02) Then
                    Return False
                End If
                If Not AdminDeviceInfo.Equals(.AdminDeviceInfo) Then
                    Return False
                End If
                If Not DeviceVersionInf.Equals(.DeviceVersionInf) Then
                    Return False
                End If
                If Not ConstraintsDataList.Equals(.ConstraintsDataList) Then
                    Return False
                End If
            End With
            Return True
        End Function


        ''' <summary>
        ''' Values 0 to 6 are the results GetMyModelType can return, with Undetermine as its
        ''' fallback.
        ''' </summary>
        Public Enum DeviceModelType As Integer
            Basic = 0
            S0_Solution_With_No_Hdd = 1
            S1_Solution_With_Hdd = 2
            P0_Performance_With_No_Hdd = 3
            P1_Performance_With_Hdd = 4
            Complete = 5
            Undetermine = 6
            ''' <summary>
            ''' The models plug-in 171's program keys tell apart (their file types and the fax
            ''' setting). GetMyModelType gives none of them, so a V6.5 device is never one of them.
            ''' </summary>
            PO_B = 7
            PO_C = 8
            BizHubPro = 9
            PORO = 10
        End Enum

#Region "Public Function"

        ''' <summary>
        ''' Exact match on the MarketArea string of DeviceData's general info. Any other value,
        ''' including an empty one, falls back to NorthAmerica.
        ''' </summary>
        Public Function WhatIsMyMarketArea() As CEnumDefine.MarketAreaType
            Dim sMarketArea As String = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
            If sMarketArea = "Japan" Then
                Return CEnumDefine.MarketAreaType.Japan
            ElseIf sMarketArea = "NorthAmerica" Then
                Return CEnumDefine.MarketAreaType.NorthAmerica
            ElseIf sMarketArea = "Europe" Then
                Return CEnumDefine.MarketAreaType.Europe
            End If
            Return CEnumDefine.MarketAreaType.NorthAmerica      ''Default case
        End Function


        ''' <summary>
        ''' Reads the separate MarketArea2 field, which adds Others1 through Others5 to the three
        ''' regions, and maps it to the wider MarketAreaType2.
        ''' </summary>
        Public Function WhatIsMyMarketArea2() As CEnumDefine.MarketAreaType2
            Dim sMarketArea As String = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2
            If sMarketArea = "Japan" Then
                Return CEnumDefine.MarketAreaType2.Japan
            ElseIf sMarketArea = "NorthAmerica" Then
                Return CEnumDefine.MarketAreaType2.NorthAmerica
            ElseIf sMarketArea = "Europe" Then
                Return CEnumDefine.MarketAreaType2.Europe
            ElseIf sMarketArea = "Others1" Then
                Return CEnumDefine.MarketAreaType2.Others1
            ElseIf sMarketArea = "Others2" Then
                Return CEnumDefine.MarketAreaType2.Others2
            ElseIf sMarketArea = "Others3" Then
                Return CEnumDefine.MarketAreaType2.Others3
            ElseIf sMarketArea = "Others4" Then
                Return CEnumDefine.MarketAreaType2.Others4
            ElseIf sMarketArea = "Others5" Then
                Return CEnumDefine.MarketAreaType2.Others5
            End If

        End Function

        ''' <summary>
        ''' Each of Fls1 to Fls6 maps to the enum member of the same name; anything else yields
        ''' Fls1.
        ''' </summary>
        Public Function WhatIsMyFoolsCap() As CEnumDefine.FoolsCapType
            Dim sFls As String = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
            If sFls = "Fls1" Then
                Return CEnumDefine.FoolsCapType.Fls1
            ElseIf sFls = "Fls2" Then
                Return CEnumDefine.FoolsCapType.Fls2
            ElseIf sFls = "Fls3" Then
                Return CEnumDefine.FoolsCapType.Fls3
            ElseIf sFls = "Fls4" Then
                Return CEnumDefine.FoolsCapType.Fls4
            ElseIf sFls = "Fls5" Then
                Return CEnumDefine.FoolsCapType.Fls5
            ElseIf sFls = "Fls6" Then
                Return CEnumDefine.FoolsCapType.Fls6
            End If
            Return CEnumDefine.FoolsCapType.Fls1       ''Default case
        End Function


        ''' <summary>
        ''' Combines the equipment model string with the HDD presence flag; the comparisons are
        ''' exact and case-sensitive. Example: "Performance" without an HDD gives
        ''' P0_Performance_With_No_Hdd. "Complete" without an HDD matches no branch and gives
        ''' Undetermine, as does any unknown string. Basic ignores the HDD flag.
        ''' </summary>
        Public Function GetMyModelType() As DeviceModelType
            Dim sMfpModel As String = Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.MfpEquipModel
            Dim bHdd As Boolean = Me.AdminDeviceInfo.DevicePartStatus.Hdd.IsExist

            If sMfpModel.Equals(Basic_Model) Then
                Return DeviceModelType.Basic
            ElseIf sMfpModel.Equals(Solution_Model) And bHdd Then
                Return DeviceModelType.S1_Solution_With_Hdd
            ElseIf sMfpModel.Equals(Solution_Model) And Not bHdd Then
                Return DeviceModelType.S0_Solution_With_No_Hdd
            ElseIf sMfpModel.Equals(Performance_Model) And bHdd Then
                Return DeviceModelType.P1_Performance_With_Hdd
            ElseIf sMfpModel.Equals(Performance_Model) And Not bHdd Then
                Return DeviceModelType.P0_Performance_With_No_Hdd
            ElseIf sMfpModel.Equals(Complete_Model) And bHdd Then
                Return DeviceModelType.Complete
            End If
            Return DeviceModelType.Undetermine                ''Default case

        End Function

        ''' <summary>
        ''' A prefix test on the stored identifier. On a fresh device the identifier is empty, so
        ''' the result is False.
        ''' </summary>
        Public Function IsGeneric() As Boolean
            If mySysObjectId.StartsWith(sGenericSysOId) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' FaxMarketArea_BSearch bisects this table, so it must stay in ascending order under
        ''' String.Compare. WhatIsMyFaxMarketArea casts the index found straight to
        ''' FaxMarketAreaType, so position n stands for enum value n. It has 36 entries, indices 0
        ''' to 35.
        ''' </summary>
        Private FaxMarketAreaTbl As String() = {"AR", "AT", "AU", "BE", "BR", _
                                                "CA", "CH", "CN", "DE", "DK", _
                                                "ES", "EU", "FI", "FR", "GB", _
                                                "HK", "IE", "IT", "JP", "KR", _
                                                "MY", "NL", "NO", "NZ", "OT", _
                                                "PH", "PL", "PT", "RU", "SA", _
                                                "SE", "SG", "TW", "US", "VN", _
                                                "ZA"}

        ''' <summary>
        ''' Binary search over FaxMarketAreaTbl. It returns the key's index, or -1 for a key that is
        ''' Nothing, empty or absent.
        ''' </summary>
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
            Dim nBottom As Integer = 0
            Dim nTop As Integer = FaxMarketAreaTbl.Length - 1
            Dim nCurrent As Integer
            Dim nRes As Integer

            If key Is Nothing OrElse key = "" Then
                Return -1
            End If

            While (nBottom <= nTop)
                ' CInt rounds halves to even, so the midpoint may be the upper of two middles; it
                ' still stays between nBottom and nTop. Example: "JP" over 0..35 gives 17.5, which
                ' rounds to 18, and index 18 is JP on the first probe.
                nCurrent = CInt((nTop + nBottom) / 2)
                ' Example for "US": the search probes 18 (JP), 27 (PT), 32 (TW) and 34 (VN), where
                ' the key is smaller, so nTop becomes 33; it then probes 33 and finds it.
                nRes = [String].Compare(key, FaxMarketAreaTbl(nCurrent))
                If nRes = 0 Then
                    Return nCurrent
                ElseIf (nRes > 0) Then
                    nBottom = nCurrent + 1
                Else
                    nTop = nCurrent - 1
                End If
            End While

            Return -1
        End Function

        ''' <summary>
        ''' Unknown, empty or Nothing codes fall back to JP. Example: "US" sits at index 33, so the
        ''' result is the FaxMarketAreaType with value 33.
        ''' </summary>
        Public Function WhatIsMyFaxMarketArea() As CEnumDefine.FaxMarketAreaType
            With myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
                Dim value As Integer = FaxMarketArea_BSearch(.FaxMarketArea)
                If value <> -1 Then
                    Return CType(value, CEnumDefine.FaxMarketAreaType)
                Else
                    Return CEnumDefine.FaxMarketAreaType.JP
                End If
            End With
        End Function
#End Region

#Region "Implements"
        ''' <summary>
        ''' Delegates to Copy, so IDevice callers get the same deep copy with the mono flag
        ''' recomputed.
        ''' </summary>
        Public Function Clone() As Object Implements bt.psa.v2.DataObject.IDevice.Clone
            Return Copy()
        End Function

        ''' <summary>
        ''' Every instance returns the same fixed identifier, whatever its contents.
        ''' </summary>
        Public Function Key() As String Implements bt.psa.v2.DataObject.IDevice.Key
            Return "DataObjectV65"
        End Function

        ''' <summary>
        ''' Each link in the DeviceDataB02.Address.AbbrCollection chain is checked with
        ''' short-circuit tests. If any link is Nothing, the If body is skipped and the function
        ''' returns the Integer default 0.
        ''' </summary>
        Public Function GetAbbrCount() As Integer Implements bt.psa.v2.DataObject.IDevice.GetAbbrCount
            If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.AbbrCollection IsNot Nothing Then
                Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount()
            End If
        End Function

        ''' <summary>
        ''' Same guarded walk and 0 result as GetAbbrCount, over the group collection.
        ''' </summary>
        Public Function GetGroupAbbrCount() As Integer Implements bt.psa.v2.DataObject.IDevice.GetGroupAbbrCount
            If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing Then
                Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
            End If
        End Function

        ''' <summary>
        ''' Same guarded walk and 0 result as GetAbbrCount, over the program key collection.
        ''' </summary>
        Public Function GetProgramKeyCount() As Integer Implements bt.psa.v2.DataObject.IDevice.GetProgramKeyCount
            If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing Then
                Return Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()
            End If
        End Function
#End Region

#Region "ConstString"
        ''' <summary>
        ''' GetMyModelType compares MfpEquipModel against these exactly, so they must match the
        ''' stored strings character for character.
        ''' </summary>
        Public Const Basic_Model As String = "Basic"
        Public Const Solution_Model As String = "Solution"
        Public Const Performance_Model As String = "Performance"
        Public Const Complete_Model As String = "Complete"
#End Region

#Region "UI"
        ''Return MonoMachineFlg

        Private myMonoMachine As Boolean = True
        ''' <summary>
        ''' XmlIgnore keeps the flag out of serialized output; chkMono rebuilds it when SysObjectId
        ''' is set during deserialization. The backing field starts True, so a device with no
        ''' identifier yet counts as mono.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property IsMonoMachine As Boolean

            Get

                Return myMonoMachine
            End Get

        End Property

        ''' <summary>
        ''' chkMono wraps each entry in ^ and $ and uses it as a regular expression. Its dots
        ''' therefore match any character, and the trailing .* accepts any remaining suffix,
        ''' including none.
        ''' </summary>
        Private mySysOidTblIsZeusBK As String() = {"1.3.6.1.4.1.18334.1.1.1.2.1.101.2.*", _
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
        ''' chkMono checks this table first. A match in any of the three tables gives the same True,
        ''' so the order of the tables does not change the result.
        ''' </summary>
        Private mySysOidTblIsPoseidon As String() = {"1.3.6.1.4.1.18334.1.1.1.2.1.122.2.*", _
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
        ''' The third table chkMono checks. Entries come in groups under both identifier prefixes;
        ''' their order does not matter because any single match is enough.
        ''' </summary>
        Private mySysOidTblIsMinervaDRAVATRO As String() = {"1.3.6.1.4.1.18334.1.1.1.2.1.139.2.*", _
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
        ''' Sets myMonoMachine to True when sOid fully matches any pattern in the three tables, and
        ''' to False otherwise. It changes only the flag, never SysObjectId, and is public, so it
        ''' can also be called directly.
        ''' </summary>
        Public Sub chkMono(ByVal sOid As String)

            ' Nothing or empty input returns at once and keeps the current flag.
            If sOid Is Nothing OrElse sOid.Length() <= 0 Then
                Exit Sub
            End If

            Dim bMono As Boolean = False
            ' If a match throws, the Catch returns quietly before the assignment below, so the
            ' flag keeps its previous value.
            Try
                Dim nSysOidCount As New Integer

                ' After a match, Exit For ends this loop. The later loops still start, but each
                ' stops after its first test because bMono stays True.
                For nSysOidCount = 0 To mySysOidTblIsPoseidon.Length() - 1
                    ' MFP判定
                    If (Regex.IsMatch(sOid, "^" & mySysOidTblIsPoseidon(nSysOidCount) & "$")) Then
                        ' Example: "1.3.6.1.4.1.18334.1.1.1.2.1.122.2.5" matches the first
                        ' Poseidon entry, with ".*" taking ".5", so bMono becomes True.
                        bMono = True
                    End If
                    If (bMono = True) Then
                        Exit For
                    End If
                Next

                For nSysOidCount = 0 To mySysOidTblIsZeusBK.Length() - 1
                    ' MFP判定
                    If (Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusBK(nSysOidCount) & "$")) Then
                        bMono = True
                    End If
                    If (bMono = True) Then
                        Exit For
                    End If
                Next

                For nSysOidCount = 0 To mySysOidTblIsMinervaDRAVATRO.Length() - 1
                    ' MFP判定
                    If (Regex.IsMatch(sOid, "^" & mySysOidTblIsMinervaDRAVATRO(nSysOidCount) & "$")) Then
                        bMono = True
                    End If
                    If (bMono = True) Then
                        Exit For
                    End If
                Next

                ' The flag is written only after all three loops finish, so an interrupted run
                ' never changes it.
                myMonoMachine = bMono

            Catch ex As Exception
                ''  中断せずに戻る
            End Try

        End Sub

#End Region

    End Class

    ''' <summary>
    ''' A typed wrapper over CollectionBase's inner list for CDevice items; the XmlType attribute
    ''' puts it in the same DataObject namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> Public Class CDeviceList
        Inherits CollectionBase

        ''' <summary>
        ''' Casts the stored object back to CDevice; an out-of-range index throws from the
        ''' underlying list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                Return CType(List(index), CDevice)
            End Get
            Set(ByVal Value As CDevice)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position at which the device was stored.
        ''' </summary>
        Public Function Add(ByVal value As CDevice) As Integer
            Return (List.Add(value))
        End Function


        ''' <summary>
        ''' IndexOf, Contains and Remove rely on the list's Object.Equals, which CDevice overloads
        ''' but does not override. They therefore find an element by reference, not by field values.
        ''' </summary>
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
        ''' Deep copy in the same order: each element goes through CDevice.Copy, which also
        ''' recomputes its mono flag.
        ''' </summary>
        Public Function Copy() As CDeviceList
            Dim objReturnValue As New CDeviceList()
            For nCount As Integer = 0 To Count() - 1
                objReturnValue.Add(Me.Item(nCount).Copy())
            Next
            Return objReturnValue
        End Function

        ''' <summary>
        ''' Equal only when objInfo is not Nothing, has the same count, and each pair at the same
        ''' index is equal under CDevice.Equals. Two empty lists are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceList) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If
            If (objInfo.Count() <> Count()) Then
                Return False
            End If
            For nCount As Integer = 0 To Count() - 1
                ' The other list's element is the receiver, so its fields are read first and this
                ' list's element is passed as the argument.
                If Not (objInfo.Item(nCount).Equals(Me.Item(nCount))) Then
                    Return (False)
                End If
            Next
            Return True
        End Function

    End Class

End Namespace
