' Holds one device's identity strings (model, host and MAC address, sys object ID, sys name,
' firmware version) plus three device-data blocks (b00, b01, b02), admin info, version info and a
' constraints list, and marks them for XML serialization. Copy builds a deep copy by calling each
' nested object's own Copy, and both Clone and CDeviceList.Copy go through it. The WhatIsMy
' methods read text from the b00 block's general info and turn it into enum values, with a fixed
' default for unknown text. The count methods read entry counts from the b02 block's address
' collections and give 0 when any link in that chain is Nothing. CDeviceList is a typed, ordered
' collection of CDevice with element-wise copy and comparison.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV345
    ''' <summary>
    ''' The XmlType attribute puts this type in the XML namespace "DataObject" when it is
    ''' serialized, so serialized data must use that namespace to deserialize back into this class.
    ''' </summary>
    <XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements DataObject.IDevice

        ''' <summary>
        ''' Every string field starts as "" and every nested object starts as a new instance. A
        ''' freshly built CDevice therefore has no Nothing members, which Copy and Equals depend on
        ''' because they call into each member without checking.
        ''' </summary>
        Private myModelName As String = ""
        ''' <summary>機種名称</summary>
        Public Property ModelName() As String Implements DataObject.IDevice.ModelName
            Get
                Return myModelName
            End Get
            Set(ByVal Value As String)
                myModelName = Value
            End Set
        End Property
        Private myHostAddress As String = ""
        ''' <summary>IPアドレス</summary>
        Public Property HostAddress() As String Implements DataObject.IDevice.HostAddress
            Get
                Return myHostAddress
            End Get
            Set(ByVal Value As String)
                myHostAddress = Value
            End Set
        End Property
        Private myMacAddress As String = ""
        ''' <summary>MACアドレス</summary>
        Public Property MacAddress() As String Implements DataObject.IDevice.MacAddress
            Get
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property
        Private mySysObjectId As String = ""
        ''' <summary>オブジェクトID</summary>
        Public Property SysObjectId() As String Implements DataObject.IDevice.SysObjectId
            Get
                Return mySysObjectId
            End Get
            Set(ByVal Value As String)
                mySysObjectId = Value
            End Set
        End Property
        Private mySysName As String = ""
        ''' <summary>オブジェクト名</summary>
        Public Property SysName() As String Implements DataObject.IDevice.SysName
            Get
                Return mySysName
            End Get
            Set(ByVal Value As String)
                mySysName = Value
            End Set
        End Property

        Private myFWVersion As String = ""
        ''' <summary>ファームウェアバージョン</summary>
        Public Property FWVersion() As String Implements DataObject.IDevice.FWVersion
            Get
                Return myFWVersion
            End Get
            Set(ByVal Value As String)
                myFWVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' DeviceData is the b00 block. WhatIsMyMarketArea, WhatIsMyFoolsCap and
        ''' WhatIsMyFaxMarketArea all read their source text from its
        ''' DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo chain.
        ''' </summary>
        Private myDeviceData As Device.CDeviceData = New Device.CDeviceData
        ''' <summary>デバイスデータ(b00)</summary>
        Public Property DeviceData() As Device.CDeviceData
            Get
                Return myDeviceData
            End Get
            Set(ByVal Value As Device.CDeviceData)
                myDeviceData = Value
            End Set
        End Property
        Private myDeviceDataB01 As Device.CDeviceData = New Device.CDeviceData
        ''' <summary>デバイスデータ(b01)</summary>
        Public Property DeviceDataB01() As Device.CDeviceData
            Get
                Return myDeviceDataB01
            End Get
            Set(ByVal Value As Device.CDeviceData)
                myDeviceDataB01 = Value
            End Set
        End Property
        ''' <summary>
        ''' The b02 block is the only one that GetAbbrCount, GetGroupAbbrCount and
        ''' GetProgramKeyCount read, through its Address collections.
        ''' </summary>
        Private myDeviceDataB02 As Device.CDeviceData = New Device.CDeviceData
        ''' <summary>デバイスデータ(b02)</summary>
        Public Property DeviceDataB02() As Device.CDeviceData
            Get
                Return myDeviceDataB02
            End Get
            Set(ByVal Value As Device.CDeviceData)
                myDeviceDataB02 = Value
            End Set
        End Property
        Private myAdminDeviceInfo As Device.CDeviceAdminInfo = New Device.CDeviceAdminInfo
        ''' <summary>デバイス管理情報</summary>
        Public Property AdminDeviceInfo() As Device.CDeviceAdminInfo
            Get
                Return myAdminDeviceInfo
            End Get
            Set(ByVal Value As Device.CDeviceAdminInfo)
                myAdminDeviceInfo = Value
            End Set
        End Property

        Private myDeviceVersionInf As Device.CDeviceVersionInf = New Device.CDeviceVersionInf
        ''' <summary>デバイスバージョン情報</summary>
        Public Property DeviceVersionInf() As Device.CDeviceVersionInf
            Get
                Return myDeviceVersionInf
            End Get
            Set(ByVal Value As Device.CDeviceVersionInf)
                myDeviceVersionInf = Value
            End Set
        End Property

        Private myConstraintsDataList As Device.CConstraintsDataList = New Device.CConstraintsDataList
        ''' <summary>拘束データリスト</summary>
        Public Property ConstraintsDataList() As Device.CConstraintsDataList
            Get
                Return myConstraintsDataList
            End Get
            Set(ByVal Value As Device.CConstraintsDataList)
                myConstraintsDataList = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to build instances during
        ''' deserialization; the field initializers above provide the defaults.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Strings are immutable, so assigning them directly is enough, while each nested object
        ''' gets its own Copy. Each of the six nested properties must be non-Nothing here, because
        ''' Copy is called on them without a check.
        ''' </summary>
        Public Function Copy() As CDevice
            Dim ret As New CDevice()
            With ret
                .ModelName = ModelName
                .HostAddress = HostAddress
                .MacAddress = MacAddress
                .SysObjectId = SysObjectId
                .SysName = SysName
                .FWVersion = FWVersion
                .DeviceData = DeviceData.Copy
                .DeviceDataB01 = DeviceDataB01.Copy
                .DeviceDataB02 = DeviceDataB02.Copy
                .AdminDeviceInfo = AdminDeviceInfo.Copy
                .DeviceVersionInf = DeviceVersionInf.Copy
                .ConstraintsDataList = ConstraintsDataList.Copy
            End With
            Return ret
        End Function

        ''' <summary>
        ''' Overloads Equals for a CDevice argument only; it does not override Object.Equals, so
        ''' collection lookups that use Object.Equals still compare by reference.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevice) As Boolean
            With objInfo
                ' OrElse stops at the first member that differs. Strings are compared with
                ' case-sensitive String.Equals, and nested objects with their own Equals.
                If (Me.ModelName.Equals(.ModelName) = False) OrElse _
                   (Me.HostAddress.Equals(.HostAddress) = False) OrElse _
                   (Me.MacAddress.Equals(.MacAddress) = False) OrElse _
                   (Me.SysObjectId.Equals(.SysObjectId) = False) OrElse _
                   (Me.SysName.Equals(.SysName) = False) OrElse _
                   (Me.FWVersion.Equals(.FWVersion) = False) OrElse _
                   (Me.DeviceData.Equals(.DeviceData) = False) OrElse _
                   (Me.DeviceDataB01.Equals(.DeviceDataB01) = False) OrElse _
                   (Me.DeviceDataB02.Equals(.DeviceDataB02) = False) OrElse _
                   (Me.AdminDeviceInfo.Equals(.AdminDeviceInfo) = False) OrElse _
                   (Me.DeviceVersionInf.Equals(.DeviceVersionInf) = False) OrElse _
                   (Me.ConstraintsDataList.Equals(.ConstraintsDataList) = False) Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

        ''' <summary>
        ''' 自分の地域は？(仕様ＩＤ:16_WebApi_V3UnitTest_詳細設計.xlsx_2.1.5)
        ''' </summary>
        ''' <returns>地域コード</returns>
        Public Function WhatIsMyMarketArea() As Device.Common.CEnumDefine.MarketAreaType
            Dim enmMarket As Device.Common.CEnumDefine.MarketAreaType
            ' Only the exact, case-sensitive texts "Japan", "NorthAmerica" and "Europe" are
            ' recognised.
            Select Case Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
                Case "Japan"
                    enmMarket = Device.Common.CEnumDefine.MarketAreaType.Japan
                Case "NorthAmerica"
                    enmMarket = Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
                Case "Europe"
                    enmMarket = Device.Common.CEnumDefine.MarketAreaType.Europe
                ' Any other value, including "" or "japan", is treated as NorthAmerica rather than
                ' raising an error.
                Case Else
                    enmMarket = Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
            End Select

            Return enmMarket
        End Function

        ''' <summary>
        ''' ファックスキャップ(仕様ＩＤ:16_WebApi_V3UnitTest_詳細設計.xlsx_2.1.6)
        ''' </summary>
        ''' <returns>FAX</returns>
        Public Function WhatIsMyFoolsCap() As Device.Common.CEnumDefine.FoolsCapType

            Dim enmFoolsCap As Device.Common.CEnumDefine.FoolsCapType

            ' The Fls text from the b00 general info is matched exactly against "Fls1" to "Fls6".
            Dim str As String = Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
            Select Case str
                Case "Fls1"
                    enmFoolsCap = Device.Common.CEnumDefine.FoolsCapType.Fls1
                Case "Fls2"
                    enmFoolsCap = Device.Common.CEnumDefine.FoolsCapType.Fls2
                Case "Fls3"
                    enmFoolsCap = Device.Common.CEnumDefine.FoolsCapType.Fls3
                Case "Fls4"
                    enmFoolsCap = Device.Common.CEnumDefine.FoolsCapType.Fls4
                Case "Fls5"
                    enmFoolsCap = Device.Common.CEnumDefine.FoolsCapType.Fls5
                Case "Fls6"
                    enmFoolsCap = Device.Common.CEnumDefine.FoolsCapType.Fls6
                ' Unrecognised or empty text falls back to Fls1, the same value that "Fls1" gives.
                Case Else
                    enmFoolsCap = Device.Common.CEnumDefine.FoolsCapType.Fls1
            End Select

            Return enmFoolsCap
        End Function

        ''' <summary> FAX市場コード </summary>
        ''' <remarks>b00/DeviceGeneralInfo.FAXMarketArea対応（現地コード）</remarks>
        Private FaxMarketAreaTbl As String() = {"AR", "AT", "AU", "BE", "BR", "CA", "CH", "CN", "DE", "DK", "ES", "EU", "FI", "FR", "GB", "HK", "IE", "IT", "JP", "KR", "MY", "NL", "NO", "NZ", "OT", "PL", "PT", "SA", "SE", "SG", "TW", "US", "ZA"}
        ''' <summary>FAX市場コード 2分探索（配列は昇順である必要あり）</summary>
        ''' <param name="key">国／地域コード</param>
        ''' <returns>i=Index / -1=該当なし</returns>
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
            ' Binary search over FaxMarketAreaTbl, which must stay in ascending order for it to
            ' work. Example with "JP" over the 33 entries: i=16 "IE" (key greater, so imin=17),
            ' i=24 "OT" (key smaller, so imax=23), i=20 "MY" (so imax=19), i=18 "JP", which
            ' returns 18.
            Dim i, imin, imax, success As Integer
            imin = 0
            imax = FaxMarketAreaTbl.Length - 1
            ' Nothing and "" are rejected before searching and return -1, the same result as a
            ' code that is not found.
            If key Is Nothing OrElse key = "" Then Return -1
            Do While (imin <= imax)
                ' The "/" operator gives a Double that is rounded to even when stored in an
                ' Integer, so 24.5 becomes 24 and 1.5 becomes 2. The result still lies between
                ' imin and imax, so the range shrinks on every pass.
                i = (imax + imin) / 2
                ' String.Compare is case-sensitive here, so "jp" does not match "JP" and ends up
                ' as -1.
                success = String.Compare(key, FaxMarketAreaTbl(i))
                If success = 0 Then
                    Return i
                ElseIf success > 0 Then
                    imin = i + 1
                Else
                    imax = i - 1
                End If
            Loop
            Return -1
        End Function

#Region "2.1.7.	FaxMarketAreaタイプ"
        ''' <summary>
        ''' FaxMarketAreaタイプ(仕様ＩＤ:16_WebApi_V3UnitTest_詳細設計.xlsx_2.1.7)
        ''' </summary>
        ''' <returns>FaxMarketArea</returns>
        ''' <remarks>b00/DeviceGeneralInfo.FAXMarketArea対応（現地コード）</remarks>
        Public Function WhatIsMyFaxMarketArea() As Device.Common.CEnumDefine.FaxMarketAreaType
            Dim enmFaxMarket As Device.Common.CEnumDefine.FaxMarketAreaType
            Dim ret As Integer
            Dim dgi As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
            dgi = Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            ' The FAX market code comes from the b00 general info and is looked up by its position
            ' in the table.
            ret = FaxMarketArea_BSearch(dgi.FaxMarketArea)
            If (ret <> -1) Then
                ' The table index is cast straight to the enum, so the FaxMarketAreaType members
                ' must be numbered in the same order as FaxMarketAreaTbl. Adding a code to the
                ' table means inserting it in both places at the same position.
                enmFaxMarket = CType(ret, Device.Common.CEnumDefine.FaxMarketAreaType)
            Else
                ' Empty, Nothing or unlisted codes fall back to JP.
                enmFaxMarket = Device.Common.CEnumDefine.FaxMarketAreaType.JP
            End If

            Return enmFaxMarket
        End Function
#End Region

        ''' <summary>
        ''' クローン
        ''' </summary>
        ''' <value>なし</value>
        ''' <returns>Object</returns>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Clone returns the same deep copy as Copy, typed as Object for ICloneable.
            Return Copy()
        End Function

        ''' <summary>
        ''' キー文字列
        ''' </summary>
        ''' <returns>キー文字列</returns>
        Public Function Key() As String Implements DataObject.IDevice.Key
            ' Returns the same fixed text for every instance, so it identifies this data-object
            ' layout rather than a particular device.
            Return "DataObjectV345"
        End Function

        Public Function GetAbbrCount() As Integer Implements DataObject.IDevice.GetAbbrCount
            Dim ret As Integer

            ' Each link is checked in order with AndAlso, so a Nothing block, address or
            ' collection leaves ret at its default of 0 instead of throwing.
            If (Me.DeviceDataB02 IsNot Nothing) AndAlso _
               (Me.DeviceDataB02.Address IsNot Nothing) AndAlso _
               (Me.DeviceDataB02.Address.AbbrCollection IsNot Nothing) Then
                ret = Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount()
            End If
            Return ret
        End Function

        Public Function GetGroupAbbrCount() As Integer Implements DataObject.IDevice.GetGroupAbbrCount
            Dim ret As Integer

            ' Same guarded chain as GetAbbrCount, but it reads the group collection and returns 0
            ' when any link is Nothing.
            If (Me.DeviceDataB02 IsNot Nothing) AndAlso _
               (Me.DeviceDataB02.Address IsNot Nothing) AndAlso _
               (Me.DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing) Then
                ret = Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
            End If
            Return ret

        End Function

        Public Function GetProgramKeyCount() As Integer Implements DataObject.IDevice.GetProgramKeyCount
            Dim ret As Integer

            ' Same guarded chain again for the program key collection, with 0 as the result for a
            ' missing link.
            If (Me.DeviceDataB02 IsNot Nothing) AndAlso _
               (Me.DeviceDataB02.Address IsNot Nothing) AndAlso _
               (Me.DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing) Then
                ret = Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()
            End If
            Return ret
        End Function

    End Class

    ''' <summary>
    ''' Typed wrapper over CollectionBase. The typed members below pass straight through to the
    ''' inner List, so only CDevice items should be stored through them.
    ''' </summary>
    <XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList

        Inherits CollectionBase

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The getter casts the stored object back to CDevice; the index must be between 0 and
        ''' Count - 1.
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
        ''' Returns the position at which the device was appended.
        ''' </summary>
        Public Function Add(ByVal value As CDevice) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove rely on Object.Equals, which CDevice does not override, so
        ''' they find only the same instance, not an equal copy.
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
        ''' Builds a new list of the same length in the same order, with each element deep-copied
        ''' through CDevice.Copy.
        ''' </summary>
        Public Function Copy() As CDeviceList
            Dim ret As New CDeviceList
            For idx As Integer = 0 To Count - 1
                ret.Add(Me(idx).Copy)
            Next
            Return ret
        End Function
        ''' <summary>
        ''' Order-sensitive comparison: a Nothing argument or a different Count gives False, and
        ''' otherwise items are compared pairwise by position with CDevice.Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count = Me.Count Then
                For idx As Integer = 0 To Me.Count - 1
                    ' Calls the CDevice overload on the argument's item, so the first position
                    ' that differs ends the loop with False.
                    If objInfo.Item(idx).Equals(Me(idx)) = False Then
                        Return False
                    End If
                Next
            Else
                Return False
            End If
            Return True
        End Function

    End Class

End Namespace
