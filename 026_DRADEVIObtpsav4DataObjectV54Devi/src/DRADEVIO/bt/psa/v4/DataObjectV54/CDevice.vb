' Holds one device's identity strings and its nested data objects, and answers questions about
' that device from them. Assigning SysObjectId runs chkMono, which sets the mono flag by testing
' the OID against a pattern table; the constructor fills every field, so the default flag stays
' True until a non-empty OID is assigned. The market-area, fax and Fls lookups read codes from
' DeviceData's general info and map them to enums, with a fallback for unknown codes. Copy and
' Equals walk every field, passing nested objects to their own Copy and Equals. CDeviceList is a
' typed collection whose Copy and Equals work element by element.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV54

    ''' <summary>
    ''' Class Device
    ''' </summary>
    <XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements v2.DataObject.IDevice, ICloneable

#Region "Private Member variables"
        Private myModelName As String
        Private myHostAddress As String
        Private myMacAddress As String
        Private mySysObjectId As String
        Private mySysName As String
        Private myFWVersion As String
        ''' <summary>
        ''' Source of the codes read by the market-area, fax-area and Fls lookups; those functions
        ''' walk its DeviceAdminSetting chain with no Nothing checks, so it must stay assigned.
        ''' </summary>
        Private myDeviceData As Device.CDeviceData
        Private myDeviceDataB01 As Device.CDeviceData
        ''' <summary>
        ''' Its Address collections are what GetAbbrCount, GetGroupAbbrCount and GetProgramKeyCount
        ''' report on.
        ''' </summary>
        Private myDeviceDataB02 As Device.CDeviceData
        'v1.2 New Add Following 2 Class
        Private myAdminDeviceInfo As Device.CDeviceAdminInfo
        Private myDeviceVersionInf As Device.CDeviceVersionInf
        Private myConstraintsDataList As Device.CConstraintsDataList
#End Region

        ''' <summary>
        ''' IsGeneric compares against this as a prefix, not for equality, so any longer OID that
        ''' starts with it also counts.
        ''' </summary>
        Private Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"
        ''' <summary>
        ''' Must stay sorted in ascending String.Compare order because FaxMarketArea_BSearch halves
        ''' the range on that order. A code's position is cast straight to FaxMarketAreaType, so
        ''' entries must line up with the enum; inserting a code shifts the value of every code
        ''' after it.
        ''' </summary>
        Private FaxMarketAreaTbl() As String = {"AR", "AT", "AU", "BE", _
                                                "BR", "CA", "CH", "CN", _
                                                "DE", "DK", "ES", "EU", _
                                                "FI", "FR", "GB", "HK", _
                                                "IE", "IT", "JP", "KR", _
                                                "MY", "NL", "NO", "NZ", _
                                                "OT", "PH", "PL", "PT", _
                                                "RU", "SA", "SE", "SG", _
                                                "TW", "US", "VN", "ZA"}


#Region "Define"

        ''' <summary>
        ''' Model Name
        ''' </summary>
        Public Property ModelName() As String Implements v2.DataObject.IDevice.ModelName
            Get
                Return myModelName
            End Get
            Set(ByVal Value As String)
                myModelName = Value
            End Set
        End Property

        ''' <summary>
        ''' Host Address
        ''' </summary>
        Public Property HostAddress() As String Implements v2.DataObject.IDevice.HostAddress
            Get
                Return myHostAddress
            End Get
            Set(ByVal Value As String)
                myHostAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' Mac Address
        ''' </summary>
        Public Property MacAddress() As String Implements v2.DataObject.IDevice.MacAddress
            Get
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' SysObjectID
        ''' </summary>
        Public Property SysObjectId() As String Implements v2.DataObject.IDevice.SysObjectId
            Get
                Return mySysObjectId
            End Get
            Set(ByVal Value As String)
                ' The mono flag is derived here on every assignment, including those made by Copy
                ' and by XmlSerializer when it fills the property. This call runs before the field
                ' is stored, so the flag is computed from the new value.
                chkMono(Value)
                mySysObjectId = Value
            End Set
        End Property

        ''' <summary>
        ''' SysName
        ''' </summary>
        Public Property SysName() As String Implements v2.DataObject.IDevice.SysName
            Get
                Return mySysName
            End Get
            Set(ByVal Value As String)
                mySysName = Value
            End Set
        End Property

        ''' <summary>
        ''' FW Version
        ''' </summary>
        Public Property FWVersion() As String Implements v2.DataObject.IDevice.FWVersion
            Get
                Return myFWVersion
            End Get
            Set(ByVal Value As String)
                myFWVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' Device Data
        ''' </summary>
        Public Property DeviceData() As Device.CDeviceData
            Get
                Return myDeviceData
            End Get
            Set(ByVal Value As Device.CDeviceData)
                myDeviceData = Value
            End Set
        End Property

        ''' <summary>
        ''' Device Data B01
        ''' </summary>
        Public Property DeviceDataB01() As Device.CDeviceData
            Get
                Return myDeviceDataB01
            End Get
            Set(ByVal Value As Device.CDeviceData)
                myDeviceDataB01 = Value
            End Set
        End Property

        ''' <summary>
        ''' Device Data B02
        ''' </summary>
        Public Property DeviceDataB02() As Device.CDeviceData
            Get
                Return myDeviceDataB02
            End Get
            Set(ByVal Value As Device.CDeviceData)
                myDeviceDataB02 = Value
            End Set
        End Property
        'v1.2 New property Add Following 1 class
        ''' <summary>
        ''' AdminDeviceInfo
        ''' </summary>
        Public Property AdminDeviceInfo() As Device.CDeviceAdminInfo
            Get
                Return myAdminDeviceInfo
            End Get
            Set(ByVal Value As Device.CDeviceAdminInfo)
                myAdminDeviceInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' DeviceVersionInf Data
        ''' </summary>
        Public Property DeviceVersionInf() As Device.CDeviceVersionInf
            Get
                Return myDeviceVersionInf
            End Get
            Set(ByVal Value As Device.CDeviceVersionInf)
                myDeviceVersionInf = Value
            End Set
        End Property


        ''' <summary>
        ''' ConstraintsDataList Data
        ''' </summary>
        Public Property ConstraintsDataList() As Device.CConstraintsDataList
            Get
                Return myConstraintsDataList
            End Get
            Set(ByVal Value As Device.CConstraintsDataList)
                myConstraintsDataList = Value
            End Set
        End Property

#End Region

#Region "Create instance"
        ''' <summary>
        ''' Every string starts empty and every nested object is created, so Copy, Equals and the
        ''' lookups can dereference fields on a fresh instance. The fields are set directly, so
        ''' chkMono does not run and IsMonoMachine keeps its default True.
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

            'v1.2 Following added
            myAdminDeviceInfo = New Device.CDeviceAdminInfo
            myDeviceVersionInf = New Device.CDeviceVersionInf
            myConstraintsDataList = New Device.CConstraintsDataList

        End Sub
#End Region


        ''' <summary>
        ''' Instance Copy
        ''' </summary>
        Public Function Copy() As CDevice

            ' Builds a new device and copies each field. Strings are assigned as they are, and
            ' each nested object is duplicated through its own Copy.
            Dim tmpDevice As New CDevice


            With tmpDevice
                .ModelName = ModelName
                .HostAddress = HostAddress
                .MacAddress = MacAddress
                ' Assigned through the property, so the copy's mono flag is computed again from
                ' this OID by chkMono rather than copied.
                .SysObjectId = SysObjectId
                .SysName = SysName
                .FWVersion = FWVersion
                .DeviceData = DeviceData.Copy
                .DeviceDataB01 = DeviceDataB01.Copy
                .DeviceDataB02 = DeviceDataB02.Copy
                'v1.2 Following added
                .AdminDeviceInfo = AdminDeviceInfo.Copy
                .DeviceVersionInf = DeviceVersionInf.Copy
                .ConstraintsDataList = ConstraintsDataList.Copy

            End With
            Return tmpDevice

        End Function

        ''' <summary>
        ''' Instance equals
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDevice) As Boolean

            ' objInfo must not be Nothing, because its members are read at once. String fields are
            ' compared with String.Equals, and nested objects use their own Equals. The first
            ' difference returns False.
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
                If Me.DeviceData.Equals(.DeviceData) = False Then
                    Return False
                End If
                If Me.DeviceDataB01.Equals(.DeviceDataB01) = False Then
                    Return False
                End If
                If Me.DeviceDataB02.Equals(.DeviceDataB02) = False Then
                    Return False
                End If
                'v1.2 Following added
                If Me.AdminDeviceInfo.Equals(.AdminDeviceInfo) = False Then
                    Return False
                End If
                If Me.DeviceVersionInf.Equals(.DeviceVersionInf) = False Then
                    Return False
                End If
                If Me.ConstraintsDataList.Equals(.ConstraintsDataList) = False Then
                    Return False
                End If
            End With

            Return True

        End Function


        ''' <summary>
        ''' Judgment if it is Generic UserServer.
        ''' </summary>
        Public Function IsGeneric() As Boolean

            ' Example: an OID equal to the prefix constant, or one that continues it with more
            ' arcs, returns True. Anything else returns False.
            If mySysObjectId.StartsWith(sGenericSysOId) Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' Binary search over FaxMarketAreaTbl that returns the index of an exact match, or -1.
        ''' Nothing or empty returns -1 before searching.
        ''' </summary>
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
            Dim Lo As Integer = 0
            Dim Hi As Integer = FaxMarketAreaTbl.Length - 1
            If key Is Nothing OrElse key = "" Then
                Return (-1)
            End If

            Dim m As Integer
            Dim cmpRes As Integer
            While Lo <= Hi
                ' The midpoint is computed by floating division and converted with CType, which
                ' rounds halves to even. For the 36 codes, Lo=0 and Hi=35 give 17.5, which becomes
                ' 18 ("JP"), so "JP" is found on the first probe.
                m = CType(((Hi + Lo) / 2), Integer)
                ' A positive result means key sorts after the middle entry, so the lower bound
                ' moves up. Otherwise the upper bound moves down. The loop ends when the bounds
                ' cross.
                cmpRes = String.Compare(key, FaxMarketAreaTbl(m))
                If cmpRes = 0 Then
                    Return m
                End If
                If cmpRes > 0 Then
                    Lo = m + 1
                Else
                    Hi = m - 1
                End If
            End While
            Return (-1)
        End Function

        ''' <summary>
        ''' Judgment of FaxMarketArea Supported:
        ''' </summary>
        ''' <returns>Enum value. If not supported , return value is Enum default(JP). </returns>
        Public Function WhatIsMyFaxMarketArea() As Device.Common.CEnumDefine.FaxMarketAreaType
            Dim arrayIndex As Integer
            Dim info As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
            ' Read through the whole DeviceAdminSetting chain; any Nothing along it throws here.
            info = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            arrayIndex = FaxMarketArea_BSearch(info.FaxMarketArea)
            If arrayIndex <> -1 Then
                ' The table index becomes the enum value, for example index 18 for "JP".
                Return CType(arrayIndex, Device.Common.CEnumDefine.FaxMarketAreaType)
            End If

            ' Used for codes not in the table, and for Nothing or empty, as the summary states.
            Return Device.Common.CEnumDefine.FaxMarketAreaType.JP
        End Function

        ''' <summary>
        ''' Judgment of MarketArea Supported:
        ''' </summary>
        Public Function WhatIsMyMarketArea() As Device.Common.CEnumDefine.MarketAreaType

            ' Only the exact strings listed map to their own values.
            Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
                Case "Japan"
                    Return Device.Common.CEnumDefine.MarketAreaType.Japan
                Case "NorthAmerica"
                    Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
                Case "Europe"
                    Return Device.Common.CEnumDefine.MarketAreaType.Europe
                    'NOTE: empty space(Default) is for Other Market.
                Case Else
                    ' Any other value, including an empty string, is reported as NorthAmerica.
                    Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
            End Select

        End Function
        ''' <summary>
        ''' Judgment of MarketArea2 Supported:
        ''' </summary>
        Public Function WhatIsMyMarketArea2() As Device.Common.CEnumDefine.MarketAreaType2
            ' Reads MarketArea2 from the same general-info chain as WhatIsMyMarketArea, and adds
            ' the Others1 to Others5 values.
            Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2
                Case "Japan"
                    Return Device.Common.CEnumDefine.MarketAreaType2.Japan
                Case "NorthAmerica"
                    Return Device.Common.CEnumDefine.MarketAreaType2.NorthAmerica
                Case "Europe"
                    Return Device.Common.CEnumDefine.MarketAreaType2.Europe
                    'NOTE: empty space(Default) is for Other Market.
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
                Case Else
            End Select
        End Function

        ''' <summary>
        ''' Judgment of FoolsCap Supported:
        ''' </summary>
        Public Function WhatIsMyFoolsCap() As Device.Common.CEnumDefine.FoolsCapType

            ' Maps the exact strings "Fls1" to "Fls6" to the matching FoolsCapType. Anything else,
            ' including empty, falls back to Fls1.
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
        ''' ICloneable entry point; it returns the same copy that Copy builds, typed as Object.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Copy()
        End Function

        ''' <summary>
        ''' Key
        ''' </summary>
        Public Function Key() As String Implements v2.DataObject.IDevice.Key
            ' Constant key returned through IDevice for every instance of this type, whatever its
            ' data.
            Return "DataObjectV54"
        End Function

#Region "Count Functions"

        ''' <summary>
        ''' Abbreviations Count
        ''' </summary>
        Public Function GetAbbrCount() As Integer _
            Implements v2.DataObject.IDevice.GetAbbrCount
            ' Each link is checked before the next is read. If any link is Nothing, no Return runs
            ' and the function yields 0, the Integer default.
            If Not Me.DeviceDataB02 Is Nothing AndAlso _
               Not Me.DeviceDataB02.Address Is Nothing AndAlso _
               Not Me.DeviceDataB02.Address.AbbrCollection Is Nothing Then
                Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount()
            End If
        End Function

        ''' <summary>
        ''' Group Abbreviations Count
        ''' </summary>
        Public Function GetGroupAbbrCount() As Integer _
            Implements v2.DataObject.IDevice.GetGroupAbbrCount
            ' Same guarded chain as GetAbbrCount, here counting GroupAbbrCollection.
            If Not Me.DeviceDataB02 Is Nothing AndAlso _
               Not Me.DeviceDataB02.Address Is Nothing AndAlso _
               Not Me.DeviceDataB02.Address.GroupAbbrCollection Is Nothing Then
                Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
            End If
        End Function

        ''' <summary>
        ''' Programmable Keys Count
        ''' </summary>
        Public Function GetProgramKeyCount() As Integer _
            Implements v2.DataObject.IDevice.GetProgramKeyCount
            ' Same guarded chain, here counting ProgramKeyCollection.
            If Not Me.DeviceDataB02 Is Nothing AndAlso _
               Not Me.DeviceDataB02.Address Is Nothing AndAlso _
               Not Me.DeviceDataB02.Address.ProgramKeyCollection Is Nothing Then
                Return Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()
            End If
        End Function

#End Region

#Region "Mono Machine"
        ''' <summary>
        ''' Starts True and changes only when chkMono gets a non-empty OID. It is not serialized, so
        ''' it is rebuilt from SysObjectId.
        ''' </summary>
        Private myMonoMachine As Boolean = True

        ''' <summary>
        ''' Each entry is used as a regular expression, not as a plain string. chkMono anchors it at
        ''' both ends, and the trailing .* accepts any remainder after the listed arcs.
        ''' </summary>
        Private mySysOidTblIsZeusBK() As String = New String() { _
            "1.3.6.1.4.1.18334.1.1.1.2.1.101.2.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.101.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.102.2.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.102.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.108.2.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.108.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.109.2.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.109.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.110.2.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.110.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.111.2.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.111.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.112.2.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.112.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.101.2.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.101.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.102.2.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.102.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.108.2.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.108.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.109.2.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.109.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.110.2.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.110.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.111.2.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.111.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.112.2.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.112.3.*"}


        ''' <summary>
        ''' Nothing or empty leaves the flag unchanged. Otherwise the flag becomes True only if the
        ''' OID matches one of the table patterns, and False if it matches none. It is public, so
        ''' callers can run it directly, but SysObjectId is not updated.
        ''' </summary>
        Public Sub chkMono(ByVal sOid As String)
            If Not sOid Is Nothing AndAlso sOid.Length > 0 Then
                Dim isMono As Boolean = False
                Try
                    Dim idx As Integer
                    For idx = 0 To mySysOidTblIsZeusBK.Length - 1
                        ' Example: an OID equal to the first pattern's text before .*, followed by
                        ' more arcs, matches, and the loop stops at the first hit.
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + mySysOidTblIsZeusBK(idx) + "$") Then
                            isMono = True
                        End If
                        If isMono Then
                            Exit For
                        End If
                    Next idx
                    ' Reached only if the loop finishes; an exception skips this line and leaves
                    ' the previous flag.
                    myMonoMachine = isMono
                Catch ex As Exception
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Excluded from XML because it is derived: deserializing SysObjectId runs chkMono again
        ''' through the setter.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property IsMonoMachine() As Boolean
            Get
                Return myMonoMachine
            End Get
        End Property
#End Region

    End Class

    ''' <summary>
    ''' Typed wrapper over CollectionBase's untyped List for CDevice items; the methods below cast
    ''' to and from CDevice.
    ''' </summary>
    <XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                ' The cast assumes only CDevice instances were stored through this wrapper.
                Return CType(List(index), CDevice)
            End Get
            Set(ByVal Value As CDevice)
                List(index) = Value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Returns the index at which the device was stored.
        ''' </summary>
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
            Return List.Contains(value)
        End Function

        Public Function Copy() As CDeviceList

            Dim tmpDevice As New CDeviceList
            Dim i As Integer

            For i = 0 To Me.Count - 1
                ' Each element is copied deeply through CDevice.Copy, so changing the new list's
                ' devices does not touch this list's devices.
                tmpDevice.Add(Me.Item(i).Copy())
            Next
            Return tmpDevice

        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different count. Otherwise it compares devices position
        ''' by position, so equal sets in a different order are not equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceList) As Boolean
            Dim i As Integer
            If objInfo Is Nothing Then
                Return False
            End If

            If (objInfo.Count <> Me.Count) Then
                Return False
            End If

            For i = 0 To Me.Count - 1
                ' Calls CDevice.Equals on the other list's item, passing this list's item, so this
                ' list's element must not be Nothing.
                If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class
End Namespace
