' Holds one device's identity strings and its nested setting blocks as an XML-serializable data
' object, and derives enum values from the general-info settings stored inside DeviceData. The
' constructor fills every string with "" and every nested block with a new instance. Copy, Equals
' and the WhatIsMy functions rely on that, because they dereference those members without Nothing
' checks. Copy builds a new instance through the property setters, reusing the immutable strings
' and calling Copy on each nested block, and Clone returns that same result. The three count
' functions read address-book sizes from DeviceDataB02 and tolerate missing links.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV34
    ''' <summary>
    ''' The XmlType attribute places this type in the XML namespace "DataObject" when serialized;
    ''' XmlSerializer also needs the public parameterless constructor below.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements IDevice

        Dim myModelName As String
        Public Property ModelName() As String Implements IDevice.ModelName
            Get
                Return myModelName
            End Get
            Set(ByVal Value As String)
                myModelName = Value
            End Set
        End Property

        Dim myHostAddress As String
        Public Property HostAddress() As String Implements IDevice.HostAddress
            Get
                Return myHostAddress
            End Get
            Set(ByVal Value As String)
                myHostAddress = Value
            End Set
        End Property

        Dim myMacAddress As String
        Public Property MacAddress() As String Implements IDevice.MacAddress
            Get
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property

        Dim mySysObjectId As String
        Public Property SysObjectId() As String Implements IDevice.SysObjectId
            Get
                Return mySysObjectId
            End Get
            Set(ByVal Value As String)
                mySysObjectId = Value
            End Set
        End Property

        Dim mySysName As String
        Public Property SysName() As String Implements IDevice.SysName
            Get
                Return mySysName
            End Get
            Set(ByVal Value As String)
                mySysName = Value
            End Set
        End Property

        Dim myFWVersion As String
        Public Property FWVersion() As String Implements IDevice.FWVersion
            Get
                Return myFWVersion
            End Get
            Set(ByVal Value As String)
                myFWVersion = Value
            End Set
        End Property

        Dim myDeviceData As DataObjectV34.Device.CDeviceData
        Public Property DeviceData() As DataObjectV34.Device.CDeviceData
            Get
                Return myDeviceData
            End Get
            Set(ByVal Value As DataObjectV34.Device.CDeviceData)
                myDeviceData = Value
            End Set
        End Property

        Dim myDeviceDataB01 As DataObjectV34.Device.CDeviceData
        Public Property DeviceDataB01() As DataObjectV34.Device.CDeviceData
            Get
                Return myDeviceDataB01
            End Get
            Set(ByVal Value As DataObjectV34.Device.CDeviceData)
                myDeviceDataB01 = Value
            End Set
        End Property

        Dim myDeviceDataB02 As DataObjectV34.Device.CDeviceData
        Public Property DeviceDataB02() As DataObjectV34.Device.CDeviceData
            Get
                Return myDeviceDataB02
            End Get
            Set(ByVal Value As DataObjectV34.Device.CDeviceData)
                myDeviceDataB02 = Value
            End Set
        End Property

        Dim myAdminDeviceInfo As DataObjectV34.Device.CDeviceAdminInfo
        Public Property AdminDeviceInfo() As DataObjectV34.Device.CDeviceAdminInfo
            Get
                Return myAdminDeviceInfo
            End Get
            Set(ByVal Value As DataObjectV34.Device.CDeviceAdminInfo)
                myAdminDeviceInfo = Value
            End Set
        End Property

        Dim myDeviceVersionInf As DataObjectV34.Device.CDeviceVersionInf
        Public Property DeviceVersionInf() As DataObjectV34.Device.CDeviceVersionInf
            Get
                Return myDeviceVersionInf
            End Get
            Set(ByVal Value As DataObjectV34.Device.CDeviceVersionInf)
                myDeviceVersionInf = Value
            End Set
        End Property

        Dim myConstraintsDataList As DataObjectV34.Device.CConstraintsDataList
        Public Property ConstraintsDataList() As DataObjectV34.Device.CConstraintsDataList
            Get
                Return myConstraintsDataList
            End Get
            Set(ByVal Value As DataObjectV34.Device.CConstraintsDataList)
                myConstraintsDataList = Value
            End Set
        End Property

        ''' <summary>
        ''' Setting a block to Nothing later through its property setter breaks the guarantee made
        ''' here, and the functions that dereference it will then throw.
        ''' </summary>
        Public Sub New()
            myModelName = ""
            myHostAddress = ""
            myMacAddress = ""
            mySysObjectId = ""
            mySysName = ""
            myFWVersion = ""
            myDeviceData = New DataObjectV34.Device.CDeviceData
            myDeviceDataB01 = New DataObjectV34.Device.CDeviceData
            myDeviceDataB02 = New DataObjectV34.Device.CDeviceData
            myAdminDeviceInfo = New DataObjectV34.Device.CDeviceAdminInfo
            myDeviceVersionInf = New DataObjectV34.Device.CDeviceVersionInf
            myConstraintsDataList = New DataObjectV34.Device.CConstraintsDataList
        End Sub

        ''' <summary>
        ''' Strings are shared because they are immutable, while each nested block gets its own
        ''' Copy; a new field must be added both here and in Equals, or copies and comparisons will
        ''' leave it out.
        ''' </summary>
        Public Function Copy() As DataObjectV34.CDevice
            Dim tmpClass As New DataObjectV34.CDevice
            With tmpClass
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
            Return tmpClass
        End Function

        ''' <summary>
        ''' Compares field by field and returns False at the first mismatch; strings use
        ''' String.Equals, which is ordinal and case-sensitive, and each nested block uses its own
        ''' Equals. objInfo and all of this instance's fields must be non-Nothing, since both sides
        ''' are dereferenced.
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
        ''' Maps the MarketArea text from DeviceData's general info to the enum by exact match; any
        ''' text not listed falls back to NorthAmerica, so callers cannot tell an unrecognised value
        ''' from a real NorthAmerica setting.
        ''' </summary>
        Public Function WhatIsMyMarketArea() As Device.Common.CEnumDefine.MarketAreaType
            Dim tmpMarketArea As String = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
            If tmpMarketArea = "Japan" Then
                Return CEnumDefine.MarketAreaType.Japan
            ElseIf tmpMarketArea = "NorthAmerica" Then
                Return CEnumDefine.MarketAreaType.NorthAmerica
            ElseIf tmpMarketArea = "Europe" Then
                Return CEnumDefine.MarketAreaType.Europe
            Else
                Return CEnumDefine.MarketAreaType.NorthAmerica
            End If
        End Function

        ''' <summary>
        ''' Uses the same scheme for the Fls text: "Fls1" to "Fls6" map to their enum members, and
        ''' anything else falls back to Fls1, so an unrecognised value looks the same as Fls1 to the
        ''' caller.
        ''' </summary>
        Public Function WhatIsMyFoolsCap() As Device.Common.CEnumDefine.FoolsCapType
            Dim tmpFoolsCap As String = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
            If tmpFoolsCap = "Fls1" Then
                Return CEnumDefine.FoolsCapType.Fls1
            ElseIf tmpFoolsCap = "Fls2" Then
                Return CEnumDefine.FoolsCapType.Fls2
            ElseIf tmpFoolsCap = "Fls3" Then
                Return CEnumDefine.FoolsCapType.Fls3
            ElseIf tmpFoolsCap = "Fls4" Then
                Return CEnumDefine.FoolsCapType.Fls4
            ElseIf tmpFoolsCap = "Fls5" Then
                Return CEnumDefine.FoolsCapType.Fls5
            ElseIf tmpFoolsCap = "Fls6" Then
                Return CEnumDefine.FoolsCapType.Fls6
            Else
                Return CEnumDefine.FoolsCapType.Fls1
            End If
        End Function

        ''' <summary>
        ''' Two-letter codes kept in ascending order for the binary search. Each code's position is
        ''' also the number cast to FaxMarketAreaType for it (AR is 0, JP is 18, ZA is 32), so
        ''' inserting or reordering codes shifts every later value.
        ''' </summary>
        Private FaxMarketAreaTbl() As String = {"AR", "AT", "AU", "BE", "BR", "CA", "CH", "CN",
                                                "DE", "DK", "ES", "EU", "FI", "FR", "GB", "HK",
                                                "IE", "IT", "JP", "KR", "MY", "NL", "NO", "NZ",
                                                "OT", "PL", "PT", "SA", "SE", "SG", "TW", "US",
                                                "ZA"}

        ' Pre condition:  the list should be in ascending order.
        ' Post condition: returns index of the searched key in the list.
        '                 return -1 if not found.
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer

            Dim first, last As Integer
            Dim mid As Integer
            Dim compare As Integer

            first = 0
            last = FaxMarketAreaTbl.Length - 1
            ' default (return value): not found
            FaxMarketArea_BSearch = -1

            ' A Nothing or empty key exits with the default -1, which WhatIsMyFaxMarketArea turns
            ' into JP.
            If key Is Nothing OrElse key = "" Then
                Exit Function
            End If

            Do While (first <= last)
                ' The / operator yields a Double, and CInt rounds halves to even, so 0.5 becomes 0
                ' and 24.5 becomes 24; mid always stays between first and last. Tracing "JP": mid
                ' 16 (IE) moves first to 17, mid 24 (OT) moves last to 23, mid 20 (MY) moves last
                ' to 19, then mid 18 matches.
                mid = CInt((last + first) / 2)
                ' String.Compare with no options uses the current culture, and the table's order
                ' must agree with that comparison for the halving to reach every code.
                compare = String.Compare(key, FaxMarketAreaTbl(mid))
                If compare = 0 Then
                    FaxMarketArea_BSearch = mid
                    Exit Do
                ElseIf compare > 0 Then
                    first = mid + 1
                Else
                    last = mid - 1
                End If
            Loop
        End Function

        ''' <summary>
        ''' Searches for the FaxMarketArea text from DeviceData's general info and casts the found
        ''' index straight to the enum; unknown or empty text gives -1 and falls back to JP.
        ''' </summary>
        Public Function WhatIsMyFaxMarketArea() As Device.Common.CEnumDefine.FaxMarketAreaType
            Dim objGenInfo As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
            objGenInfo = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim results As Integer

            results = FaxMarketArea_BSearch(objGenInfo.FaxMarketArea)
            If results <> -1 Then
                Return CType(results, CEnumDefine.FaxMarketAreaType)
            Else
                Return CEnumDefine.FaxMarketAreaType.JP
            End If
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Return Copy()
        End Function

        ''' <summary>
        ''' Returns a fixed tag for this data version, not anything per device, so every CDevice
        ''' instance gives the same key.
        ''' </summary>
        Public Function Key() As String Implements IDevice.Key
            Return "DataObjectV34"
        End Function

        ''' <summary>
        ''' Walks DeviceDataB02, its Address and the AbbrCollection, checking each for Nothing; if
        ''' any link is missing, control reaches End Function and the Integer default 0 is returned,
        ''' the same as an empty collection.
        ''' </summary>
        Public Function GetAbbrCount() As Integer Implements IDevice.GetAbbrCount
            If Not DeviceDataB02 Is Nothing Then
                If Not DeviceDataB02.Address Is Nothing Then
                    If Not DeviceDataB02.Address.AbbrCollection Is Nothing Then
                        Return DeviceDataB02.Address.AbbrCollection.GetEntryCount()
                    End If
                End If
            End If
        End Function

        ''' <summary>
        ''' Uses the same guarded walk as GetAbbrCount, over GroupAbbrCollection; a missing link
        ''' returns 0.
        ''' </summary>
        Public Function GetGroupAbbrCount() As Integer Implements IDevice.GetGroupAbbrCount
            If Not DeviceDataB02 Is Nothing Then
                If Not DeviceDataB02.Address Is Nothing Then
                    If Not DeviceDataB02.Address.GroupAbbrCollection Is Nothing Then
                        Return DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
                    End If
                End If
            End If
        End Function

        ''' <summary>
        ''' Uses the same guarded walk over ProgramKeyCollection; a missing link returns 0.
        ''' </summary>
        Public Function GetProgramKeyCount() As Integer Implements IDevice.GetProgramKeyCount
            If Not DeviceDataB02 Is Nothing Then
                If Not DeviceDataB02.Address Is Nothing Then
                    If Not DeviceDataB02.Address.ProgramKeyCollection Is Nothing Then
                        Return DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()
                    End If
                End If
            End If
        End Function

    End Class
End Namespace
