' Holds one device's identity strings and its nested setting, backup, admin, version and
' constraint objects as an XML-serializable object, and derives classifications from them.
' Assigning SysObjectId runs chkMono, which matches the ID against four regex tables and caches
' the outcome in the IsMonoMachine flag. IsA4Device and IsGeneric test the same ID against a fixed
' list and a character prefix. The WhatIsMy methods and GetMyModelType read string fields deep
' inside DeviceData and AdminDeviceInfo and map them to enum values with fixed fallbacks, while
' the three count methods read the address collections of DeviceDataB02. Copy and Equals walk all
' twelve properties, handing each nested object to its own Copy or Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine
Imports System.Xml.Serialization
Imports System.Collections.Generic
Imports System.Text.RegularExpressions

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV67
    ''' <summary>
    ''' XmlSerializer writes and reads the public read/write properties through their accessors, so
    ''' the SysObjectId setter, and with it chkMono, also runs when an instance is deserialized.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObject")> Public Class CDevice
        Implements DRADEVIO.bt.psa.v2.DataObject.IDevice

        ' //------------------------------------------------------------------------------
        ' // モデル名
        ' //

        Private myModelName As String
        Public Property ModelName() As String _
         Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.ModelName
            Get
                Return Me.myModelName
            End Get
            Set(ByVal Value As String)
                Me.myModelName = Value
            End Set
        End Property

        ' //------------------------------------------------------------------------------
        ' // IPアドレス
        ' //

        Private myHostAddress As String
        Public Property HostAddress() As String _
         Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.HostAddress
            Get
                Return Me.myHostAddress
            End Get
            Set(ByVal Value As String)
                Me.myHostAddress = Value
            End Set
        End Property

        ' //------------------------------------------------------------------------------
        ' // MACアドレス
        ' //

        Private myMacAddress As String
        Public Property MacAddress() As String _
         Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.MacAddress
            Get
                Return Me.myMacAddress
            End Get
            Set(ByVal Value As String)
                Me.myMacAddress = Value
            End Set
        End Property

        ' //------------------------------------------------------------------------------
        ' // SysObjectId
        ' //

        Private mySysObjectId As String
        Public Property SysObjectId() As String _
         Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.SysObjectId
            Get
                Return Me.mySysObjectId
            End Get
            Set(ByVal Value As String)
                ' Runs before the field is stored, so IsMonoMachine follows the last non-empty ID
                ' assigned through this setter; Nothing or an empty value leaves the flag as it
                ' was.
                chkMono(Value)
                Me.mySysObjectId = Value
            End Set
        End Property

        ' //------------------------------------------------------------------------------
        ' // SysName
        ' //

        Private mySysName As String
        Public Property SysName() As String _
         Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.SysName
            Get
                Return Me.mySysName
            End Get
            Set(ByVal Value As String)
                Me.mySysName = Value
            End Set
        End Property

        ' //------------------------------------------------------------------------------
        ' // FWバージョン
        ' //

        Private myFWVersion As String
        Public Property FWVersion() As String _
         Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.FWVersion
            Get
                Return Me.myFWVersion
            End Get
            Set(ByVal Value As String)
                Me.myFWVersion = Value
            End Set
        End Property

        ' //------------------------------------------------------------------------------
        ' // DeviceData
        ' //

        Private myDeviceData As Device.CDeviceData
        Public Property DeviceData() As Device.CDeviceData
            Get
                Return Me.myDeviceData
            End Get
            Set(ByVal Value As Device.CDeviceData)
                Me.myDeviceData = Value
            End Set
        End Property

        ' //------------------------------------------------------------------------------
        ' // Device Backup Data(Add-B01)
        ' //

        Private myDeviceDataB01 As Device.CDeviceData
        Public Property DeviceDataB01() As Device.CDeviceData
            Get
                Return Me.myDeviceDataB01
            End Get
            Set(ByVal Value As Device.CDeviceData)
                Me.myDeviceDataB01 = Value
            End Set
        End Property


        ' //------------------------------------------------------------------------------
        ' // Device Backup Data(Add-B02)
        ' //

        Private myDeviceDataB02 As Device.CDeviceData
        ''' <summary>
        ''' Only this backup object is read by GetAbbrCount, GetGroupAbbrCount and
        ''' GetProgramKeyCount.
        ''' </summary>
        Public Property DeviceDataB02() As Device.CDeviceData
            Get
                Return Me.myDeviceDataB02
            End Get
            Set(ByVal Value As Device.CDeviceData)
                Me.myDeviceDataB02 = Value
            End Set
        End Property

        ' //------------------------------------------------------------------------------
        ' // Device Admin Information
        ' //

        Private myAdminDeviceInfo As Device.CDeviceAdminInfo
        Public Property AdminDeviceInfo() As Device.CDeviceAdminInfo
            Get
                Return Me.myAdminDeviceInfo
            End Get
            Set(ByVal Value As Device.CDeviceAdminInfo)
                Me.myAdminDeviceInfo = Value
            End Set
        End Property

        ' //------------------------------------------------------------------------------
        ' //DeviceVersion information
        ' //
        Private myDeviceVersionInf As Device.CDeviceVersionInf
        Public Property DeviceVersionInf() As Device.CDeviceVersionInf
            Get
                Return Me.myDeviceVersionInf
            End Get
            Set(ByVal Value As Device.CDeviceVersionInf)
                Me.myDeviceVersionInf = Value
            End Set
        End Property

        ' //------------------------------------------------------------------------------
        ' // ConstraintsDataList
        ' //

        Private myConstraintsDataList As Device.CConstraintsDataList
        Public Property ConstraintsDataList() As Device.CConstraintsDataList
            Get
                Return Me.myConstraintsDataList
            End Get
            Set(ByVal Value As Device.CConstraintsDataList)
                Me.myConstraintsDataList = Value
            End Set
        End Property

        ''' <summary>
        ''' Character prefix used by IsGeneric.
        ''' </summary>
        Private Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"

        ' //------------------------------------------------------------------------------
        ' // コンストラクタ
        ' //

        Public Sub New()
            ' Every string starts empty and every nested object is created here, so Copy and
            ' Equals find them present on a fresh instance. mySysObjectId is written directly,
            ' bypassing chkMono, so IsMonoMachine keeps its initial True.
            Me.myModelName = ""
            Me.myHostAddress = ""
            Me.myMacAddress = ""
            Me.mySysObjectId = ""
            Me.mySysName = ""
            Me.myFWVersion = ""
            Me.myDeviceData = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.CDeviceData
            Me.myDeviceDataB01 = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.CDeviceData
            Me.myDeviceDataB02 = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.CDeviceData
            Me.myAdminDeviceInfo = New Device.CDeviceAdminInfo
            Me.myDeviceVersionInf = New Device.CDeviceVersionInf
            Me.myConstraintsDataList = New Device.CConstraintsDataList
            Return
        End Sub

        ' //------------------------------------------------------------------------------
        ' // コピー
        ' //

        Public Function Copy() As CDevice
            ' Assigns through the public setters, so the SysObjectId assignment reruns chkMono on
            ' the copy; with an empty ID the copy keeps the default True flag whatever the source
            ' holds. Nested objects get their own Copy results rather than being shared with the
            ' source.
            Dim objInfo As CDevice = New CDevice()
            With objInfo
                .ModelName = Me.ModelName
                .HostAddress = Me.HostAddress
                .MacAddress = Me.MacAddress
                .SysObjectId = Me.SysObjectId
                .SysName = Me.SysName
                .FWVersion = Me.FWVersion
                .DeviceData = Me.DeviceData.Copy
                .DeviceDataB01 = Me.DeviceDataB01.Copy()
                .DeviceDataB02 = Me.DeviceDataB02.Copy()
                .AdminDeviceInfo = Me.AdminDeviceInfo.Copy
                .DeviceVersionInf = Me.DeviceVersionInf.Copy
                .ConstraintsDataList = Me.ConstraintsDataList.Copy
            End With
            Return objInfo
        End Function

        ' //------------------------------------------------------------------------------
        ' // 内容比較
        ' //

        Public Function Equals(ByVal objInfo As CDevice) As Boolean
            ' An overload taking CDevice, not an override of Object.Equals, so only calls with a
            ' CDevice-typed argument reach it. Checks the twelve properties in declaration order
            ' and returns False at the first difference. Strings use String.Equals, which is
            ' case-sensitive; nested objects use their own Equals. IsMonoMachine is not compared.
            With objInfo
                If Not (Me.ModelName.Equals(.ModelName)) Then
                    Return False
                End If
                If Not (Me.HostAddress.Equals(.HostAddress)) Then
                    Return False
                End If
                If Not (Me.MacAddress.Equals(.MacAddress)) Then
                    Return False
                End If
                If Not (Me.SysObjectId.Equals(.SysObjectId)) Then
                    Return False
                End If
                If Not (Me.SysName.Equals(.SysName)) Then
                    Return False
                End If
                If Not (Me.FWVersion.Equals(.FWVersion)) Then
                    Return False
                End If
                If Not (Me.DeviceData.Equals(.DeviceData)) Then
                    Return False
                End If
                If Not (Me.DeviceDataB01.Equals(.DeviceDataB01)) Then
                    Return False
                End If
                If Not (Me.DeviceDataB02.Equals(.DeviceDataB02)) Then
                    Return False
                End If
                If Not (Me.AdminDeviceInfo.Equals(.AdminDeviceInfo)) Then
                    Return False
                End If
                If Not (Me.DeviceVersionInf.Equals(.DeviceVersionInf)) Then
                    Return False
                End If
                If Not (Me.ConstraintsDataList.Equals(.ConstraintsDataList)) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ' //------------------------------------------------------------------------------
        ' // MarketArea
        ' //

        Public Function WhatIsMyMarketArea() As Device.Common.CEnumDefine.MarketAreaType
            Dim strPriceArea As String
            ' Only the exact strings Japan, NorthAmerica and Europe are recognised.
            strPriceArea = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
            If strPriceArea = "Japan" Then
                Return Device.Common.CEnumDefine.MarketAreaType.Japan
            ElseIf strPriceArea = "NorthAmerica" Then
                Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
            ElseIf strPriceArea = "Europe" Then
                Return Device.Common.CEnumDefine.MarketAreaType.Europe
            Else
                ' Any other value falls back to NorthAmerica, so the result cannot tell an
                ' unrecognised area from a real NorthAmerica one.
                Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
            End If
        End Function

        'A4判機能を持たないフィルターのチェック処理
        Public Function IsA4Device() As Boolean
            ' True only when SysObjectId, with its last two characters dropped, equals one of the
            ' strings in LorrelorRENNEVOSysOIDTable. Example: an ID "<entry>.5" is looked up as "<entry>".
            ' A final part longer than one character is not removed whole, so such an ID does not
            ' match.
            Dim bRet As Boolean
            ' The shared table is copied into a new ArrayList on every call. Contains then uses
            ' string equality, so every character and its case must match.
            Dim myAneArray As New ArrayList
            Try
                myAneArray.AddRange(LorrelorRENNEVOSysOIDTable)
                ' Nothing, or an ID shorter than two characters, makes Substring throw, and the
                ' Catch turns that into False, as it does with any exception. A two-character ID
                ' becomes an empty string, which is not in the table.
                If myAneArray.Contains(Me.SysObjectId.Substring(0, Me.SysObjectId.Length - 2)) = True Then
                    bRet = True
                Else
                    bRet = False
                End If

            Catch ex As Exception
                bRet = False
            End Try
            Return bRet
        End Function


        Public Function WhatIsMyMarketArea2() As MarketAreaType2
            Dim strPriceArea As String
            ' Reads MarketArea2, a separate field from the MarketArea used by WhatIsMyMarketArea,
            ' and recognises eight exact strings.
            strPriceArea = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2
            If strPriceArea = "Japan" Then
                Return MarketAreaType2.Japan
            ElseIf strPriceArea = "NorthAmerica" Then
                Return MarketAreaType2.NorthAmerica
            ElseIf strPriceArea = "Europe" Then
                Return MarketAreaType2.Europe
            ElseIf strPriceArea = "Others1" Then
                Return MarketAreaType2.Others1
            ElseIf strPriceArea = "Others2" Then
                Return MarketAreaType2.Others2
            ElseIf strPriceArea = "Others3" Then
                Return MarketAreaType2.Others3
            ElseIf strPriceArea = "Others4" Then
                Return MarketAreaType2.Others4
            ElseIf strPriceArea = "Others5" Then
                Return MarketAreaType2.Others5
            Else
                ' An unrecognised value returns the enum's zero value, whichever member that is,
                ' rather than a named fallback.
                Dim oRtn As MarketAreaType2
                Return oRtn
            End If
        End Function
        ' //------------------------------------------------------------------------------
        ' // FoolsCap
        ' //
        Public Function WhatIsMyFoolsCap() As FoolsCapType
            Dim strFoolsCap As String
            strFoolsCap = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
            If strFoolsCap = "Fls1" Then
                Return FoolsCapType.Fls1
            ElseIf strFoolsCap = "Fls2" Then
                Return FoolsCapType.Fls2
            ElseIf strFoolsCap = "Fls3" Then
                Return FoolsCapType.Fls3
            ElseIf strFoolsCap = "Fls4" Then
                Return FoolsCapType.Fls4
            ElseIf strFoolsCap = "Fls5" Then
                Return FoolsCapType.Fls5
            ElseIf strFoolsCap = "Fls6" Then
                Return FoolsCapType.Fls6
            Else
                ' Unknown or missing codes give Fls1, the same result as an explicit Fls1.
                Return FoolsCapType.Fls1
            End If
        End Function

        'IdentifyingOMofModel_for_V50
        'This Enumerate define all var of device model.
        Enum DeviceModelType
            S0_Solution_With_No_Hdd
            S1_Solution_With_Hdd
            P0_Performance_With_No_Hdd
            P1_Performance_With_Hdd
            ''' <summary>
            ''' Complete has no variant without an HDD; GetMyModelType returns it only when an HDD
            ''' is present.
            ''' </summary>
            Complete
            Undetermine
        End Enum
        ''' <summary>
        ''' Exact strings that GetMyModelType compares MfpEquipModel against with case-sensitive
        ''' String.Equals.
        ''' </summary>
        Public Const Solution_Model = "Solution"
        Public Const Performance_Model = "Performance"
        Public Const Complete_Model = "Complete"

        'IdentifyingOMofModel_for_V50
        'This routine will return the kind of model according to 
        'SupportFunction/MfpEquipModel and the installed Hdd
        Public Function GetMyModelType() As DeviceModelType
            Dim bHddInstalled As Boolean
            Dim strModelType As String
            strModelType = Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.MfpEquipModel
            ' Both inputs are read before branching: the model string from DeviceData and the HDD
            ' presence flag from the part status in AdminDeviceInfo.
            bHddInstalled = Me.AdminDeviceInfo.DevicePartStatus.Hdd.IsExist

            ' Example: MfpEquipModel Performance with no HDD fails both Solution tests and the
            ' Performance-with-HDD test, then returns P0_Performance_With_No_Hdd. Complete without
            ' an HDD, or any unlisted string, ends in Undetermine.
            If strModelType.Equals(Solution_Model) And bHddInstalled Then
                Return DeviceModelType.S1_Solution_With_Hdd
            ElseIf strModelType.Equals(Solution_Model) And Not bHddInstalled Then
                Return DeviceModelType.S0_Solution_With_No_Hdd
            ElseIf strModelType.Equals(Performance_Model) And bHddInstalled Then
                Return DeviceModelType.P1_Performance_With_Hdd
            ElseIf strModelType.Equals(Performance_Model) And Not bHddInstalled Then
                Return DeviceModelType.P0_Performance_With_No_Hdd
            ElseIf strModelType.Equals(Complete_Model) And bHddInstalled Then
                Return DeviceModelType.Complete
            Else
                Return DeviceModelType.Undetermine
            End If
        End Function

        ' //------------------------------------------------------------------------------
        ' // Check model is Generic. (MiRS defined)
        ' //
        Public Function IsGeneric() As Boolean
            ' A character prefix test, not one on whole dotted components, so any ID that begins
            ' with these characters counts as generic, while IDs beginning 1.3.6.1.4.1.18334.1.1
            ' do not.
            If mySysObjectId.StartsWith(sGenericSysOId) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Binary search of FaxMarketAreaTbl for an exact code, returning its index or -1. It works
        ''' only while the table stays in ascending String.Compare order; that comparison is
        ''' culture-sensitive.
        ''' </summary>
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
            Dim lo As Integer = 0
            Dim hi As Integer = FaxMarketAreaTbl.Length - 1
            ' Nothing or an empty key returns -1 before any probe, which WhatIsMyFaxMarketArea
            ' turns into JP.
            If (key Is Nothing OrElse key = "") Then
                Return -1
            End If

            While (lo <= hi)
                ' The / operator yields a Double, which is rounded to the nearest even Integer on
                ' assignment. Example with the 36 codes: lo 0 and hi 35 give 17.5, rounded to 18,
                ' so key JP is found on the first probe. mid always stays between lo and hi.
                Dim mid As Integer = (hi + lo) / 2
                Dim c As Integer = String.Compare(key, FaxMarketAreaTbl(mid))
                If c = 0 Then
                    Return mid
                Else
                    ' A positive comparison means the key sorts after the probed code, so the
                    ' lower half is dropped.
                    If (c > 0) Then
                        lo = mid + 1
                    Else
                        hi = mid - 1
                    End If
                End If
            End While
            Return -1
        End Function

        ' //------------------------------------------------------------------------------
        ' // FaxMarketArea
        ' //
        Public Function WhatIsMyFaxMarketArea() As FaxMarketAreaType
            Dim re As Integer
            Dim myGenInfo As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
            myGenInfo = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            re = FaxMarketArea_BSearch(myGenInfo.FaxMarketArea)
            If (re <> -1) Then
                ' The table index is cast straight to FaxMarketAreaType, so enum values must match
                ' table positions; inserting or removing a code shifts the meaning of every later
                ' index.
                Return CType(re, FaxMarketAreaType)
            Else
                ' A code not in the table, or a missing one, is reported as JP.
                Return FaxMarketAreaType.JP
            End If
        End Function

        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Returns the copy built by Copy, typed as Object.
            Return Me.Copy
        End Function

        Public Function Key() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.Key
            ' A fixed string, the same for every instance whatever the device data holds.
            Return "DataObjectV67"
        End Function

        Public Function GetAbbrCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetAbbrCount
            ' Walks DeviceDataB02 down to AbbrCollection, stopping at the first link that is
            ' Nothing.
            If Not DeviceDataB02 Is Nothing Then
                If Not DeviceDataB02.Address Is Nothing Then
                    If Not DeviceDataB02.Address.AbbrCollection Is Nothing Then
                        Return DeviceDataB02.Address.AbbrCollection.GetEntryCount
                    End If
                End If
            End If
            ' Nothing converts to 0 for an Integer result, so a missing link and an empty
            ' collection both report 0.
            Return Nothing
        End Function

        Public Function GetGroupAbbrCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetGroupAbbrCount
            If Not DeviceDataB02 Is Nothing Then
                If Not DeviceDataB02.Address Is Nothing Then
                    If Not DeviceDataB02.Address.GroupAbbrCollection Is Nothing Then
                        Return DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount
                    End If
                End If
            End If
            ' The same guarded walk as GetAbbrCount, reading GroupAbbrCollection; a missing link
            ' gives 0.
            Return Nothing
        End Function

        Public Function GetProgramKeyCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetProgramKeyCount
            If Not DeviceDataB02 Is Nothing Then
                If Not DeviceDataB02.Address Is Nothing Then
                    If Not DeviceDataB02.Address.ProgramKeyCollection Is Nothing Then
                        Return DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount
                    End If
                End If
            End If
            ' The same guarded walk, reading ProgramKeyCollection; a missing link gives 0.
            Return Nothing
        End Function

        'SysOIDを正規表現に対応し複数の行を記述
        Private mySysOidTblIsZeusBK() As String = _
            {"1.3.6.1.4.1.18334.1.1.1.2.1.101.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.101.3.*", "1.3.6.1.4.1.18334.1.1.1.2.1.102.2.*", _
            "1.3.6.1.4.1.18334.1.1.1.2.1.102.3.*", "1.3.6.1.4.1.18334.1.1.1.2.1.108.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.108.3.*", _
            "1.3.6.1.4.1.18334.1.1.1.2.1.109.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.109.3.*", "1.3.6.1.4.1.18334.1.1.1.2.1.110.2.*", _
            "1.3.6.1.4.1.18334.1.1.1.2.1.110.3.*", "1.3.6.1.4.1.18334.1.1.1.2.1.111.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.111.3.*", _
            "1.3.6.1.4.1.18334.1.1.1.2.1.112.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.112.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.101.2.*", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.101.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.102.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.102.3.*", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.108.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.108.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.109.2.*", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.109.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.110.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.110.3.*", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.111.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.111.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.112.2.*", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.112.3.*"}

        'SysOIDを正規表現に対応し複数の行を記述
        Private mySysOidTblIsPoseidon() As String = _
            {"1.3.6.1.4.1.18334.1.1.1.2.1.122.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.122.3.*", "1.3.6.1.4.1.18334.1.1.1.2.1.123.2.*", _
            "1.3.6.1.4.1.18334.1.1.1.2.1.123.3.*", "1.3.6.1.4.1.18334.1.1.1.2.1.124.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.124.3.*", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.122.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.122.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.123.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.123.3.*", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.124.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.124.3.*"}

        'SysOIDを正規表現に対応し複数の行を記述
        Private mySysOidTblIsMinervaDRAVATRO() As String = _
            {"1.3.6.1.4.1.18334.1.1.1.2.1.139.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.139.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.139.2.*", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.139.3.*", "1.3.6.1.4.1.18334.1.1.1.2.1.140.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.140.3.*", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.140.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.140.3.*", "1.3.6.1.4.1.18334.1.1.1.2.1.141.2.*", _
            "1.3.6.1.4.1.18334.1.1.1.2.1.141.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.141.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.141.3.*"}

        ''' <summary>
        ''' Like the three tables above, each entry is an instance field used by chkMono as a
        ''' regular expression anchored with ^ and $. The unescaped dots match any single character,
        ''' and the trailing .* accepts any tail, including none, so an ID equal to an entry without
        ''' its last part also matches.
        ''' </summary>
        Private mySysOidTblIsZeusDRAVATRO() As String = _
            {"1.3.6.1.4.1.18334.1.1.1.2.1.156.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.156.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.156.2.*", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.156.3.*", "1.3.6.1.4.1.18334.1.1.1.2.1.157.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.157.3.*", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.157.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.157.3.*", "1.3.6.1.4.1.18334.1.1.1.2.1.158.2.*", _
            "1.3.6.1.4.1.18334.1.1.1.2.1.158.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.158.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.158.3.*", _
            "1.3.6.1.4.1.18334.1.1.1.2.1.159.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.159.3.*", "1.3.6.1.4.1.18334.1.2.1.2.1.159.2.*", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.159.3.*"}

        ''' <summary>
        ''' Marked XmlIgnore, so it is neither written nor read; after deserialization its value
        ''' comes only from chkMono running inside the SysObjectId setter.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property IsMonoMachine As Boolean
            Get
                Return Me.myMonoMachine
            End Get
        End Property

        ''' <summary>
        ''' Starts True, so an instance whose ID was never set to a non-empty value reports mono.
        ''' </summary>
        Private myMonoMachine As Boolean = True

        'SysOIDよりモノクロ機を判定
        Public Sub chkMono(ByVal sOid As String)
            ' Nothing or an empty ID returns at once, leaving the flag as it was.
            If (sOid Is Nothing OrElse sOid.Length <= 0) Then
                Return
            End If

            ' bRet is not reset between the four loops, so after a match each later loop tests
            ' only its first entry and exits. The result is True when any entry of any table
            ' matches.
            Dim bRet As Boolean = False
            Try
                Dim i As Integer
                For i = 0 To mySysOidTblIsPoseidon.Length - 1
                    If Regex.IsMatch(sOid, "^" & mySysOidTblIsPoseidon(i) & "$") Then
                        bRet = True
                    End If
                    If bRet = True Then
                        Exit For
                    End If
                Next

                For i = 0 To mySysOidTblIsZeusBK.Length - 1
                    If Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusBK(i) & "$") Then
                        bRet = True
                    End If
                    If bRet = True Then
                        Exit For
                    End If
                Next

                For i = 0 To mySysOidTblIsMinervaDRAVATRO.Length - 1
                    If Regex.IsMatch(sOid, "^" & mySysOidTblIsMinervaDRAVATRO(i) & "$") Then
                        bRet = True
                    End If
                    If bRet = True Then
                        Exit For
                    End If
                Next
                For i = 0 To mySysOidTblIsZeusDRAVATRO.Length - 1
                    If Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusDRAVATRO(i) & "$") Then
                        bRet = True
                    End If
                    If bRet = True Then
                        Exit For
                    End If
                Next

                ' An ID that matches no entry sets the flag to False, replacing an earlier True.
                ' An exception from Regex skips this assignment and leaves the flag unchanged.
                myMonoMachine = bRet
            Catch ex As Exception
            End Try

        End Sub

#Region " A4判機能を持たないフィルターの判定テーブル(500) "

        ''' <summary>
        ''' Shared and compared as plain strings by IsA4Device, unlike the regex tables used by
        ''' chkMono.
        ''' </summary>
        Private Shared LorrelorRENNEVOSysOIDTable As String() = {"1.3.6.1.4.1.18334.1.1.1.2.1.150.2", "1.3.6.1.4.1.18334.1.2.1.2.1.150.2", "1.3.6.1.4.1.18334.1.1.1.2.1.151.2", _
                                                        "1.3.6.1.4.1.18334.1.2.1.2.1.151.2", "1.3.6.1.4.1.18334.1.1.1.2.1.149.2", "1.3.6.1.4.1.18334.1.2.1.2.1.149.2"}

#End Region

        '---- FaxMarketArea table ----- '
        Dim FaxMarketAreaTbl() As String = { _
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
            "ZA"}

    End Class

End Namespace
