' Holds one discovered device as an XML-serializable data object and derives classifications from
' the settings nested inside it. CDevice stores identity strings and six nested setting objects,
' which the constructor fills with empty strings and new instances. Setting SysObjectId runs
' chkMono, which matches the identifier against two regular-expression tables and records the
' result in the IsMonoMachine flag. The What-Is and Get methods read fields under DeviceData and
' AdminDeviceInfo and map their strings onto enums, with a fixed fallback for text they do not
' recognise. CDeviceList is a typed CollectionBase of CDevice with deep Copy and order-sensitive
' Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV62
    ''' <summary>
    ''' Copy, Equals and the classifiers dereference every member without Nothing checks, so they
    ''' rely on the constructor's non-Nothing starting values and on setters never being given
    ''' Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject")> Public Class CDevice
        Implements bt.psa.v2.DataObject.IDevice


        ''' <summary>
        ''' Result of GetMyModelType, which derives it from the equipment model string and whether
        ''' an HDD is present; Undetermine covers every other combination.
        ''' </summary>
        Enum DeviceModelType
            S0_Solution_With_No_Hdd
            S1_Solution_With_Hdd
            P0_Performance_With_No_Hdd
            P1_Performance_With_Hdd
            Complete
            Undetermine
        End Enum


        ''' <summary>
        ''' Text prefix used by IsGeneric; the ZeusBK and Poseidon tables hold entries both under
        ''' this prefix and under the sibling 1.3.6.1.4.1.18334.1.1 branch.
        ''' </summary>
        Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"

        Private myModelName As String
        Private myHostAddress As String
        Private myMacAddress As String
        Private mySysObjectId As String
        Private mySysName As String
        Private myFWVersion As String
        ''' <summary>
        ''' Primary settings tree; every market-area, fax, Fls and model-type lookup reads from
        ''' here.
        ''' </summary>
        Private myDeviceData As Device.CDeviceData
        Private myDeviceDataB01 As Device.CDeviceData  'DeviceDataと同じ型をもつのではあるが、用途が微妙に異なってくる
        ''' <summary>
        ''' The only one of the three CDeviceData members that the address-book count methods read.
        ''' </summary>
        Private myDeviceDataB02 As Device.CDeviceData  'DeviceDataと同じ型をもつのではあるが、用途が微妙に異なってくる
        ''' <summary>
        ''' Read by GetMyModelType for the HDD presence flag.
        ''' </summary>
        Private myAdminDeviceInfo As Device.CDeviceAdminInfo
        Private myDeviceVersionInf As Device.CDeviceVersionInf
        Private myConstraintsDataList As Device.CConstraintsDataList
        '
        '***** 20090930
        '
        Property ModelName() As String Implements bt.psa.v2.DataObject.IDevice.ModelName
            Get
                Return myModelName
            End Get
            Set(ByVal value As String)
                myModelName = value
            End Set
        End Property
        '
        '
        '
        Property HostAddress() As String Implements bt.psa.v2.DataObject.IDevice.HostAddress

            Get
                Return myHostAddress
            End Get
            Set(ByVal value As String)
                myHostAddress = value
            End Set
        End Property
        '
        '
        '
        Property MacAddress() As String Implements bt.psa.v2.DataObject.IDevice.MacAddress
            Get
                Return myMacAddress
            End Get
            Set(ByVal value As String)
                myMacAddress = value
            End Set
        End Property
        '
        '
        '
        Property SysObjectId() As String Implements bt.psa.v2.DataObject.IDevice.SysObjectId

            Get
                Return mySysObjectId
            End Get
            Set(ByVal value As String)
                '
                '
                '
                Call chkMono(value)
                ' chkMono has already examined the incoming value, so IsMonoMachine is current
                ' before the new identifier is stored; an empty value leaves the flag unchanged.
                mySysObjectId = value
            End Set
        End Property
        '
        '
        '
        Property SysName() As String Implements bt.psa.v2.DataObject.IDevice.SysName

            Get
                Return mySysName
            End Get
            Set(ByVal value As String)
                mySysName = value
            End Set
        End Property
        '
        '
        '
        Property FWVersion() As String Implements bt.psa.v2.DataObject.IDevice.FWVersion

            Get
                Return myFWVersion
            End Get
            Set(ByVal value As String)
                myFWVersion = value
            End Set
        End Property

        Property DeviceData() As Device.CDeviceData
            Get
                Return myDeviceData
            End Get
            Set(ByVal value As Device.CDeviceData)
                myDeviceData = value
            End Set
        End Property

        Property DeviceDataB01() As Device.CDeviceData
            Get
                Return myDeviceDataB01
            End Get
            Set(ByVal value As Device.CDeviceData)
                myDeviceDataB01 = value
            End Set
        End Property

        Property DeviceDataB02() As Device.CDeviceData
            Get
                Return myDeviceDataB02
            End Get
            Set(ByVal value As Device.CDeviceData)
                myDeviceDataB02 = value
            End Set
        End Property

        Property AdminDeviceInfo() As Device.CDeviceAdminInfo
            Get
                Return myAdminDeviceInfo
            End Get
            Set(ByVal value As Device.CDeviceAdminInfo)
                myAdminDeviceInfo = value
            End Set
        End Property

        Property DeviceVersionInf() As Device.CDeviceVersionInf
            Get
                Return myDeviceVersionInf
            End Get
            Set(ByVal value As Device.CDeviceVersionInf)
                myDeviceVersionInf = value
            End Set
        End Property

        Property ConstraintsDataList() As Device.CConstraintsDataList
            Get
                Return myConstraintsDataList
            End Get
            Set(ByVal value As Device.CConstraintsDataList)
                myConstraintsDataList = value
            End Set
        End Property

        ''' <summary>
        ''' Starting every string at "" and every nested object at a new instance lets Copy, Equals
        ''' and the nested lookups run on a fresh object without Nothing errors. mySysObjectId is
        ''' written directly here, so chkMono does not run and IsMonoMachine keeps its default True.
        ''' </summary>
        Public Sub New()
            '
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

        ''' <summary>
        ''' CDeviceオブジェクトのコピーを返します
        ''' </summary>
        ''' <returns>CDeviceオブジェクト</returns>
        ''' <remarks>
        ''' IDeviceインタフェースの動作テストだけで使用されているかもしれない
        ''' </remarks>
        Public Function Copy() As CDevice
            ' The copy is filled through the public setters, so assigning SysObjectId reruns
            ' chkMono and the copy works out its own mono flag.
            Dim rObj As New CDevice
            '
            With rObj
                .ModelName = ModelName
                .HostAddress = HostAddress
                .MacAddress = MacAddress
                .SysObjectId = SysObjectId
                .SysName = SysName
                .FWVersion = FWVersion
                ' Each nested member receives the result of that object's own Copy rather than the
                ' source's reference.
                .DeviceData = DeviceData.Copy
                .DeviceDataB01 = DeviceDataB01.Copy
                .DeviceDataB02 = DeviceDataB02.Copy
                .AdminDeviceInfo = AdminDeviceInfo.Copy
                .DeviceVersionInf = DeviceVersionInf.Copy
                .ConstraintsDataList = ConstraintsDataList.Copy
            End With

            Return rObj
        End Function

        ''' <summary>
        ''' Overloads Equals with a CDevice parameter instead of overriding Object.Equals, so code
        ''' calling Object.Equals, including CollectionBase lookups, does not reach it. The argument
        ''' must not be Nothing, because the first check reads rObj.ModelName.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDevice) As Boolean
            Dim rObj As CDevice = objInfo

            ' 自分自身のデータをチェック
            If ModelName.Equals(rObj.ModelName) = False Then
                ' The six string comparisons use String.Equals, which is ordinal and
                ' case-sensitive, so "abc" and "ABC" differ. Checking stops at the first mismatch,
                ' and each nested object is then compared with its own Equals.
                Return False
            End If
            If HostAddress.Equals(rObj.HostAddress) = False Then
                Return False
            End If
            If MacAddress.Equals(rObj.MacAddress) = False Then
                Return False
            End If
            If SysObjectId.Equals(rObj.SysObjectId) = False Then
                Return False
            End If
            If SysName.Equals(rObj.SysName) = False Then
                Return False
            End If
            If FWVersion.Equals(rObj.FWVersion) = False Then
                Return False
            End If

            ' 内部のオブジェクトをチェック
            If DeviceData.Equals(rObj.DeviceData) = False Then
                Return False
            End If
            If DeviceDataB01.Equals(rObj.DeviceDataB01) = False Then
                Return False
            End If
            If DeviceDataB02.Equals(rObj.DeviceDataB02) = False Then
                Return False
            End If
            If AdminDeviceInfo.Equals(rObj.AdminDeviceInfo) = False Then
                Return False
            End If
            If DeviceVersionInf.Equals(rObj.DeviceVersionInf) = False Then
                Return False
            End If
            If ConstraintsDataList.Equals(rObj.ConstraintsDataList) = False Then
                Return False
            End If

            rObj = Nothing
            ' True only when all six strings and all six nested objects match.
            Return True
        End Function

        Public Function WhatIsMyMarketArea() As bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.MarketAreaType
            ' MarketArea is read from DeviceData's general info; AdminDeviceInfo and the B01/B02
            ' trees are not consulted.
            Dim myStr As String = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
            If myStr = "Japan" Then
                Return bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.MarketAreaType.Japan
            ElseIf myStr = "NorthAmerica" Then
                Return bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
            ElseIf myStr = "Europe" Then
                Return bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.MarketAreaType.Europe
            Else
                ' Any unlisted text, including "", maps to NorthAmerica. For example, "Asia"
                ' returns NorthAmerica, the same result as "NorthAmerica" itself.
                Return bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
            End If
        End Function


        Public Function WhatIsMyMarketArea2() As bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.MarketAreaType2

            ' Reads the separate MarketArea2 field, which allows five extra Others values beyond
            ' the three areas known to WhatIsMyMarketArea.
            Dim myStr As String = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2

            If myStr = "Japan" Then
                Return bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.MarketAreaType2.Japan
            ElseIf myStr = "NorthAmerica" Then
                Return bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.MarketAreaType2.NorthAmerica
            ElseIf myStr = "Europe" Then
                Return bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.MarketAreaType2.Europe
            ElseIf myStr = "Others1" Then
                Return bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.MarketAreaType2.Others1
            ElseIf myStr = "Others2" Then
                Return bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.MarketAreaType2.Others2
            ElseIf myStr = "Others3" Then
                Return bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.MarketAreaType2.Others3
            ElseIf myStr = "Others4" Then
                Return bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.MarketAreaType2.Others4
            ElseIf myStr = "Others5" Then
                Return bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.MarketAreaType2.Others5
            Else 'あり得ない
                ' In a function returning an enum, Nothing becomes that enum's zero value, so
                ' callers cannot tell an unrecognised string from whichever member has the value
                ' zero.
                Return Nothing
            End If
        End Function

        '##91 START
        Public Function WhatIsMyFoolsCap() As bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.FoolsCapType

            ' Maps the Fls string from the general info onto FoolsCapType by exact text match.
            Dim myStr As String = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls


            If myStr = "Fls1" Then
                Return bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.FoolsCapType.Fls1
            ElseIf myStr = "Fls2" Then
                Return bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.FoolsCapType.Fls2
            ElseIf myStr = "Fls3" Then
                Return bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.FoolsCapType.Fls3
            ElseIf myStr = "Fls4" Then
                Return bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.FoolsCapType.Fls4
            ElseIf myStr = "Fls5" Then
                Return bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.FoolsCapType.Fls5
            ElseIf myStr = "Fls6" Then
                Return bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.FoolsCapType.Fls6
            Else 'あり得ない
                ' Unrecognised text falls back to Fls1, so an unknown value is indistinguishable
                ' from a real "Fls1".
                Return Device.Common.CEnumDefine.FoolsCapType.Fls1
            End If
        End Function




        ''' <summary>
        ''' Model strings matched exactly against MfpEquipModel by GetMyModelType.
        ''' </summary>
        Public Const Solution_Model As String = "Solution"
        Public Const Performance_Model As String = "Performance"
        Public Const Complete_Model As String = "Complete"

        Function GetMyModelType() As DeviceModelType

            ' String.Equals on myStr needs MfpEquipModel to be non-Nothing.
            Dim myStr As String = Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.MfpEquipModel
            ' HDD presence comes from the admin part-status tree, not from DeviceData.
            Dim mybHdd As Boolean = Me.AdminDeviceInfo.DevicePartStatus.Hdd.IsExist

            'Datacontainer.cs から下記!!

            If myStr.Equals(Solution_Model) And mybHdd Then
                ' Branches are tested in order, model first and HDD second. For example,
                ' "Performance" without an HDD fails the two Solution tests and the
                ' Performance-with-HDD test, then returns P0_Performance_With_No_Hdd.
                Return DeviceModelType.S1_Solution_With_Hdd
            ElseIf myStr.Equals(Solution_Model) And mybHdd = False Then
                Return DeviceModelType.S0_Solution_With_No_Hdd
            ElseIf myStr.Equals(Performance_Model) And mybHdd Then
                Return DeviceModelType.P1_Performance_With_Hdd
            ElseIf myStr.Equals(Performance_Model) And mybHdd = False Then
                Return DeviceModelType.P0_Performance_With_No_Hdd
            ElseIf myStr.Equals(Complete_Model) And mybHdd Then
                ' Complete is produced only when an HDD is present; "Complete" without an HDD
                ' falls through to Undetermine.
                Return DeviceModelType.Complete
            Else
                Return DeviceModelType.Undetermine
            End If

        End Function

        Function IsGeneric() As Boolean
            ' A plain text prefix test, so a value such as 1.3.6.1.4.1.18334.1.2.1.2.1.101.2.5
            ' counts as generic while the same tail under 1.3.6.1.4.1.18334.1.1 does not.
            If Me.mySysObjectId.StartsWith(sGenericSysOId) Then
                Return True
            Else
                Return False
            End If

        End Function

        ' ************************************************************************************************
        ' 機能　：国コード(FaxMarketArea)の登録テーブル
        ' 注意１：並び順は国コードの順番であること
        ' 注意２：関数FaxMarketArea_BSearch()にて二分探索するため
        ' ************************************************************************************************
        Private FaxMarketAreaTbl() As String = {"AR", "AT", "AU", "BE", "BR", "CA", "CH", "CN", "DE", "DK", _
                                                "ES", "EU", "FI", "FR", "GB", "HK", "IE", "IT", "JP", "KR", _
                                                "MY", "NL", "NO", "NZ", "OT", "PH", "PL", "PT", "RU", "SA", _
                                                "SE", "SG", "TW", "US", "VN", "ZA"}
        ' ************************************************************************************************
        ' 機能　：指定されたキーの位置をセットアップテーブルより二分探索にて取得する(FaxMarketArea用）
        ' 引数　：key as String　     キー
        ' 戻り値：Integer true:位置    false:-1
        ' 備考　：
        ' ************************************************************************************************
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
            ' 二分探索にて検索する
            Dim max As Integer = FaxMarketAreaTbl.Length - 1
            ' The search needs FaxMarketAreaTbl sorted in the same order String.Compare uses; for
            ' these upper-case two-letter codes that order is alphabetical.
            Dim min As Integer = 0
            Dim mid As Integer
            Dim result As Integer

            ' キーが無ければ不一致を返す
            If key Is Nothing OrElse key = "" Then
                ' Nothing and "" return -1 before the search starts, and the caller then falls
                ' back to JP.
                Return -1
            End If

            ' 探索スタート
            While min <= max
                ' 中央を比較
                mid = CInt((max + min) / 2)
                ' The / operator divides as floating point and CInt rounds halves to the nearest
                ' even integer, so mid always stays between min and max. Tracing "US" over the 36
                ' entries: mid 18 is "JP", min 19; mid 27 is "PT", min 28; 31.5 rounds to 32,
                ' "TW", min 33; mid 34 is "VN", max 33; mid 33 is "US" and the search returns 33.
                result = String.Compare(key, Me.FaxMarketAreaTbl(mid))
                If result = 0 Then
                    ' The index returned here is later cast straight to FaxMarketAreaType, so it
                    ' serves as the enum value.
                    Return mid
                ElseIf result > 0 Then
                    ' A positive result means the key sorts after the middle entry, so the lower
                    ' half, including mid, is discarded.
                    min = mid + 1
                Else
                    max = mid - 1
                End If
            End While

            ' 完全一致が無い場合
            Return -1
        End Function
        ' ************************************************************************************************
        ' 機能　：指定されたFaxのMarketAreaを取得する
        ' 注意　：ＳＰ１設定および保守Webでは設定可能国と異なる位置関係であることに注意!!!
        ' 戻り値：
        ' ************************************************************************************************
        Public Function WhatIsMyFaxMarketArea() As bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.FaxMarketAreaType

            Dim myObj As CDeviceGeneralInfo = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim r As Integer
            ' Looks up the two-letter FaxMarketArea code in the sorted table.
            r = Me.FaxMarketArea_BSearch(myObj.FaxMarketArea)
            If r <> -1 Then
                ' Works only while the table order matches the FaxMarketAreaType member values one
                ' to one. For example, "JP" is found at index 18 on the first probe, since (0 +
                ' 35) / 2 rounds to 18, and 18 is cast to the enum. Inserting a code into the
                ' table shifts every later value.
                Return CType(r, CEnumDefine.FaxMarketAreaType)
            End If
            ' A code that is missing or absent from the table yields JP.
            Return CEnumDefine.FaxMarketAreaType.JP
        End Function

        Function Clone() As Object Implements bt.psa.v2.DataObject.IDevice.Clone
            ' Satisfies IDevice.Clone by returning the same copy that Copy builds, typed as
            ' Object.
            Return Me.Copy()
        End Function

        Function Key() As String Implements bt.psa.v2.DataObject.IDevice.Key
            ' A fixed string that is the same for every instance and does not depend on the
            ' object's data.
            Return "DataObjectV62"
        End Function

        Public Function GetAbbrCount() As Integer Implements bt.psa.v2.DataObject.IDevice.GetAbbrCount
            ' Each level of the B02 address tree is checked before the count is read, so the count
            ' is taken only when the whole chain exists.
            If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.AbbrCollection IsNot Nothing Then
                Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount
            End If
            ' Nothing in an Integer function returns 0, so a missing collection reports the same
            ' count as an empty one. GetGroupAbbrCount and GetProgramKeyCount below work the same
            ' way on their own collections.
            Return Nothing
        End Function
        Public Function GetGroupAbbrCount() As Integer Implements bt.psa.v2.DataObject.IDevice.GetGroupAbbrCount
            If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing Then
                Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount
            End If
            Return Nothing
        End Function
        Public Function GetProgramKeyCount() As Integer Implements bt.psa.v2.DataObject.IDevice.GetProgramKeyCount
            If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing Then
                Return Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Starts as True, so a device whose SysObjectId was never set to a non-empty value reports
        ''' mono.
        ''' </summary>
        Private myMonoMachine As Boolean = True
        ''' <summary>
        ''' The flag is not serialized; because XmlSerializer restores SysObjectId through its
        ''' setter, chkMono recomputes the flag on deserialization.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsMonoMachine() As Boolean
            Get
                Return myMonoMachine
            End Get
        End Property
        '
        'This Ostid is My Job Trey Display Type Color or Mono?
        '
        Public Sub chkMono(ByVal sOid As String)
            ' Nothing and "" return early and leave the previous flag value in place.
            If sOid Is Nothing OrElse sOid.Length <= 0 Then
                Return
            End If
            ' Starts False, so a non-empty identifier that matches neither table switches the mono
            ' flag off.
            Dim b As Boolean = False
            ' Any exception, such as from Regex, is swallowed and myMonoMachine stays as it was.
            Try
                Dim x As Integer
                Dim y As Integer
                For x = 0 To Me.mySysOidTblIsPoseidon.Length - 1
                    ' Each table entry is used as a regular expression anchored with ^ and $, so
                    ' each dot matches any single character and the trailing .* accepts any
                    ' suffix.
                    If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblIsPoseidon(x) & "$") Then
                        b = True
                    End If
                    If b Then
                        Exit For
                    End If
                Next
                ' Runs even after a Poseidon match, but then stops after its first entry because b
                ' is already True; the outcome is True when either table matches.
                For y = 0 To Me.mySysOidTblIsZeusBK.Length - 1
                    If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusBK(y) & "$") Then
                        b = True
                    End If
                    If b Then
                        Exit For
                    End If
                Next
                myMonoMachine = b
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Patterns checked second by chkMono; the two identical halves differ only in the
        ''' 18334.1.1 and 18334.1.2 branches.
        ''' </summary>
        Private mySysOidTblIsZeusBK() As String = { _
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
        ''' Patterns checked first by chkMono, laid out the same way as mySysOidTblIsZeusBK.
        ''' </summary>
        Private mySysOidTblIsPoseidon() As String = { _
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

    End Class

    ''' <summary>
    ''' Typed wrapper over CollectionBase's internal list, so callers add, read and remove CDevice
    ''' objects without casting.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject")> Public Class CDeviceList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                ' The cast fails if a non-CDevice was placed in the list through the untyped IList
                ' interface.
                Return CType(List(index), CDevice)
            End Get
            Set(ByVal Value As CDevice)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CDevice) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' CollectionBase compares through Object.Equals, and CDevice does not override it, so
        ''' IndexOf, Remove and Contains match the same instance by reference, not by content.
        ''' </summary>
        Public Function IndexOf(ByVal value As CDevice) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CDevice)
            ' Removes the first element that is the same instance; a device that only has equal
            ' content is not removed.
            List.Remove(CType(value, Object))
        End Sub

        Public Function Contains(ByVal value As CDevice) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CDeviceList
            Const myMethodName As String = "CDeviceList-Copy()"

            Dim rObj As New CDeviceList
            Dim ii As Integer

            ' Copies each element in order through CDevice.Copy, so the new list holds fresh
            ' devices and every element must be non-Nothing.
            Dim myCount As Integer = Me.Count
            For ii = 0 To myCount - 1
                ' Add keeps the source order, so index ii in the copy corresponds to index ii in
                ' the original.
                rObj.Add(Me.Item(ii).Copy)
            Next ii

            Return rObj
        End Function

        Public Function Equals(ByVal objInfo As CDeviceList) As Boolean
            Const myMethodName As String = "CDeviceList-Equals()"

            Dim ii As Integer
            '
            If objInfo Is Nothing Then
                ' A Nothing argument counts as unequal instead of throwing.
                Return False
            End If
            ' Differing counts return False before any element is compared.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For ii = 0 To Me.Count - 1
                ' Positions are compared pairwise, so the same devices in a different order are
                ' unequal. The call resolves to the CDevice overload of Equals, so elements are
                ' compared by content.
                If objInfo.Item(ii).Equals(Me.Item(ii)) = False Then  ' Item(0) とはならないことに注意
                    Return False
                End If
            Next ii

            ' Reached only when every position matched, which includes two empty lists.
            Return True
        End Function
    End Class


End Namespace
