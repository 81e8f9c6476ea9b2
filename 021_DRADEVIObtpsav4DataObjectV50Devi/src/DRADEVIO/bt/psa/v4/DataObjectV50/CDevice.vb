' Holds one device's identity strings (model name, host and MAC address, SysObjectId, SysName,
' firmware version) and several nested data objects, and exposes them through IDevice, with
' CDeviceList as an ordered collection of such devices. The constructor fills every member with an
' empty string or a new nested object, and Copy, Equals and the lookup functions rely on those
' members being non-Nothing. The WhatIsMy functions read text codes from DeviceData's general info
' and turn them into CEnumDefine values, falling back to a fixed default when the text is not
' recognised. The entry-count functions read only DeviceDataB02, not DeviceData. Both classes
' carry XmlType attributes placing them in the DataObject namespace for XML serialization.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV50


    ''' <summary>
    ''' Deviceの属性を保持するクラス
    ''' </summary>
    <XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements IDevice


#Region "変数"

        Private myModelName As String

        Private myHostAddress As String

        Private myMacAddress As String

        Private mySysObjectId As String

        Private mySysName As String

        Private myFWVersion As String

        ''' <summary>
        ''' Source for all the WhatIsMy functions, which walk
        ''' DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo beneath it, so replacing it with
        ''' Nothing makes them throw.
        ''' </summary>
        Private myDeviceData As CDeviceData

        Private myDeviceDataB01 As CDeviceData

        ''' <summary>
        ''' Only this object, not DeviceData, feeds GetAbbrCount, GetGroupAbbrCount and
        ''' GetProgramKeyCount.
        ''' </summary>
        Private myDeviceDataB02 As CDeviceData

        Private myAdminDeviceInfo As CDeviceAdminInfo

        Private myDeviceVersionInf As CDeviceVersionInf

        Private myConstraintsDataList As CConstraintsDataList

#End Region

#Region "定数"
        ''' <summary>
        ''' Compared as a prefix of SysObjectId in IsGeneric.
        ''' </summary>
        Private Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"
#End Region


#Region "プロパティ"

        ''' <summary>
        ''' 機種名を表すプロパティ
        ''' </summary>
        Public Property ModelName() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.ModelName
            Get
                Return myModelName
            End Get
            Set(ByVal Value As String)
                myModelName = Value
            End Set
        End Property

        ''' <summary>
        ''' Host Addressを表すプロパティ
        ''' </summary>
        Public Property HostAddress() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.HostAddress
            Get
                Return myHostAddress
            End Get
            Set(ByVal Value As String)
                myHostAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' MACアドレスを表すプロパティ
        ''' </summary>
        Public Property MacAddress() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.MacAddress
            Get
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' SysObjectIDを表すプロパティ
        ''' </summary>
        Public Property SysObjectId() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.SysObjectId
            Get
                Return mySysObjectId
            End Get
            Set(ByVal Value As String)
                mySysObjectId = Value
            End Set
        End Property

        ''' <summary>
        ''' SysNameを表すプロパティ
        ''' </summary>
        Public Property SysName() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.SysName
            Get
                Return mySysName
            End Get
            Set(ByVal Value As String)
                mySysName = Value
            End Set
        End Property


        ''' <summary>
        ''' Firmwareバージョン情報を表すプロパティ
        ''' </summary>
        Public Property FWVersion() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.FWVersion
            Get
                Return myFWVersion
            End Get
            Set(ByVal Value As String)
                myFWVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' デバイスの情報を表すプロパティ
        ''' </summary>
        Public Property DeviceData() As CDeviceData
            Get
                Return myDeviceData
            End Get
            Set(ByVal Value As CDeviceData)
                myDeviceData = Value
            End Set
        End Property

        ''' <summary>
        ''' デバイス情報の比較用バックアップ１を表すプロパティ
        ''' </summary>
        Public Property DeviceDataB01() As CDeviceData
            Get
                Return myDeviceDataB01
            End Get
            Set(ByVal Value As CDeviceData)
                myDeviceDataB01 = Value
            End Set
        End Property

        ''' <summary>
        ''' デバイス情報の比較用バックアップ２を表すプロパティ
        ''' </summary>
        Public Property DeviceDataB02() As CDeviceData
            Get
                Return myDeviceDataB02
            End Get
            Set(ByVal Value As CDeviceData)
                myDeviceDataB02 = Value
            End Set
        End Property

        ''' <summary>
        ''' 管理対象デバイスの情報を表すプロパティ
        ''' </summary>
        Public Property AdminDeviceInfo() As CDeviceAdminInfo
            Get
                Return myAdminDeviceInfo
            End Get
            Set(ByVal Value As CDeviceAdminInfo)
                myAdminDeviceInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' 設定ファイルのバージョン情報を表すプロパティ
        ''' </summary>
        Public Property DeviceVersionInf() As CDeviceVersionInf
            Get
                Return myDeviceVersionInf
            End Get
            Set(ByVal Value As CDeviceVersionInf)
                myDeviceVersionInf = Value
            End Set
        End Property

        ''' <summary>
        ''' 機種毎の制約数を表すプロパティ
        ''' </summary>
        Public Property ConstraintsDataList() As CConstraintsDataList
            Get
                Return myConstraintsDataList
            End Get
            Set(ByVal Value As CConstraintsDataList)
                myConstraintsDataList = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' CDeviceクラスデフォルトコンストラクタ
        ''' </summary>
        Public Sub New()

            ' Every member starts as an empty string or a fresh object, so Copy, Equals, IsGeneric
            ' and the WhatIsMy lookups can dereference them without Nothing checks. XML
            ' deserialization also goes through this parameterless constructor before it sets
            ' properties.
            myModelName = ""
            myHostAddress = ""
            myMacAddress = ""
            mySysObjectId = ""
            mySysName = ""
            myFWVersion = ""
            myDeviceData = New CDeviceData()
            myDeviceDataB01 = New CDeviceData()
            myDeviceDataB02 = New CDeviceData()
            myAdminDeviceInfo = New CDeviceAdminInfo()
            myDeviceVersionInf = New CDeviceVersionInf()
            myConstraintsDataList = New CConstraintsDataList()

        End Sub
#End Region

#Region "メソッド"

        ''' <summary>
        ''' オブジェクトのコピーを行うメソッド
        ''' </summary>
        ''' <returns>
        ''' コピーしたオブジェクト
        ''' </returns>
        Public Function Copy() As CDevice
            ' The new CDevice's constructor allocates default nested objects, and every one of
            ' them is then overwritten below. Strings are assigned as they are, which is enough
            ' because .NET strings are immutable.
            Dim wObjDeviceInfo As CDevice = New CDevice()

            With wObjDeviceInfo
                .ModelName = Me.ModelName
                .HostAddress = Me.HostAddress
                .MacAddress = Me.MacAddress
                .SysObjectId = Me.SysObjectId
                .SysName = Me.SysName
                .FWVersion = Me.FWVersion
                ' Each nested object is duplicated through its own Copy, so how deep the copy goes
                ' depends on those classes. A member set to Nothing makes this line throw.
                .DeviceData = Me.DeviceData.Copy()
                .DeviceDataB01 = Me.DeviceDataB01.Copy()
                .DeviceDataB02 = Me.DeviceDataB02.Copy()
                .AdminDeviceInfo = Me.AdminDeviceInfo.Copy()
                .DeviceVersionInf = Me.DeviceVersionInf.Copy()
                .ConstraintsDataList = Me.ConstraintsDataList.Copy()
            End With

            Return wObjDeviceInfo
        End Function


        ''' <summary>
        ''' オブジェクトの内容を比較するメソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True=一致/False=不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CDevice) As Boolean

            ' Compares the twelve members in declaration order and returns False at the first
            ' mismatch, so later members are not examined. Each check calls Equals on the value
            ' held by Me, so objInfo and every member of Me must be non-Nothing. Two empty strings
            ' count as equal.
            With objInfo

                If Me.ModelName.Equals(.ModelName) = False Then
                    Return False
                End If

                If Me.HostAddress.Equals(.HostAddress) = False Then
                    Return False
                End If

                If Me.MacAddress.Equals(.MacAddress) = False Then
                    Return False
                End If

                If Me.SysObjectId.Equals(.SysObjectId) = False Then
                    Return False
                End If

                If Me.SysName.Equals(.SysName) = False Then
                    Return False
                End If

                If Me.FWVersion.Equals(.FWVersion) = False Then
                    Return False
                End If

                ' Nested objects are compared through their own Equals, so whether this is a
                ' field-by-field or a reference comparison depends on those classes.
                If Me.DeviceData.Equals(.DeviceData) = False Then
                    Return False
                End If

                If Me.DeviceDataB01.Equals(.DeviceDataB01) = False Then
                    Return False
                End If

                If Me.DeviceDataB02.Equals(.DeviceDataB02) = False Then
                    Return False
                End If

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
        ''' マーケット地域を知る
        ''' </summary>
        Public Function WhatIsMyMarketArea() As CEnumDefine.MarketAreaType
            ' Requires an exact text match on MarketArea. Any other text, including an empty
            ' string or Nothing (which Visual Basic compares as an empty string), falls to the
            ' last branch.
            Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
                Case "Japan"
                    Return CEnumDefine.MarketAreaType.Japan
                Case "NorthAmerica"
                    Return CEnumDefine.MarketAreaType.NorthAmerica
                Case "Europe"
                    Return CEnumDefine.MarketAreaType.Europe
                Case Else
                    ' Unrecognised values are reported as NorthAmerica, so callers cannot tell an
                    ' unknown area from a real NorthAmerica setting.
                    Return CEnumDefine.MarketAreaType.NorthAmerica
            End Select
        End Function

        ''' <summary>
        ''' マーケット地域2を知る
        ''' </summary>
        Public Function WhatIsMyMarketArea2() As CEnumDefine.MarketAreaType2
            ' Follows the same pattern as WhatIsMyMarketArea but reads MarketArea2 and recognises
            ' five extra Others codes. For example, "Others3" maps to Others3, while "Others6"
            ' falls back to NorthAmerica.
            Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2
                Case "Japan"
                    Return CEnumDefine.MarketAreaType2.Japan
                Case "NorthAmerica"
                    Return CEnumDefine.MarketAreaType2.NorthAmerica
                Case "Europe"
                    Return CEnumDefine.MarketAreaType2.Europe
                Case "Others1"
                    Return CEnumDefine.MarketAreaType2.Others1
                Case "Others2"
                    Return CEnumDefine.MarketAreaType2.Others2
                Case "Others3"
                    Return CEnumDefine.MarketAreaType2.Others3
                Case "Others4"
                    Return CEnumDefine.MarketAreaType2.Others4
                Case "Others5"
                    Return CEnumDefine.MarketAreaType2.Others5
                Case Else
                    Return CEnumDefine.MarketAreaType2.NorthAmerica
            End Select
        End Function

        ''' <summary>
        ''' フールスキャップを知る
        ''' </summary>
        Public Function WhatIsMyFoolsCap() As CEnumDefine.FoolsCapType
            ' "Fls1" through "Fls6" map to the matching FoolsCapType. Anything else, such as
            ' "Fls7" or an empty string, is treated as Fls1.
            Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
                Case "Fls1"
                    Return CEnumDefine.FoolsCapType.Fls1
                Case "Fls2"
                    Return CEnumDefine.FoolsCapType.Fls2
                Case "Fls3"
                    Return CEnumDefine.FoolsCapType.Fls3
                Case "Fls4"
                    Return CEnumDefine.FoolsCapType.Fls4
                Case "Fls5"
                    Return CEnumDefine.FoolsCapType.Fls5
                Case "Fls6"
                    Return CEnumDefine.FoolsCapType.Fls6
                Case Else
                    Return CEnumDefine.FoolsCapType.Fls1
            End Select
        End Function

        ''' <summary>
        ''' 汎用機を表すFlagの取得をする
        ''' </summary>
        ''' <returns>SysObjectIdがGeneric機を表す場合、True</returns>
        Public Function IsGeneric() As Boolean
            ' This is a plain string prefix test, so a SysObjectId equal to the constant or
            ' continuing past it with more characters returns True. mySysObjectId must not be
            ' Nothing, or StartsWith throws.
            If mySysObjectId.StartsWith(sGenericSysOId) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Must stay in ascending order for FaxMarketArea_BSearch. WhatIsMyFaxMarketArea casts each
        ''' code's position directly to FaxMarketAreaType, so inserting or removing a code shifts
        ''' the enum value returned for every later code.
        ''' </summary>
        Private FaxMarketAreaTbl() As String = {"AR", "AT", "AU", "BE", "BR", _
                                      "CA", "CH", "CN", "DE", "DK", _
                                      "ES", "EU", "FI", "FR", "GB", _
                                      "HK", "IE", "IT", "JP", "KR", _
                                      "MY", "NL", "NO", "NZ", "OT", _
                                      "PH", "PL", "PT", "RU", "SA", _
                                      "SE", "SG", "TW", "US", "VN", _
                                      "ZA"}

        ''' <summary>
        ''' Binary search over FaxMarketAreaTbl that returns the position of key, or -1 when key is
        ''' Nothing, empty or absent.
        ''' </summary>
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
            Dim index As Integer
            Dim first As Integer = 0
            Dim last As Integer = FaxMarketAreaTbl.Length - 1
            Dim match As Integer

            ' Nothing and empty keys return -1 without any comparison, which sends
            ' WhatIsMyFaxMarketArea to its JP default.
            If key Is Nothing OrElse key = "" Then
                Return -1
            End If

            ' Each pass moves first above index or last below it, so the range shrinks and the
            ' loop ends with first > last when the key is absent.
            While first <= last
                ' The / operator yields a Double, and CInt rounds halves to the nearest even
                ' number, so the probe can land just above the midpoint but always stays between
                ' first and last. With first = 0 and last = 35, 17.5 rounds to 18, which is "JP".
                index = CInt((last + first) / 2)
                ' String.Compare is culture-sensitive and case-sensitive, so the key must use the
                ' same upper-case letters as the table to be found. For "ZA" the probes are 18
                ' ("JP"), 27 ("PT"), 32 ("TW"), 34 ("VN") and 35, where it matches.
                match = String.Compare(key, FaxMarketAreaTbl(index))
                If match = 0 Then
                    Return index

                ElseIf match > 0 Then
                    first = index + 1

                Else
                    last = index - 1
                End If
            End While
            Return -1
        End Function

        ''' <summary>
        ''' Fax Market Areaを知る
        ''' </summary>
        Public Function WhatIsMyFaxMarketArea() As CEnumDefine.FaxMarketAreaType
            ' Walks the same DeviceGeneralInfo path as the other WhatIsMy functions, so DeviceData
            ' and each object under it must be non-Nothing.
            Dim myDeviceGeneralInfo As AdminSetting.DetailInfo.CDeviceGeneralInfo = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim idx As Integer

            ' A found position is cast straight to the enum, so "JP" at position 18 becomes the
            ' FaxMarketAreaType whose value is 18.
            idx = FaxMarketArea_BSearch(myDeviceGeneralInfo.FaxMarketArea)
            If idx <> -1 Then
                Return CType(idx, CEnumDefine.FaxMarketAreaType)
            End If
            ' Nothing, empty, lower-case and unlisted codes all end here and report JP.
            Return CEnumDefine.FaxMarketAreaType.JP
        End Function

#Region "デバイスに応じた登録台帳リソース数取得"
        ''' <summary>
        ''' デバイスに応じた登録台帳リソース数取得
        ''' </summary>
        Public Function GetAbbrCount() As Integer Implements IDevice.GetAbbrCount
            ' Each link of the DeviceDataB02.Address chain is checked before use. When any link is
            ' Nothing, the function ends without a Return and yields 0, the Integer default,
            ' rather than throwing.
            If Me.DeviceDataB02 IsNot Nothing AndAlso _
                    Me.DeviceDataB02.Address IsNot Nothing AndAlso _
                    Me.DeviceDataB02.Address.AbbrCollection IsNot Nothing Then
                Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount()
            End If
        End Function
        ''' <summary>
        ''' Uses the same Nothing-guarded walk as GetAbbrCount but counts GroupAbbrCollection
        ''' entries, again giving 0 when any link is missing.
        ''' </summary>
        Public Function GetGroupAbbrCount() As Integer Implements IDevice.GetGroupAbbrCount
            If Me.DeviceDataB02 IsNot Nothing AndAlso _
                    Me.DeviceDataB02.Address IsNot Nothing AndAlso _
                    Me.DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing Then
                Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
            End If
        End Function
        ''' <summary>
        ''' Uses the same guarded walk for ProgramKeyCollection, taking the count from that
        ''' collection's GetEntryCount and giving 0 when a link is missing.
        ''' </summary>
        Public Function GetProgramKeyCount() As Integer Implements IDevice.GetProgramKeyCount
            If Me.DeviceDataB02 IsNot Nothing AndAlso _
                    Me.DeviceDataB02.Address IsNot Nothing AndAlso _
                    Me.DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing Then
                Return Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()
            End If
        End Function
#End Region
#End Region

        Public Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.Clone
            ' Satisfies IDevice.Clone by returning Copy's result typed as Object, so callers need
            ' a cast back to CDevice.
            Return Me.Copy()
        End Function

        Public Function Key() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.Key
            ' This fixed string is the same for every instance, so it identifies this data-object
            ' type rather than an individual device.
            Return "DataObjectV50"
        End Function

    End Class

    ''' <summary>
    ''' Deviceのリスト
    ''' </summary>
    <XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits System.Collections.CollectionBase

#Region "コンストラクタ"

        Public Sub New()
            'Nothing
        End Sub

#End Region

#Region "Property"

        ''' <summary>
        ''' Default Property
        ''' </summary>
        ''' <value>index</value>
        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                ' DirectCast throws if the stored element is not a CDevice, and an index outside 0
                ' to Count - 1 throws from the underlying list.
                Return DirectCast(MyBase.[List](index), CDevice)
            End Get
            Set(ByVal Value As CDevice)
                MyBase.[List](index) = Value
            End Set
        End Property
#End Region

#Region "Method"


        ''' <summary>
        ''' リストの末尾に要素を追加します。
        ''' </summary>
        ''' <param name="value">CDeviceオブジェクト</param>
        ''' <returns>追加した位置を表すインデックス</returns>
        Public Function Add(ByVal value As CDevice) As Integer
            ' Returns the zero-based position of the new element, which equals the Count before
            ' the call.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' リスト内の指定したCDeviceオブジェクトのインデックスを返します。
        ''' </summary>
        ''' <param name="value">CDeviceオブジェクト</param>
        ''' <returns>インデックス位置の値</returns>
        Public Function IndexOf(ByVal value As CDevice) As Integer
            ' CollectionBase's list locates items with Object.Equals, which CDevice does not
            ' override (its Equals takes a CDevice). So IndexOf, Contains and Remove find an item
            ' only by reference, and an equal-valued copy made by Copy is not found.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 指定されたインデックス位置に要素を挿入します。
        ''' </summary>
        ''' <param name="index">インデックス位置の値</param>
        ''' <param name="value">要素データ(CDevice)</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
            ' Later elements move up one position, and an index equal to Count appends.
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' リスト内の指定されたCDeviceオブジェクトを削除します。
        ''' </summary>
        ''' <param name="value">CDeviceオブジェクト</param>
        Public Sub Remove(ByVal value As CDevice)
            ' Removes the first element that is the same reference. CollectionBase throws
            ' ArgumentException when no element matches.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定されたCDeviceオブジェクトがリスト内にあるかどうかを判断します。
        ''' </summary>
        ''' <param name="value">CDeviceオブジェクト</param>
        Public Function Contains(ByVal value As CDevice) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトのコピーを行うメソッド
        ''' </summary>
        ''' <returns>
        ''' コピーしたオブジェクト
        ''' </returns>
        Public Function Copy() As CDeviceList

            ' Builds the new list by appending each element's Copy in index order, so the result
            ' keeps the same order and holds new CDevice objects. A Nothing element makes this
            ' throw.
            Dim wObjInfo As New CDeviceList

            For wCnt = 0 To MyBase.Count - 1 Step 1
                wObjInfo.Add(Me.Item(wCnt).Copy())
            Next

            Return wObjInfo
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較するメソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True=一致/False=不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CDeviceList) As Boolean
            ' A Nothing argument returns False instead of throwing, and a count difference returns
            ' False before any element is compared.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1 Step 1
                ' Elements are compared position by position with CDevice's member comparison, so
                ' the same devices in a different order compare unequal. The call is made on
                ' objInfo's element, which must be non-Nothing.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

#End Region

    End Class

End Namespace
