' Holds one device's identity strings and its nested data objects, and turns text settings from
' the main device data into enum values. The constructor fills every field with an empty string or
' a new object. Copy and Equals walk the same twelve properties and call Copy or Equals on each
' nested object. Copy and Equals depend on those values never having been set to Nothing. The
' count methods read only the address collections of DeviceDataB02, while the market-area,
' fax-area and Fls lookups read only DeviceData.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV51
<System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
Public Class CDevice
    Implements IDevice

    Private myModelName As String   ' member variable
    Private myHostAddress As String ' member variable
    Private myMacAddress As String  ' member variable
    Private mySysObjectId As String ' member variable
    Private mySysName As String     ' member variable
    Private myFWVersion As String   ' member variable
    ''' <summary>
    ''' DeviceData, DeviceDataB01 and DeviceDataB02 share one type but are separate instances. Each
    ''' is copied and compared on its own.
    ''' </summary>
    Private myDeviceData As Device.CDeviceData
    Private myDeviceDataB01 As Device.CDeviceData
    Private myDeviceDataB02 As Device.CDeviceData
    Private myAdminDeviceInfo As Device.CDeviceAdminInfo
    Private myDeviceVersionInf As Device.CDeviceVersionInf
    Private myConstraintsDataList As Device.CConstraintsDataList
    ''' <summary>
    ''' IsGeneric compares SysObjectId against this value as a prefix.
    ''' </summary>
    Private Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"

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
    Public Property DeviceData() As Device.CDeviceData
        Get
            Return myDeviceData
        End Get
        Set(ByVal Value As Device.CDeviceData)
            myDeviceData = Value
        End Set
    End Property
    Public Property DeviceDataB01() As Device.CDeviceData
        Get
            Return myDeviceDataB01
        End Get
        Set(ByVal Value As Device.CDeviceData)
            myDeviceDataB01 = Value
        End Set
    End Property
    Public Property DeviceDataB02() As Device.CDeviceData
        Get
            Return myDeviceDataB02
        End Get
        Set(ByVal Value As Device.CDeviceData)
            myDeviceDataB02 = Value
        End Set
    End Property
    Public Property AdminDeviceInfo() As Device.CDeviceAdminInfo
        Get
            Return myAdminDeviceInfo
        End Get
        Set(ByVal Value As Device.CDeviceAdminInfo)
            myAdminDeviceInfo = Value
        End Set
    End Property
    Public Property DeviceVersionInf() As Device.CDeviceVersionInf
        Get
            Return myDeviceVersionInf
        End Get
        Set(ByVal Value As Device.CDeviceVersionInf)
            myDeviceVersionInf = Value
        End Set
    End Property
    Public Property ConstraintsDataList() As Device.CConstraintsDataList
        Get
            Return myConstraintsDataList
        End Get
        Set(ByVal Value As Device.CConstraintsDataList)
            myConstraintsDataList = Value
        End Set
    End Property

    ''' <summary>
    ''' Fills every field so that Copy, Equals and the lookup methods can call members on each
    ''' nested object without a null check.
    ''' </summary>
    Public Sub New()
        MyBase.New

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
    ''' Strings are assigned directly, since .NET strings are immutable. Each nested object is
    ''' duplicated through its own Copy, so editing the result never changes this instance.
    ''' </summary>
    Public Function Copy() As CDevice
        Dim retObj As CDevice = New CDevice
        With retObj
            .ModelName = Me.ModelName
            .HostAddress = Me.HostAddress
            .MacAddress = Me.MacAddress
            .SysObjectId = Me.SysObjectId
            .SysName = Me.SysName
            .FWVersion = Me.FWVersion
            .DeviceData = Me.DeviceData.Copy
            .DeviceDataB01 = Me.DeviceDataB01.Copy
            .DeviceDataB02 = Me.DeviceDataB02.Copy
            .AdminDeviceInfo = Me.AdminDeviceInfo.Copy
            .DeviceVersionInf = Me.DeviceVersionInf.Copy
            .ConstraintsDataList = Me.ConstraintsDataList.Copy
        End With

        Return retObj
    End Function

    ''' <summary>
    ''' Compares the fields in declaration order with String.Equals, which is ordinal and
    ''' case-sensitive, and stops at the first mismatch. Nested objects are judged by their own
    ''' Equals overloads.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDevice) As Boolean
        With objInfo
            If Me.ModelName.Equals(.ModelName) = False Then Return False
            If Me.HostAddress.Equals(.HostAddress) = False Then Return False
            If Me.MacAddress.Equals(.MacAddress) = False Then Return False
            If Me.SysObjectId.Equals(.SysObjectId) = False Then Return False
            If Me.SysName.Equals(.SysName) = False Then Return False
            If Me.FWVersion.Equals(.FWVersion) = False Then Return False
            If Me.DeviceData.Equals(.DeviceData) = False Then Return False
            If Me.DeviceDataB01.Equals(.DeviceDataB01) = False Then Return False
            If Me.DeviceDataB02.Equals(.DeviceDataB02) = False Then Return False
            If Me.AdminDeviceInfo.Equals(.AdminDeviceInfo) = False Then Return False
            If Me.DeviceVersionInf.Equals(.DeviceVersionInf) = False Then Return False
            If Me.ConstraintsDataList.Equals(.ConstraintsDataList) = False Then Return False
        End With

        Return True
    End Function

    ''' <summary>
    ''' Maps the MarketArea text to the enum. Any value other than the three listed names, including
    ''' an empty string, falls back to NorthAmerica.
    ''' </summary>
    Public Function WhatIsMyMarketArea() As Device.Common.CEnumDefine.MarketAreaType
        Dim MyArea As String
        MyArea = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
        Select Case MyArea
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
    ''' Has no Case Else. An unmatched string therefore leaves the function without a Return, and VB
    ''' yields the default (zero) value of MarketAreaType2.
    ''' </summary>
    Public Function WhatIsMyMarketArea2() As CEnumDefine.MarketAreaType2
        Dim MyArea As String
        MyArea = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2
        Select Case MyArea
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

    ''' <summary>
    ''' Matches the Fls text exactly, so "fls2" differs from "Fls2". Any unmatched value, including
    ''' an empty string, falls back to Fls1.
    ''' </summary>
    Public Function WhatIsMyFoolsCap() As Device.Common.CEnumDefine.FoolsCapType
        Dim MyArea As String
        MyArea = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
        Select Case MyArea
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
    ''' Uses a prefix match, so an ID that extends sGenericSysOId with further arcs also counts as
    ''' generic.
    ''' </summary>
    Public Function IsGeneric() As Boolean
        If mySysObjectId.StartsWith(sGenericSysOId) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Must stay in ascending order for the binary search below. Each code's index is cast straight
    ''' to FaxMarketAreaType, so the table order must match that enum's values.
    ''' </summary>
    Dim FaxMarketAreaTbl As String() = {"AR", "AT", "AU", "BE", "BR", "CA", "CH", "CN", "DE", "DK", _
                                        "ES", "EU", "FI", "FR", "GB", "HK", "IE", "IT", "JP", "KR", _
                                        "MY", "NL", "NO", "NZ", "OT", "PH", "PL", "PT", "RU", "SA", _
                                        "SE", "SG", "TW", "US", "VN", "ZA"}
    ''' <summary>
    ''' Returns the table index of key, or -1 when key is Nothing, empty or absent. String.Compare
    ''' is culture-sensitive, so the table's sort order is taken under that comparison.
    ''' </summary>
    Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
        Dim l As Integer = 0
        Dim r As Integer = FaxMarketAreaTbl.Length - 1
        Dim m As Integer
        Dim res As Integer

        If key Is Nothing OrElse key = "" Then
            Return -1
        End If

        While l <= r
            ' CInt rounds halves to even, so the midpoint can round up. For l=28 and r=35, 31.5
            ' becomes 32. The result still falls between l and r, so the loop ends.
            m = CInt((r + l) / 2)
            ' For example, key "US" probes index 18 "JP", then 27 "PT", then 32 "TW", then 34
            ' "VN", and is found at 33.
            res = String.Compare(key, FaxMarketAreaTbl(m))
            If res = 0 Then
                Return m
            ElseIf res > 0 Then
                l = m + 1
            Else
                r = m - 1
            End If
        End While
        Return -1
    End Function

    ''' <summary>
    ''' Looks up the FaxMarketArea code in FaxMarketAreaTbl and casts the index to the enum. "JP"
    ''' gives index 18. An unknown or empty code falls back to JP.
    ''' </summary>
    Public Function WhatIsMyFaxMarketArea() As CEnumDefine.FaxMarketAreaType
        Dim MyArea As String
        Dim idx As Integer
        MyArea = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.FaxMarketArea
        idx = FaxMarketArea_BSearch(MyArea)
        If idx <> -1 Then
            Return CType(idx, CEnumDefine.FaxMarketAreaType)
        Else
            Return CEnumDefine.FaxMarketAreaType.JP
        End If
    End Function

    ''' <summary>
    ''' Satisfies ICloneable by returning the deep copy from Copy, typed as Object.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return Me.Copy
    End Function

    ''' <summary>
    ''' Always returns this fixed string, whatever the instance's data.
    ''' </summary>
    Public Function Key() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.Key
        Return "DataObjectV51"
    End Function

    ''' <summary>
    ''' Counts entries in the abbreviation collection of DeviceDataB02. If any link in the chain is
    ''' Nothing, no Return runs and the function yields 0.
    ''' </summary>
    Public Function GetAbbrCount() As Integer Implements IDevice.GetAbbrCount
        If Me.DeviceDataB02 IsNot Nothing AndAlso _
            Me.DeviceDataB02.Address IsNot Nothing AndAlso _
            Me.DeviceDataB02.Address.AbbrCollection IsNot Nothing Then
            Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount
        End If
    End Function
    ''' <summary>
    ''' Same null-guarded chain as GetAbbrCount, read from the group abbreviation collection, with 0
    ''' when any link is missing.
    ''' </summary>
    Public Function GetGroupAbbrCount() As Integer Implements IDevice.GetGroupAbbrCount
        If Me.DeviceDataB02 IsNot Nothing AndAlso _
            Me.DeviceDataB02.Address IsNot Nothing AndAlso _
            Me.DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing Then
            Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount
        End If
    End Function
    ''' <summary>
    ''' Same pattern for the program key collection of DeviceDataB02, returning 0 when any link is
    ''' Nothing.
    ''' </summary>
    Public Function GetProgramKeyCount() As Integer Implements IDevice.GetProgramKeyCount
        If Me.DeviceDataB02 IsNot Nothing AndAlso _
            Me.DeviceDataB02.Address IsNot Nothing AndAlso _
            Me.DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing Then
            Return Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount
        End If
    End Function
End Class
End Namespace
