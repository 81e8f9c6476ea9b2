' Describes a device's network and port interfaces as string-valued objects: Ethernet, IEEE1394,
' parallel, token ring, USB, and wireless with its WEP keys. XmlSerializer maps them to XML in the
' InterfaceSetting namespace through their public properties and parameterless constructors. Each
' class offers Copy, which builds a new instance and copies the fields one by one, and a typed
' Equals that compares fields in declaration order and returns False at the first difference.
' Wireless settings nest: CWireless holds a CWep, which holds a CKeyList of CKey, and Copy and
' Equals on CWireless descend through each of those levels. Speeds, time-outs and flags are kept
' as text and are never parsed in these classes.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace AdminSetting.InterfaceSetting
    ''' <summary>Ethernet(Common)</summary>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.InterfaceSetting")> _
    Public Class CEthernet

        ''' <summary>
        ''' All six settings start as empty strings so that Equals can call String.Equals on each of
        ''' them directly on a new object.
        ''' </summary>
        Private myEnable As String = ""
        Private myType As String = ""
        Private myMacAddress As String = ""
        Private mySpeedConfig As String = ""
        Private myCurrentSpeed As String = ""
        Private myTimeOut As String = ""

        ''' <summary>EthernetType_10_100BaseT</summary>
        Public Const EthernetType_10_100BaseT As String = "Ethernet10_100BaseT"
        ''' <summary>EthernetType_10_100_1000BaseT</summary>
        Public Const EthernetType_10_100_1000BaseT As String = "Ethernet10_100_1000BaseT"
        ''' <summary>EthernetType_100_1000BaseT</summary>
        Public Const EthernetType_100_1000BaseT As String = "Ethernet100_1000BaseT"

        ''' <summary>SpeedType_AutoConfig</summary>
        Public Const SpeedType_AutoConfig As String = "AutoConfig"
        ''' <summary>SpeedType_AutoConfig_100Mbps</summary>
        Public Const SpeedType_AutoConfig_100Mbps As String = "AutoConfig_100Mbps"
        ''' <summary>SpeedType_Half_10Mbps</summary>
        Public Const SpeedType_Half_10Mbps As String = "Half_10Mbps"
        ''' <summary>SpeedType_Full_10Mbps</summary>
        Public Const SpeedType_Full_10Mbps As String = "Full_10Mbps"
        ''' <summary>SpeedType_Half_100Mbps</summary>
        Public Const SpeedType_Half_100Mbps As String = "Half_100Mbps"
        ''' <summary>SpeedType_Full_100Mbps</summary>
        Public Const SpeedType_Full_100Mbps As String = "Full_100Mbps"
        ''' <summary>SpeedType_Half_1Gbps</summary>
        Public Const SpeedType_Half_1Gbps As String = "Half_1Gbps"
        ''' <summary>SpeedType_Full_1Gbps</summary>
        Public Const SpeedType_Full_1Gbps As String = "Full_1Gbps"

        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>Type</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                ' Type is kept as free text; the EthernetType_ constants above are offered as
                ' values, but this class never checks against them.
                Me.myType = value
            End Set
        End Property

        ''' <summary>MacAddress</summary>
        Public Property MacAddress() As String
            Get
                Return Me.myMacAddress
            End Get
            Set(ByVal value As String)
                Me.myMacAddress = value
            End Set
        End Property

        ''' <summary>SpeedConfig</summary>
        Public Property SpeedConfig() As String
            Get
                Return Me.mySpeedConfig
            End Get
            Set(ByVal value As String)
                ' SpeedConfig and CurrentSpeed are two separate strings; nothing here ties one to
                ' the other or limits either one to the SpeedType_ constants.
                Me.mySpeedConfig = value
            End Set
        End Property

        ''' <summary>CurrentSpeed</summary>
        Public Property CurrentSpeed() As String
            Get
                Return Me.myCurrentSpeed
            End Get
            Set(ByVal value As String)
                Me.myCurrentSpeed = value
            End Set
        End Property

        ''' <summary>TimeOut</summary>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CEthernet : 複製されたオブジェクト</returns>
        Public Function Copy() As CEthernet
            ' All six fields are strings, so plain assignment gives a copy that stays independent
            ' of this object.
            Dim thisObj As CEthernet = New CEthernet
            With thisObj
                .Enable = Me.Enable
                .Type = Me.Type
                .MacAddress = Me.MacAddress
                .SpeedConfig = Me.SpeedConfig
                .CurrentSpeed = Me.CurrentSpeed
                .TimeOut = Me.TimeOut
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CEthernet) As Boolean
            With objInfo
                ' Every field is compared as exact ordinal text, so MacAddress "aa:bb:cc:dd:ee:ff"
                ' and "AA:BB:CC:DD:EE:FF" make two Ethernet settings unequal; the address format
                ' is not normalised.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.MacAddress.Equals(.MacAddress) Then Return False
                If Not Me.SpeedConfig.Equals(.SpeedConfig) Then Return False
                If Not Me.CurrentSpeed.Equals(.CurrentSpeed) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>IEEE1394(Common)</summary>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.InterfaceSetting")> _
    Public Class CIEEE1394

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CIEEE1394 : 複製されたオブジェクト</returns>
        Public Function Copy() As CIEEE1394
            ' With no fields to carry over, the copy is just a new instance, and the empty With
            ' block has no effect.
            Dim thisObj As CIEEE1394 = New CIEEE1394
            With thisObj
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CIEEE1394) As Boolean
            ' The empty With block evaluates objInfo but never reads a member from it, so the
            ' method returns True for every argument, Nothing included.
            With objInfo
            End With
            Return True
        End Function

    End Class

    ''' <summary>WEPKey(Common)</summary>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKey

        ''' <summary>
        ''' Index, Type and Length are kept as text like the key itself, so no numeric range or
        ''' length check is made.
        ''' </summary>
        Private myIndex As String = ""
        Private myType As String = ""
        Private myLength As String = ""
        Private myString As String = ""

        ''' <summary>Index</summary>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        ''' <summary>Type</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        ''' <summary>Length</summary>
        Public Property Length() As String
            Get
                Return Me.myLength
            End Get
            Set(ByVal value As String)
                Me.myLength = value
            End Set
        End Property

        ''' <summary>String</summary>
        Public Property StringInfo() As String
            Get
                ' The key text lives in myString and is serialized under the element name
                ' StringInfo, because no XmlElement attribute renames the property.
                Return Me.myString
            End Get
            Set(ByVal value As String)
                Me.myString = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CKey : 複製されたオブジェクト</returns>
        Public Function Copy() As CKey
            ' The four strings are assigned directly, which is enough for independence since
            ' strings cannot change in place.
            Dim thisObj As CKey = New CKey()
            With thisObj
                .Index = Me.Index
                .Type = Me.Type
                .Length = Me.Length
                .StringInfo = Me.StringInfo
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CKey) As Boolean
            With objInfo
                ' Index, Type and Length are compared as text, so "1" and "01" are different
                ' indexes here even though they would parse to the same number.
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Length.Equals(.Length) Then Return False
                If Not Me.StringInfo.Equals(.StringInfo) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>キー リスト(Common)</summary>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKeyList
        Inherits CollectionBase

        ''' <summary>indexerプロパティ</summary>
        Default Public Property Item(ByVal index As Integer) As CKey
            Get
                ' CType converts the stored object back to CKey; the typed Add and Insert keep the
                ' list to CKey values.
                Return CType(List.Item(index), CKey)
            End Get
            Set(ByVal value As CKey)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 要素を末尾に追加するメソッド
        ''' </summary>
        ''' <param name="value">追加する値</param>
        ''' <returns>追加されたインデックス番号</returns>
        Public Function Add(ByVal value As CKey) As Integer
            ' Returns the zero-based position of the new key; XmlSerializer uses this Add and the
            ' indexer to read and write the key list.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 要素を検索するメソッド
        ''' </summary>
        ''' <param name="value">検索する値</param>
        ''' <returns>見つかったインデックス番号</returns>
        Public Function IndexOf(ByVal value As CKey) As Integer
            ' The search uses Object.Equals, which CKey's typed Equals does not override, so only
            ' the same CKey instance is found.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 要素を挿入するメソッド
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">挿入する値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 要素を削除するメソッド
        ''' </summary>
        ''' <param name="value">削除する値</param>
        Public Sub Remove(ByVal value As CKey)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 要素が含まれるかどうかを判断するメソッド
        ''' </summary>
        ''' <param name="value">判断する値</param>
        ''' <returns>含まれているかどうか(True：含まれている)</returns>
        Public Function Contains(ByVal value As CKey) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CKeyList : 複製されたオブジェクト</returns>
        Public Function Copy() As CKeyList
            ' Each key is copied with CKey.Copy before being added, so changing a key in the copy
            ' leaves this list's keys as they were.
            Dim thisObj As CKeyList = New CKeyList()
            For i As Integer = 0 To Me.Count - 1
                thisObj.Add(Me.Item(i).Copy())
            Next
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CKeyList) As Boolean
            ' Nothing or a different count gives False at once; the keys are then compared by
            ' position, so the same keys in another order are unequal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function

    End Class

    ''' <summary>Parallel(Common)</summary>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.InterfaceSetting")> _
    Public Class CParallel

        ''' <summary>
        ''' Four text settings that start empty; Enable is a string rather than a Boolean and is
        ''' compared as text.
        ''' </summary>
        Private myEnable As String = ""
        Private myMode As String = ""
        Private myProductID As String = ""
        Private myTimeOut As String = ""

        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>Mode</summary>
        Public Property Mode() As String
            Get
                Return Me.myMode
            End Get
            Set(ByVal value As String)
                Me.myMode = value
            End Set
        End Property

        ''' <summary>ProductID</summary>
        Public Property ProductID() As String
            Get
                Return Me.myProductID
            End Get
            Set(ByVal value As String)
                Me.myProductID = value
            End Set
        End Property

        ''' <summary>TimeOut</summary>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CParallel : 複製されたオブジェクト</returns>
        Public Function Copy() As CParallel
            Dim thisObj As CParallel = New CParallel
            With thisObj
                ' Field-by-field string assignment; no nested objects need copying.
                .Enable = Me.Enable
                .Mode = Me.Mode
                .ProductID = Me.ProductID
                .TimeOut = Me.TimeOut
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CParallel) As Boolean
            With objInfo
                ' Enable, Mode, ProductID and TimeOut are compared in that order, each as exact
                ' text, so a TimeOut of "60" differs from "060".
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Mode.Equals(.Mode) Then Return False
                If Not Me.ProductID.Equals(.ProductID) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>TokenRing(Common)</summary>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.InterfaceSetting")> _
    Public Class CTokenRing

        ''' <summary>
        ''' Same six settings and the same comparison order as CEthernet, but no constants are
        ''' declared here for Type or SpeedConfig.
        ''' </summary>
        Private myEnable As String = ""
        Private myType As String = ""
        Private myMacAddress As String = ""
        Private mySpeedConfig As String = ""
        Private myCurrentSpeed As String = ""
        Private myTimeOut As String = ""

        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>Type</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        ''' <summary>MacAddress</summary>
        Public Property MacAddress() As String
            Get
                Return Me.myMacAddress
            End Get
            Set(ByVal value As String)
                Me.myMacAddress = value
            End Set
        End Property

        ''' <summary>SpeedConfig</summary>
        Public Property SpeedConfig() As String
            Get
                Return Me.mySpeedConfig
            End Get
            Set(ByVal value As String)
                Me.mySpeedConfig = value
            End Set
        End Property

        ''' <summary>CurrentSpeed</summary>
        Public Property CurrentSpeed() As String
            Get
                Return Me.myCurrentSpeed
            End Get
            Set(ByVal value As String)
                Me.myCurrentSpeed = value
            End Set
        End Property

        ''' <summary>TimeOut</summary>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CTokenRing : 複製されたオブジェクト</returns>
        Public Function Copy() As CTokenRing
            ' All six strings are assigned directly; strings are immutable, so the copy is
            ' independent.
            Dim thisObj As CTokenRing = New CTokenRing
            With thisObj
                .Enable = Me.Enable
                .Type = Me.Type
                .MacAddress = Me.MacAddress
                .SpeedConfig = Me.SpeedConfig
                .CurrentSpeed = Me.CurrentSpeed
                .TimeOut = Me.TimeOut
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CTokenRing) As Boolean
            With objInfo
                ' Stops at the first differing field; MacAddress and the speeds are compared as
                ' raw text, without any normalising.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.MacAddress.Equals(.MacAddress) Then Return False
                If Not Me.SpeedConfig.Equals(.SpeedConfig) Then Return False
                If Not Me.CurrentSpeed.Equals(.CurrentSpeed) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>USB(Common)</summary>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.InterfaceSetting")> _
    Public Class CUSB

        ''' <summary>
        ''' Enable, Version and TimeOut are all text; Version is not parsed, so "2.0" and "2" are
        ''' different values here.
        ''' </summary>
        Private myEnable As String = ""
        Private myVersion As String = ""
        Private myTimeOut As String = ""

        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>Version</summary>
        Public Property Version() As String
            Get
                Return Me.myVersion
            End Get
            Set(ByVal value As String)
                Me.myVersion = value
            End Set
        End Property

        ''' <summary>TimeOut</summary>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CUSB : 複製されたオブジェクト</returns>
        Public Function Copy() As CUSB
            Dim thisObj As CUSB = New CUSB
            With thisObj
                .Enable = Me.Enable
                .Version = Me.Version
                .TimeOut = Me.TimeOut
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CUSB) As Boolean
            With objInfo
                ' Three exact, case-sensitive string comparisons, in declaration order.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Version.Equals(.Version) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>WEP(Common)</summary>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWep

        ''' <summary>
        ''' myKeyList starts as an empty CKeyList so that Copy and Equals can call into it on a new
        ''' object without a Nothing check.
        ''' </summary>
        Private myEnable As String = ""
        Private myUseKey As String = ""
        Private myKeyList As CKeyList = New CKeyList

        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>UseKey</summary>
        Public Property UseKey() As String
            Get
                ' UseKey is free text; nothing here checks it against the Index values of the keys
                ' in KeyList.
                Return Me.myUseKey
            End Get
            Set(ByVal value As String)
                Me.myUseKey = value
            End Set
        End Property

        ''' <summary>キー リスト</summary>
        Public Property KeyList() As CKeyList
            Get
                Return Me.myKeyList
            End Get
            Set(ByVal value As CKeyList)
                Me.myKeyList = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CWep : 複製されたオブジェクト</returns>
        Public Function Copy() As CWep
            Dim thisObj As CWep = New CWep
            With thisObj
                .Enable = Me.Enable
                .UseKey = Me.UseKey
                ' KeyList.Copy creates a new list and copies every CKey, so keys edited on the
                ' copy do not change this object's keys.
                .KeyList = Me.KeyList.Copy()
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CWep) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.UseKey.Equals(.UseKey) Then Return False
                ' The keys must match in number and order; CKeyList.Equals returns False when the
                ' other object's list is Nothing.
                If Me.KeyList.Equals(.KeyList) = False Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>Wireless(Common)</summary>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWireless

        Private myEnable As String = ""
        Private myType As String = ""
        Private mySsid As String = ""
        Private myChannel As String = ""
        Private myMode As String = ""
        Private myDataRate As String = ""
        Private myAuthenticationType As String = ""
        Private myMacAddress As String = ""
        Private myTimeOut As String = ""
        ''' <summary>
        ''' Starts as a new CWep, which itself starts with an empty key list, so a new wireless
        ''' setting can be copied and compared straight away.
        ''' </summary>
        Private myWep As CWep = New CWep

        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>Type</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        ''' <summary>SSID</summary>
        Public Property Ssid() As String
            Get
                Return Me.mySsid
            End Get
            Set(ByVal value As String)
                Me.mySsid = value
            End Set
        End Property

        ''' <summary>Channel</summary>
        Public Property Channel() As String
            Get
                Return Me.myChannel
            End Get
            Set(ByVal value As String)
                Me.myChannel = value
            End Set
        End Property

        ''' <summary>Mode</summary>
        Public Property Mode() As String
            Get
                Return Me.myMode
            End Get
            Set(ByVal value As String)
                Me.myMode = value
            End Set
        End Property

        ''' <summary>DataRate</summary>
        Public Property DataRate() As String
            Get
                Return Me.myDataRate
            End Get
            Set(ByVal value As String)
                Me.myDataRate = value
            End Set
        End Property

        ''' <summary>AuthenticationType</summary>
        Public Property AuthenticationType() As String
            Get
                Return Me.myAuthenticationType
            End Get
            Set(ByVal value As String)
                Me.myAuthenticationType = value
            End Set
        End Property

        ''' <summary>MacAddress</summary>
        Public Property MacAddress() As String
            Get
                Return Me.myMacAddress
            End Get
            Set(ByVal value As String)
                Me.myMacAddress = value
            End Set
        End Property

        ''' <summary>TimeOut</summary>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property

        ''' <summary>Wep</summary>
        Public Property Wep() As CWep
            Get
                Return Me.myWep
            End Get
            Set(ByVal value As CWep)
                Me.myWep = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CWireless : 複製されたオブジェクト</returns>
        Public Function Copy() As CWireless
            Dim thisObj As CWireless = New CWireless
            With thisObj
                .Enable = Me.Enable
                .Type = Me.Type
                .Ssid = Me.Ssid
                .Channel = Me.Channel
                .Mode = Me.Mode
                .DataRate = Me.DataRate
                .AuthenticationType = Me.AuthenticationType
                .MacAddress = Me.MacAddress
                .TimeOut = Me.TimeOut
                ' Wep.Copy goes on to copy the key list and each key in it, so the copied wireless
                ' setting owns its entire WEP subtree.
                .Wep = Me.Wep.Copy()
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CWireless) As Boolean
            With objInfo
                ' The nine string fields are compared before the nested WEP settings, so a
                ' different Ssid returns False without the keys ever being examined.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Ssid.Equals(.Ssid) Then Return False
                If Not Me.Channel.Equals(.Channel) Then Return False
                If Not Me.Mode.Equals(.Mode) Then Return False
                If Not Me.DataRate.Equals(.DataRate) Then Return False
                If Not Me.AuthenticationType.Equals(.AuthenticationType) Then Return False
                If Not Me.MacAddress.Equals(.MacAddress) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                ' CWep.Equals compares Enable, then UseKey, then the keys by position, so WEP keys
                ' stored in a different order make two wireless settings unequal.
                If Me.Wep.Equals(.Wep) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
