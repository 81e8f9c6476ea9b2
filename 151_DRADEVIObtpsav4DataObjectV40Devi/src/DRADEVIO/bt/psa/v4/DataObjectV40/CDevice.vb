' Holds one device's identity strings and its data sets (three CDeviceData objects, admin info,
' version info and constraints) as an XML-serializable object exposed through IDevice. The
' constructor fills every field with an empty string or a new child object, so Copy, Equals and
' the WhatIs lookups can run on a fresh instance. Dispose clears the child references, and after
' that those members would dereference Nothing. Copy and Equals walk the same twelve properties
' and hand each child to its own Copy or Equals. The WhatIs methods turn text settings read from
' DeviceData's general info into CEnumDefine values, and the count methods read entry counts from
' DeviceDataB02's address collections.
Option Explicit On 

Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV40
''' <summary>
''' XmlSerializer writes the public read/write properties under the DataObject namespace, and it
''' needs the public parameterless constructor defined below.
''' </summary>
<XmlType(Namespace:="DataObject")> _
Public Class CDevice
    Implements IDevice

#Region " メンバー変数定義"
    Dim myModelName As String
    Dim myHostAddress As String
    Dim myMacAddress As String
    Dim mySysObjectId As String
    Dim mySysName As String
    Dim myFWVersion As String
    ''' <summary>
    ''' DeviceData is the set every WhatIs method reads; DeviceDataB02 supplies the address
    ''' collections counted at the end of the class.
    ''' </summary>
    Dim myDeviceData As Device.CDeviceData
    Dim myDeviceDataB01 As Device.CDeviceData
    Dim myDeviceDataB02 As Device.CDeviceData
    Dim myAdminDeviceInfo As Device.CDeviceAdminInfo
    Dim myDeviceVersionInf As Device.CDeviceVersionInf
    Dim myConstraintsDataList As Device.CConstraintsDataList
#End Region

#Region "プロパティー定義"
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

    ''' <summary>
    ''' The setter stores whatever reference it is given; assigning Nothing makes Copy, Equals and
    ''' every WhatIs method throw, since they use this object without a check.
    ''' </summary>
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
    ''' Strings start as "" rather than Nothing so Equals can call String.Equals on them, and each
    ''' child is created here so Copy and Equals can call into it directly.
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
#End Region

    ''' <summary>
    ''' Returns a deep copy as far as each child's Copy goes. Strings are shared, which is harmless
    ''' because they are immutable.
    ''' </summary>
    ''' <summary>
    ''' Lets go of the device data (the three data sets, the administrator information, the
    ''' versions and the constraints); the object is not used afterwards.
    ''' </summary>
    Public Sub Dispose()
        ' Only the six object references are cleared and the strings keep their values, so after
        ' this call Copy, Equals and the WhatIs methods throw NullReferenceException while the
        ' count methods return 0.
        myDeviceData = Nothing
        myDeviceDataB01 = Nothing
        myDeviceDataB02 = Nothing
        myAdminDeviceInfo = Nothing
        myDeviceVersionInf = Nothing
        myConstraintsDataList = Nothing
    End Sub

    ''' <summary>
    ''' Each child property must be non-Nothing, because its Copy is called without a check.
    ''' </summary>
    Public Function Copy() As CDevice
        Dim myNewClass As New CDevice

        With myNewClass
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

        Return myNewClass
    End Function

    ''' <summary>
    ''' This overloads Equals for CDevice and does not override Object.Equals, so code that calls
    ''' Equals(Object) still compares by reference. It returns at the first differing property, and
    ''' String.Equals is ordinal and case-sensitive, so "ab" and "AB" differ. A Nothing argument, or
    ''' a Nothing string or child on this side, raises NullReferenceException instead of returning
    ''' False.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDevice) As Boolean
        With objInfo
            If Not (ModelName.Equals(.ModelName)) Then Return False
            If Not (HostAddress.Equals(.HostAddress)) Then Return False
            If Not (MacAddress.Equals(.MacAddress)) Then Return False
            If Not (SysObjectId.Equals(.SysObjectId)) Then Return False
            If Not (SysName.Equals(.SysName)) Then Return False
            If Not (FWVersion.Equals(.FWVersion)) Then Return False

            If Not (DeviceData.Equals(.DeviceData)) Then Return False
            If Not (DeviceDataB01.Equals(.DeviceDataB01)) Then Return False
            If Not (DeviceDataB02.Equals(.DeviceDataB02)) Then Return False
            If Not (AdminDeviceInfo.Equals(.AdminDeviceInfo)) Then Return False
            If Not (DeviceVersionInf.Equals(.DeviceVersionInf)) Then Return False
            If Not (ConstraintsDataList.Equals(.ConstraintsDataList)) Then Return False
        End With
        Return True
    End Function

    Public Function WhatIsMyMarketArea() As CEnumDefine.MarketAreaType
        ' The value is read through four nested objects with no null checks, so any missing link
        ' throws. Any text other than the three listed, including "" or Nothing, falls back to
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

    Public Function WhatIsMyFoolsCap() As CEnumDefine.FoolsCapType
        ' Unlisted values such as "Fls7" or "" map to Fls1, the same result as a real "Fls1".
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

    ''' <summary>
    ''' The entries are kept in ascending order, which the binary search below depends on. Each
    ''' code's position is cast straight to FaxMarketAreaType, so an entry can only be added or
    ''' moved together with the matching enum value.
    ''' </summary>
    Private FaxMarketAreaTbl As String() = New String() { _
            "AR", _
            "AT", _
            "AU", _
            "BE", _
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
            "PL", _
            "PT", _
            "SA", _
            "SE", _
            "SG", _
            "TW", _
            "US", _
            "ZA"}

    '********************************************************************************
    ' 10. 関数名      2 分検索関数
    ' 機能 Faxマーケットエリアに該当するインデックスを返す
    ' 
    ' 返り値     インデックス（該当なしは -1）
    ' 
    '********************************************************************************
    Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
        Dim l As Integer = 0
        Dim r As Integer = FaxMarketAreaTbl.Length - 1
        Dim m As Integer
        Dim cmp As Integer
        If key Is Nothing OrElse key = "" Then
            Return -1
        End If
        Do While (l <= r)
            ' "/" is floating division and CInt rounds half to even, so l=0, r=31 gives 15.5 → 16
            ' and l=0, r=1 gives 0.5 → 0. The midpoint always lies between l and r, so each pass
            ' narrows the range.
            m = CInt((r + l) / 2)
            ' String.Compare is culture-aware and case-sensitive, so a lowercase key such as "jp"
            ' never compares equal and the search ends with -1.
            cmp = String.Compare(key, FaxMarketAreaTbl(m))
            If cmp = 0 Then
                Return m
            ElseIf cmp > 0 Then
                l = m + 1
            Else
                r = m - 1
            End If
        Loop
        Return -1
    End Function

    Public Function WhatIsMyFaxMarketArea() As CEnumDefine.FaxMarketAreaType
        Dim gi As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
        gi = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
        ' For "JP" the search tries midpoints 16 (IT), 24 (PL), 20 (NL) and 18 (KR), then reaches
        ' 17, which matches and yields enum value 17.
        Dim i As Integer = FaxMarketArea_BSearch(gi.FaxMarketArea)
        ' -1 covers empty, Nothing and unknown codes, and all of them fall back to JP, so the
        ' result cannot tell them apart from a real "JP".
        If i <> -1 Then
            Return CType(i, CEnumDefine.FaxMarketAreaType)
        End If
        Return CEnumDefine.FaxMarketAreaType.JP
    End Function

    ''' <summary>
    ''' オブジェクトのコピーを作成する
    ''' </summary>
    ''' <returns>新しいコピーされた <see cref="CDevice"/> オブジェクトあることを示す。</returns>
    Public Function Clone() As Object Implements ICloneable.Clone
        Return Copy()
    End Function

    ''' <summary>
    ''' オブジェクトのキーを作成する
    ''' </summary>
    ''' <returns>キー値</returns>
    Public Function Key() As String Implements IDevice.Key
        ' This is the same constant for every instance, so it names this data-object format and
        ' not an individual device.
        Return "DataObjectV40"
    End Function

    Public Function GetAbbrCount() As Integer Implements IDevice.GetAbbrCount
        ' Each link is checked in turn; if any is Nothing the If is skipped and the function ends
        ' without Return, which yields the Integer default 0. The two methods below follow the
        ' same pattern for the group and program-key collections.
        If Not DeviceDataB02 Is Nothing AndAlso Not DeviceDataB02.Address Is Nothing AndAlso Not DeviceDataB02.Address.AbbrCollection Is Nothing Then
            Return DeviceDataB02.Address.AbbrCollection.GetEntryCount()
        End If
    End Function
    Public Function GetGroupAbbrCount() As Integer Implements IDevice.GetGroupAbbrCount
        If Not DeviceDataB02 Is Nothing AndAlso Not DeviceDataB02.Address Is Nothing AndAlso Not DeviceDataB02.Address.GroupAbbrCollection Is Nothing Then
            Return DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
        End If
    End Function
    Public Function GetProgramKeyCount() As Integer Implements IDevice.GetProgramKeyCount
        If Not DeviceDataB02 Is Nothing AndAlso Not DeviceDataB02.Address Is Nothing AndAlso Not DeviceDataB02.Address.ProgramKeyCollection Is Nothing Then
            Return DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()
        End If
    End Function

End Class
End Namespace
