' Holds one device's identity strings and its nested data objects as an XML-serializable record,
' with deep copy, field-by-field equality and a few lookups derived from the stored data. The
' market area, fools-cap size and fax market area are all read from strings in DeviceData's
' DeviceGeneralInfo and mapped to enum values, each with its own fixed fallback when the string is
' not recognised. The address entry counts come from DeviceDataB02 only. Every object field starts
' as a fresh instance and every string starts empty, so a newly constructed device holds no
' Nothing reference at this level.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV41

    ''' <summary>
    ''' XmlSerializer maps this type into the DataObject namespace, needs the public parameterless
    ''' constructor below, and serializes the public read/write properties.
    ''' </summary>
    <XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements IDevice

        '*****************************************************************
        ' Define Public Property
        '*****************************************************************
        Private myModelName As String = ""
        Private myHostAddress As String = ""
        Private myMacAddress As String = ""
        Private mySysObjectId As String = ""
        Private mySysName As String = ""
        Private myFWVersion As String = ""

        ''' <summary>
        ''' Each nested object starts as a new instance, so its getter returns a usable object until
        ''' a caller assigns Nothing; Copy and Equals dereference all of these without checking.
        ''' </summary>
        Private myDeviceData As New Device.CDeviceData
        ''' <summary>
        ''' DeviceDataB01 is not read by any lookup in this class; it only takes part in Copy and
        ''' Equals.
        ''' </summary>
        Private myDeviceDataB01 As New Device.CDeviceData
        Private myDeviceDataB02 As New Device.CDeviceData
        Private myAdminDeviceInfo As New Device.CDeviceAdminInfo

        Private myDeviceVersionInf As New Device.CDeviceVersionInf
        Private myConstraintsDataList As New Device.CConstraintsDataList


        Public Property ModelName() As String Implements IDevice.ModelName
            Get
                Return Me.myModelName
            End Get
            Set(ByVal Value As String)
                Me.myModelName = Value
            End Set
        End Property

        Public Property HostAddress() As String Implements IDevice.HostAddress
            Get
                Return Me.myHostAddress
            End Get

            Set(ByVal Value As String)
                Me.myHostAddress = Value
            End Set
        End Property


        Public Property MacAddress() As String Implements IDevice.MacAddress
            Get
                Return Me.myMacAddress
            End Get
            Set(ByVal Value As String)
                Me.myMacAddress = Value
            End Set
        End Property

        Public Property SysObjectId() As String Implements IDevice.SysObjectId
            Get
                Return Me.mySysObjectId
            End Get
            Set(ByVal Value As String)
                Me.mySysObjectId = Value
            End Set
        End Property

        Public Property SysName() As String Implements IDevice.SysName
            Get
                Return Me.mySysName
            End Get
            Set(ByVal Value As String)
                Me.mySysName = Value
            End Set
        End Property

        Public Property FWVersion() As String Implements IDevice.FWVersion
            Get
                Return Me.myFWVersion
            End Get
            Set(ByVal Value As String)
                Me.myFWVersion = Value
            End Set
        End Property

        Public Property DeviceData() As Device.CDeviceData
            Get
                Return Me.myDeviceData
            End Get
            Set(ByVal Value As Device.CDeviceData)
                Me.myDeviceData = Value
            End Set
        End Property

        Public Property DeviceDataB01() As Device.CDeviceData
            Get
                Return Me.myDeviceDataB01
            End Get
            Set(ByVal Value As Device.CDeviceData)
                Me.myDeviceDataB01 = Value
            End Set
        End Property

        Public Property DeviceDataB02() As Device.CDeviceData
            Get
                Return Me.myDeviceDataB02
            End Get
            Set(ByVal Value As Device.CDeviceData)
                Me.myDeviceDataB02 = Value
            End Set
        End Property

        Public Property AdminDeviceInfo() As Device.CDeviceAdminInfo
            Get
                Return Me.myAdminDeviceInfo
            End Get
            Set(ByVal Value As Device.CDeviceAdminInfo)
                Me.myAdminDeviceInfo = Value
            End Set
        End Property

        '*****************************************************************
        ' Define Public Propertyを転記
        ' Device Version Information
        '*****************************************************************
        Public Property DeviceVersionInf() As Device.CDeviceVersionInf
            Get
                Return Me.myDeviceVersionInf
            End Get

            Set(ByVal Value As Device.CDeviceVersionInf)
                Me.myDeviceVersionInf = Value
            End Set

        End Property

        Public Property ConstraintsDataList() As Device.CConstraintsDataList
            Get
                Return Me.myConstraintsDataList
            End Get

            Set(ByVal Value As Device.CConstraintsDataList)
                Me.myConstraintsDataList = Value
            End Set

        End Property

        ''' <summary>
        ''' オブジェクトインスタンスを初期化する（コンストラクタ）
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' オブジェクトをコピーする(ディープコピー)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' 
        Public Function Copy() As CDevice
            ' String properties are copied by reference, which is enough because strings are
            ' immutable. Each object property is duplicated through its own Copy, so the result
            ' shares no nested object with this one, to the depth those Copy methods reach.
            Dim ret As New CDevice

            With ret
                .ModelName = Me.ModelName
                .HostAddress = Me.HostAddress
                .MacAddress = Me.MacAddress
                .SysObjectId = Me.SysObjectId
                .SysName = Me.SysName
                .FWVersion = Me.FWVersion

                .DeviceData = Me.DeviceData.Copy()
                .DeviceDataB01 = Me.DeviceDataB01.Copy()
                .DeviceDataB02 = Me.DeviceDataB02.Copy()
                .AdminDeviceInfo = Me.AdminDeviceInfo.Copy()
                .DeviceVersionInf = Me.DeviceVersionInf.Copy()
                .ConstraintsDataList = Me.ConstraintsDataList.Copy()
            End With

            Return ret
        End Function


        ''' <summary>
        ''' Equalsメソッドのオーバーライド
        ''' EndUserInfoのプロパティの中で[NULL]の項目が存在する場合が有るため
        ''' 独自にEqualsを実装する必要がある。
        ''' </summary>
        ''' <param name="objInfo">CDeviceクラスのインスタンス</param>
        ''' <returns>一致すればTrue、一致しなければFalse</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDevice) As Boolean

            ' Being an Overloads rather than an override, this comparison runs only when the
            ' argument is statically typed CDevice; through an Object reference, the inherited
            ' Object.Equals applies instead.
            Dim tmp As CDevice = objInfo

            'objInfoが[Nothing]ならば、比較対象が存在しないので
            '不一致として　[False]　を返す。
            If tmp Is Nothing Then
                Return False
            End If
            ' Checks run in declaration order and stop at the first difference. Strings use
            ' String.Equals, which is ordinal and case-sensitive, and nested objects are compared
            ' by whichever Equals their own types provide.
            If Me.ModelName.Equals(tmp.ModelName) = False Then
                Return False
            End If
            If Me.HostAddress.Equals(tmp.HostAddress) = False Then
                Return False
            End If
            If Me.MacAddress.Equals(tmp.MacAddress) = False Then
                Return False
            End If
            If Me.SysObjectId.Equals(tmp.SysObjectId) = False Then
                Return False
            End If
            If Me.SysName.Equals(tmp.SysName) = False Then
                Return False
            End If
            If Me.FWVersion.Equals(tmp.FWVersion) = False Then
                Return False
            End If

            If Me.DeviceData.Equals(tmp.DeviceData) = False Then
                Return False
            End If
            If Me.DeviceDataB01.Equals(tmp.DeviceDataB01) = False Then
                Return False
            End If
            If Me.DeviceDataB02.Equals(tmp.DeviceDataB02) = False Then
                Return False
            End If
            If Me.AdminDeviceInfo.Equals(tmp.AdminDeviceInfo) = False Then
                Return False
            End If

            If Me.DeviceVersionInf.Equals(tmp.DeviceVersionInf) = False Then
                Return False
            End If

            If Me.ConstraintsDataList.Equals(tmp.ConstraintsDataList) = False Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' 本機どの国コードに所属しているのかを返す関数
        ''' </summary>
        ''' <returns>本機の国コード所属</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyMarketArea() _
            As Device.Common.CEnumDefine.MarketAreaType

            Dim ret As Device.Common.CEnumDefine.MarketAreaType


            ' Only these three strings are recognised; empty or any other value falls to Case Else
            ' and yields NorthAmerica, not Japan.
            Select Case Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
                Case "Japan"            '40-005
                    ret = Device.Common.CEnumDefine.MarketAreaType.Japan
                Case "NorthAmerica"             '40-005
                    ret = Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
                Case "Europe"           '40-005
                    ret = Device.Common.CEnumDefine.MarketAreaType.Europe

                Case Else
                    ret = Device.Common.CEnumDefine.MarketAreaType.NorthAmerica

            End Select

            Return ret
        End Function


        ''' <summary>
        ''' 本機のフールキャップサイズ指定を返す関数
        ''' </summary>
        ''' <returns>フールキャップサイズ指定</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyFoolsCap() As Device.Common.CEnumDefine.FoolsCapType

            ' Any value outside Fls1 to Fls6, for example empty or "Fls7", returns Fls1.
            Select Case Me.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls     '40-005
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
        ''' The table must stay in ascending String.Compare order for the binary search. Position i
        ''' is cast straight to FaxMarketAreaType value i, so inserting or reordering a code shifts
        ''' the enum mapping of every code after it; the 33 entries span indices 0 to 32.
        ''' </summary>
        Private FaxMarketAreaTbl() As String = {"AR", "AT", "AU", "BE", "BR", "CA", "CH", "CN", "DE", "DK", "ES", "EU", "FI", "FR", "GB", "HK", "IE", "IT", "JP", "KR", "MY", "NL", "NO", "NZ", "OT", "PL", "PT", "SA", "SE", "SG", "TW", "US", "ZA"}
        Private Shadows Function FaxMarketArea_BSearch(ByVal key As String) As Integer
            Dim l As Integer = 0
            Dim r As Integer = Me.FaxMarketAreaTbl.Length - 1
            Dim m As Integer
            Dim result As Integer
            Dim i As Integer

            ' Empty or Nothing keys return -1 before any search, and WhatIsMyFaxMarketArea turns
            ' that into JP.
            If (key Is Nothing) OrElse (key = "") Then
                Return -1
            End If

            Do While l <= r
                ' CInt rounds the halved sum to even, so 24.5 becomes 24 and 1.5 becomes 2; m
                ' still stays within l..r, so the range shrinks on each pass. Trace for "JP": m=16
                ' (IE), so l=17; m=24 (OT), so r=23; m=20 (MY), so r=19; m=18 is found.
                m = CInt((r + l) / 2)
                ' String.Compare with two arguments is case-sensitive and culture-aware, so "jp"
                ' never equals "JP" and the search ends with -1.
                result = String.Compare(key, Me.FaxMarketAreaTbl(m))
                If result = 0 Then
                    i = m
                    Return i
                ElseIf 0 < result Then
                    l = m + 1
                Else
                    r = m - 1
                End If
            Loop

            Return -1
        End Function

        ''' <summary>
        ''' 本機FAX国コード所属を調べる関数
        ''' </summary>
        ''' <returns>本機のFAX国コード所属</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyFaxMarketArea() As Device.Common.CEnumDefine.FaxMarketAreaType

            With DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo

                ' This reads the same DeviceGeneralInfo source as the other two lookups, here its
                ' FaxMarketArea code.
                Dim intResult As Integer = Me.FaxMarketArea_BSearch(.FaxMarketArea)
                If intResult <> -1 Then
                    ' The found index becomes the enum value directly, for example "JP" at index
                    ' 18 gives value 18.
                    Return CType(intResult, Device.Common.CEnumDefine.FaxMarketAreaType)
                End If

            End With

            ' An unknown or empty code falls back to JP, unlike WhatIsMyMarketArea, whose fallback
            ' is NorthAmerica.
            Return Device.Common.CEnumDefine.FaxMarketAreaType.JP

        End Function

        ''' <summary>
        ''' オブジェクトをコピーする(IDevice) (ディープコピー)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' 
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Returns the deep copy from Copy typed as Object, so Clone and Copy give equivalent
            ' results.
            Return Me.Copy
        End Function


        ''' <summary>
        ''' オブジェクトを一意に識別するキー
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Key() As String Implements IDevice.Key
            ' Returns the same constant for every instance, so the key distinguishes this
            ' data-object type, not individual devices.
            Return "DataObjectV41"
        End Function

        ''' <summary>
        ''' GetAbbrCount APIは将来的に削除を予定していますので
        ''' このメソッドを使用する場合には事前に通知を行います。
        ''' </summary>
        Public Function GetAbbrCount() As Integer Implements v2.DataObject.IDevice.GetAbbrCount
            ' Only DeviceDataB02's address data is counted. If B02, its Address or the collection
            ' is Nothing, the If is skipped and the function returns the Integer default 0, so a
            ' result of zero also covers missing data.
            If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.AbbrCollection IsNot Nothing Then
                Return DeviceDataB02.Address.AbbrCollection.GetEntryCount()
            End If
        End Function

        ''' <summary>
        ''' GetGroupAbbrCount APIは将来的に削除を予定していますので
        ''' このメソッドを使用する場合には事前に通知を行います。
        ''' </summary>
        Public Function GetGroupAbbrCount() As Integer Implements v2.DataObject.IDevice.GetGroupAbbrCount
            ' Uses the same Nothing chain as GetAbbrCount, here ending at GroupAbbrCollection; any
            ' missing link yields 0.
            If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing Then
                Return DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
            End If
        End Function

        ''' <summary>
        ''' GetProgramKeyCount APIは将来的に削除を予定していますので
        ''' このメソッドを使用する場合には事前に通知を行います。
        ''' </summary>
        Public Function GetProgramKeyCount() As Integer Implements v2.DataObject.IDevice.GetProgramKeyCount
            ' Uses the same Nothing chain as GetAbbrCount, here ending at ProgramKeyCollection;
            ' any missing link yields 0.
            If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing Then
                Return DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()
            End If
        End Function

    End Class

End Namespace
