' Holds one device's identity strings (model, host, MAC, SysObjectId, name, firmware) and its
' nested data objects, and exposes them through IDevice and XML serialization. Several query
' methods turn raw values into enum or Boolean answers: market area, fax market area, model type,
' A4, generic and mono status. Most of them read through myDeviceData's admin-setting chain, or
' through AdminDeviceInfo, so those nested objects must be populated before they are called.
' Setting SysObjectId through its property also reruns chkMono, which keeps the IsMonoMachine flag
' in step with the id. Copy and Equals both walk the same twelve members, so a new member has to
' be added to both.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device
#Region "Imports "

Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports System.Xml.Serialization
#End Region

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV612

    ''' <summary>Device Information Class for MEAP Client</summary>
    <XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements v2.DataObject.IDevice
        ''' <summary>
        ''' The constructor starts each of these strings as "", so Equals, Copy and the query
        ''' methods can call string members on a fresh instance without meeting Nothing.
        ''' </summary>
        Dim myModelName As String
        Dim myHostAddress As String
        Dim myMacAddress As String
        Dim mySysObjectId As String
        Dim mySysName As String
        Dim myFWVersion As String

        ''' <summary>
        ''' Three separate data sets of the same type; only DeviceDataB02 feeds the address-book
        ''' counts below, and only myDeviceData feeds the market-area, fax and model queries.
        ''' </summary>
        Dim myDeviceData As CDeviceData
        Dim myDeviceDataB01 As CDeviceData
        Dim myDeviceDataB02 As CDeviceData

        ''' <summary>
        ''' GetMyModelType reads the HDD presence flag from this object's DevicePartStatus.
        ''' </summary>
        Dim myAdminDeviceInfo As CDeviceAdminInfo

        Dim myDeviceVersionInf As CDeviceVersionInf

        ''' <summary>Constraints</summary>
        Dim myConstraintsDataList As CConstraintsDataList

        ''' <summary>SysObjectId prefix of generic machines</summary>
        Private Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"
        ''' <summary>Check if a target machine is LorrelorML+</summary>
        ''' <remarks>Support both v720 and v7</remarks>
        Private Shared LorrelorRENNEVOSysOIDTable As String() = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.150.2", _
                                                                     "1.3.6.1.4.1.18334.1.2.1.2.1.150.2", _
                                                                     "1.3.6.1.4.1.18334.1.1.1.2.1.151.2", _
                                                                     "1.3.6.1.4.1.18334.1.2.1.2.1.151.2", _
                                                                     "1.3.6.1.4.1.18334.1.1.1.2.1.149.2", _
                                                                     "1.3.6.1.4.1.18334.1.2.1.2.1.149.2"}
        ''' <summary>Check if a target machine is Solrovik-S</summary>
        ''' <remarks>Support both v720 and v7</remarks>
        Private Shared SolrovikSSysOIDTable As String() = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.10017.2", _
                                                                      "1.3.6.1.4.1.18334.1.2.1.2.1.10017.2", _
                                                                      "1.3.6.1.4.1.18334.1.1.1.2.1.10018.2", _
                                                                      "1.3.6.1.4.1.18334.1.2.1.2.1.10018.2"}
        ''' <summary>Fax MarketArea Capacity</summary>
        Private FaxMarketAreaTbl() As String = _
                                                {"AR", "AT", "AU", "BE", "BR", "CA", "CH", "CN", "DE" _
                                                    , "DK", "ES", "EU", "FI", "FR", "GB", "HK", "IE", "IT" _
                                                    , "JP", "KR", "MY", "NL", "NO", "NZ", "OT", "PH", "PL" _
                                                    , "PT", "RU", "SA", "SE", "SG", "TW", "US", "VN", "ZA"}
        ''' <summary>
        ''' GetMyModelType compares MfpEquipModel against these three strings with case-sensitive
        ''' String.Equals, so a value differing only in case falls through to Undetermine.
        ''' </summary>
        Public Const Solution_Model As String = "Solution"
        Public Const Performance_Model As String = "Performance"
        Public Const Complete_Model As String = "Complete"

        ''' <summary>
        ''' Starts as True and changes only when chkMono finishes a non-empty id, so a device whose
        ''' SysObjectId was never set, or was set to Nothing or "", reports itself as mono.
        ''' </summary>
        Private myMonoMachine As Boolean = True

        ''' <summary>Check if a target machine is Solrovik-S 1st generation</summary>
        Private Shared mySysOidTblSolrovikS As String() = New String() _
            {"1.3.6.1.4.1.18334.1.1.1.2.1.10017.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.10017.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.10018.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.10018.2.*"}

        ''' <summary>Check if a target machine is Zeus 1st generation</summary>
        Private mySysOidTblIsZeusBK As String() = New String() _
            {"1.3.6.1.4.1.18334.1.1.1.2.1.101.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.101.3.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.102.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.102.3.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.108.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.108.3.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.109.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.109.3.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.110.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.110.3.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.111.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.111.3.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.112.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.112.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.101.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.101.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.102.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.102.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.108.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.108.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.109.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.109.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.110.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.110.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.111.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.111.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.112.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.112.3.*"}

        ''' <summary>Check if a target machine is Solrovik-S 1st generation added Poseidon sysOid group</summary>
        Private mySysOidTblIsPoseidon As String() = New String() _
            {"1.3.6.1.4.1.18334.1.1.1.2.1.122.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.122.3.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.123.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.123.3.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.124.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.124.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.122.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.122.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.123.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.123.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.124.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.124.3.*"}

        ''' <summary>Check if a target machine is Zeus 1st generation added Minerva-S sysOid group</summary>
        Private mySysOidTblIsMinervaDRAVATRO As String() = New String() _
            {"1.3.6.1.4.1.18334.1.1.1.2.1.139.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.139.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.139.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.139.3.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.140.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.140.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.140.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.140.3.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.141.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.141.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.141.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.141.3.*"}

        ''' <summary>Check if a target machine is Zeus 1st generation added Aquarius sysOid group</summary>
        Private mySysOidTblIsZeusDRAVATRO As String() = New String() _
            {"1.3.6.1.4.1.18334.1.1.1.2.1.156.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.156.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.156.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.156.3.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.157.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.157.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.157.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.157.3.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.158.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.158.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.158.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.158.3.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.159.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.159.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.159.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.159.3.*"}

        ''' <summary>Check if a target machine is Zeus 1st generation added Aquarius sysOid group more</summary>
        Private Shared mySysOidTblZeusDRAVATRO2nd As String() = New String() _
            {"1.3.6.1.4.1.18334.1.1.1.2.1.165.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.165.3.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.166.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.166.3.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.167.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.167.3.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.168.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.168.3.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.169.2.*" _
             , "1.3.6.1.4.1.18334.1.1.1.2.1.169.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.165.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.165.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.166.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.166.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.167.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.167.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.168.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.168.3.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.169.2.*" _
             , "1.3.6.1.4.1.18334.1.2.1.2.1.169.3.*"}


        ''' <summary>Model Name</summary>
        Public Property ModelName() As String Implements v2.DataObject.IDevice.ModelName
            Get
                Return myModelName
            End Get
            Set(ByVal Value As String)
                myModelName = Value
            End Set
        End Property

        ''' <summary>Host Address</summary>
        Public Property HostAddress() As String Implements v2.DataObject.IDevice.HostAddress
            Get
                Return myHostAddress
            End Get
            Set(ByVal Value As String)
                myHostAddress = Value
            End Set
        End Property

        ''' <summary>MAC Address</summary>
        Public Property MacAddress() As String Implements v2.DataObject.IDevice.MacAddress
            Get
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property

        ''' <summary>SysObjectId</summary>
        Public Property SysObjectId() As String Implements v2.DataObject.IDevice.SysObjectId
            Get
                Return mySysObjectId
            End Get
            Set(ByVal Value As String)
                ' chkMono runs before the field is stored, so the flag and the id change together;
                ' a Nothing or empty value leaves the previous flag in place.
                chkMono(Value)
                mySysObjectId = Value
            End Set
        End Property

        ''' <summary>SysName</summary>
        Public Property SysName() As String Implements v2.DataObject.IDevice.SysName
            Get
                Return mySysName
            End Get
            Set(ByVal Value As String)
                mySysName = Value
            End Set
        End Property

        ''' <summary>FWVersion</summary>
        Public Property FWVersion() As String Implements v2.DataObject.IDevice.FWVersion
            Get
                Return myFWVersion
            End Get
            Set(ByVal value As String)
                myFWVersion = value
            End Set
        End Property


        ''' <summary>DeviceData</summary>
        Public Property DeviceData() As CDeviceData
            Get
                Return myDeviceData
            End Get
            Set(ByVal value As CDeviceData)
                myDeviceData = value
            End Set
        End Property

        ''' <summary>DeviceDataB01</summary>
        Public Property DeviceDataB01() As CDeviceData
            Get
                Return myDeviceDataB01
            End Get
            Set(ByVal value As CDeviceData)
                myDeviceDataB01 = value
            End Set
        End Property

        ''' <summary>DeviceDataB02</summary>
        Public Property DeviceDataB02() As CDeviceData
            Get
                Return myDeviceDataB02
            End Get
            Set(ByVal value As CDeviceData)
                myDeviceDataB02 = value
            End Set
        End Property

        ''' <summary>Manager's 'what-admin-is-taking'</summary>
        Public Property AdminDeviceInfo() As CDeviceAdminInfo
            Get
                Return myAdminDeviceInfo
            End Get
            Set(ByVal value As CDeviceAdminInfo)
                myAdminDeviceInfo = value
            End Set
        End Property

        ''' <summary>Class that has members concerning on each function-revision in the machine, DeviceVersionInf </summary>
        Public Property DeviceVersionInf() As CDeviceVersionInf
            Get
                Return myDeviceVersionInf
            End Get
            Set(ByVal value As CDeviceVersionInf)
                myDeviceVersionInf = value
            End Set
        End Property

        ''' <summary>Restriction on setter value from resource file</summary>
        Public Property ConstraintsDataList() As CConstraintsDataList
            Get
                Return myConstraintsDataList
            End Get
            Set(ByVal value As CConstraintsDataList)
                myConstraintsDataList = value
            End Set
        End Property

        ''' <summary>Default constructor</summary>
        Public Sub New()
            ' These fields are assigned directly rather than through the properties, so chkMono is
            ' not run here and myMonoMachine keeps its True default.
            myModelName = ""
            myHostAddress = ""
            myMacAddress = ""
            mySysObjectId = ""
            mySysName = ""
            myFWVersion = ""
            ' Each nested member gets its own new instance, so Copy, Equals and the count methods
            ' find non-Nothing objects unless a caller later sets one to Nothing.
            myDeviceData = New CDeviceData()
            myDeviceDataB01 = New CDeviceData()
            myDeviceDataB02 = New CDeviceData()
            myAdminDeviceInfo = New CDeviceAdminInfo()
            myDeviceVersionInf = New CDeviceVersionInf()
            myConstraintsDataList = New CConstraintsDataList()
        End Sub

        ''' <summary>Device instance duplication</summary>
        Public Function Copy() As CDevice
            ' The copy is built through the public setters, so assigning SysObjectId reruns
            ' chkMono on the new instance instead of copying myMonoMachine directly. A source with
            ' an empty id leaves the copy at its True default.
            Dim returnDevice As New CDevice

            With returnDevice
                .ModelName = ModelName
                .HostAddress = HostAddress
                .MacAddress = MacAddress
                .SysObjectId = SysObjectId
                .SysName = SysName
                .FWVersion = FWVersion
                ' Each nested object is duplicated through its own Copy method, so a member a
                ' caller has set to Nothing makes this line throw NullReferenceException.
                .DeviceData = DeviceData.Copy()
                .DeviceDataB01 = DeviceDataB01.Copy()
                .DeviceDataB02 = DeviceDataB02.Copy()
                .AdminDeviceInfo = AdminDeviceInfo.Copy()
                .DeviceVersionInf = DeviceVersionInf.Copy()
                .ConstraintsDataList = ConstraintsDataList.Copy()
            End With

            Return returnDevice
        End Function

        ''' <summary>Comparison between two Device instances (if or not true/false)</summary>
        Public Function Equals(ByVal objInfo As CDevice) As Boolean

            ' This overload takes a CDevice and does not override Object.Equals. A Nothing
            ' argument, or a Nothing member on either side, throws instead of returning False.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "ab" and "AB" count as
                ' different.
                If ModelName.Equals(.ModelName) = False Then
                    Return False
                End If
                If HostAddress.Equals(.HostAddress) = False Then
                    Return False
                End If
                If MacAddress.Equals(.MacAddress) = False Then
                    Return False
                End If
                If SysObjectId.Equals(.SysObjectId) = False Then
                    Return False
                End If
                If SysName.Equals(.SysName) = False Then
                    Return False
                End If
                If FWVersion.Equals(.FWVersion) = False Then
                    Return False
                End If
                ' Nested objects are compared with their own Equals; the checks stop at the first
                ' difference, and myMonoMachine is not compared because it follows from
                ' SysObjectId.
                If DeviceData.Equals(.DeviceData) = False Then
                    Return False
                End If
                If DeviceDataB01.Equals(.DeviceDataB01) = False Then
                    Return False
                End If
                If DeviceDataB02.Equals(.DeviceDataB02) = False Then
                    Return False
                End If
                If AdminDeviceInfo.Equals(.AdminDeviceInfo) = False Then
                    Return False
                End If
                If DeviceVersionInf.Equals(.DeviceVersionInf) = False Then
                    Return False
                End If
                If ConstraintsDataList.Equals(.ConstraintsDataList) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' This method checks a target machine MarketArea.<br></br>
        ''' Before using this method, you have to make sure what a target machine is in PSBase lib.
        ''' </summary>
        ''' <returns>MarketArea of a target machine.</returns>
        Public Function WhatIsMyMarketArea() As MarketAreaType
            ' The whole chain DeviceAdminSetting, DeviceDetailInfo, DeviceGeneralInfo must be
            ' non-Nothing or this throws NullReferenceException. A Nothing MarketArea compares
            ' equal to "" under VB string equality and ends in the default branch.
            Dim strMarketArea As String = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea

            If (strMarketArea = "Japan") Then
                Return MarketAreaType.Japan
            ElseIf (strMarketArea = "NorthAmerica") Then
                Return MarketAreaType.NorthAmerica
            ElseIf (strMarketArea = "Europe") Then
                Return MarketAreaType.Europe
            Else
                ' Any text other than the three exact, case-sensitive names, including "" or
                ' Nothing, is reported as NorthAmerica, so a caller cannot tell an unrecognised
                ' value from a real NorthAmerica one.
                Return MarketAreaType.NorthAmerica
            End If
        End Function

        ''' <summary>
        ''' This method checks whether a target machine is A4 or not.<br></br>
        ''' Before using this method, you have to make sure what a target machine is in PSBase lib.
        ''' </summary>
        ''' <returns>Target machine is whether A4 or not.</returns>
        Public Function IsA4Device() As Boolean
            ' Each table is copied into an ArrayList so that Contains can do an exact string match
            ' against the trimmed id.
            Dim LorrelorAKSysOIDTable As New ArrayList
            Dim SolrovikSAKSysOIDTable As New ArrayList

            Try
                LorrelorAKSysOIDTable.AddRange(LorrelorRENNEVOSysOIDTable)
                SolrovikSAKSysOIDTable.AddRange(SolrovikSSysOIDTable)

                ' The last two characters of the id are cut off before lookup. An id made of a
                ' table entry followed by a dot and one digit is cut back to that entry and
                ' matches. An id shorter than two characters makes Substring throw, and a Nothing
                ' id throws NullReferenceException; the Catch turns both into False.
                If LorrelorAKSysOIDTable.Contains(SysObjectId.Substring(0, SysObjectId.Length - 2)) Then
                    Return True
                ElseIf SolrovikSAKSysOIDTable.Contains(SysObjectId.Substring(0, SysObjectId.Length - 2)) Then
                    Return True
                End If

                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' This method checks a target machine MarketArea.<br></br>
        ''' Before using this method, you have to make sure what a target machine is in PSBase lib.
        ''' </summary>
        ''' <returns>MarketArea of a target machine.</returns>
        Public Function WhatIsMyMarketArea2() As MarketAreaType2
            ' Reads MarketArea2 through the same nested chain as WhatIsMyMarketArea, with the same
            ' NullReferenceException risk if any link is Nothing.
            Dim strMarketArea2 As String = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2

            If (strMarketArea2 = "Japan") Then
                Return MarketAreaType2.Japan
            ElseIf (strMarketArea2 = "NorthAmerica") Then
                Return MarketAreaType2.NorthAmerica
            ElseIf (strMarketArea2 = "Europe") Then
                Return MarketAreaType2.Europe
            ElseIf (strMarketArea2 = "Others1") Then
                Return MarketAreaType2.Others1
            ElseIf (strMarketArea2 = "Others2") Then
                Return MarketAreaType2.Others2
            ElseIf (strMarketArea2 = "Others3") Then
                Return MarketAreaType2.Others3
            ElseIf (strMarketArea2 = "Others4") Then
                Return MarketAreaType2.Others4
            ElseIf (strMarketArea2 = "Others5") Then
                Return MarketAreaType2.Others5
            Else
                ' Returning Nothing from an enum function yields the enum's zero value.
                ' Unrecognised, empty or Nothing input therefore gives the same result as
                ' whichever MarketAreaType2 member has the value zero.
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' This method checks a target machine FoolsCap.<br></br>
        ''' Before using this method, you have to make sure what a target machine is in PSBase lib.
        ''' </summary>
        ''' <returns>FoolsCap of a target machine.</returns>
        Public Function WhatIsMyFoolsCap() As FoolsCapType
            ' The Fls text is matched exactly and case-sensitively against "Fls1" through "Fls6".
            Dim strFoolsCap As String = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls

            If (strFoolsCap = "Fls1") Then
                Return FoolsCapType.Fls1
            ElseIf (strFoolsCap = "Fls2") Then
                Return FoolsCapType.Fls2
            ElseIf (strFoolsCap = "Fls3") Then
                Return FoolsCapType.Fls3
            ElseIf (strFoolsCap = "Fls4") Then
                Return FoolsCapType.Fls4
            ElseIf (strFoolsCap = "Fls5") Then
                Return FoolsCapType.Fls5
            ElseIf (strFoolsCap = "Fls6") Then
                Return FoolsCapType.Fls6
            Else
                ' Anything else, including "" or Nothing, falls back to Fls1, so the result alone
                ' does not show whether the device really reported Fls1.
                Return FoolsCapType.Fls1
            End If
        End Function

        ''' <summary>
        ''' This method checks a target machine Model.<br></br>
        ''' Before using this method, you have to make sure what a target machine is.
        ''' </summary>
        ''' <returns>Model number of a target machine.</returns>
        Public Function GetMyModelType() As DeviceModelType

            ' MfpEquipModel must not be Nothing, because .Equals is called on it below. The HDD
            ' flag comes from a different object, AdminDeviceInfo, so both must be filled in.
            Dim myEquipModel As String = DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.MfpEquipModel
            Dim isHddMounted As Boolean = Me.AdminDeviceInfo.DevicePartStatus.Hdd.IsExist
            ' The branches pair the equipment model with HDD presence. For example, "Performance"
            ' with no HDD gives P0_Performance_With_No_Hdd. "Complete" is accepted only with an
            ' HDD; "Complete" without one, or any other text, gives Undetermine.
            If (myEquipModel.Equals(Solution_Model) And isHddMounted) Then

                Return DeviceModelType.S1_Solution_With_Hdd
            ElseIf (myEquipModel.Equals(Solution_Model) And Not isHddMounted) Then
                Return DeviceModelType.S0_Solution_With_No_Hdd
            ElseIf (myEquipModel.Equals(Performance_Model) And isHddMounted) Then
                Return DeviceModelType.P1_Performance_With_Hdd
            ElseIf (myEquipModel.Equals(Performance_Model) And Not isHddMounted) Then
                Return DeviceModelType.P0_Performance_With_No_Hdd
            ElseIf (myEquipModel.Equals(Complete_Model) And isHddMounted) Then
                Return DeviceModelType.Complete
            Else
                Return DeviceModelType.Undetermine
            End If
        End Function

        ''' <summary>This method checks a target machine is generic machines or not.</summary>
        ''' <returns>Boolean Result.</returns>
        Public Function IsGeneric() As Boolean
            ' This is a plain prefix test on the stored field, so any id that begins with
            ' sGenericSysOId counts as generic, whatever follows. A Nothing id, which only a
            ' Nothing assigned through the setter can produce, throws here.
            If (Me.mySysObjectId.StartsWith(sGenericSysOId) = True) Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Only GetMyModelType returns these values. Their numeric values follow declaration order
        ''' from 0 to 5, so reordering them changes any stored or compared number.
        ''' </summary>
        Public Enum DeviceModelType
            S0_Solution_With_No_Hdd
            S1_Solution_With_Hdd
            P0_Performance_With_No_Hdd
            P1_Performance_With_Hdd
            Complete
            Undetermine
        End Enum

        ''' <summary>
        ''' Identify the location of the key inside the table.<br></br>
        ''' If there is no match, return a value of -1.
        ''' </summary>
        ''' <param name="key"></param> search key.
        ''' <returns>Index of the key inside the table.</returns>

        'Optimizing Binary Search to increase performance
        Private Overloads Function FaxMarketArea_BSearch(ByVal key As String) As Integer

            ' Standard binary search over FaxMarketAreaTbl. It only works while the table stays
            ' sorted in the order String.Compare uses, which is why the codes are kept
            ' alphabetical.
            Dim low As Integer = 0
            Dim high As Integer = FaxMarketAreaTbl.Length - 1

            ' Nothing or "" is rejected before the search, so WhatIsMyFaxMarketArea falls back to
            ' its default for a missing fax area.
            If key Is Nothing _
           OrElse key = "" Then
                Return -1
            End If

            Do While (low <= high)

                ' CInt rounds halves to even, so middle can land on either side of an exact half.
                ' With low 0 and high 35 the first probe is CInt(17.5) = 18 ("JP"). Either choice
                ' stays within low..high, so the loop still ends.
                Dim middle As Integer = CInt((high + low) / 2)

                ' String.Compare here is case-sensitive and culture-aware, so a lower-case "us"
                ' does not find "US". Searching "US" probes 18 "JP", 27 "PT", 32 "TW", 34 "VN" and
                ' then finds it at 33.
                Select Case String.Compare(key, FaxMarketAreaTbl(middle))

                    Case 0

                        ' match found
                        Return middle

                    ' A positive result means the key sorts after the probed entry, so the lower
                    ' bound moves past it.
                    Case Is > 0

                        ' too low
                        low = middle + 1

                    ' A negative result means the key sorts before the probed entry, so only the
                    ' part below it is kept.
                    Case Else

                        ' too high
                        high = middle - 1
                End Select

            Loop

            ' no match found
            Return -1
        End Function

        ''' <summary>
        ''' This method checks a target machine FaxMarketAreaInfo.<br></br>
        ''' Before using this method, you have to make sure what a target machine is in PSBase lib.
        ''' </summary>
        ''' <returns>FaxMarketEnum of a target machine.</returns>

        Public Function WhatIsMyFaxMarketArea() As FaxMarketAreaType
            ' Reads FaxMarketArea through the same nested chain as the other market-area queries,
            ' so every link must be non-Nothing.
            Dim faxInfo As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            ' The table position itself becomes the result. The cast below gives the
            ' FaxMarketAreaType member whose numeric value equals that position, so the table
            ' order and the enum values must stay aligned, for example index 33 for "US".
            Dim m_index As Integer = Me.FaxMarketArea_BSearch(faxInfo.FaxMarketArea)

            If m_index <> -1 Then  'If the key is found
                'return FaxMarkType here
                Return CType(m_index, FaxMarketAreaType)
            Else
                'Default value if none of the above is true
                Return FaxMarketAreaType.JP
            End If
        End Function

#Region "ICloneable.Clone"

        ''' <summary>
        ''' Delegates to Copy, so a clone gets copied nested objects and a recomputed mono flag, and
        ''' is returned typed as Object.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return Copy()
        End Function

#End Region

#Region "IDevice.Key"

        ''' <summary>
        ''' Returns a fixed identifier for this data-object family; every instance returns the same
        ''' text.
        ''' </summary>
        Public Function Key() As String Implements v2.DataObject.IDevice.Key
            Return "DataObjectV612"
        End Function

#End Region

#Region "Get Abbr count"

        'Added method to count abbrCollection
        Public Function GetAbbrCount() As Integer Implements v2.DataObject.IDevice.GetAbbrCount
            ' Each link is checked with AndAlso so that a missing DeviceDataB02, Address or
            ' collection never throws.
            If (DeviceDataB02 IsNot Nothing) AndAlso (DeviceDataB02.Address IsNot Nothing) AndAlso (DeviceDataB02.Address.AbbrCollection IsNot Nothing) Then
                Return DeviceDataB02.Address.AbbrCollection.GetEntryCount
            End If
            ' Returning Nothing from an Integer function gives 0, so a missing collection and an
            ' empty one both report 0.
            Return Nothing
        End Function

#End Region

#Region "Get Group Abbr count"

        Public Function GetGroupAbbrCount() As Integer Implements v2.DataObject.IDevice.GetGroupAbbrCount
            ' Same guarded chain as GetAbbrCount but for the group collection; any missing link
            ' also yields 0.
            If (DeviceDataB02 IsNot Nothing) AndAlso (DeviceDataB02.Address IsNot Nothing) AndAlso (DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing) Then
                Return DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount
            End If
            Return Nothing
        End Function

#End Region

#Region "Get Pkey count"

        Public Function GetProgramKeyCount() As Integer Implements v2.DataObject.IDevice.GetProgramKeyCount
            ' Same guarded chain for the program-key collection; a missing link and an empty
            ' collection both report 0.
            If (DeviceDataB02 IsNot Nothing) AndAlso (DeviceDataB02.Address IsNot Nothing) AndAlso (DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing) Then
                Return DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount
            End If
            Return Nothing
        End Function

#End Region

#Region "Check Mono Machine"

        ''' <summary>
        ''' This method is designed to be called from Setter of SysObjectId, and an exclusive call from any other methods is not allowed.<br></br>
        ''' This method checks whether SysObjectID is within the specified range or not.<br></br>
        ''' If a target machine is determined for Monotone machine, the Property 'IsMonoMachine' shows TRUE, otherwise it's False. 
        ''' </summary>
        ''' <param name="sOid"></param> String value of SysObjectId.

        Public Sub chkMono(ByVal sOid As String)

            ' A Nothing or empty id skips all work and leaves myMonoMachine unchanged, which is
            ' True on a fresh instance.
            If sOid IsNot Nothing Then
                If sOid.Length > 0 Then

                    ' bMono stays True once any pattern matches. Each loop exits as soon as bMono
                    ' is set, so later loops run a single regex test and then stop.
                    Dim bMono As Boolean = False

                    Try
                        Dim i As Integer
                        For i = 0 To mySysOidTblIsPoseidon.Length - 1
                            ' Each table entry becomes an anchored pattern, ^entry$. Its trailing
                            ' ".*" accepts any suffix, including none, so in effect the id only
                            ' has to begin with the text before that suffix.
                            If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblIsPoseidon(i) & "$") Then
                                bMono = True
                            End If

                            If bMono Then
                                Exit For
                            End If
                        Next

                        Dim j As Integer
                        For j = 0 To mySysOidTblIsZeusBK.Length - 1
                            If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusBK(j) & "$") Then
                                bMono = True
                            End If

                            If bMono Then
                                Exit For
                            End If
                        Next

                        Dim k As Integer
                        For k = 0 To mySysOidTblIsMinervaDRAVATRO.Length - 1
                            If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblIsMinervaDRAVATRO(k) & "$") Then
                                bMono = True
                            End If

                            If bMono Then
                                Exit For
                            End If
                        Next

                        Dim l As Integer
                        For l = 0 To mySysOidTblIsZeusDRAVATRO.Length - 1
                            If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusDRAVATRO(l) & "$") Then
                                bMono = True
                            End If

                            If bMono Then
                                Exit For
                            End If
                        Next

                        'Solrovik-S
                        Dim m As Integer
                        ' The Solrovik-S patterns come from a Shared table, unlike the instance
                        ' tables used in the loops above; the matching itself is the same.
                        For m = 0 To mySysOidTblSolrovikS.Length - 1
                            If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblSolrovikS(m) & "$") Then
                                bMono = True
                            End If

                            If bMono Then
                                Exit For
                            End If
                        Next

                        Dim n As Integer
                        For n = 0 To mySysOidTblZeusDRAVATRO2nd.Length - 1
                            If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblZeusDRAVATRO2nd(n) & "$") Then
                                bMono = True
                            End If

                            If bMono Then
                                Exit For
                            End If
                        Next

                        ' Only reached when every loop finishes without an exception; the Catch
                        ' below discards errors, so a failure anywhere leaves the previous flag.
                        myMonoMachine = bMono

                    Catch ex As Exception
                    End Try
                End If
            End If
        End Sub

        ''' <summary>
        ''' This property shows the result which is set through the method 'chkMono'.<br></br>
        ''' TRUE or FALSE.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public ReadOnly Property IsMonoMachine() As Boolean
            Get
                ' XmlIgnore keeps this flag out of the XML. After deserialization it comes back
                ' only because XmlSerializer assigns SysObjectId through its setter, which reruns
                ' chkMono.
                Return myMonoMachine
            End Get
        End Property

#End Region

    End Class

End Namespace
