' Holds one device's identity strings and its data objects, and derives from them the device's
' market areas, a capability code, whether it is generic, and a flag set by matching its OID
' against a pattern table. Assigning SysObjectId through its property also recomputes that flag,
' so the flag follows whatever path sets the OID: direct assignment, Copy, or XML deserialization
' through the public setters. Copy deep-copies each nested data object through its own Copy, and
' Equals compares field by field. CDeviceList is a typed collection of these objects with a deep
' Copy and an order-sensitive element-wise Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV5211
    '****************************************************************************
    '* CDevice
    '****************************************************************************
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> Public Class CDevice
        Implements DRADEVIO.bt.psa.v2.DataObject.IDevice

        'メンバー変数
        Private myModelName As String
        Private myHostAddress As String
        Private myMacAddress As String
        Private mySysObjectId As String
        Private mySysName As String
        Private myFWVersion As String
        ''' <summary>
        ''' Primary data object. The market-area, capability and fax-area lookups all read its
        ''' DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo branch.
        ''' </summary>
        Private myDeviceData As Device.CDeviceData
        Private myDeviceDataB01 As Device.CDeviceData
        ''' <summary>
        ''' The three entry-count methods read only this object's Address collections, not
        ''' DeviceData or DeviceDataB01.
        ''' </summary>
        Private myDeviceDataB02 As Device.CDeviceData
        Private myAdminDeviceInfo As Device.CDeviceAdminInfo
        Private myDeviceVersionInf As Device.CDeviceVersionInf
        Private myConstraintsDataList As Device.CConstraintsDataList

        ' OIDでGeneric判定するための定数定義
        Private Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"

        ''' <summary>
        ''' Must stay in ascending String.Compare order for FaxMarketArea_BSearch to work. A found
        ''' index is cast straight to FaxMarketAreaType, so the enum's values have to match these
        ''' positions, for example 18 for "JP". Inserting a code shifts every later index.
        ''' </summary>
        Private FaxMarketAreaTbl() As String = _
            New String() {"AR", "AT", "AU", "BE", "BR", "CA", "CH", _
                           "CN", "DE", "DK", "ES", "EU", "FI", "FR", _
                           "GB", "HK", "IE", "IT", "JP", "KR", "MY", _
                           "NL", "NO", "NZ", "OT", "PH", "PL", "PT", _
                           "RU", "SA", "SE", "SG", "TW", "US", "VN", "ZA"}

        ' 0.3.2 2009-1-14
        '   原本管理表示対応
        ''' <summary>
        ''' モノ機メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myMonoMachine As Boolean = False

        ''' <summary>
        ''' ZeusBKフラグ用文字列表
        ''' </summary>
        Private mySysOidTblIsZeusBK() As String = {"1.3.6.1.4.1.18334.1.1.1.2.1.108.2.*", _
                                                    "1.3.6.1.4.1.18334.1.1.1.2.1.108.3.*", _
                                                    "1.3.6.1.4.1.18334.1.1.1.2.1.109.2.*", _
                                                    "1.3.6.1.4.1.18334.1.1.1.2.1.109.3.*", _
                                                    "1.3.6.1.4.1.18334.1.1.1.2.1.110.2.*", _
                                                    "1.3.6.1.4.1.18334.1.1.1.2.1.110.3.*", _
                                                    "1.3.6.1.4.1.18334.1.1.1.2.1.111.2.*", _
                                                    "1.3.6.1.4.1.18334.1.1.1.2.1.111.3.*", _
                                                    "1.3.6.1.4.1.18334.1.1.1.2.1.112.2.*", _
                                                    "1.3.6.1.4.1.18334.1.1.1.2.1.112.3.*", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.108.2.*", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.108.3.*", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.109.2.*", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.109.3.*", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.110.2.*", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.110.3.*", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.111.2.*", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.111.3.*", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.112.2.*", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.112.3.*" _
                                                    }

        ''' <summary>
        ''' ModelName
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ModelName() As String Implements IDevice.ModelName
            Get
                Return myModelName
            End Get
            Set(ByVal Value As String)
                myModelName = Value
            End Set
        End Property

        ''' <summary>
        ''' HostAddress
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HostAddress() As String Implements IDevice.HostAddress
            Get
                Return myHostAddress
            End Get
            Set(ByVal Value As String)
                myHostAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' MacAddress
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MacAddress() As String Implements IDevice.MacAddress
            Get
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' SysObjectId
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SysObjectId() As String Implements IDevice.SysObjectId
            Get
                Return mySysObjectId
            End Get
            Set(ByVal Value As String)
                '原本管理対象か否かを判定するメソッド
                chkMono(Value)
                ' chkMono runs before the value is stored and reads only its argument. An empty or
                ' Nothing OID is still stored, but the mono flag keeps its previous value.
                mySysObjectId = Value
            End Set
        End Property

        ''' <summary>
        ''' SysName
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SysName() As String Implements IDevice.SysName
            Get
                Return mySysName
            End Get
            Set(ByVal Value As String)
                mySysName = Value
            End Set
        End Property

        ''' <summary>
        ''' FWVersion
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FWVersion() As String Implements IDevice.FWVersion
            Get
                Return myFWVersion
            End Get
            Set(ByVal Value As String)
                myFWVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' DeviceData
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceData() As Device.CDeviceData
            Get
                Return myDeviceData
            End Get
            Set(ByVal Value As Device.CDeviceData)
                myDeviceData = Value
            End Set
        End Property

        ''' <summary>
        ''' DeviceDataB01
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceDataB01() As Device.CDeviceData
            Get
                Return myDeviceDataB01
            End Get
            Set(ByVal Value As Device.CDeviceData)
                myDeviceDataB01 = Value
            End Set
        End Property

        ''' <summary>
        ''' DeviceDataB02
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceDataB02() As Device.CDeviceData
            Get
                Return myDeviceDataB02
            End Get
            Set(ByVal Value As Device.CDeviceData)
                myDeviceDataB02 = Value
            End Set
        End Property

        ''' <summary>
        ''' AdminDeviceInfo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AdminDeviceInfo() As Device.CDeviceAdminInfo
            Get
                Return myAdminDeviceInfo
            End Get
            Set(ByVal Value As Device.CDeviceAdminInfo)
                myAdminDeviceInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' DeviceVersionInf
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceVersionInf() As Device.CDeviceVersionInf
            Get
                Return myDeviceVersionInf
            End Get
            Set(ByVal Value As Device.CDeviceVersionInf)
                myDeviceVersionInf = Value
            End Set
        End Property

        ''' <summary>
        ''' ConstraintsDataList
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ConstraintsDataList() As Device.CConstraintsDataList
            Get
                Return myConstraintsDataList
            End Get
            Set(ByVal Value As Device.CConstraintsDataList)
                myConstraintsDataList = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Every reference member gets a non-Nothing value here. Copy, Equals, the lookup
            ' methods and the count methods all dereference these members without checking for
            ' Nothing first.
            MyBase.New()

            '文字列メンバーの初期化
            myModelName = ""
            myHostAddress = ""
            myMacAddress = ""
            ' Sets the field directly instead of going through the property, so chkMono does not
            ' run and IsMonoMachine starts as False.
            mySysObjectId = ""
            mySysName = ""
            myFWVersion = ""

            'データオブジェクトの初期化
            myDeviceData = New Device.CDeviceData()
            ' B01 and B02 are separate instances, so changing one never affects the other or
            ' DeviceData.
            myDeviceDataB01 = New Device.CDeviceData()
            myDeviceDataB02 = New Device.CDeviceData()
            myAdminDeviceInfo = New Device.CDeviceAdminInfo()
            myDeviceVersionInf = New Device.CDeviceVersionInf()
            myConstraintsDataList = New Device.CConstraintsDataList()

        End Sub


        ''' <summary>
        ''' コピー作成メソッド
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDevice

            ' The new instance starts with default members. The property assignments below replace
            ' each one, so the result shares no mutable data object with Me.
            Dim cDeviceInfo As New CDevice()

            With cDeviceInfo 'パフォーマンス(up)

                '文字列メンバーは代入でOK
                .ModelName = Me.ModelName
                .HostAddress = Me.HostAddress
                .MacAddress = Me.MacAddress
                ' Going through the property runs chkMono on the copy, so the copy's mono flag is
                ' recomputed from the OID rather than copied from myMonoMachine. Both give the
                ' same result unless the source flag was left stale by an empty OID.
                .SysObjectId = Me.SysObjectId
                .SysName = Me.SysName
                .FWVersion = Me.FWVersion

                'データオブジェクトはCopyメソッドでコピー
                .DeviceData = Me.DeviceData.Copy()
                ' Each nested object supplies its own Copy, so how deep the copy goes below this
                ' level depends on those classes.
                .DeviceDataB01 = Me.DeviceDataB01.Copy()
                .DeviceDataB02 = Me.DeviceDataB02.Copy()
                .AdminDeviceInfo = Me.AdminDeviceInfo.Copy()
                .DeviceVersionInf = Me.DeviceVersionInf.Copy()
                .ConstraintsDataList = Me.ConstraintsDataList.Copy()

            End With 'パフォーマンス(up)

            '作成したCDeviceオブジェクトを返す
            Return cDeviceInfo

        End Function

        ''' <summary>
        ''' 等価比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDevice) As Boolean
            ' Checks run in declaration order and stop at the first difference. The strings use
            ' ordinal, case-sensitive String.Equals, and each nested object uses its own Equals.
            ' The mono flag is not compared, because it is derived from SysObjectId.
            With objInfo
                'プロパティごとに比較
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
        ''' ファクス市場地域の取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyMarketArea() As Device.Common.CEnumDefine.MarketAreaType
            ' ファクス市場地域
            Dim marketArea As String = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea

            ' Exact, case-sensitive matches only. "japan" or "Asia" falls through to the Else
            ' branch.
            If marketArea = "Japan" Then
                Return Device.Common.CEnumDefine.MarketAreaType.Japan

            ElseIf marketArea = "NorthAmerica" Then
                Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica

            ElseIf marketArea = "Europe" Then
                Return Device.Common.CEnumDefine.MarketAreaType.Europe

            Else
                ' Any unrecognized value, including an empty one, is reported as NorthAmerica, the
                ' same result as an explicit "NorthAmerica".
                Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica

            End If

        End Function

        ''' <summary>
        ''' ファクス市場地域２の取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyMarketArea2() As Device.Common.CEnumDefine.MarketAreaType2
            ' ファクス市場地域
            Dim marketArea As String = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2

            ' Unlike WhatIsMyMarketArea, there is no fallback branch. The eight recognized strings
            ' map one-to-one onto MarketAreaType2 members.
            If marketArea = "Japan" Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Japan

            ElseIf marketArea = "NorthAmerica" Then
                Return Device.Common.CEnumDefine.MarketAreaType2.NorthAmerica

            ElseIf marketArea = "Europe" Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Europe

            ElseIf marketArea = "Others1" Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Others1

            ElseIf marketArea = "Others2" Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Others2

            ElseIf marketArea = "Others3" Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Others3

            ElseIf marketArea = "Others4" Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Others4

            ElseIf marketArea = "Others5" Then
                Return Device.Common.CEnumDefine.MarketAreaType2.Others5

            End If
            ' Nothing converted to an enum return type gives that enum's zero value. Callers
            ' therefore receive whatever member is numbered 0 when the string matches none of the
            ' eight.
            Return Nothing

        End Function

        ''' <summary>
        ''' ファールキャップの取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyFoolsCap() As Device.Common.CEnumDefine.FoolsCapType
            ' ファールキャップ
            Dim foolsCap As String = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls

            ' The string is matched exactly against "Fls1" through "Fls6".
            If foolsCap = "Fls1" Then
                Return Device.Common.CEnumDefine.FoolsCapType.Fls1

            ElseIf foolsCap = "Fls2" Then
                Return Device.Common.CEnumDefine.FoolsCapType.Fls2

            ElseIf foolsCap = "Fls3" Then
                Return Device.Common.CEnumDefine.FoolsCapType.Fls3

            ElseIf foolsCap = "Fls4" Then
                Return Device.Common.CEnumDefine.FoolsCapType.Fls4

            ElseIf foolsCap = "Fls5" Then
                Return Device.Common.CEnumDefine.FoolsCapType.Fls5

            ElseIf foolsCap = "Fls6" Then
                Return Device.Common.CEnumDefine.FoolsCapType.Fls6

            Else
                ' Anything else, including empty or "Fls7", yields Fls1, so callers cannot tell a
                ' missing value from a real Fls1.
                Return Device.Common.CEnumDefine.FoolsCapType.Fls1

            End If

        End Function

        ''' <summary>
        ''' Genericか否か  Genericの時True
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsGeneric() As Boolean
            ' A plain prefix test. "1.3.6.1.4.1.18334.1.2.5" is generic, and so are the second ten
            ' ZeusBK patterns, which begin with the same prefix. StartsWith uses culture-sensitive
            ' comparison. With the default empty OID the result is False.
            If mySysObjectId.StartsWith(sGenericSysOId) = True Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Returns the position of key in FaxMarketAreaTbl, or -1 when key is empty, Nothing or
        ''' absent.
        ''' </summary>
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
            Dim left As Integer = 0
            ' left and right are inclusive bounds, so the loop ends when they cross.
            Dim right As Integer = Me.FaxMarketAreaTbl.Length - 1
            Dim center As Integer

            ' string.Compare()メソッドの返り値
            Dim stringCompareValue As Integer

            ' 入力チェック
            If key Is Nothing OrElse key = "" Then
                ' Without this guard an empty key would be compared against the table and simply
                ' end at -1. The guard just returns early.
                Return -1
            End If

            ' 2分探索
            Do While left <= right
                ' The division produces a Double, and CInt rounds halves to even, so center always
                ' stays between left and right. Example for "US" with 36 entries: 0..35 gives
                ' 17.5→18 (JP), then 19..35→27 (PT), 28..35→31.5→32 (TW), 33..35→34 (VN), then
                ' 33..33→33, found.
                center = CInt((right + left) / 2)

                ' Positive means key sorts after the middle entry, so the lower half is dropped.
                ' This depends on the table being sorted under the same comparison.
                stringCompareValue = String.Compare(key, Me.FaxMarketAreaTbl(center))
                If stringCompareValue = 0 Then
                    Return center
                ElseIf stringCompareValue > 0 Then
                    left = center + 1
                Else
                    right = center - 1
                End If
            Loop
            ' The bounds crossed without a match. Lowercase input such as "jp" does not compare
            ' equal to "JP" under String.Compare, so it usually ends here.
            Return -1
        End Function

        ''' <summary>
        ''' ファクス市場地域の取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyFaxMarketArea() As Device.Common.CEnumDefine.FaxMarketAreaType
            ' Holds the table index from the search. It becomes the enum value only when it is not
            ' -1.
            Dim result As Integer

            With Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
                ' ファクス市場地域
                result = FaxMarketArea_BSearch(.FaxMarketArea)
                ' Finds an exact table code. For "JP" the first probe (0..35, center 18) hits
                ' directly and 18 is returned.
                If result <> -1 Then
                    ' The cast does not check that the number is a defined member. Correctness
                    ' rests on the table and enum staying aligned.
                    Return CType(result, Device.Common.CEnumDefine.FaxMarketAreaType)
                End If
            End With

            ' Empty, Nothing or unlisted codes all fall back to JP, so a real "JP" and an unknown
            ' code give the same answer.
            Return Device.Common.CEnumDefine.FaxMarketAreaType.JP
        End Function

        ''' <summary>
        ''' クローンメソッド
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements System.ICloneable.Clone

            ' Delegates to Copy, so Clone gives the same deep copy, typed as Object.
            Return Me.Copy()

        End Function

        ''' <summary>
        ''' キー取得メソッド
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Key() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.Key
            ' A constant that does not depend on instance state, so every CDevice returns the same
            ' key.
            Return "DataObjectV5211"
        End Function


        ''' <summary>
        ''' 個別短縮件数を応答する
        ''' </summary>
        ''' <returns>個別短縮件数</returns>
        ''' <remarks></remarks>
        Public Function GetAbbrCount() As Integer Implements IDevice.GetAbbrCount
            ' AndAlso short-circuits, so each link is tested before the next is dereferenced.
            ' Whether GetEntryCount counts all slots or only filled ones is decided by the
            ' collection.
            If (Me.DeviceDataB02 IsNot Nothing) AndAlso (Me.DeviceDataB02.Address IsNot Nothing) AndAlso (Me.DeviceDataB02.Address.AbbrCollection IsNot Nothing) Then
                Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount()
            Else
                ' An uninitialized Integer is 0, so a missing B02, Address or collection reports
                ' zero entries rather than failing.
                Dim tmp As Integer
                Return tmp
            End If
        End Function

        ''' <summary>
        ''' グループ短縮件数を応答する
        ''' </summary>
        ''' <returns>グループ短縮件数</returns>
        ''' <remarks></remarks>
        Public Function GetGroupAbbrCount() As Integer Implements IDevice.GetGroupAbbrCount
            If (Me.DeviceDataB02 IsNot Nothing) AndAlso (Me.DeviceDataB02.Address IsNot Nothing) AndAlso (Me.DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing) Then
                Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
            Else
                Dim tmp As Integer
                Return tmp
            End If
        End Function

        ''' <summary>
        ''' プログラムキー件数を応答する
        ''' </summary>
        ''' <returns>プログラムキー件数</returns>
        ''' <remarks></remarks>
        Public Function GetProgramKeyCount() As Integer Implements IDevice.GetProgramKeyCount
            If (Me.DeviceDataB02 IsNot Nothing) AndAlso (Me.DeviceDataB02.Address IsNot Nothing) AndAlso (Me.DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing) Then
                Return Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()
            Else
                Dim tmp As Integer
                Return tmp
            End If
        End Function

        ''' <summary>
        ''' 集約集計項目値表示化対応 モノ機判定処理
        ''' </summary>
        ''' <param name="sOid"></param>
        ''' <remarks></remarks>
        Public Sub chkMono(ByVal sOid As String)
            '入力引数ありの場合
            If Not sOid Is Nothing AndAlso sOid.Length > 0 Then
                'モノ機でない・・・と先にする
                Dim bIsMono As Boolean = False
                ' The Try covers only the pattern loop. If matching throws, myMonoMachine keeps
                ' its earlier value instead of being reset.
                Try
                    'ZeusBKフラグ比較処理
                    For i As Integer = 0 To mySysOidTblIsZeusBK.Length - 1
                        ' Each table entry is wrapped in ^…$ and used as a regular expression, so
                        ' the trailing ".*" accepts any suffix. For example
                        ' "1.3.6.1.4.1.18334.1.1.1.2.1.108.2.5" matches the first entry and sets
                        ' the flag.
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusBK(i) & "$") = True Then
                            bIsMono = True
                        End If
                        'モノ機であればforを抜ける
                        If bIsMono Then
                            ' Stops at the first matching pattern. Entry order does not affect the
                            ' result, only how many patterns are tried.
                            Exit For
                        End If
                    Next
                    'モノ機フラグに反映
                    myMonoMachine = bIsMono
                Catch ex As Exception
                    '例外発生時（正規表現不正時）は何もしない
                End Try
            End If
        End Sub

        ''' <summary>
        ''' モノ機フラグ　読み込み専用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property IsMonoMachine() As Boolean
            Get
                ' Not serialized. After XML deserialization the value is rebuilt when the
                ' serializer assigns SysObjectId through its setter.
                Return myMonoMachine
            End Get
        End Property

    End Class

    '****************************************************************************
    '* CDeviceList
    '* Description: データオブジェクトリスト
    '****************************************************************************
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> Public Class CDeviceList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Reads cast back to CDevice. The typed Add, Insert and setter here accept only CDevice
        ''' values.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                Return CType(List(index), CDevice)
            End Get
            Set(ByVal Value As CDevice)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the index the item was placed at, which is always the previous Count.
        ''' </summary>
        Public Function Add(ByVal value As CDevice) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' The underlying list matches with Object.Equals, which CDevice does not override, so
        ''' IndexOf finds only the same instance, not an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CDevice) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Like IndexOf, removes only the same instance. A field-by-field equal copy is not
        ''' removed.
        ''' </summary>
        Public Sub Remove(ByVal value As CDevice)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CDevice) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Produces an independent list in the same order. Each element is deep-copied through
        ''' CDevice.Copy, so changes to the copy do not reach the original devices.
        ''' </summary>
        Public Function Copy() As CDeviceList
            Dim cDeviceInfoList As New CDeviceList()

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' A Nothing element would throw here, because Copy is called on each item.
                cDeviceInfoList.Add(Me(i).Copy())
            Next

            Return cDeviceInfoList

        End Function

        ''' <summary>
        ''' Order-sensitive: two lists holding the same devices in different orders are not equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceList) As Boolean

            '引数がNothingの場合、falseを返す
            If objInfo Is Nothing Then
                Return False
            End If

            ' Comparing counts first keeps the loop below from indexing past the end of the
            ' shorter list.
            If Not objInfo.Count = Me.Count Then
                Return False
            End If

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Because the argument is typed CDevice, this calls the field-by-field
                ' CDevice.Equals, not reference equality, unlike IndexOf and Contains.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

End Namespace
