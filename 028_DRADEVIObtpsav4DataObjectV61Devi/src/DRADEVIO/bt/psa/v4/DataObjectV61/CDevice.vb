' Holds one device's identity strings and its nested setting blocks as an XML-serializable object
' that implements the v2 IDevice interface, and derives classifications from them. Assigning
' SysObjectId runs chkMono, which matches the identifier against two tables of regular-expression
' patterns and caches the result in myMonoMachine. IsMonoMachine only reads that cache and is
' excluded from XML, so the flag is rebuilt whenever a serializer, Copy or a caller sets
' SysObjectId. Market area, fax market area, Fls and equip model are read from DeviceData, HDD
' presence from AdminDeviceInfo, and address counts from DeviceDataB02. Copy, Clone and Equals
' walk every serialized field in the same order.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device
Imports System.Text.RegularExpressions

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV61
<System.Xml.Serialization.XmlType(Namespace:="DataObject")> Public Class CDevice
    Implements v2.DataObject.IDevice

#Region "メンバー変数の定義"
    '
    'シリアライズサポート
    '
    Private myModelName As String
    Private myHostAddress As String
    Private myMacAddress As String
    Private mySysObjectId As String
    Private mySysName As String
	Private myFWVersion as String	' FW version

	''' <summary>
	''' Source of the market area, Fls, fax market area and equip model values read below; the
	''' constructor always creates it, so those reads start from a non-Nothing object unless a
	''' caller assigns Nothing.
	''' </summary>
	Private myDeviceData As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData
    ''' <summary>
    ''' Within this class this block is only copied and compared.
    ''' </summary>
    Private myDeviceDataB01         As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData
    ''' <summary>
    ''' The abbreviation, group abbreviation and program key counts of the IDevice count methods
    ''' come from this block's Address.
    ''' </summary>
    Private myDeviceDataB02         As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData
    ''' <summary>
    ''' Supplies the HDD presence that splits the Solution and Performance model types in
    ''' GetMyModelType.
    ''' </summary>
    Private myAdminDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceAdminInfo
    Private myDeviceVersionInf As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceVersionInf
    Private myConstraintsDataList As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CConstraintsDataList
#End Region

    ''' <summary>
    ''' Prefix tested by IsGeneric, so "1.3.6.1.4.1.18334.1.2.1.2.1.122.2.4" is generic while the
    ''' same path under "1.3.6.1.4.1.18334.1.1" is not.
    ''' </summary>
    Private Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"

    ''' <summary>
    ''' Must stay in ascending String.Compare order because FaxMarketArea_BSearch halves it, and
    ''' each entry's position is cast straight to FaxMarketAreaType, so that enum's numbering has to
    ''' follow this order (AR is 0, JP is 18, ZA is 35).
    ''' </summary>
    Private FaxMarketAreaTbl As String() = {"AR", "AT", "AU", "BE", "BR", "CA", "CH", "CN", "DE", "DK", _
                                            "ES", "EU", "FI", "FR", "GB", "HK", "IE", "IT", "JP", "KR", _
                                            "MY", "NL", "NO", "NZ", "OT", "PH", "PL", "PT", "RU", "SA", _
                                            "SE", "SG", "TW", "US", "VN", "ZA"}

    ''' <summary>
    ''' Exact, case-sensitive values of MfpEquipModel that GetMyModelType recognises.
    ''' </summary>
    Public Const Basic_Model As String = "Basic"
    Public Const Solution_Model As String = "Solution"
    Public Const Performance_Model As String = "Performance"
    Public Const Complete_Model As String = "Complete"

    ''' <summary>
    ''' Starts True and stays True until chkMono sees a non-empty SysObjectId; an empty or Nothing
    ''' identifier, or an exception during matching, leaves the previous value in place.
    ''' </summary>
    Private myMonoMachine As Boolean = True

    ''' <summary>
    ''' Each entry is a regular expression rather than a literal: chkMono wraps it in ^ and $, so
    ''' the dots act as regex wildcards and the trailing .* accepts whatever follows.
    ''' </summary>
    Private mySysOidTblIsZeusBK As String() = { _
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
        "1.3.6.1.4.1.18334.1.2.1.2.1.112.3.*"}

    ''' <summary>
    ''' Searched before mySysOidTblIsZeusBK; a hit in either table gives the same result, so the
    ''' order only affects how many regex calls run.
    ''' </summary>
    Private mySysOidTblIsPoseidon As String() = { _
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
        "1.3.6.1.4.1.18334.1.2.1.2.1.124.3.*"}

    ''' <summary>
    ''' Result of GetMyModelType; Undetermine covers an unrecognised equip model and also Complete
    ''' without an HDD.
    ''' </summary>
    Public Enum DeviceModelType As Integer
        Basic = 0
        S0_Solution_With_No_Hdd = 1
        S1_Solution_With_Hdd = 2
        P0_Performance_With_No_Hdd = 3
        P1_Performance_With_Hdd = 4
        Complete = 5
        Undetermine = 6
    End Enum

    Public Property ModelName() As String Implements v2.DataObject.IDevice.ModelName
        Get
            Return myModelName
        End Get
        Set(ByVal value As String)
            myModelName = value
        End Set
    End Property

    Public Property HostAddress() As String Implements v2.DataObject.IDevice.HostAddress
        Get
            Return myHostAddress
        End Get
        Set(ByVal value As String)
            myHostAddress = value
        End Set
    End Property

    Public Property MacAddress() As String Implements v2.DataObject.IDevice.MacAddress
        Get
            Return myMacAddress
        End Get
        Set(ByVal value As String)
            myMacAddress = value
        End Set
    End Property

    Public Property SysObjectId() As String Implements v2.DataObject.IDevice.SysObjectId
        Get
            Return mySysObjectId
        End Get
        Set(ByVal value As String)
            ' chkMono runs on the incoming value before it is stored, so the mono flag follows the
            ' last non-empty identifier assigned here.
            chkMono(value)
            mySysObjectId = value
        End Set
    End Property

    Public Property SysName() As String Implements v2.DataObject.IDevice.SysName
        Get
            Return mySysName
        End Get
        Set(ByVal value As String)
            mySysName = value
        End Set
    End Property

    Public Property FWVersion() As String Implements v2.DataObject.IDevice.FWVersion
        Get
            Return myFWVersion
        End Get
        Set(ByVal value As String)
            myFWVersion = value
        End Set
    End Property

    Public Property DeviceData() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData
        Get
            Return myDeviceData
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData)
            myDeviceData = value
        End Set
    End Property

    Public Property DeviceDataB01() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData
        Get
            Return myDeviceDataB01
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData)
            myDeviceDataB01 = value
        End Set
    End Property

    Public Property DeviceDataB02() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData
        Get
            Return myDeviceDataB02
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData)
            myDeviceDataB02 = value
        End Set
    End Property

    Public Property AdminDeviceInfo() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceAdminInfo
        Get
            Return myAdminDeviceInfo
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceAdminInfo)
            myAdminDeviceInfo = value
        End Set
    End Property

    Public Property DeviceVersionInf() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceVersionInf
        Get
            Return myDeviceVersionInf
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceVersionInf)
            myDeviceVersionInf = value
        End Set
    End Property

    Public Property ConstraintsDataList() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CConstraintsDataList
        Get
            Return myConstraintsDataList
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CConstraintsDataList)
            myConstraintsDataList = value
        End Set
    End Property

    ''' <summary>
    ''' Writes the fields directly rather than through the properties, so chkMono does not run and
    ''' IsMonoMachine stays True for a fresh object; every nested block is created so that Copy and
    ''' Equals can call into it without a Nothing check.
    ''' </summary>
    Public Sub New()
        myModelName = ""
        myHostAddress = ""
        myMacAddress = ""
        mySysObjectId = ""
        mySysName = ""
        myFWVersion = ""
        myDeviceData = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData()
        myDeviceDataB01 = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData()
        myDeviceDataB02 = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData()
        myAdminDeviceInfo = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceAdminInfo()
        myDeviceVersionInf = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceVersionInf()
        myConstraintsDataList = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.CConstraintsDataList()
    End Sub

    ''' <summary>
    ''' Strings are shared because they are immutable, while each nested block is replaced by its
    ''' own Copy result; assigning SysObjectId through the property recomputes the mono flag on the
    ''' copy instead of carrying it over.
    ''' </summary>
    Public Function Copy() As CDevice
        Dim objCopy As New CDevice()
        With objCopy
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
        Return objCopy
    End Function

    ''' <summary>
    ''' Compares the identity strings with ordinal, case-sensitive String.Equals and then each
    ''' nested block with its own Equals, stopping at the first difference; myMonoMachine is not
    ''' compared because it is derived from SysObjectId.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDevice) As Boolean
        With objInfo
            If Not ModelName.Equals(.ModelName) Then
                Return False
            End If
            If Not HostAddress.Equals(.HostAddress) Then
                Return False
            End If
            If Not MacAddress.Equals(.MacAddress) Then
                Return False
            End If
            If Not SysObjectId.Equals(.SysObjectId) Then
                Return False
            End If
            If Not SysName.Equals(.SysName) Then
                Return False
            End If
            If Not FWVersion.Equals(.FWVersion) Then
                Return False
            End If
            If Not DeviceData.Equals(.DeviceData) Then
                Return False
            End If
            If Not DeviceDataB01.Equals(.DeviceDataB01) Then
                Return False
            End If
            If Not DeviceDataB02.Equals(.DeviceDataB02) Then
                Return False
            End If
            If Not AdminDeviceInfo.Equals(.AdminDeviceInfo) Then
                Return False
            End If
            If Not DeviceVersionInf.Equals(.DeviceVersionInf) Then
                Return False
            End If
            If Not ConstraintsDataList.Equals(.ConstraintsDataList) Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' Maps the exact strings Japan, NorthAmerica and Europe; any other value, including an empty
    ''' string, yields NorthAmerica.
    ''' </summary>
    Public Function WhatIsMyMarketArea() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.MarketAreaType
        Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
            Case "Japan"
                Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.MarketAreaType.Japan
            Case "NorthAmerica"
                Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
            Case "Europe"
                Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.MarketAreaType.Europe
            Case Else
                Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
        End Select
    End Function

    ''' <summary>
    ''' Unlike WhatIsMyMarketArea there is no Case Else: a string outside the eight listed falls
    ''' through, and the function returns the enum's zero value, which is the Visual Basic default
    ''' for a function that reaches its end.
    ''' </summary>
    Public Function WhatIsMyMarketArea2() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.MarketAreaType2
        Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2
            Case "Japan"
                Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.MarketAreaType2.Japan
            Case "NorthAmerica"
                Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.MarketAreaType2.NorthAmerica
            Case "Europe"
                Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.MarketAreaType2.Europe
            Case "Others1"
                Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.MarketAreaType2.Others1
            Case "Others2"
                Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.MarketAreaType2.Others2
            Case "Others3"
                Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.MarketAreaType2.Others3
            Case "Others4"
                Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.MarketAreaType2.Others4
            Case "Others5"
                Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.MarketAreaType2.Others5
        End Select
    End Function

    ''' <summary>
    ''' Unrecognised or empty Fls strings map to Fls1, which is the same result as the literal
    ''' "Fls1".
    ''' </summary>
    Public Function WhatIsMyFoolsCap() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.FoolsCapType
        Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
            Case "Fls1"
                Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.FoolsCapType.Fls1
            Case "Fls2"
                Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.FoolsCapType.Fls2
            Case "Fls3"
                Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.FoolsCapType.Fls3
            Case "Fls4"
                Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.FoolsCapType.Fls4
            Case "Fls5"
                Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.FoolsCapType.Fls5
            Case "Fls6"
                Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.FoolsCapType.Fls6
            Case Else
                Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.FoolsCapType.Fls1
        End Select
    End Function

    ''' <summary>
    ''' Example: equip model "Solution" with an HDD present gives S1_Solution_With_Hdd; "Complete"
    ''' without an HDD matches no branch and gives Undetermine, as does any string other than the
    ''' four constants.
    ''' </summary>
    Public Function GetMyModelType() As CDevice.DeviceModelType
        Dim bHddExist As Boolean
        Dim sEquipModel As String = DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.MfpEquipModel
        bHddExist = AdminDeviceInfo.DevicePartStatus.Hdd.IsExist

        If sEquipModel.Equals(Basic_Model) Then
            Return CDevice.DeviceModelType.Basic
        ElseIf sEquipModel.Equals(Solution_Model) And bHddExist Then
            Return CDevice.DeviceModelType.S1_Solution_With_Hdd
        ElseIf sEquipModel.Equals(Solution_Model) And Not bHddExist Then
            Return CDevice.DeviceModelType.S0_Solution_With_No_Hdd
        ElseIf sEquipModel.Equals(Performance_Model) And bHddExist Then
            Return CDevice.DeviceModelType.P1_Performance_With_Hdd
        ElseIf sEquipModel.Equals(Performance_Model) And Not bHddExist Then
            Return CDevice.DeviceModelType.P0_Performance_With_No_Hdd
        ElseIf sEquipModel.Equals(Complete_Model) And bHddExist Then
            Return CDevice.DeviceModelType.Complete
        End If
        Return CDevice.DeviceModelType.Undetermine
    End Function

    Public Function IsGeneric() As Boolean
        ' Uses the culture-sensitive StartsWith overload; the empty identifier left by the
        ' constructor returns False.
        If mySysObjectId.StartsWith(sGenericSysOId) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns the table index of key or -1, and a Nothing or empty key returns -1 before any
    ''' probe.
    ''' </summary>
    Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
        Dim iLow As Integer = 0
        Dim iMid As Integer
        Dim iCmp As Integer
        Dim iHigh As Integer = FaxMarketAreaTbl.Length - 1

        If key Is Nothing OrElse key = "" Then
            Return -1
        End If

        Do While iLow <= iHigh
            ' "/" is floating-point division and CInt rounds halves to even, so low 0 and high 35
            ' give 17.5, which becomes 18; tracing "US" probes 18 (JP), 27 (PT), 31.5 rounded to
            ' 32 (TW), 34 (VN), then 33 finds US.
            iMid = CInt((iHigh + iLow) / 2)
            iCmp = String.Compare(key, FaxMarketAreaTbl(iMid))
            If iCmp = 0 Then
                Return iMid
            End If
            If iCmp > 0 Then
                iLow = iMid + 1
            Else
                iHigh = iMid - 1
            End If
        Loop
        Return -1
    End Function

    ''' <summary>
    ''' An absent or unknown fax market area string falls back to JP, which is also what an exact
    ''' "JP" returns through index 18.
    ''' </summary>
    Public Function WhatIsMyFaxMarketArea() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.FaxMarketAreaType
        Dim iIndex As Integer
        With myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            iIndex = FaxMarketArea_BSearch(.FaxMarketArea)
        End With
        If iIndex <> -1 Then
            Return CType(iIndex, DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.FaxMarketAreaType)
        End If
        Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.FaxMarketAreaType.JP
    End Function

    ''' <summary>
    ''' Satisfies the interface by returning the typed deep copy from Copy as Object.
    ''' </summary>
    Public Function Clone() As Object Implements v2.DataObject.IDevice.Clone
        Return Copy()
    End Function

    ''' <summary>
    ''' Returns the same constant for every instance, whatever its contents.
    ''' </summary>
    Public Function Key() As String Implements v2.DataObject.IDevice.Key
        Return "DataObjectV61"
    End Function

    ''' <summary>
    ''' When DeviceDataB02, its Address or the collection is Nothing, the function reaches its end
    ''' and returns 0, the Integer default.
    ''' </summary>
    Public Function GetAbbrCount() As Integer Implements v2.DataObject.IDevice.GetAbbrCount
        If DeviceDataB02 IsNot Nothing AndAlso DeviceDataB02.Address IsNot Nothing AndAlso DeviceDataB02.Address.AbbrCollection IsNot Nothing Then
            Return DeviceDataB02.Address.AbbrCollection.GetEntryCount()
        End If
    End Function

    ''' <summary>
    ''' Same Nothing chain and 0 result as GetAbbrCount, applied to the group abbreviation
    ''' collection.
    ''' </summary>
    Public Function GetGroupAbbrCount() As Integer Implements v2.DataObject.IDevice.GetGroupAbbrCount
        If DeviceDataB02 IsNot Nothing AndAlso DeviceDataB02.Address IsNot Nothing AndAlso DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing Then
            Return DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
        End If
    End Function

    ''' <summary>
    ''' Same Nothing chain and 0 result as GetAbbrCount, applied to the program key collection.
    ''' </summary>
    Public Function GetProgramKeyCount() As Integer Implements v2.DataObject.IDevice.GetProgramKeyCount
        If DeviceDataB02 IsNot Nothing AndAlso DeviceDataB02.Address IsNot Nothing AndAlso DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing Then
            Return DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()
        End If
    End Function

    ''' <summary>
    ''' Public, so callers can run it without changing SysObjectId; it writes only myMonoMachine.
    ''' </summary>
    Public Sub chkMono(ByVal sOid As String)
        If sOid IsNot Nothing AndAlso sOid.Length > 0 Then
            Dim bMatch As Boolean = False
            Dim i As Integer
            Dim j As Integer
            Try
                ' The Poseidon table is checked first, and a match there makes the ZeusBK loop
                ' stop after its first pattern; for example "1.3.6.1.4.1.18334.1.2.1.2.1.122.3.7"
                ' matches an entry here and sets the flag True, while an identifier found in
                ' neither table sets it False.
                For i = 0 To mySysOidTblIsPoseidon.Length - 1
                    If Regex.IsMatch(sOid, "^" & mySysOidTblIsPoseidon(i) & "$") Then
                        bMatch = True
                    End If
                    If bMatch Then
                        Exit For
                    End If
                Next
                For j = 0 To mySysOidTblIsZeusBK.Length - 1
                    If Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusBK(j) & "$") Then
                        bMatch = True
                    End If
                    If bMatch Then
                        Exit For
                    End If
                Next
                ' Reached only when both loops finish without an exception; the Catch discards any
                ' error and keeps the earlier flag.
                myMonoMachine = bMatch
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Not serialized; after deserialization the value comes from the SysObjectId setter running
    ''' chkMono.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsMonoMachine() As Boolean
        Get
            Return myMonoMachine
        End Get
    End Property

End Class
End Namespace
