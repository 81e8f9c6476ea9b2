' Holds one device's identity strings and its nested data blocks as an XML-serializable object,
' and derives enum settings from the primary data block. The constructor fills every field with an
' empty string or a new child object, so Copy, Equals and the lookup methods can walk a fresh
' instance's members without meeting Nothing. Copy and Equals both go member by member and hand
' each child to its own Copy or Equals. The market-area, Fls and fax lookups read myDeviceData,
' while the three count getters read DeviceDataB02 and return 0 when any link in that chain is
' Nothing.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV422
    ''' <summary>
    ''' Places the type in the XML namespace "DataObject" for XmlSerializer, which also relies on
    ''' the public parameterless constructor below.
    ''' </summary>
    <XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements v2.DataObject.IDevice


        Private myModelName As String
        Private myHostAddress As String
        Private myMacAddress As String
        Private mySysObjectId As String
        Private mySysName As String

        Private myFWVersion As String

        ''' <summary>
        ''' Primary data block; the market-area, Fls and fax lookups below read only this one.
        ''' </summary>
        Private myDeviceData As CDeviceData
        ''' <summary>
        ''' The two further data blocks are copied and compared like the primary one; of them, only
        ''' DeviceDataB02 feeds the abbreviation, group and program-key counts.
        ''' </summary>
        Private myDeviceDataB01 As CDeviceData
        Private myDeviceDataB02 As CDeviceData

        Private myAdminDeviceInfo As CDeviceAdminInfo
        Private myDeviceVersionInf As CDeviceVersionInf

        Private myConstraintsDataList As CConstraintsDataList

        ''' <summary>
        ''' Sets every string to empty and every child to a new instance, so a freshly built object
        ''' holds no Nothing until a setter assigns one.
        ''' </summary>
        Public Sub New()
            myModelName = ""
            myHostAddress = ""
            myMacAddress = ""
            mySysObjectId = ""
            mySysName = ""
            myFWVersion = ""

            myDeviceData = New CDeviceData
            myDeviceDataB01 = New CDeviceData
            myDeviceDataB02 = New CDeviceData

            myAdminDeviceInfo = New CDeviceAdminInfo
            myDeviceVersionInf = New CDeviceVersionInf()

            myConstraintsDataList = New CConstraintsDataList()

        End Sub

        ''' <summary>
        ''' Equals calls String.Equals on these values, so it needs them to be non-Nothing; the
        ''' setters do not check, and only the constructor guarantees it.
        ''' </summary>
        Public Property ModelName() As String Implements v2.DataObject.IDevice.ModelName
            Get
                Return myModelName
            End Get
            Set(ByVal Value As String)
                myModelName = Value
            End Set
        End Property
        Public Property HostAddress() As String Implements v2.DataObject.IDevice.HostAddress
            Get
                Return myHostAddress
            End Get
            Set(ByVal Value As String)
                myHostAddress = Value
            End Set
        End Property
        Public Property MacAddress() As String Implements v2.DataObject.IDevice.MacAddress
            Get
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property
        Public Property SysObjectId() As String Implements v2.DataObject.IDevice.SysObjectId
            Get
                Return mySysObjectId
            End Get
            Set(ByVal Value As String)
                mySysObjectId = Value
            End Set
        End Property
        Public Property SysName() As String Implements v2.DataObject.IDevice.SysName
            Get
                Return mySysName
            End Get
            Set(ByVal Value As String)
                mySysName = Value
            End Set
        End Property
        Public Property FWVersion() As String Implements v2.DataObject.IDevice.FWVersion
            Get
                Return myFWVersion
            End Get
            Set(ByVal Value As String)
                myFWVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy and Equals call methods on each child object, so both need these children to be
        ''' non-Nothing when they run.
        ''' </summary>
        Public Property DeviceData() As CDeviceData
            Get
                Return myDeviceData
            End Get
            Set(ByVal Value As CDeviceData)
                myDeviceData = Value
            End Set
        End Property

        Public Property DeviceDataB01() As CDeviceData
            Get
                Return myDeviceDataB01
            End Get
            Set(ByVal Value As CDeviceData)
                myDeviceDataB01 = Value
            End Set
        End Property

        Public Property DeviceDataB02() As CDeviceData
            Get
                Return myDeviceDataB02
            End Get
            Set(ByVal Value As CDeviceData)
                myDeviceDataB02 = Value
            End Set
        End Property


        Public Property AdminDeviceInfo() As CDeviceAdminInfo
            Get
                Return myAdminDeviceInfo
            End Get
            Set(ByVal Value As CDeviceAdminInfo)
                myAdminDeviceInfo = Value
            End Set
        End Property


        Public Property DeviceVersionInf() As CDeviceVersionInf
            Get
                Return myDeviceVersionInf
            End Get
            Set(ByVal Value As CDeviceVersionInf)
                myDeviceVersionInf = Value
            End Set
        End Property

        Public Property ConstraintsDataList() As CConstraintsDataList
            Get
                Return myConstraintsDataList
            End Get
            Set(ByVal Value As CConstraintsDataList)
                myConstraintsDataList = Value
            End Set
        End Property


        ''' <summary>
        ''' Builds a new CDevice and assigns the strings directly, which is enough because .NET
        ''' strings are immutable, while each child gets the result of its own Copy instead of this
        ''' instance's reference.
        ''' </summary>
        Public Function Copy() As CDevice
            Dim objInfo As New CDevice
            With objInfo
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

            Return objInfo
        End Function

        ''' <summary>
        ''' Compares strings with String.Equals, which is ordinal and case-sensitive, then hands
        ''' each child to its own Equals, returning False at the first mismatch so later members are
        ''' not evaluated. This overload takes a CDevice and does not override Object.Equals, so
        ''' collection lookups still use reference equality.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevice) As Boolean
            With objInfo
                If ModelName.Equals(.ModelName) = False Then Return False
                If HostAddress.Equals(.HostAddress) = False Then Return False
                If MacAddress.Equals(.MacAddress) = False Then Return False
                If SysObjectId.Equals(.SysObjectId) = False Then Return False
                If SysName.Equals(.SysName) = False Then Return False

                If FWVersion.Equals(.FWVersion) = False Then Return False

                If DeviceData.Equals(.DeviceData) = False Then Return False
                If DeviceDataB01.Equals(.DeviceDataB01) = False Then Return False
                If DeviceDataB02.Equals(.DeviceDataB02) = False Then Return False

                If AdminDeviceInfo.Equals(.AdminDeviceInfo) = False Then Return False
                If DeviceVersionInf.Equals(.DeviceVersionInf) = False Then Return False
                If ConstraintsDataList.Equals(.ConstraintsDataList) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Maps the primary block's MarketArea string onto MarketAreaType by exact match; any other
        ''' value, for example "Asia", falls to NorthAmerica.
        ''' </summary>
        Public Function WhatIsMyMarketArea() As CEnumDefine.MarketAreaType
            Dim ret_value As CEnumDefine.MarketAreaType
            Dim area_name As String

            ' もうちょっと効率の良いやり方がありそうなんだが…
            area_name = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
            Select Case area_name
                Case "Japan"
                    ret_value = CEnumDefine.MarketAreaType.Japan
                Case "NorthAmerica"
                    ret_value = CEnumDefine.MarketAreaType.NorthAmerica
                Case "Europe"
                    ret_value = CEnumDefine.MarketAreaType.Europe
                Case Else
                    ' Default
                    ' 想定より巨大な定着器を積〆られる機器（8050とか）対策
                    ' 登録機器情報のMarketAreaが壊れている、（LX-MFP,PINT,LX-PRT）対策
                    ret_value = CEnumDefine.MarketAreaType.NorthAmerica
            End Select

            Return ret_value
        End Function

        ''' <summary>
        ''' Same pattern for the Fls setting: the six names "Fls1" to "Fls6" map to the member of
        ''' the same name, and anything else falls back to Fls1.
        ''' </summary>
        Public Function WhatIsMyFoolsCap() As CEnumDefine.FoolsCapType
            Dim ret_value As CEnumDefine.FoolsCapType
            Dim fls_name As String

            fls_name = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
            Select Case fls_name
                Case "Fls1"
                    ret_value = CEnumDefine.FoolsCapType.Fls1
                Case "Fls2"
                    ret_value = CEnumDefine.FoolsCapType.Fls2
                Case "Fls3"
                    ret_value = CEnumDefine.FoolsCapType.Fls3
                Case "Fls4"
                    ret_value = CEnumDefine.FoolsCapType.Fls4
                Case "Fls5"
                    ret_value = CEnumDefine.FoolsCapType.Fls5
                Case "Fls6"
                    ret_value = CEnumDefine.FoolsCapType.Fls6
                Case Else
                    ret_value = CEnumDefine.FoolsCapType.Fls1
            End Select

            Return ret_value
        End Function

        ''' <summary>
        ''' Kept in ascending order so FaxMarketArea_BSearch can halve it. Each code's position is
        ''' cast straight to FaxMarketAreaType, so the enum's values must follow the same order and
        ''' any insertion here has to shift them to match.
        ''' </summary>
        Private FaxMarketAreaTbl As String() = { _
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
        ''' Binary search over FaxMarketAreaTbl that returns the matching index, or -1 for Nothing,
        ''' an empty key or no match. String.Compare here is culture-sensitive and case-sensitive,
        ''' so the table's order must agree with that comparison.
        ''' </summary>
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
            Dim mn As Integer = 0
            Dim mx As Integer = FaxMarketAreaTbl.Length - 1
            Dim m As Integer
            Dim ret As Integer

            If key Is Nothing OrElse key = "" Then Return -1

            Do While (mn <= mx)
                ' CInt rounds halves to even, so the midpoint may land on either side of .5 but
                ' always stays within mn..mx. Example with key "JP": mn=0 and mx=35 give 17.5,
                ' which rounds to 18, and entry 18 is "JP", so the first probe returns 18.
                m = CInt((mx + mn) / 2)
                ret = String.Compare(key, Me.FaxMarketAreaTbl(m))
                If (ret = 0) Then
                    Return m
                End If
                ' A key that sorts after the probe drops the lower half, otherwise the upper half
                ' is dropped, until mn passes mx.
                If (ret > 0) Then
                    mn = m + 1
                Else
                    mx = m - 1
                End If
            Loop

            Return -1
        End Function

        ''' <summary>
        ''' Looks up the primary block's FaxMarketArea code in the table and casts the found index
        ''' to FaxMarketAreaType; an unknown or empty code yields JP.
        ''' </summary>
        Public Function WhatIsMyFaxMarketArea() As CEnumDefine.FaxMarketAreaType
            Dim ret_value As CEnumDefine.FaxMarketAreaType
            Dim devinfo As AdminSetting.DetailInfo.CDeviceGeneralInfo
            Dim n As Integer

            devinfo = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            n = FaxMarketArea_BSearch(devinfo.FaxMarketArea)

            If n <> -1 Then
                ret_value = CType(n, CEnumDefine.FaxMarketAreaType)
            Else
                ret_value = CEnumDefine.FaxMarketAreaType.JP
            End If

            Return ret_value
        End Function

        ''' <summary>
        ''' Returns Copy's result typed as Object, so cloning follows the same member-by-member
        ''' rules.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return (Copy())
        End Function

        ''' <summary>
        ''' Fixed string, the same for every instance whatever its data.
        ''' </summary>
        Public Function Key() As String Implements v2.DataObject.IDevice.Key
            Return "DataObjectV422"
        End Function

        'CountGetter

        Public Function GetAbbrCount() As Integer _
            Implements v2.DataObject.IDevice.GetAbbrCount
            ' Each link from DeviceDataB02 down to the collection is tested with AndAlso, so the
            ' count is read only when every link exists.
            If Not DeviceDataB02 Is Nothing _
                AndAlso Not DeviceDataB02.Address Is Nothing _
                AndAlso Not DeviceDataB02.Address.AbbrCollection Is Nothing Then
                Return DeviceDataB02.Address.AbbrCollection.GetEntryCount()
            End If

            ' Nothing converted to Integer is 0, so a missing link reports zero entries, the same
            ' result as an empty collection.
            Return Nothing
        End Function

        ''' <summary>
        ''' Same guarded read as GetAbbrCount, here for the group collection.
        ''' </summary>
        Public Function GetGroupAbbrCount() As Integer _
            Implements v2.DataObject.IDevice.GetGroupAbbrCount
            If Not DeviceDataB02 Is Nothing _
                AndAlso Not DeviceDataB02.Address Is Nothing _
                AndAlso Not DeviceDataB02.Address.GroupAbbrCollection Is Nothing Then
                Return DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
            End If

            Return Nothing
        End Function


        ''' <summary>
        ''' Same guarded read again, for the program-key collection; 0 when any link is missing.
        ''' </summary>
        Public Function GetProgramKeyCount() As Integer _
            Implements v2.DataObject.IDevice.GetProgramKeyCount
            If Not DeviceDataB02 Is Nothing _
                AndAlso Not DeviceDataB02.Address Is Nothing _
                AndAlso Not DeviceDataB02.Address.ProgramKeyCollection Is Nothing Then
                Return DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()
            End If

            Return Nothing
        End Function
    End Class
End Namespace
