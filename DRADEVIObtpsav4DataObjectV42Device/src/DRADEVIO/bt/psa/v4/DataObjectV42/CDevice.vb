' Represents one device as identity strings plus nested data objects: three CDeviceData blocks,
' admin info, version info and a constraints list. The constructor gives every field "" or a new
' object, and Copy and Equals rely on that because they call Copy and Equals on each field without
' Nothing checks. The market-area, fools-cap and fax-market-area lookups all read the general info
' inside DeviceData and map a string to an enum with a fallback. The address-book counters read
' only DeviceDataB02. Key returns a fixed string for every instance.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports System.Diagnostics
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV42
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements v2.DataObject.IDevice

#Region "宣言"
        ''' <summary>
        ''' Identity strings exposed through IDevice. Each starts as "" in the constructor, and
        ''' Equals depends on that because it calls String.Equals on them.
        ''' </summary>
        Dim myModelName As String ' モデル名
        Dim myHostAddress As String ' IPアドレス
        Dim myMacAddress As String ' MACアドレス
        Dim mySysObjectId As String ' システムID
        Dim mySysName As String ' システムネーム
        Dim myFWVersion As String ' FWVersion

        ''' <summary>
        ''' Three separate CDeviceData instances. The lookups below read only myDeviceData, and the
        ''' address-book counts read only myDeviceDataB02. Copy and Equals handle all three.
        ''' </summary>
        Dim myDeviceData As v4.DataObjectV42.Device.CDeviceData ' デバイス実体
        Dim myDeviceDataB01 As v4.DataObjectV42.Device.CDeviceData ' デバイス実体B01
        Dim myDeviceDataB02 As v4.DataObjectV42.Device.CDeviceData ' デバイス実体B02

        Dim myAdminDeviceInfo As v4.DataObjectV42.Device.CDeviceAdminInfo

        Dim myDeviceVersionInf As v4.DataObjectV42.Device.CDeviceVersionInf
        '制限値管理情報(DevoceSettingInfoの中にすでにDataV4_2.0あり)
        Dim myConstraintsDataList As v4.DataObjectV42.Device.CConstraintsDataList
#End Region
#Region "プロパティ"
        Public Property ModelName() As String Implements v2.DataObject.IDevice.ModelName
            Get
                Return myModelName
            End Get
            Set(ByVal Value As String)
                myModelName = Value
            End Set
        End Property
        Public Property HostAddress() As String Implements v2.DataObject.IDevice.HostAddress
            Get
                Return myHostAddress
            End Get
            Set(ByVal Value As String)
                myHostAddress = Value
            End Set
        End Property
        Public Property MacAddress() As String Implements v2.DataObject.IDevice.MacAddress
            Get
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property
        Public Property SysObjectId() As String Implements v2.DataObject.IDevice.SysObjectId
            Get
                Return mySysObjectId
            End Get
            Set(ByVal Value As String)
                mySysObjectId = Value
            End Set
        End Property
        Public Property SysName() As String Implements v2.DataObject.IDevice.SysName
            Get
                Return mySysName
            End Get
            Set(ByVal Value As String)
                mySysName = Value
            End Set
        End Property
        Public Property FWVersion() As String Implements v2.DataObject.IDevice.FWVersion
            Get
                Return myFWVersion
            End Get
            Set(ByVal Value As String)
                myFWVersion = Value
            End Set
        End Property
        Public Property DeviceData() As v4.DataObjectV42.Device.CDeviceData
            Get
                Return myDeviceData
            End Get
            Set(ByVal Value As v4.DataObjectV42.Device.CDeviceData)
                myDeviceData = Value
            End Set
        End Property
        Public Property DeviceDataB01() As v4.DataObjectV42.Device.CDeviceData
            Get
                Return myDeviceDataB01
            End Get
            Set(ByVal Value As v4.DataObjectV42.Device.CDeviceData)
                myDeviceDataB01 = Value
            End Set
        End Property
        Public Property DeviceDataB02() As v4.DataObjectV42.Device.CDeviceData
            Get
                Return myDeviceDataB02
            End Get
            Set(ByVal Value As v4.DataObjectV42.Device.CDeviceData)
                myDeviceDataB02 = Value
            End Set
        End Property

        Public Property AdminDeviceInfo() As v4.DataObjectV42.Device.CDeviceAdminInfo
            Get
                Return myAdminDeviceInfo
            End Get
            Set(ByVal value As v4.DataObjectV42.Device.CDeviceAdminInfo)
                myAdminDeviceInfo = value
            End Set
        End Property

        Public Property DeviceVersionInf() As v4.DataObjectV42.Device.CDeviceVersionInf
            Get
                Return myDeviceVersionInf
            End Get
            Set(ByVal Value As v4.DataObjectV42.Device.CDeviceVersionInf)
                myDeviceVersionInf = Value
            End Set
        End Property
        Public Property ConstraintsDataList() As v4.DataObjectV42.Device.CConstraintsDataList
            Get
                Return myConstraintsDataList
            End Get
            Set(ByVal Value As v4.DataObjectV42.Device.CConstraintsDataList)
                myConstraintsDataList = Value
            End Set
        End Property
#End Region
#Region "コンストラクタ"
        ''' <summary>
        ''' Gives every field a non-Nothing value, so a fresh instance can be copied, compared and
        ''' queried straight away. If a property is later set to Nothing, Copy and Equals throw on
        ''' that field.
        ''' </summary>
        Public Sub New()
            myModelName = ""
            myHostAddress = ""
            myMacAddress = ""
            mySysObjectId = ""
            mySysName = ""
            myFWVersion = ""

            myDeviceData = New v4.DataObjectV42.Device.CDeviceData
            myDeviceDataB01 = New v4.DataObjectV42.Device.CDeviceData
            myDeviceDataB02 = New v4.DataObjectV42.Device.CDeviceData

            myAdminDeviceInfo = New v4.DataObjectV42.Device.CDeviceAdminInfo

            myDeviceVersionInf = New v4.DataObjectV42.Device.CDeviceVersionInf
            myConstraintsDataList = New v4.DataObjectV42.Device.CConstraintsDataList

        End Sub
#End Region

        ''' <summary>
        ''' Strings are shared, since they are immutable, and each nested object is replaced by its
        ''' own Copy result. Every nested property must be non-Nothing when this is called.
        ''' </summary>
        Public Function Copy() As CDevice
            Dim objInfo As CDevice
            objInfo = New CDevice

            With objInfo
                .ModelName = ModelName
                .HostAddress = HostAddress
                .MacAddress = MacAddress
                .SysObjectId = SysObjectId
                .SysName = SysName
                .FWVersion = FWVersion
                .DeviceData = DeviceData.Copy
                .DeviceDataB01 = DeviceDataB01.Copy
                .DeviceDataB02 = DeviceDataB02.Copy

                .AdminDeviceInfo = AdminDeviceInfo.Copy

                .DeviceVersionInf = DeviceVersionInf.Copy
                .ConstraintsDataList = ConstraintsDataList.Copy
            End With

            Copy = objInfo
        End Function

        ''' <summary>
        ''' Compares the identity strings ordinally and case-sensitively, then each nested object
        ''' through its own Equals, and returns False at the first difference. objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDevice) As Boolean
            With objInfo
                If (Not ModelName.Equals(.ModelName)) Then
                    Return False
                End If
                If (Not HostAddress.Equals(.HostAddress)) Then
                    Return False
                End If
                If (Not MacAddress.Equals(.MacAddress)) Then
                    Return False
                End If
                If (Not SysObjectId.Equals(.SysObjectId)) Then
                    Return False
                End If
                If (Not SysName.Equals(.SysName)) Then
                    Return False
                End If
                If (Not FWVersion.Equals(.FWVersion)) Then
                    Return False
                End If

                If (Not DeviceData.Equals(.DeviceData)) Then
                    Return False
                End If

                If (Not DeviceDataB01.Equals(.DeviceDataB01)) Then
                    Return False
                End If

                If (Not DeviceDataB02.Equals(.DeviceDataB02)) Then
                    Return False
                End If

                If (Not AdminDeviceInfo.Equals(.AdminDeviceInfo)) Then
                    Return False
                End If

                If (Not DeviceVersionInf.Equals(.DeviceVersionInf)) Then
                    Return False
                End If    'バージョン管理情報比較
                If (Not ConstraintsDataList.Equals(.ConstraintsDataList)) Then
                    Return False
                End If   '制限値データ比較

            End With

            Return True
        End Function

        '本体のマーケットエリアを返す
        Public Function WhatIsMyMarketArea() As Device.Common.CEnumDefine.MarketAreaType
            ' Maps the MarketArea string from DeviceData's general info to the enum by exact,
            ' case-sensitive match. When Debug is defined, an exception in the lookup is caught
            ' and the function returns the enum's zero value. Otherwise the exception reaches the
            ' caller.
            Dim MarketArea As String
#If Debug Then
            Try
#End If
            MarketArea = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
            Select Case MarketArea
                Case "Japan"
                    Return CEnumDefine.MarketAreaType.Japan
                Case "NorthAmerica"
                    Return CEnumDefine.MarketAreaType.NorthAmerica
                Case "Europe"
                    Return CEnumDefine.MarketAreaType.Europe
                ' Any other value, including "", Nothing or "japan" in lower case, gives
                ' NorthAmerica.
                Case Else
                    Return CEnumDefine.MarketAreaType.NorthAmerica
            End Select
#If Debug Then
            Catch exp As Exception
            End Try
#End If
        End Function

        '本体のフールズキャップサイズを返す(現仕様2007/11/02では新アドレス帳(v2.00)はMFPのデフォルト固定だが、今後その条件がなくなった場合の対策)
        Public Function WhatIsMyFoolsCap() As Device.Common.CEnumDefine.FoolsCapType
            ' Maps the Fls string from DeviceData's general info to one of six enum values by
            ' exact match. It uses the same Debug-only exception handling as WhatIsMyMarketArea.
            Dim FoolsCapSize As String
#If Debug Then
            Try
#End If
            FoolsCapSize = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
            Select Case FoolsCapSize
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
                ' Unrecognized values such as "Fls7" or "" also land here.
                Case Else
                    Return CEnumDefine.FoolsCapType.Fls1    ' 新アドレス帳はFls1以外あり得ないため、仮にNothing値返しておく!!
            End Select
#If Debug Then
                Catch exp As Exception
                End Try
#End If
        End Function

#Region "fax市場コードを返す"
        ' 機種によって fax市場コードは２文字の英字とは限らない。
        ' アルファベット順にテーブルに定義しておく。
        Private FaxMarketAreaTbl() As String = { _
                        "AR", "AT", "AU", "BE", "BR", "CA", _
                        "CH", "CN", "DE", "DK", "ES", "EU", _
                        "FI", "FR", "GB", "HK", "IE", "IT", _
                        "JP", "KR", "MY", "NL", "NO", "NZ", "OT", _
                        "PH", "PL", "PT", "RU", "SA", "SE", _
                        "SG", "TW", "US", "VN", "ZA"}


        ''' <summary>
        ''' Binary search over FaxMarketAreaTbl, which must stay in ascending String.Compare order
        ''' or codes will be missed. Returns the code's index, or -1 for Nothing, "" or an absent
        ''' code. Matching is case-sensitive, so "jp" is not found.
        ''' </summary>
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
            Dim top As Integer = 0
            Dim bottom As Integer = FaxMarketAreaTbl.Length - 1
            Dim centre As Integer
            Dim rtn As Integer

            If key Is Nothing Then Return -1
            If key = "" Then Return -1

            While top <= bottom
                ' VB's / divides as Double, and the assignment rounds half to even, so top 0 and
                ' bottom 35 give 17.5 and then 18. Tracing "US": index 18 is JP, so top becomes
                ' 19; 27 is PT, so top becomes 28; 31.5 rounds to 32, which is TW, so top becomes
                ' 33; 34 is VN, so bottom becomes 33; 33 is US and is returned.
                centre = (bottom + top) / 2

                rtn = String.Compare(key, FaxMarketAreaTbl(centre))

                If rtn = 0 Then
                    Return centre
                ElseIf rtn > 0 Then
                    top = centre + 1
                Else
                    bottom = centre - 1
                End If
            End While

            Return -1
        End Function

        '本体のfaxマーケットエリアを返す
        Public Function WhatIsMyFaxMarketArea() As Device.Common.CEnumDefine.FaxMarketAreaType

            ' The table index is cast straight to FaxMarketAreaType, so enum values must match
            ' table positions; for example, "JP" is found at 18 and returned as enum value 18.
            ' Adding a code to the table shifts every code after it. Nothing or "" also gives JP.
            Dim i As Integer
            Dim fmi As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
            ' DeviceData, DeviceAdminSetting, DeviceDetailInfo and DeviceGeneralInfo must all be
            ' non-Nothing, since this method has no exception handling.
            fmi = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo

            i = FaxMarketArea_BSearch(fmi.FaxMarketArea)
            If (i <> -1) Then
                Return CType(i, CEnumDefine.FaxMarketAreaType)
            Else
                Return CEnumDefine.FaxMarketAreaType.JP ' 該当するものがない場合
            End If
        End Function
#End Region

#Region "Copy Constructor"
        ''' <summary>
        ''' Returns the same deep copy as Copy, typed as Object for ICloneable.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Copy
        End Function
#End Region

#Region "API3.0追加"
        ''' <summary>
        ''' Returns the same constant for every instance, so it cannot tell two devices apart.
        ''' </summary>
        Public Function Key() As String Implements v2.DataObject.IDevice.Key
            Return "DataObjectV42"
        End Function
#End Region

#Region "Ver4.2.1以降追加"
        '''<summary>
        ''' アドレス帳の登録数を取得します。
        ''' </summary>
        Public Function GetAbbrCount() As Integer Implements v2.DataObject.IDevice.GetAbbrCount
            ' Reads the entry count from DeviceDataB02's address book only. If DeviceDataB02, its
            ' Address or AbbrCollection is Nothing, the function ends without a Return and gives
            ' 0.
            If Me.DeviceDataB02 IsNot Nothing AndAlso _
                Me.DeviceDataB02.Address IsNot Nothing AndAlso _
                Me.DeviceDataB02.Address.AbbrCollection IsNot Nothing Then
                Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount
            End If
        End Function

        '''<summary>
        ''' アドレス帳のグループ数を取得します。
        ''' </summary>
        Public Function GetGroupAbbrCount() As Integer Implements v2.DataObject.IDevice.GetGroupAbbrCount
            ' Same guard as GetAbbrCount, applied to GroupAbbrCollection; a missing link gives 0.
            If Me.DeviceDataB02 IsNot Nothing AndAlso _
                Me.DeviceDataB02.Address IsNot Nothing AndAlso _
                Me.DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing Then
                Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount
            End If
        End Function

        '''<summary>
        ''' アドレス帳のプログラムキー数を取得します。
        ''' </summary>
        Public Function GetProgramKeyCount() As Integer Implements v2.DataObject.IDevice.GetProgramKeyCount
            ' Same pattern for ProgramKeyCollection, so 0 can mean either no program keys or no
            ' address data loaded.
            If Me.DeviceDataB02 IsNot Nothing AndAlso _
                Me.DeviceDataB02.Address IsNot Nothing AndAlso _
                Me.DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing Then
                Return Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount
            End If
        End Function
#End Region
    End Class
End Namespace
