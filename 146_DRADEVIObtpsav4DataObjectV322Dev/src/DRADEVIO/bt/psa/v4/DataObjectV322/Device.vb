' Holds one device's identity strings together with several nested data blocks (main device data,
' B01, B02, admin info, version info, constraints), and deep-copies and compares them member by
' member. The WhatIsMy* methods read string codes from the main DeviceData block's admin setting
' general info. They turn those codes into enum values and fall back to a default when a code is
' not recognised. The IDevice members expose Clone through Copy, a fixed key, and entry counts
' taken from DeviceDataB02's address collections. CDeviceList is a typed collection of devices
' whose Copy and Equals delegate element by element to CDevice.Copy and CDevice.Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
#Region "Imports declaration"

Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.DetailInfo
#End Region


Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV322

    ''' <summary>
    ''' Places the serialized XML type in the "DataObject" namespace, so XmlSerializer output and
    ''' input for this class use that namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements DRADEVIO.bt.psa.v2.DataObject.IDevice

#Region "Member Variable"
        ''' <summary>
        ''' These strings start as "" in the constructor. Equals calls String.Equals on each of
        ''' them, so they must not be Nothing when two devices are compared.
        ''' </summary>
        Private myModelName As String
        Private myHostAddress As String
        Private myMacAddress As String
        Private mySysObjectId As String
        Private mySysName As String
        Private myFWVersion As String
        ''' <summary>
        ''' The market area, fools cap and fax market area lookups read only this main block. The
        ''' address counts read DeviceDataB02. DeviceDataB01 is only copied and compared here.
        ''' </summary>
        Private myDeviceData As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
        Private myDeviceDataB01 As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
        Private myDeviceDataB02 As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
        Private myAdminDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceAdminInfo
        Private myDeviceVersionInf As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceVersionInf
        Private myConstraintsDataList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CConstraintsDataList
#End Region

#Region "Readonly member variable"
        ''' <summary>
        ''' Must stay sorted in the order String.Compare gives, because FaxMarketArea_BSearch halves
        ''' the range on that ordering. The position found is cast straight to FaxMarketAreaType, so
        ''' position N becomes enum value N. Inserting or reordering a code shifts the value of
        ''' every later code (33 codes, positions 0 to 32).
        ''' </summary>
        Private ReadOnly FaxMarketAreaTbl() As String = _
        {"AR", _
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
        "PL", _
        "PT", _
        "SA", _
        "SE", _
        "SG", _
        "TW", _
        "US", _
        "ZA"}
#End Region

#Region "Property holders"
        Public Property ModelName() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.ModelName
            Get
                Return Me.myModelName
            End Get
            Set(ByVal Value As String)
                Me.myModelName = Value
            End Set
        End Property

        Public Property HostAddress() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.HostAddress
            Get
                Return Me.myHostAddress
            End Get
            Set(ByVal Value As String)
                Me.myHostAddress = Value
            End Set
        End Property

        Public Property MacAddress() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.MacAddress
            Get
                Return Me.myMacAddress
            End Get
            Set(ByVal Value As String)
                Me.myMacAddress = Value
            End Set
        End Property

        Public Property SysObjectId() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.SysObjectId
            Get
                Return Me.mySysObjectId
            End Get
            Set(ByVal Value As String)
                Me.mySysObjectId = Value
            End Set
        End Property

        Public Property SysName() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.SysName
            Get
                Return Me.mySysName
            End Get
            Set(ByVal Value As String)
                Me.mySysName = Value
            End Set
        End Property

        Public Property FWVersion() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.FWVersion
            Get
                Return Me.myFWVersion
            End Get
            Set(ByVal Value As String)
                Me.myFWVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter accepts Nothing. Copy, Equals and the WhatIsMy* methods dereference this
        ''' block without checks, so they would throw NullReferenceException after such an
        ''' assignment.
        ''' </summary>
        Public Property DeviceData() As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
            Get
                Return Me.myDeviceData
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData)
                Me.myDeviceData = Value
            End Set
        End Property

        Public Property DeviceDataB01() As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
            Get
                Return Me.myDeviceDataB01
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData)
                Me.myDeviceDataB01 = Value
            End Set
        End Property

        Public Property DeviceDataB02() As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
            Get
                Return Me.myDeviceDataB02
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData)
                Me.myDeviceDataB02 = Value
            End Set
        End Property

        Public Property AdminDeviceInfo() As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceAdminInfo
            Get
                Return Me.myAdminDeviceInfo
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceAdminInfo)
                Me.myAdminDeviceInfo = Value
            End Set
        End Property

        Public Property DeviceVersionInf() As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceVersionInf
            Get
                Return Me.myDeviceVersionInf
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceVersionInf)
                Me.myDeviceVersionInf = Value
            End Set
        End Property

        Public Property ConstraintsDataList() As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CConstraintsDataList
            Get
                Return Me.myConstraintsDataList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CConstraintsDataList)
                Me.myConstraintsDataList = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Every string is set to "" and every nested object is created here, so a new instance can
        ''' be copied, compared or queried without null checks.
        ''' </summary>
        Public Sub New()
            Me.myModelName = ""
            Me.myHostAddress = ""
            Me.myMacAddress = ""
            Me.mySysObjectId = ""
            Me.mySysName = ""
            Me.myFWVersion = ""
            Me.myDeviceData = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData()
            Me.myDeviceDataB01 = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData()
            Me.myDeviceDataB02 = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData()
            Me.myAdminDeviceInfo = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceAdminInfo()
            Me.myDeviceVersionInf = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceVersionInf()
            Me.myConstraintsDataList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.CConstraintsDataList()
        End Sub
#End Region

#Region "Function"
        ''' <summary>
        ''' Produces a deep copy. Strings are assigned directly, which is enough because .NET
        ''' strings are immutable. Each nested object is duplicated through its own Copy, so editing
        ''' the copy's data blocks never changes this instance.
        ''' </summary>
        Public Function Copy() As CDevice
            Dim objReturn As New CDevice()
            With objReturn
                .ModelName = Me.ModelName
                .HostAddress = Me.HostAddress
                .MacAddress = Me.MacAddress
                .SysObjectId = Me.SysObjectId
                .SysName = Me.SysName
                .FWVersion = Me.FWVersion
                .DeviceData = Me.DeviceData.Copy()
                .DeviceDataB01 = Me.DeviceDataB01.Copy()
                .DeviceDataB02 = Me.DeviceDataB02.Copy()
                .AdminDeviceInfo = Me.AdminDeviceInfo.Copy()
                .DeviceVersionInf = Me.DeviceVersionInf.Copy()
                .ConstraintsDataList = Me.ConstraintsDataList.Copy()
            End With
            Return (objReturn)
        End Function

        ''' <summary>
        ''' Compares members in a fixed order and returns False at the first difference. String
        ''' members use String.Equals, which is ordinal and case-sensitive. objInfo must not be
        ''' Nothing, since its members are read directly. This is an overload, not an override, so
        ''' collection lookups that use Object.Equals do not call it.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDevice) As Boolean
            With objInfo
                If (Not Me.ModelName.Equals(.ModelName)) Then
                    Return (False)
                End If
                If (Not Me.HostAddress.Equals(.HostAddress)) Then
                    Return (False)
                End If
                If (Not Me.MacAddress.Equals(.MacAddress)) Then
                    Return (False)
                End If
                If (Not Me.SysObjectId.Equals(.SysObjectId)) Then
                    Return (False)
                End If
                If (Not Me.SysName.Equals(.SysName)) Then
                    Return (False)
                End If
                If (Not Me.FWVersion.Equals(.FWVersion)) Then
                    Return (False)
                End If
                If (Not Me.DeviceData.Equals(.DeviceData)) Then
                    Return (False)
                End If
                If (Not Me.DeviceDataB01.Equals(.DeviceDataB01)) Then
                    Return (False)
                End If
                If (Not Me.DeviceDataB02.Equals(.DeviceDataB02)) Then
                    Return (False)
                End If
                If (Not Me.AdminDeviceInfo.Equals(.AdminDeviceInfo)) Then
                    Return (False)
                End If
                If (Not Me.DeviceVersionInf.Equals(.DeviceVersionInf)) Then
                    Return (False)
                End If
                If (Not Me.ConstraintsDataList.Equals(.ConstraintsDataList)) Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function

        ''' <summary>
        ''' Get information of device market area from admin setting 
        ''' </summary>
        Public Function WhatIsMyMarketArea() As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.MarketAreaType

            ' Only the exact strings "Japan", "NorthAmerica" and "Europe" map to their own values.
            ' Any other value, including "" or "Asia", falls through to the NorthAmerica default
            ' below.
            Dim MarketArea As String

            MarketArea = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
            If MarketArea = "Japan" Then
                Return (DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.MarketAreaType.Japan)

            ElseIf MarketArea = "NorthAmerica" Then
                Return (DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.MarketAreaType.NorthAmerica)

            ElseIf MarketArea = "Europe" Then
                Return (DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.MarketAreaType.Europe)

            End If

            ' Default setting
            Return (DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.MarketAreaType.NorthAmerica)

        End Function

        ''' <summary>
        ''' Get information of device fool caps from admin setting 
        ''' </summary>
        Public Function WhatIsMyFoolsCap() As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.FoolsCapType

            ' Only the exact codes "Fls1" to "Fls6" are matched. Anything else, such as "" or
            ' "Fls7", returns the Fls1 default below.
            Dim FoolsCapType As String = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls

            If FoolsCapType = "Fls1" Then
                Return (DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.FoolsCapType.Fls1)

            ElseIf FoolsCapType = "Fls2" Then
                Return (DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.FoolsCapType.Fls2)

            ElseIf FoolsCapType = "Fls3" Then
                Return (DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.FoolsCapType.Fls3)

            ElseIf FoolsCapType = "Fls4" Then
                Return (DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.FoolsCapType.Fls4)

            ElseIf FoolsCapType = "Fls5" Then
                Return (DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.FoolsCapType.Fls5)

            ElseIf FoolsCapType = "Fls6" Then
                Return (DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.FoolsCapType.Fls6)

            End If

            ' Default setting
            Return (DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.FoolsCapType.Fls1)

        End Function

        ''' <summary>
        ''' Binary search over FaxMarketAreaTbl, with alt as the low bound and ahi as the high
        ''' bound. It returns the matching position, or -1 for Nothing, "" or an unknown code. Trace
        ''' for "JP": index 16 "IE" is lower, so alt becomes 17; index 24 "OT" is higher, so ahi
        ''' becomes 23; index 20 "MY" is higher, so ahi becomes 19; index 18 "JP" matches and 18 is
        ''' returned.
        ''' </summary>
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
            Dim alt As Integer = 0
            Dim ahi As Integer = Me.FaxMarketAreaTbl.Length - 1
            Dim index As Integer
            Dim ret As Integer
            If (key Is Nothing) OrElse (key = "") Then
                Return (-1)
            End If
            Do While (alt <= ahi)
                ' CType rounds the Double to the nearest even integer. For example, (17+32)/2 =
                ' 24.5 becomes 24 and 17.5 becomes 18. The midpoint still always lies between alt
                ' and ahi, so the loop shrinks the range each pass and ends.
                index = CType((CDbl((ahi + alt)) / 2), Integer)
                ' String.Compare here is culture-sensitive and case-sensitive, so a lowercase key
                ' such as "jp" never matches "JP" and yields -1.
                ret = String.Compare(key, Me.FaxMarketAreaTbl(index))
                If (ret = 0) Then
                    Return (index)
                End If
                If (ret > 0) Then
                    alt = (index + 1)
                Else
                    ahi = (index - 1)
                End If
            Loop
            Return (-1)
        End Function

        ''' <summary>
        ''' Converts the general info's fax market area code into FaxMarketAreaType through the
        ''' table position. For example, "US" at position 31 returns enum value 31.
        ''' </summary>
        Public Function WhatIsMyFaxMarketArea() As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.FaxMarketAreaType

            Dim er As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim index As Integer = Me.FaxMarketArea_BSearch(er.FaxMarketArea)
            If (index <> -1) Then
                Return (CType(index, DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.FaxMarketAreaType))
            End If
            ' Unknown, empty or Nothing codes all default to JP.
            Return (DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.FaxMarketAreaType.JP)

        End Function
#End Region

#Region "Implements IDevice"
        ''' <summary>
        ''' Satisfies the interface's Object-typed Clone by returning the deep copy from Copy, so
        ''' callers get independent nested data.
        ''' </summary>
        Public Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.Clone
            Return (Me.Copy())
        End Function

        ''' <summary>
        ''' Returns the same constant for every instance, identifying this data object format rather
        ''' than a particular device.
        ''' </summary>
        Public Function Key() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.Key
            Return ("DataObjectV322")
        End Function

        ''' <summary>
        ''' Walks DeviceDataB02, then Address, then AbbrCollection. If any link is Nothing, the
        ''' function reaches End Function without a Return, so VB returns the Integer default 0.
        ''' </summary>
        Public Function GetAbbrCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetAbbrCount
            If (Me.DeviceDataB02 IsNot Nothing) Then
                If (Me.DeviceDataB02.Address IsNot Nothing) Then
                    If (Me.DeviceDataB02.Address.AbbrCollection IsNot Nothing) Then
                        Return (Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount())
                    End If
                End If
            End If
        End Function

        ''' <summary>
        ''' Same null-guarded walk as GetAbbrCount, but over GroupAbbrCollection; a missing link
        ''' yields 0.
        ''' </summary>
        Public Function GetGroupAbbrCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetGroupAbbrCount
            If (Me.DeviceDataB02 IsNot Nothing) Then
                If (Me.DeviceDataB02.Address IsNot Nothing) Then
                    If (Me.DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing) Then
                        Return (Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount())
                    End If
                End If
            End If
        End Function

        ''' <summary>
        ''' Same pattern over ProgramKeyCollection, returning 0 when DeviceDataB02, its Address or
        ''' the collection is Nothing.
        ''' </summary>
        Public Function GetProgramKeyCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetProgramKeyCount
            If (Me.DeviceDataB02 IsNot Nothing) Then
                If (Me.DeviceDataB02.Address IsNot Nothing) Then
                    If (Me.DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing) Then
                        Return (Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount())
                    End If
                End If
            End If
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Typed wrapper over CollectionBase: every member forwards to the inner List and casts or
    ''' accepts CDevice, so callers avoid handling Object.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits CollectionBase

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Implement"
        ''' <summary>
        ''' Reads cast the stored Object back to CDevice. An index outside 0 to Count-1 raises the
        ''' inner list's ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                Return (CType(Me.List(index), CDevice))
            End Get
            Set(ByVal Value As CDevice)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position at which the device was appended.
        ''' </summary>
        Public Function Add(ByVal value As CDevice) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove rely on Object.Equals, which CDevice does not override.
        ''' They therefore match by reference, so a Copy of a stored device is not found even when
        ''' CDevice.Equals would call the two equal.
        ''' </summary>
        Public Function IndexOf(ByVal value As CDevice) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CDevice)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CDevice) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Builds a new list by deep-copying each device in index order, so the result keeps the
        ''' same order and shares no device objects with this list.
        ''' </summary>
        Public Function Copy() As CDeviceList
            Dim lstReturn As New CDeviceList()
            Dim intIndex As Integer
            With lstReturn
                For intIndex = 0 To (Me.Count - 1)
                    .Add((Me.Item(intIndex).Copy()))
                Next
            End With
            Return (lstReturn)
        End Function

        ''' <summary>
        ''' Returns False for Nothing or for a different count, then compares devices position by
        ''' position with CDevice.Equals. The same devices in a different order therefore count as
        ''' unequal, and an empty list equals another empty list.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceList) As Boolean
            If (objInfo Is Nothing) Then
                Return (False)
            End If

            If (objInfo.Count <> Me.Count) Then
                Return (False)
            End If

            Dim intIndex As Integer
            For intIndex = 0 To (Me.Count - 1)
                If (Not objInfo.Item(intIndex).Equals(Me.Item(intIndex))) Then
                    Return (False)
                End If
            Next

            Return (True)
        End Function
#End Region

    End Class

End Namespace
