' Holds one device's identity strings and nested data objects, and derives its market areas, model
' type, fax market area, generic status and mono flag from them. Assigning SysObjectId runs
' chkMono, which matches the OID against two pattern tables and caches the result in
' myMonoMachine, which IsMonoMachine returns. The classifier methods read strings under
' DeviceData's DeviceAdminSetting.DeviceDetailInfo, or HDD presence from AdminDeviceInfo, and fall
' back to a fixed enum member for unknown text. Copy and Clone build deep copies through each
' nested object's own Copy, and Equals compares field by field. CDeviceList is a typed
' CollectionBase with list-wide Copy and Equals built on those CDevice methods.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device
Imports System.Xml.Serialization
Imports System.Text.RegularExpressions

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV60

    ''' <summary>
    ''' XmlType places the serialized type in the "DataObject" XML namespace; the class implements
    ''' IDevice, so its identity properties, Key and the address-book counters are reachable through
    ''' that interface.
    ''' </summary>
    <XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements v2.DataObject.IDevice


#Region " 1.Member define "

        '-------------------------------------------------------------------------------------------------------
        ' 1.Member define 
        '-------------------------------------------------------------------------------------------------------

        Private myModelName As String
        ''' <summary>
        ''' The string fields start as "" in the constructor, so Equals and IsGeneric can call
        ''' string methods on them without null checks.
        ''' </summary>
        Private myHostAddress As String
        Private myMacAddress As String
        Private mySysObjectId As String
        Private mySysName As String
        Private myFWVersion As String

        ''' <summary>
        ''' The constructor creates all three CDeviceData objects. Copy, Equals and the classifier
        ''' methods dereference them without checking for Nothing, so a setter that assigns Nothing
        ''' makes those calls fail.
        ''' </summary>
        Private myDeviceData As Device.CDeviceData
        Private myDeviceDataB01 As Device.CDeviceData
        Private myDeviceDataB02 As Device.CDeviceData

        ''' <summary>
        ''' The constructor creates all three info objects. GetMyModelType reads HDD presence from
        ''' AdminDeviceInfo, and Copy and Equals use all three.
        ''' </summary>
        Private myAdminDeviceInfo As Device.CDeviceAdminInfo
        Private myDeviceVersionInf As Device.CDeviceVersionInf
        Private myConstraintsDataList As Device.CConstraintsDataList

        '---------------------------------------------------------------------
        '  For Generic Device
        '---------------------------------------------------------------------
        Private Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"

#End Region ' 1.Member define 

#Region " 2.Properties define "

        '-------------------------------------------------------------------------------------------------------
        ' 2.Properties define 
        '-------------------------------------------------------------------------------------------------------

        Public Property ModelName() As String Implements v2.DataObject.IDevice.ModelName
            Get
                Return Me.myModelName
            End Get
            Set(ByVal Value As String)
                Me.myModelName = Value
            End Set
        End Property
        Public Property HostAddress() As String Implements v2.DataObject.IDevice.HostAddress
            Get
                Return Me.myHostAddress
            End Get
            Set(ByVal Value As String)
                Me.myHostAddress = Value
            End Set
        End Property
        Public Property MacAddress() As String Implements v2.DataObject.IDevice.MacAddress
            Get
                Return Me.myMacAddress
            End Get
            Set(ByVal Value As String)
                Me.myMacAddress = Value
            End Set
        End Property
        Public Property SysObjectId() As String Implements v2.DataObject.IDevice.SysObjectId
            Get
                Return Me.mySysObjectId
            End Get
            Set(ByVal Value As String)
                ' Recomputes the mono flag on every assignment. XmlSerializer also sets this
                ' property on deserialization, so a loaded object gets a fresh flag even though
                ' IsMonoMachine itself is not serialized.
                chkMono(Value)
                Me.mySysObjectId = Value
            End Set
        End Property
        Public Property SysName() As String Implements v2.DataObject.IDevice.SysName
            Get
                Return Me.mySysName
            End Get
            Set(ByVal Value As String)
                Me.mySysName = Value
            End Set
        End Property
        Public Property FWVersion() As String Implements v2.DataObject.IDevice.FWVersion
            Get
                Return Me.myFWVersion
            End Get
            Set(ByVal Value As String)
                Me.myFWVersion = Value
            End Set
        End Property

        Public Property DeviceData() As Device.CDeviceData
            Get
                Return Me.myDeviceData
            End Get
            Set(ByVal Value As Device.CDeviceData)
                Me.myDeviceData = Value
            End Set
        End Property
        Public Property DeviceDataB01() As Device.CDeviceData
            Get
                Return Me.myDeviceDataB01
            End Get
            Set(ByVal Value As Device.CDeviceData)
                Me.myDeviceDataB01 = Value
            End Set
        End Property
        Public Property DeviceDataB02() As Device.CDeviceData
            Get
                Return Me.myDeviceDataB02
            End Get
            Set(ByVal Value As Device.CDeviceData)
                Me.myDeviceDataB02 = Value
            End Set
        End Property


        Public Property AdminDeviceInfo() As Device.CDeviceAdminInfo
            Get
                Return Me.myAdminDeviceInfo
            End Get
            Set(ByVal Value As Device.CDeviceAdminInfo)
                Me.myAdminDeviceInfo = Value
            End Set
        End Property

        Public Property DeviceVersionInf() As Device.CDeviceVersionInf
            Get
                Return Me.myDeviceVersionInf
            End Get
            Set(ByVal Value As Device.CDeviceVersionInf)
                Me.myDeviceVersionInf = Value
            End Set
        End Property


        Public Property ConstraintsDataList() As Device.CConstraintsDataList
            Get
                Return Me.myConstraintsDataList
            End Get
            Set(ByVal Value As Device.CConstraintsDataList)
                Me.myConstraintsDataList = Value
            End Set
        End Property


        ''' <summary>
        ''' GetMyModelType produces these values. The S and P models come in pairs split by HDD
        ''' presence, Complete requires an HDD, and Undetermine covers every other combination.
        ''' </summary>
        Public Enum DeviceModelType
            Basic
            S0_Solution_With_No_Hdd
            S1_Solution_With_Hdd
            P0_Performance_With_No_Hdd
            P1_Performance_With_Hdd
            Complete
            Undetermine
        End Enum

        ''' <summary>
        ''' FaxMarketArea_BSearch does a binary search on this table, so it must stay sorted
        ''' ascending as String.Compare orders it. The index found is cast straight to
        ''' FaxMarketAreaType, so each code's position must equal its enum value; inserting a code
        ''' shifts every later mapping.
        ''' </summary>
        Private FaxMarketAreaTbl As String() = New String() { _
                                                        "AR", "AT", "AU", "BE", "BR", "CA", _
                                                        "CH", "CN", "DE", "DK", "ES", "EU", _
                                                        "FI", "FR", "GB", "HK", "IE", "IT", _
                                                        "JP", "KR", "MY", "NL", "NO", "NZ", _
                                                        "OT", "PH", "PL", "PT", "RU", "SA", _
                                                        "SE", "SG", "TW", "US", "VN", "ZA" _
                                                    }

        ''' <summary>
        ''' GetMyModelType compares these strings to SupportFunction.MfpEquipModel with
        ''' String.Equals, which is case-sensitive, so "basic" does not count as Basic_Model.
        ''' </summary>
        Public Const Basic_Model As String = "Basic"
        Public Const Solution_Model As String = "Solution"
        Public Const Performance_Model As String = "Performance"
        Public Const Complete_Model As String = "Complete"

        ''' <summary>
        ''' Starts as True, and only chkMono changes it. A device whose SysObjectId is never set to
        ''' a non-empty value therefore reports IsMonoMachine as True.
        ''' </summary>
        Private myMonoMachine As Boolean = True

#End Region ' 2.Properties define 

#Region " 3.Method define "

        '-------------------------------------------------------------------------------------------------------
        ' 3.Method define 
        '-------------------------------------------------------------------------------------------------------

        '----------------------------------------------------------------------------------------
        ' Constructor
        '----------------------------------------------------------------------------------------


        Public Sub New()

            ' Assigns the backing field directly, which bypasses chkMono, so a new instance keeps
            ' myMonoMachine at its default of True.
            Me.myModelName = ""
            Me.myHostAddress = ""
            Me.myMacAddress = ""
            Me.mySysObjectId = ""
            Me.mySysName = ""
            Me.myFWVersion = ""

            ' Nested objects are created up front so callers can navigate into them right away.
            Me.myDeviceData = New Device.CDeviceData
            Me.myDeviceDataB01 = New Device.CDeviceData
            Me.myDeviceDataB02 = New Device.CDeviceData

            Me.myAdminDeviceInfo = New Device.CDeviceAdminInfo
            Me.myDeviceVersionInf = New Device.CDeviceVersionInf
            Me.myConstraintsDataList = New Device.CConstraintsDataList

        End Sub

        ''' <summary>
        ''' Deep Copy
        ''' </summary>
        ''' <returns>New CDevice instance</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDevice

            ' Values go through the public setters, so assigning SysObjectId runs chkMono again
            ' and the copy gets its own mono flag.
            Dim obj As CDevice = New CDevice

            With obj
                .ModelName = Me.ModelName
                .HostAddress = Me.HostAddress
                .MacAddress = Me.MacAddress
                .SysObjectId = Me.SysObjectId
                .SysName = Me.SysName
                .FWVersion = Me.FWVersion

                ' Each nested object is copied with its own Copy rather than shared, so changing
                ' the copy's nested data leaves this instance unchanged.
                .DeviceData = Me.DeviceData.Copy
                .DeviceDataB01 = Me.DeviceDataB01.Copy()
                .DeviceDataB02 = Me.DeviceDataB02.Copy()

                .AdminDeviceInfo = Me.AdminDeviceInfo.Copy
                .DeviceVersionInf = Me.DeviceVersionInf.Copy
                .ConstraintsDataList = Me.ConstraintsDataList.Copy

            End With

            Return obj

        End Function

        ''' <summary>
        ''' Equal other object
        ''' </summary>
        ''' <param name="objInfo">The target object</param>
        ''' <returns>Whether Equal other object</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDevice) As Boolean

            ' Returns False at the first differing field. String.Equals(String) is ordinal and
            ' case-sensitive. IsMonoMachine is not compared.
            With objInfo
                If Not Me.ModelName.Equals(.ModelName) Then
                    Return False
                End If

                If Not Me.HostAddress.Equals(.HostAddress) Then
                    Return False
                End If

                If Not Me.MacAddress.Equals(.MacAddress) Then
                    Return False
                End If

                If Not Me.SysObjectId.Equals(.SysObjectId) Then
                    Return False
                End If

                If Not Me.SysName.Equals(.SysName) Then
                    Return False
                End If

                If Not Me.FWVersion.Equals(.FWVersion) Then
                    Return False
                End If

                If Not Me.DeviceData.Equals(.DeviceData) Then
                    Return False
                End If

                If Not Me.DeviceDataB01.Equals(.DeviceDataB01) Then
                    Return False
                End If

                If Not Me.DeviceDataB02.Equals(.DeviceDataB02) Then
                    Return False
                End If


                If Not Me.AdminDeviceInfo.Equals(.AdminDeviceInfo) Then
                    Return False
                End If

                If Not Me.DeviceVersionInf.Equals(.DeviceVersionInf) Then
                    Return False
                End If

                If Not Me.ConstraintsDataList.Equals(.ConstraintsDataList) Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' Whether is MarketAreaType value
        ''' </summary>
        ''' <returns>MarketAreaType value</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyMarketArea() As Device.Common.CEnumDefine.MarketAreaType

            Dim marketArea As String

            ' Only the exact strings "Japan", "NorthAmerica" and "Europe" are recognised. Any
            ' other value, including "", maps to NorthAmerica, the same result as "NorthAmerica"
            ' itself.
            marketArea = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea

            If (marketArea = "Japan") Then
                Return Device.Common.CEnumDefine.MarketAreaType.Japan
            ElseIf (marketArea = "NorthAmerica") Then
                Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
            ElseIf (marketArea = "Europe") Then
                Return Device.Common.CEnumDefine.MarketAreaType.Europe
            Else
                Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
            End If

        End Function

        ''' <summary>
        ''' Whether is MarketAreaType2 value
        ''' </summary>
        ''' <returns>MarketAreaType2 value</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyMarketArea2() As Device.Common.CEnumDefine.MarketAreaType2

            Dim marketArea2 As String

            ' Reads MarketArea2, which is separate from MarketArea and recognises eight strings:
            ' the three regions plus "Others1" to "Others5".
            marketArea2 = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2

            If (marketArea2 = "Japan") Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Japan
            ElseIf (marketArea2 = "NorthAmerica") Then
                Return Device.Common.CEnumDefine.MarketAreaType2.NorthAmerica
            ElseIf (marketArea2 = "Europe") Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Europe
            ElseIf (marketArea2 = "Others1") Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Others1
            ElseIf (marketArea2 = "Others2") Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Others2
            ElseIf (marketArea2 = "Others3") Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Others3
            ElseIf (marketArea2 = "Others4") Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Others4
            ElseIf (marketArea2 = "Others5") Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Others5
            End If

        End Function

        ''' <summary>
        ''' Whether is FoolsCapType value
        ''' </summary>
        ''' <returns>FoolsCapType value</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyFoolsCap() As Device.Common.CEnumDefine.FoolsCapType

            Dim fls As String

            ' An Fls string outside "Fls1" to "Fls6" gives Fls1, so an unset value cannot be told
            ' apart from a real "Fls1".
            fls = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls

            If (fls = "Fls1") Then
                Return Device.Common.CEnumDefine.FoolsCapType.Fls1
            ElseIf (fls = "Fls2") Then
                Return Device.Common.CEnumDefine.FoolsCapType.Fls2
            ElseIf (fls = "Fls3") Then
                Return Device.Common.CEnumDefine.FoolsCapType.Fls3
            ElseIf (fls = "Fls4") Then
                Return Device.Common.CEnumDefine.FoolsCapType.Fls4
            ElseIf (fls = "Fls5") Then
                Return Device.Common.CEnumDefine.FoolsCapType.Fls5
            ElseIf (fls = "Fls6") Then
                Return Device.Common.CEnumDefine.FoolsCapType.Fls6
            Else
                Return Device.Common.CEnumDefine.FoolsCapType.Fls1
            End If

        End Function

        ''' <summary>
        ''' Whether is DeviceModelType value
        ''' </summary>
        ''' <returns>DeviceModelType value</returns>
        ''' <remarks></remarks>
        Public Function GetMyModelType() As DeviceModelType

            Dim modelName As String = Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.MfpEquipModel
            ' HDD presence comes from the admin part status and not from DeviceData, so the two
            ' sources must both be filled in for a correct result.
            Dim isHddExist As Boolean = Me.AdminDeviceInfo.DevicePartStatus.Hdd.IsExist()

            ' Basic ignores the HDD. Every other model depends on isHddExist; for example,
            ' "Complete" with no HDD matches no branch and yields Undetermine. "And" evaluates
            ' both operands, which is harmless here because both are already-computed values.
            If (modelName.Equals(Basic_Model)) Then
                Return DeviceModelType.Basic
            ElseIf (modelName.Equals(Solution_Model) And isHddExist = True) Then
                Return DeviceModelType.S1_Solution_With_Hdd
            ElseIf (modelName.Equals(Solution_Model) And isHddExist = False) Then
                Return DeviceModelType.S0_Solution_With_No_Hdd
            ElseIf (modelName.Equals(Performance_Model) And isHddExist = True) Then
                Return DeviceModelType.P1_Performance_With_Hdd
            ElseIf (modelName.Equals(Performance_Model) And isHddExist = False) Then
                Return DeviceModelType.P0_Performance_With_No_Hdd
            ElseIf (modelName.Equals(Complete_Model) And isHddExist = True) Then
                Return DeviceModelType.Complete
            Else
                Return DeviceModelType.Undetermine
            End If

        End Function

        ''' <summary>
        ''' Whether this machine is generic device
        ''' </summary>
        ''' <returns>True(generic) or False(not generic)</returns>
        ''' <remarks></remarks>
        Public Function IsGeneric() As Boolean

            ' A plain prefix test against sGenericSysOId. For example,
            ' "1.3.6.1.4.1.18334.1.2.1.2.1.101.2.1" is generic because it begins with that prefix.
            ' Any string that begins with the same characters also passes, and "" returns False.
            If Me.mySysObjectId.StartsWith(sGenericSysOId) Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Binary search over FaxMarketAreaTbl that returns the matching index, or -1 when the key
        ''' is absent.
        ''' </summary>
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer

            Dim left As Integer = 0
            Dim right As Integer = Me.FaxMarketAreaTbl.Length - 1
            Dim mid As Integer
            Dim ret As Integer

            ' Null and empty keys return -1 at once, so WhatIsMyFaxMarketArea falls back to JP.
            If key Is Nothing OrElse key = "" Then
                Return -1
            End If

            While left <= right
                ' "/" divides as floating point, and the result is converted to Integer with
                ' round-half-to-even. For example, on the first pass left=0 and right=35 give
                ' 17.5, which becomes 18, the index of "JP", so "JP" is found in one comparison.
                ' The rounded mid always stays between left and right.
                mid = (right + left) / 2
                ' String.Compare is culture-sensitive. The table's sort order only needs to agree
                ' with this comparison for the search to narrow correctly.
                ret = String.Compare(key, Me.FaxMarketAreaTbl(mid))
                If ret = 0 Then
                    Return mid
                ElseIf ret > 0 Then
                    left = mid + 1
                Else
                    right = mid - 1
                End If
            End While

            Return -1
        End Function
        ''' <summary>
        ''' Whether is FaxMarketAreaType value
        ''' </summary>
        ''' <returns>FaxMarketAreaType value</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyFaxMarketArea() As Device.Common.CEnumDefine.FaxMarketAreaType

            Dim pos As Integer
            With Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo

                ' The FaxMarketArea string, such as "US", is looked up in the sorted table.
                pos = Me.FaxMarketArea_BSearch(.FaxMarketArea)

                If pos <> -1 Then
                    ' The table index becomes the enum value. With "US" at index 33, this returns
                    ' the FaxMarketAreaType member whose value is 33.
                    Return CType(pos, Device.Common.CEnumDefine.FaxMarketAreaType)
                End If

            End With
            ' Reached for a null, empty or unlisted code, so an unknown fax market area is treated
            ' as JP.
            Return Device.Common.CEnumDefine.FaxMarketAreaType.JP

        End Function

        ''' <summary>
        ''' get Address Book Count 
        ''' </summary>
        ''' <returns>Integer</returns>
        Public Function GetAbbrCount() As Integer Implements v2.DataObject.IDevice.GetAbbrCount
            ' Each link in the DeviceDataB02.Address chain is checked for Nothing. If any is
            ' missing, the function ends without a Return and gives Integer's default, 0.
            If Not DeviceDataB02 Is Nothing AndAlso Not DeviceDataB02.Address Is Nothing AndAlso Not DeviceDataB02.Address.AbbrCollection Is Nothing Then
                Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount()
            End If
        End Function

        ''' <summary>
        ''' get GroupAddress Book Count 
        ''' </summary>
        ''' <returns>Integer</returns>
        Public Function GetGroupAbbrCount() As Integer Implements v2.DataObject.IDevice.GetGroupAbbrCount
            ' Same guard chain as GetAbbrCount but for the group collection; a missing link gives
            ' 0.
            If Not DeviceDataB02 Is Nothing AndAlso Not DeviceDataB02.Address Is Nothing AndAlso Not DeviceDataB02.Address.GroupAbbrCollection Is Nothing Then
                Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
            End If
        End Function

        ''' <summary>
        ''' get ProgramKeyCollection Count 
        ''' </summary>
        ''' <returns>Integer</returns>
        Public Function GetProgramKeyCount() As Integer Implements v2.DataObject.IDevice.GetProgramKeyCount
            ' Same guard chain for the program-key collection; a missing link gives 0.
            If Not DeviceDataB02 Is Nothing AndAlso Not DeviceDataB02.Address Is Nothing AndAlso Not DeviceDataB02.Address.ProgramKeyCollection Is Nothing Then
                Return Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()
            End If
        End Function

#End Region ' 3.Method define 

#Region "IClonable"

        ''' <summary>deep clone object</summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' ICloneable support delegates to Copy, so Clone is a deep copy, returned as Object.
            Return Copy()
        End Function

#End Region

#Region "IKey"

        Public Function Key() As String Implements v2.DataObject.IDevice.Key
            ' A constant identifier for this data-object implementation, the same for every
            ' instance.
            Return "DataObjectV60"
        End Function

#End Region

#Region "IsMonoMachine"

        ''' <summary>
        ''' Each entry is wrapped in ^ and $ and used as a regular expression. "." matches any
        ''' character, and the trailing ".*" accepts any remainder, including none, after the listed
        ''' prefix.
        ''' </summary>
        Private mySysOidTblIsZeusBK As String() = New String() { _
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
                                                        "1.3.6.1.4.1.18334.1.2.1.2.1.112.3.*" _
                                                    }

        ''' <summary>
        ''' chkMono checks this table first; a match here skips the second table.
        ''' </summary>
        Private mySysOidTblIsPoseidon As String() = New String() { _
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
                                                        "1.3.6.1.4.1.18334.1.2.1.2.1.124.3.*" _
                                                    }

        ''' <summary>
        ''' Sets myMonoMachine to True when sOid fully matches any pattern in either table, and to
        ''' False otherwise.
        ''' </summary>
        Public Sub chkMono(ByVal sOid As String)

            ' A null or empty OID leaves myMonoMachine at its previous value instead of resetting
            ' it.
            If Not sOid Is Nothing AndAlso sOid.Length > 0 Then
                Dim bMono As Boolean = False
                Dim i As Integer

                Try
                    For i = 0 To mySysOidTblIsPoseidon.Length - 1
                        ' Example: "1.3.6.1.4.1.18334.1.1.1.2.1.122.2.7" matches the first entry
                        ' here, so bMono becomes True.
                        If Regex.IsMatch(sOid, "^" & mySysOidTblIsPoseidon(i) & "$") Then
                            bMono = True
                        End If
                        ' Stops at the first match. Because bMono stays True, the check also ends
                        ' the second loop after its first pass.
                        If bMono Then Exit For
                    Next

                    For i = 0 To mySysOidTblIsZeusBK.Length - 1
                        If Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusBK(i) & "$") Then
                            bMono = True
                        End If
                        If bMono Then Exit For
                    Next

                    ' The flag is written only after both tables are scanned. If Regex throws, the
                    ' catch below leaves the previous value in place.
                    Me.myMonoMachine = bMono
                Catch ex As Exception
                    ' do nothing
                End Try
            End If
        End Sub

        ''' <summary>
        ''' XmlIgnore keeps the flag out of serialized XML; it is rebuilt when the SysObjectId
        ''' setter runs during deserialization.
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property IsMonoMachine() As Boolean
            Get
                Return myMonoMachine
            End Get
        End Property

#End Region


    End Class

    '-------------------------------------------------------------------------------------------------------
    '  Collection CDevice Class
    '-------------------------------------------------------------------------------------------------------

    <XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits CollectionBase

        Public Sub New()

        End Sub


        ''' <summary>
        ''' The typed indexer casts the stored object to CDevice, so an element that is not a
        ''' CDevice fails at this cast.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                Return CType(List.Item(index), CDevice)
            End Get
            Set(ByVal Value As CDevice)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CDevice) As Integer
            Return List.Add(value)
        End Function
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
            Return (List.Contains(value))
        End Function


        ''' <summary>
        ''' Deep Copy
        ''' </summary>
        ''' <returns>The new CDevice instance List</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceList

            ' Builds a new list holding a deep copy of each element, made by CDevice.Copy, in the
            ' same order.
            Dim objList As CDeviceList = New CDeviceList

            Dim i As Integer
            For i = 0 To Count - 1
                objList.Add(Me.Item(i).Copy)
            Next

            Return objList

        End Function

        ''' <summary>
        ''' Equal other object
        ''' </summary>
        ''' <param name="objInfo">The target object</param>
        ''' <returns>Whether Equal other object</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDeviceList) As Boolean

            ' Nothing gives False. Lists of different length are never equal. Otherwise elements
            ' are compared pairwise by position, so the same devices in a different order count as
            ' unequal.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Calls the CDevice.Equals overload on the other list's element, passing this
                ' list's element as the argument.
                If Not objInfo(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

End Namespace
