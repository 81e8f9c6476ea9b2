' Holds one device's data for the DataObjectV52 format: six identity strings and six nested data
' objects, all created in the constructor so none starts as Nothing. Copy and Equals go through
' every member in the same order and hand nested objects to their own Copy and Equals. The query
' methods turn strings stored under DeviceData's general info into enum values, with fixed
' fallbacks, and the address-count methods read from DeviceDataB02. CDeviceList is a typed
' collection of devices whose Copy and Equals work element by element through CDevice's. Both
' classes carry an XmlType attribute that puts them in the "DataObject" XML namespace.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV52
    ''' <summary>
    ''' Defines the data of a host
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements IDevice

        ''' <summary>
        ''' The string setters accept Nothing, but Equals and IsGeneric call instance methods on
        ''' these fields, so a Nothing stored here makes those calls throw.
        ''' </summary>
        Private myModelName As String
        ''' <summary>
        ''' Gets or sets the name of the device model
        ''' </summary>
        ''' <value>The name of the device model</value>
        ''' <returns>The name of the device model</returns>
        Public Property ModelName() As String Implements IDevice.ModelName
            Set(ByVal Value As String)
                myModelName = Value
            End Set

            Get
                Return myModelName
            End Get
        End Property

        Private myHostAddress As String
        ''' <summary>
        ''' Gets or sets the address of the device
        ''' </summary>
        ''' <value>The address of the device</value>
        ''' <returns>The address of the device</returns>
        Public Property HostAddress() As String Implements IDevice.HostAddress
            Set(ByVal Value As String)
                myHostAddress = Value
            End Set

            Get
                Return myHostAddress
            End Get
        End Property

        Private myMacAddress As String
        ''' <summary>
        ''' Gets or sets the Mac address of the device
        ''' </summary>
        ''' <value>The Mac address of the device</value>
        ''' <returns>The Mac address of the device</returns>
        Public Property MacAddress() As String Implements IDevice.MacAddress
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set

            Get
                Return myMacAddress
            End Get
        End Property

        Private mySysObjectId As String
        ''' <summary>
        ''' Gets or sets the SysObjectId of the device
        ''' </summary>
        ''' <value>The SysObjectId of the device</value>
        ''' <returns>The SysObjectId of the device</returns>
        Public Property SysObjectId() As String Implements IDevice.SysObjectId
            Set(ByVal Value As String)
                mySysObjectId = Value
            End Set

            Get
                Return mySysObjectId
            End Get
        End Property

        Private mySysName As String
        ''' <summary>
        ''' Gets or sets the System name of the device
        ''' </summary>
        ''' <value>The System name of the device</value>
        ''' <returns>The System name of the device</returns>
        Public Property SysName() As String Implements IDevice.SysName
            Set(ByVal Value As String)
                mySysName = Value
            End Set

            Get
                Return mySysName
            End Get
        End Property

        Private myFWVersion As String
        ''' <summary>
        ''' Gets or sets the firmware version of the device
        ''' </summary>
        ''' <value>The firmware version of the device</value>
        ''' <returns>The firmware version of the device</returns>
        Public Property FWVersion() As String Implements IDevice.FWVersion
            Set(ByVal Value As String)
                myFWVersion = Value
            End Set

            Get
                Return myFWVersion
            End Get
        End Property

        ''' <summary>
        ''' The market area, fax market area and Fls queries all read through this object's
        ''' DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo chain, so replacing it with
        ''' Nothing makes them throw.
        ''' </summary>
        Private myDeviceData As Device.CDeviceData
        ''' <summary>
        ''' Gets or sets Device data
        ''' </summary>
        ''' <value>Device data</value>
        ''' <remarks>This property is backed by an internal member.</remarks>
        Public Property DeviceData() As Device.CDeviceData
            Set(ByVal Value As Device.CDeviceData)
                myDeviceData = Value
            End Set

            Get
                Return myDeviceData
            End Get
        End Property

        Private myDeviceDataB01 As Device.CDeviceData
        ''' <summary>
        ''' Gets or sets Device data
        ''' </summary>
        ''' <value>Device data</value>
        ''' <remarks>This property is backed by an internal member.</remarks>
        Public Property DeviceDataB01() As Device.CDeviceData
            Set(ByVal Value As Device.CDeviceData)
                myDeviceDataB01 = Value
            End Set

            Get
                Return myDeviceDataB01
            End Get
        End Property

        ''' <summary>
        ''' GetAbbrCount, GetGroupAbbrCount and GetProgramKeyCount read their counts from this
        ''' object's Address collections.
        ''' </summary>
        Private myDeviceDataB02 As Device.CDeviceData
        ''' <summary>
        ''' Gets or sets Device data
        ''' </summary>
        ''' <value>Device data</value>
        ''' <remarks>This property is backed by an internal member.</remarks>
        Public Property DeviceDataB02() As Device.CDeviceData
            Set(ByVal Value As Device.CDeviceData)
                myDeviceDataB02 = Value
            End Set

            Get
                Return myDeviceDataB02
            End Get
        End Property

        Private myAdminDeviceInfo As Device.CDeviceAdminInfo
        ''' <summary>
        ''' Gets or sets Admin device info
        ''' </summary>
        ''' <value>Admin device info</value>
        ''' <remarks>This property is backed by an internal member.</remarks>
        Public Property AdminDeviceInfo() As Device.CDeviceAdminInfo
            Set(ByVal Value As Device.CDeviceAdminInfo)
                myAdminDeviceInfo = Value
            End Set

            Get
                Return myAdminDeviceInfo
            End Get
        End Property

        Private myDeviceVersionInf As Device.CDeviceVersionInf
        ''' <summary>
        ''' Gets or sets Device version info.
        ''' </summary>
        Public Property DeviceVersionInf() As Device.CDeviceVersionInf
            Set(ByVal Value As Device.CDeviceVersionInf)
                myDeviceVersionInf = Value
            End Set

            Get
                Return myDeviceVersionInf
            End Get
        End Property


        Private myConstraintsDataList As Device.CConstraintsDataList

        ''' <summary>
        ''' Gets or sets Constraints data list.
        ''' </summary>
        Public Property ConstraintsDataList() As Device.CConstraintsDataList
            Set(ByVal Value As Device.CConstraintsDataList)
                myConstraintsDataList = Value
            End Set

            Get
                Return myConstraintsDataList
            End Get
        End Property

        '''<summary>
        ''' Constructor.
        ''' </summary>
        Public Sub New()
            ' Strings start as "" and every nested object is created here, so Copy and Equals can
            ' dereference each member without null checks. An XmlSerializer also runs this
            ' constructor, so elements missing from the XML keep these defaults.
            Me.myModelName = ""
            Me.myHostAddress = ""
            Me.myMacAddress = ""
            Me.mySysObjectId = ""
            Me.mySysName = ""
            Me.myFWVersion = ""
            myDeviceData = New Device.CDeviceData
            myDeviceDataB01 = New Device.CDeviceData
            myDeviceDataB02 = New Device.CDeviceData
            myAdminDeviceInfo = New Device.CDeviceAdminInfo
            myDeviceVersionInf = New Device.CDeviceVersionInf
            myConstraintsDataList = New Device.CConstraintsDataList

        End Sub
        ''' <summary>
        ''' Creates a copy.
        ''' </summary>
        Public Overloads Function Copy() As CDevice
            ' The new instance first builds its own empty sub-objects. The assignments below then
            ' replace each of them with the source's copy.
            Dim cpyObj As New CDevice
            With cpyObj
                .ModelName = Me.ModelName
                .HostAddress = Me.HostAddress
                .MacAddress = Me.MacAddress
                .SysObjectId = Me.SysObjectId
                .SysName = Me.SysName
                .FWVersion = Me.FWVersion
                ' Each nested member is duplicated through its own Copy method. Strings are
                ' assigned directly because .NET strings are immutable.
                .DeviceData = Me.DeviceData.Copy
                .DeviceDataB01 = Me.DeviceDataB01.Copy
                .DeviceDataB02 = Me.DeviceDataB02.Copy
                .AdminDeviceInfo = Me.AdminDeviceInfo.Copy
                .DeviceVersionInf = Me.DeviceVersionInf.Copy
                .ConstraintsDataList = Me.ConstraintsDataList.Copy
            End With
            Return cpyObj
        End Function

        ''' <summary>
        ''' Compare values.
        ''' </summary>
        Public Shadows Function Equals(ByVal objInfo As CDevice) As Boolean
            ' objInfo must not be Nothing, and this instance's strings must not be Nothing, or the
            ' first access throws. The checks stop at the first mismatch.
            With objInfo
                ' String.Equals compares ordinally and is case-sensitive, so "abc" and "ABC" count
                ' as different model names.
                If Me.ModelName.Equals(.ModelName) = False Then Return False
                If Me.HostAddress.Equals(.HostAddress) = False Then Return False
                If Me.MacAddress.Equals(.MacAddress) = False Then Return False
                If Me.SysObjectId.Equals(.SysObjectId) = False Then Return False
                If Me.SysName.Equals(.SysName) = False Then Return False
                If Me.FWVersion.Equals(.FWVersion) = False Then Return False
                ' Nested members are compared by their own Equals methods, in the same order that
                ' Copy assigns them.
                If Me.DeviceData.Equals(.DeviceData) = False Then Return False
                If Me.DeviceDataB01.Equals(.DeviceDataB01) = False Then Return False
                If Me.DeviceDataB02.Equals(.DeviceDataB02) = False Then Return False
                If Me.AdminDeviceInfo.Equals(.AdminDeviceInfo) = False Then Return False
                If Me.DeviceVersionInf.Equals(.DeviceVersionInf) = False Then Return False
                If Me.ConstraintsDataList.Equals(.ConstraintsDataList) = False Then Return False
            End With
            Return True
        End Function

        Public Function WhatIsMyMarketArea() As Device.Common.CEnumDefine.MarketAreaType
            ' Only the exact, case-sensitive strings "Japan", "NorthAmerica" and "Europe" map to
            ' their own values.
            Dim mrkAreaStr As String = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
            Select Case mrkAreaStr
                Case "Japan"
                    Return Device.Common.CEnumDefine.MarketAreaType.Japan
                Case "NorthAmerica"
                    Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
                Case "Europe"
                    Return Device.Common.CEnumDefine.MarketAreaType.Europe
                ' Every other string, including "", falls back to NorthAmerica.
                Case Else
                    '
                    ' Default is NorthAmerica
                    '
                    Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
            End Select
        End Function

        Public Function WhatIsMyMarketArea2() As Device.Common.CEnumDefine.MarketAreaType2
            ' Reads MarketArea2, a field separate from MarketArea, and maps eight exact strings to
            ' MarketAreaType2 values.
            Dim mrkAreaStr As String = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2
            Select Case mrkAreaStr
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

        Public Function WhatIsMyFoolsCap() As Device.Common.CEnumDefine.FoolsCapType
            ' Maps the Fls string "Fls1" through "Fls6" to the matching FoolsCapType value.
            Dim FoolsCap As String = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
            Select Case FoolsCap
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
                ' Any unmatched string, including "", yields Fls1, the same value that "Fls1"
                ' itself returns.
                Case Else
                    '
                    ' Default is 'Fls1'
                    '
                    Return Device.Common.CEnumDefine.FoolsCapType.Fls1
            End Select
        End Function

        Private Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"
        Public Function IsGeneric() As Boolean
            ' Any SysObjectId that begins with the constant counts as generic, whether or not more
            ' characters follow it. StartsWith throws if the field is Nothing.
            If Me.mySysObjectId.StartsWith(sGenericSysOId) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' The table must stay sorted in the order String.Compare uses, or the binary search below
        ''' misses entries. WhatIsMyFaxMarketArea casts a found index straight to FaxMarketAreaType,
        ''' so entry positions must match that enum's numeric values (for example "JP" at 18, "US"
        ''' at 33).
        ''' </summary>
        Private FaxMarketAreaTbl() As String = New String() {"AR", "AT", "AU", "BE", "BR", "CA", "CH", _
                                                             "CN", "DE", "DK", "ES", "EU", "FI", "FR", _
                                                             "GB", "HK", "IE", "IT", "JP", "KR", "MY", _
                                                             "NL", "NO", "NZ", "OT", "PH", "PL", "PT", _
                                                             "RU", "SA", "SE", "SG", "TW", "US", "VN", _
                                                             "ZA"}
        ''' <summary>
        ''' Returns the table index of key, or -1 when key is Nothing, empty or absent.
        ''' </summary>
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
            Dim idxL As Integer = 0
            Dim idxR As Integer = Me.FaxMarketAreaTbl.Length - 1
            Dim idxC As Integer
            Dim cmpVal As Integer

            '
            ' Check key
            '
            If key Is Nothing OrElse key = "" Then
                ' An empty or missing key skips the search, so the caller takes its fallback.
                Return -1
            End If

            ' The unnumbered midpoint line uses CInt, which rounds .5 to the nearest even number,
            ' so the center can fall one slot right of a truncating midpoint. It still stays
            ' within idxL..idxR. Trace for "US": center 18 "JP", left moves to 19; center 27 "PT",
            ' left moves to 28; center 31.5 rounds to 32 "TW", left moves to 33; center 34 "VN",
            ' right moves to 33; center 33 matches.
            While idxL <= idxR
                '
                ' Check center
                '
                idxC = CInt((idxR + idxL) / 2)
                ' String.Compare here uses the current culture and is case-sensitive, so a
                ' lower-case "jp" does not match "JP".
                cmpVal = String.Compare(key, FaxMarketAreaTbl(idxC))
                If cmpVal = 0 Then
                    '
                    ' Found target element!
                    '
                    Return idxC
                ElseIf cmpVal > 0 Then
                    '
                    ' Narrowing range
                    '
                    idxL = idxC + 1
                Else
                    '
                    ' Narrowing range
                    '
                    idxR = idxC - 1
                End If
            End While
            '
            ' Not found
            '
            Return -1
        End Function

        ''' <summary>
        ''' Looks up the stored FaxMarketArea code in the sorted table and returns the enum value
        ''' whose number equals the table index.
        ''' </summary>
        Public Function WhatIsMyFaxMarketArea() As Device.Common.CEnumDefine.FaxMarketAreaType
            Dim dev As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo = _
                Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim retVal As Integer

            ' Tracing "JP": the first center is (0+35)/2 = 17.5, which CInt rounds to 18, and that
            ' entry is "JP", so 18 is returned.
            retVal = FaxMarketArea_BSearch(dev.FaxMarketArea)
            ' An unknown, empty or Nothing code falls back to JP rather than returning an error
            ' value.
            If retVal <> -1 Then
                '
                ' Fax market area is supported
                '
                Return CType(retVal, Device.Common.CEnumDefine.FaxMarketAreaType)
            Else
                '
                ' Fax market area is not supported
                '
                Return Device.Common.CEnumDefine.FaxMarketAreaType.JP
            End If
        End Function

        ''' <summary>
        ''' Lets callers that hold only the ICloneable interface get the same result as Copy,
        ''' returned as Object.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return Me.Copy
        End Function

        ''' <summary>
        ''' Returns the same constant for every instance, whatever the data holds.
        ''' </summary>
        Public Function Key() As String Implements IDevice.Key
            Return "DataObjectV52"
        End Function

        ''' <summary>
        ''' Returns the number of registered destinations for the personal address book
        ''' </summary>
        ''' <returns>The number of registered destinations for personal address book</returns>
        Public Function GetAbbrCount() As Integer Implements IDevice.GetAbbrCount
            ' Each link in the chain is checked before it is dereferenced. If any link is Nothing,
            ' the If body is skipped and the function returns Integer's default, 0.
            If Nothing IsNot Me.DeviceDataB02 AndAlso _
               Nothing IsNot Me.DeviceDataB02.Address AndAlso _
               Nothing IsNot Me.DeviceDataB02.Address.AbbrCollection Then
                Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount
            End If
        End Function

        ''' <summary>
        ''' Returns the number of registered destinations for the personal group address book
        ''' </summary>
        ''' <returns>The number of registered destinations for personal group address book</returns>
        Public Function GetGroupAbbrCount() As Integer Implements IDevice.GetGroupAbbrCount
            ' Uses the same null-guarded chain as GetAbbrCount but reads GroupAbbrCollection; a
            ' missing link yields 0.
            If Nothing IsNot Me.DeviceDataB02 AndAlso _
               Nothing IsNot Me.DeviceDataB02.Address AndAlso _
               Nothing IsNot Me.DeviceDataB02.Address.GroupAbbrCollection Then
                Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount
            End If
        End Function

        ''' <summary>
        ''' Returns the number of registered destinations for the personal Programme One-Touch
        ''' </summary>
        ''' <returns>The number of registered destinations for personal Programme One-Touch</returns>
        Public Function GetProgramKeyCount() As Integer Implements IDevice.GetProgramKeyCount
            ' Uses the same null-guarded chain but reads ProgramKeyCollection; a missing link
            ' yields 0.
            If Nothing IsNot Me.DeviceDataB02 AndAlso _
               Nothing IsNot Me.DeviceDataB02.Address AndAlso _
               Nothing IsNot Me.DeviceDataB02.Address.ProgramKeyCollection Then
                Return Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount
            End If
        End Function
    End Class


    ''' <summary>
    ''' Typed list of CDevice built on CollectionBase. Add, Insert and Remove act on the base
    ''' class's inner list, which also keeps Count.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits Collections.CollectionBase

#Region "public functions"
        Public Sub New()
        End Sub
        ''' <summary>
        ''' The getter casts the stored element back to CDevice; an index outside 0..Count-1 throws
        ''' from the underlying list.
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
        ''' Returns the position at which the device was added.
        ''' </summary>
        Public Function Add(ByVal value As CDevice) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains rely on the list's own element matching, not on the
        ''' shadowing CDevice.Equals(CDevice) overload.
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
        ''' Each element is copied through CDevice.Copy, so the new list holds new CDevice instances
        ''' in the same order. A Nothing element would throw.
        ''' </summary>
        Public Function Copy() As CDeviceList
            Dim cpyObj As New CDeviceList
            Dim i As Integer
            For i = 0 To Count - 1
                cpyObj.Add(Me.Item(i).Copy)
            Next

            Return cpyObj
        End Function

        ''' <summary>
        ''' Two lists are equal only if they have the same length and each pair of elements at the
        ''' same index matches through CDevice.Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceList) As Boolean
            If objInfo Is Nothing Then Return False
            ' Comparing counts first avoids indexing past the end of the shorter list.
            If objInfo.Count <> Count Then Return False

            Dim i As Integer
            For i = 0 To Count - 1
                ' The call runs on the other list's element and passes this list's element, so a
                ' Nothing element on either side throws.
                If objInfo(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function

#End Region

    End Class

End Namespace
