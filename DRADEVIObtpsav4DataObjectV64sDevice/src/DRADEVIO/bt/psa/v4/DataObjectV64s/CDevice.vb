' Describes one device through its identity strings, three CDeviceData sets, admin and version
' info, and a constraints list, all created empty by the constructor. Setting SysObjectId runs
' chkMono, which matches the value against three tables of OID patterns and records the result in
' the non-serialized IsMonoMachine flag. Because XML deserialization and Copy both assign through
' that setter, the flag is recomputed rather than stored. The WhatIsMy methods read strings from
' DeviceData's general info and map them to enum values, each with its own fallback for unknown
' text. Copy and Equals walk the same twelve properties in the same order, handing nested objects
' to their own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device
Imports System.Text
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV64s
<XmlType([Namespace]:="DataObject")> _
Public Class CDevice
    Implements DRADEVIO.bt.psa.v2.DataObject.IDevice

#Region "Local Member"
    ' 機種名
    Private myModelName As String
    ' IPアドレス
    Private myHostAddress As String
    Private myMacAddress As String
    ' SysObjectID
    Private mySysObjectId As String
    ' SysName
    Private mySysName As String
    ' FWVersion
    Private myFWVersion As String
    '' DeviceData　(機能設定・管理設定)
    Private myDeviceData As CDeviceData
    '' ユーザー環境 (ユーザ設定)
    Private myDeviceDataB01 As CDeviceData
    '' 共有データ  (ソリューション設定)
    Private myDeviceDataB02 As CDeviceData
    '' 装置管理情報
    ' 管理者登録情報
    Private myAdminDeviceInfo As CDeviceAdminInfo
    Private myDeviceVersionInf As CDeviceVersionInf
    '　制約リスト
    Private myConstraintsDataList As CConstraintsDataList
#End Region

    ''' <summary>
    ''' Prefix that IsGeneric looks for at the start of mySysObjectId. The chkMono tables hold
    ''' longer OIDs, some under this prefix and some under a different one.
    ''' </summary>
    Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"

    ''' <summary>
    ''' Two-letter codes kept in ascending order, 36 entries at indexes 0 to 35, because
    ''' FaxMarketArea_BSearch relies on that order. A match's array position is cast straight to
    ''' FaxMarketAreaType. Inserting or reordering codes therefore changes the enum value that every
    ''' later code returns.
    ''' </summary>
    Private FaxMarketAreaTbl() As String = _
        New String() { _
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
    ''' Result of GetMyModelType, pairing the model kind with whether a hard disk is present.
    ''' Complete is returned only when a disk is present, and Undetermine covers every other
    ''' combination.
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
    ''' Exact, case-sensitive values that GetMyModelType compares MfpEquipModel against.
    ''' </summary>
    Public Const Solution_Model As String = "Solution"
    Public Const Performance_Model As String = "Performance"
    Public Const Complete_Model As String = "Complete"

    ''' <summary>
    ''' Starts True, so a device whose SysObjectId is never set, or is only set to Nothing or empty,
    ''' reports itself as mono. chkMono is the only writer.
    ''' </summary>
    Private myMonoMachine As Boolean = True

    ''' <summary>
    ''' chkMono turns each entry into a regular expression anchored with ^ and $, so the trailing .*
    ''' lets any remainder follow the listed prefix. This table and the two below are searched in
    ''' turn, and a match in any of them sets the mono flag.
    ''' </summary>
    Private mySysOidTblIsZeusBK As String() = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.101.2.*", _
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

    Private mySysOidTblIsPoseidon As String() = New String() { _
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

    Private mySysOidTblIsMinervaDRAVATRO As String() = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.139.2.*", _
                                                    "1.3.6.1.4.1.18334.1.1.1.2.1.139.3.*", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.139.2.*", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.139.3.*", _
                                                    "1.3.6.1.4.1.18334.1.1.1.2.1.140.2.*", _
                                                    "1.3.6.1.4.1.18334.1.1.1.2.1.140.3.*", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.140.2.*", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.140.3.*", _
                                                    "1.3.6.1.4.1.18334.1.1.1.2.1.141.2.*", _
                                                    "1.3.6.1.4.1.18334.1.1.1.2.1.141.3.*", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.141.2.*", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.141.3.*"}

#Region "Property"

    Public Property ModelName() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.ModelName
        Get
            Return myModelName
        End Get
        Set(ByVal value As String)
            myModelName = value
        End Set
    End Property


    Public Property HostAddress() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.HostAddress
        Get
            Return myHostAddress
        End Get
        Set(ByVal value As String)
            myHostAddress = value
        End Set
    End Property

    Public Property MacAddress() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.MacAddress
        Get
            Return myMacAddress
        End Get
        Set(ByVal value As String)
            myMacAddress = value
        End Set
    End Property


    Public Property SysObjectId() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.SysObjectId
        Get
            Return mySysObjectId
        End Get
        Set(ByVal value As String)

            ' Runs before the field is stored, so IsMonoMachine follows each non-empty value
            ' assigned here; Nothing or empty leaves the flag as it was. The constructor writes
            ' mySysObjectId directly and skips this check.
            chkMono(value)

            mySysObjectId = value
        End Set
    End Property


    Public Property SysName() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.SysName
        Get
            Return mySysName
        End Get
        Set(ByVal value As String)
            mySysName = value
        End Set
    End Property


    Public Property FWVersion() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.FWVersion
        Get
            Return myFWVersion
        End Get
        Set(ByVal value As String)
            myFWVersion = value
        End Set
    End Property

    '==　機能設定・管理設定
    Public Property DeviceData() As CDeviceData
        Get
            Return myDeviceData
        End Get
        Set(ByVal value As CDeviceData)
            myDeviceData = value
        End Set
    End Property

    '==　ユーザー環境
    Public Property DeviceDataB01() As CDeviceData
        Get
            Return myDeviceDataB01
        End Get
        Set(ByVal value As CDeviceData)
            myDeviceDataB01 = value
        End Set
    End Property

    '==　共有データ
    Public Property DeviceDataB02() As CDeviceData
        Get
            Return myDeviceDataB02
        End Get
        Set(ByVal value As CDeviceData)
            myDeviceDataB02 = value
        End Set
    End Property

    Public Property AdminDeviceInfo() As CDeviceAdminInfo
        Get
            Return myAdminDeviceInfo
        End Get
        Set(ByVal value As CDeviceAdminInfo)
            myAdminDeviceInfo = value
        End Set
    End Property

    Public Property DeviceVersionInf() As CDeviceVersionInf
        Get
            Return myDeviceVersionInf
        End Get
        Set(ByVal value As CDeviceVersionInf)
            myDeviceVersionInf = value
        End Set
    End Property

    '　制約リスト
    Public Property ConstraintsDataList() As CConstraintsDataList
        Get
            Return myConstraintsDataList
        End Get
        Set(ByVal value As CConstraintsDataList)
            myConstraintsDataList = value
        End Set
    End Property
#End Region

#Region "Methods"

    ''' <summary>
    ''' Gives every string empty text and every nested member a new instance, so Copy, Equals and
    ''' the WhatIsMy methods can dereference them directly.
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
        myDeviceVersionInf = New CDeviceVersionInf
        myConstraintsDataList = New CConstraintsDataList
    End Sub

    ''' <summary>
    ''' Strings are assigned as they are, and each nested object is replaced by the result of its
    ''' own Copy. Assigning SysObjectId goes through the setter, so chkMono recomputes the copy's
    ''' IsMonoMachine instead of copying it.
    ''' </summary>
    Public Function Copy() As CDevice
        Dim objInfo As New CDevice
        With objInfo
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
        Return objInfo
    End Function

    ''' <summary>
    ''' Checks the twelve properties in the order Copy assigns them and returns False at the first
    ''' difference. Strings use case-sensitive String.Equals, and nested objects use their own
    ''' Equals. IsMonoMachine is not compared.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDevice) As Boolean
        If Not Me.ModelName.Equals(objInfo.ModelName) Then
            Return False
        End If

        If Not Me.HostAddress.Equals(objInfo.HostAddress) Then
            Return False
        End If

        If Not Me.MacAddress.Equals(objInfo.MacAddress) Then
            Return False
        End If

        If Not Me.SysObjectId.Equals(objInfo.SysObjectId) Then
            Return False
        End If

        If Not Me.SysName.Equals(objInfo.SysName) Then
            Return False
        End If

        If Not Me.FWVersion.Equals(objInfo.FWVersion) Then
            Return False
        End If

        If Not Me.DeviceData.Equals(objInfo.DeviceData) Then
            Return False
        End If

        If Not Me.DeviceDataB01.Equals(objInfo.DeviceDataB01) Then
            Return False
        End If

        If Not Me.DeviceDataB02.Equals(objInfo.DeviceDataB02) Then
            Return False
        End If

        If Not Me.AdminDeviceInfo.Equals(objInfo.AdminDeviceInfo) Then
            Return False
        End If

        If Not Me.DeviceVersionInf.Equals(objInfo.DeviceVersionInf) Then
            Return False
        End If

        If Not Me.ConstraintsDataList.Equals(objInfo.ConstraintsDataList) Then
            Return False
        End If

        Return True
    End Function

    '-------------------------------------------------------------------------
    ' 機能　: マーケットエリア取得API
    ' 説明　: マーケットエリア取得
    '-------------------------------------------------------------------------
    Public Function WhatIsMyMarketArea() As Common.CEnumDefine.MarketAreaType

        Dim sMarketArea As String
        Dim rmarket As Common.CEnumDefine.MarketAreaType

        ' Only Japan, NorthAmerica and Europe are recognized. Any other value, including Nothing
        ' or empty text, falls through to the Else branch.
        sMarketArea = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
        If sMarketArea = "Japan" Then
            rmarket = Common.CEnumDefine.MarketAreaType.Japan
        ElseIf sMarketArea = "NorthAmerica" Then
            rmarket = Common.CEnumDefine.MarketAreaType.NorthAmerica
        ElseIf sMarketArea = "Europe" Then
            rmarket = Common.CEnumDefine.MarketAreaType.Europe
        Else
            ' For example, "Asia" or an empty MarketArea both give NorthAmerica, the same as an
            ' exact "NorthAmerica".
            rmarket = Common.CEnumDefine.MarketAreaType.NorthAmerica
        End If

        Return rmarket

    End Function


    '-------------------------------------------------------------------------
    ' 機能　: マーケットエリア取得API (Gen4)
    ' 説明　: マーケットエリア取得
    '-------------------------------------------------------------------------
    Public Function WhatIsMyMarketArea2() As Common.CEnumDefine.MarketAreaType2

        Dim sMarketArea As String
        Dim rmarket As Common.CEnumDefine.MarketAreaType2

        ' Nine exact strings map to MarketAreaType2 members. Text matching none of them, such as
        ' "Others7", leaves rmarket at the zero value it got from its Dim.
        sMarketArea = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2
        If sMarketArea = "Japan" Then
            rmarket = Common.CEnumDefine.MarketAreaType2.Japan
        ElseIf sMarketArea = "NorthAmerica" Then
            rmarket = Common.CEnumDefine.MarketAreaType2.NorthAmerica
        ElseIf sMarketArea = "Europe" Then
            rmarket = Common.CEnumDefine.MarketAreaType2.Europe
        ElseIf sMarketArea = "Others1" Then
            rmarket = Common.CEnumDefine.MarketAreaType2.Others1
        ElseIf sMarketArea = "Others2" Then
            rmarket = Common.CEnumDefine.MarketAreaType2.Others2
        ElseIf sMarketArea = "Others3" Then
            rmarket = Common.CEnumDefine.MarketAreaType2.Others3
        ElseIf sMarketArea = "Others4" Then
            rmarket = Common.CEnumDefine.MarketAreaType2.Others4
        ElseIf sMarketArea = "Others5" Then
            rmarket = Common.CEnumDefine.MarketAreaType2.Others5
        ElseIf sMarketArea = "Others6" Then
            rmarket = Common.CEnumDefine.MarketAreaType2.Others6
        End If

        Return rmarket

    End Function


    '-------------------------------------------------------------------------
    ' 機能　: フールスキャップ取得API
    ' 説明　: フールスキャップ取得
    '-------------------------------------------------------------------------
    Public Function WhatIsMyFoolsCap() As Common.CEnumDefine.FoolsCapType

        Dim sFls As String

        ' Fls1 through Fls6 map one to one. Anything else, such as empty text, reaches the final
        ' Return and gives Fls1, the same as an exact "Fls1".
        sFls = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
        If sFls = "Fls1" Then
            Return Common.CEnumDefine.FoolsCapType.Fls1
        ElseIf sFls = "Fls2" Then
            Return Common.CEnumDefine.FoolsCapType.Fls2
        ElseIf sFls = "Fls3" Then
            Return Common.CEnumDefine.FoolsCapType.Fls3
        ElseIf sFls = "Fls4" Then
            Return Common.CEnumDefine.FoolsCapType.Fls4
        ElseIf sFls = "Fls5" Then
            Return Common.CEnumDefine.FoolsCapType.Fls5
        ElseIf sFls = "Fls6" Then
            Return Common.CEnumDefine.FoolsCapType.Fls6
        End If

        Return Common.CEnumDefine.FoolsCapType.Fls1

    End Function

#Region "Copy from CMachine class"

    ''' <summary>
    ''' Combines MfpEquipModel from DeviceData with the hard disk IsExist flag from AdminDeviceInfo.
    ''' For example, Performance with no disk gives P0_Performance_With_No_Hdd. Complete with no
    ''' disk matches no branch and gives Undetermine, as does any unlisted model string.
    ''' </summary>
    Public Function GetMyModelType() As DeviceModelType

        ' Generic & Real Model Check
        Dim sModelType As String = Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.MfpEquipModel
        Dim bHddInstall As Boolean = Me.AdminDeviceInfo.DevicePartStatus.Hdd.IsExist

        ' And evaluates both sides each time; the branches are tried from top to bottom and the
        ' first full match returns.
        If sModelType.Equals(Solution_Model) And bHddInstall = True Then
            Return DeviceModelType.S1_Solution_With_Hdd
        ElseIf sModelType.Equals(Solution_Model) And bHddInstall = False Then
            Return DeviceModelType.S0_Solution_With_No_Hdd
        ElseIf sModelType.Equals(Performance_Model) And bHddInstall = True Then
            Return DeviceModelType.P1_Performance_With_Hdd
        ElseIf sModelType.Equals(Performance_Model) And bHddInstall = False Then
            Return DeviceModelType.P0_Performance_With_No_Hdd
        ElseIf sModelType.Equals(Complete_Model) And bHddInstall = True Then
            Return DeviceModelType.Complete
        Else
            Return DeviceModelType.Undetermine
        End If

    End Function

#End Region

    ' sysOid にて Genericかの判定
    Public Function IsGeneric() As Boolean

        ' A plain prefix test on the stored field. For example,
        ' 1.3.6.1.4.1.18334.1.2.1.2.1.139.2.5 gives True and 1.3.6.1.4.1.18334.1.1.1.2.1.139.2.5
        ' gives False. The empty string set by the constructor also gives False.
        If Me.mySysObjectId.StartsWith(sGenericSysOId) Then
            Return True
        End If

        Return False

    End Function
    ''' <summary>
    ''' Binary search over FaxMarketAreaTbl that returns the matching index or -1; Nothing or an
    ''' empty key returns -1 before any search. Example for US: the probes land on 18 (JP), 27 (PT),
    ''' 32 (TW) and 34 (VN), then on 33, which matches, so the result is 33.
    ''' </summary>
    Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
        ' Search position
        Dim posLeft As Integer = 0
        Dim posRight As Integer = FaxMarketAreaTbl.Length - 1
        Dim posCenter As Integer

        Dim iresult As Integer
        If key Is Nothing OrElse key = "" Then
            Return -1
        End If

        ' The midpoint uses floating division and CInt, which rounds a half to the nearest even
        ' integer. So 0 and 35 give 18 rather than 17, and 28 and 35 give 32; either way the probe
        ' stays between posLeft and posRight.
        While posLeft <= posRight
            ' 検索位置を進める
            posCenter = CInt((posRight + posLeft) / 2)
            ' さがしているデータとの大小比較
            iresult = [String].Compare(key, FaxMarketAreaTbl(posCenter))
            If iresult = 0 Then
                ' データが見つかれば、そこでおしまい
                Return posCenter
            ElseIf 0 < iresult Then
                ' さがしているデータの方が大きければ、検索範囲を後半に絞る
                posLeft = posCenter + 1
            Else
                ' さがしているデータの方が小さければ、検索範囲を前半に絞る
                posRight = posCenter - 1
            End If
        End While
        ' 一致するデータがなかった
        Return -1
    End Function

    ''' <summary>
    ''' Returns the table position of FaxMarketArea as the enum value. Unknown, empty or Nothing
    ''' codes fall back to JP. For example, JP itself is found at index 18 on the first probe.
    ''' </summary>
    Public Overloads Function WhatIsMyFaxMarketArea() As Common.CEnumDefine.FaxMarketAreaType

        Dim rCheckFaxMarketArea As Integer
        With Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            rCheckFaxMarketArea = FaxMarketArea_BSearch(.FaxMarketArea)
            If rCheckFaxMarketArea <> -1 Then
                Return CType(rCheckFaxMarketArea, Common.CEnumDefine.FaxMarketAreaType)
            End If
        End With
        Return Common.CEnumDefine.FaxMarketAreaType.JP

    End Function

#Region "Override Interface"

    ''' <summary>
    ''' Returns the result of Copy, typed as Object for the IDevice interface.
    ''' </summary>
    Public Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.Clone
        Return Copy()
    End Function

    ''' <summary>
    ''' Returns the same fixed text for every instance, independent of any field.
    ''' </summary>
    Public Function Key() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.Key
        Return "DataObjectV64s"
    End Function

#End Region

#End Region

#Region "G3 Zero-Admin"
    ''' <summary>
    ''' Walks DeviceDataB02, its Address and AbbrCollection, stopping early through AndAlso. If any
    ''' link is Nothing, the function ends without a Return and yields 0, the Integer default.
    ''' </summary>
    Public Function GetAbbrCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetAbbrCount
        If Me.DeviceDataB02 IsNot Nothing _
            AndAlso Me.DeviceDataB02.Address IsNot Nothing _
            AndAlso Me.DeviceDataB02.Address.AbbrCollection IsNot Nothing Then
            Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount()
        End If
    End Function

    ''' <summary>
    ''' Same Nothing-checked walk as GetAbbrCount, ending at GroupAbbrCollection; gives 0 when any
    ''' link is missing.
    ''' </summary>
    Public Function GetGroupAbbrCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetGroupAbbrCount
        If Me.DeviceDataB02 IsNot Nothing _
            AndAlso Me.DeviceDataB02.Address IsNot Nothing _
            AndAlso Me.DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing Then
            Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
        End If
    End Function

    ''' <summary>
    ''' Same Nothing-checked walk as GetAbbrCount, ending at ProgramKeyCollection; gives 0 when any
    ''' link is missing.
    ''' </summary>
    Public Function GetProgramKeyCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetProgramKeyCount
        If Me.DeviceDataB02 IsNot Nothing _
            AndAlso Me.DeviceDataB02.Address IsNot Nothing _
            AndAlso Me.DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing Then
            Return Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()
        End If
    End Function

#End Region

#Region "モノ機"

    ' sysOid にてモノ機かの判定
    Public Sub chkMono(ByVal sOid As String)

        Dim i As Integer

        ' Nothing or empty input returns before any matching, leaving myMonoMachine at its
        ' previous value.
        If sOid Is Nothing Then
            Return
        End If

        If sOid.Length <= 0 Then
            Return
        End If

        Dim bCheckResult As Boolean = False

        ' myMonoMachine is written only as the last step, so an exception from any IsMatch call is
        ' swallowed and leaves the previous flag untouched.
        Try

            ' Once a match sets bCheckResult, this loop exits, and each later loop runs IsMatch
            ' only once before its own Exit For. Within one call the result never goes back to
            ' False.
            For i = 0 To mySysOidTblIsPoseidon.Length - 1
                If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + mySysOidTblIsPoseidon(i) + "$") = True Then
                    bCheckResult = True
                End If
                If bCheckResult = True Then
                    Exit For
                End If
            Next

            For i = 0 To mySysOidTblIsZeusBK.Length - 1
                If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + mySysOidTblIsZeusBK(i) + "$") = True Then
                    bCheckResult = True
                End If
                If bCheckResult = True Then
                    Exit For
                End If
            Next

            For i = 0 To mySysOidTblIsMinervaDRAVATRO.Length - 1
                If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + mySysOidTblIsMinervaDRAVATRO(i) + "$") = True Then
                    bCheckResult = True
                End If
                If bCheckResult = True Then
                    Exit For
                End If
            Next

            ' For example, 1.3.6.1.4.1.18334.1.2.1.2.1.139.2.7 matches the 139.2.* pattern in
            ' mySysOidTblIsMinervaDRAVATRO and stores True. An OID found in none of the three
            ' tables stores False.
            myMonoMachine = bCheckResult

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' XmlIgnore keeps this flag out of serialized output. After deserialization it is rebuilt when
    ''' the SysObjectId setter runs chkMono.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsMonoMachine() As Boolean
        Get
            Return myMonoMachine
        End Get
    End Property

#End Region

End Class
End Namespace
