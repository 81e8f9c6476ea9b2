#Region "CDeviceData"
''' <summary>CDeviceData</summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device")> _
Public Class CDeviceData

    ''' <summary>
    ''' The constructor fills all four fields, so a new CDeviceData never has Nothing children; Copy
    ''' and Equals rely on that and call each child without null checks. The class's XmlType
    ''' attribute puts the type in the XML namespace "DataObjectV5211.Device".
    ''' </summary>
    Private myAuthentication As CAuthentication
    Private myAddress As CAddress
    Private myDeviceAdminSetting As CDeviceAdminSetting
    Private myDeviceBox As CDeviceBox

    ''' <summary>Authentication</summary>
    Public Property Authentication() As CAuthentication
        Get
            Return myAuthentication
        End Get
        Set(ByVal Value As CAuthentication)
            ' The setter accepts Nothing, and after that Copy and Equals throw on this child.
            myAuthentication = Value
        End Set
    End Property

    ''' <summary>Address</summary>
    Public Property Address() As CAddress
        Get
            Return myAddress
        End Get
        Set(ByVal Value As CAddress)
            myAddress = Value
        End Set
    End Property

    ''' <summary>DeviceAdminSetting</summary>
    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Get
            Return myDeviceAdminSetting
        End Get
        Set(ByVal Value As CDeviceAdminSetting)
            myDeviceAdminSetting = Value
        End Set
    End Property

    ''' <summary>DeviceBox</summary>
    Public Property DeviceBox() As CDeviceBox
        Get
            Return myDeviceBox
        End Get
        Set(ByVal Value As CDeviceBox)
            myDeviceBox = Value
        End Set
    End Property

    ''' <summary>コンストラクタ</summary>
    Sub New()
        '''''''オブジェクトの生成'''''''''
        myAuthentication = New CAuthentication
        myAddress = New CAddress
        myDeviceAdminSetting = New CDeviceAdminSetting
        myDeviceBox = New CDeviceBox
        '''''''初期化処理'''''''''
    End Sub

    ''' <summary>オブジェクトのコピー</summary>
    Public Function Copy() As CDeviceData
        ' The new instance first builds default children in its constructor, and each is then
        ' replaced by the matching child's Copy, so how deep the copy goes depends on those Copy
        ' methods.
        Dim ret As CDeviceData = New CDeviceData
        With ret
            .Authentication = Authentication.Copy
            .Address = Address.Copy
            .DeviceAdminSetting = DeviceAdminSetting.Copy
            .DeviceBox = DeviceBox.Copy
        End With
        Return ret
    End Function

    ''' <summary>オブジェクトの比較</summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceData) As Boolean
        ' Children are compared in a fixed order and the first one reporting a difference ends the
        ' check; objInfo must not be Nothing.
        With objInfo
            If Authentication.Equals(.Authentication) = False Then Return False
            If Address.Equals(.Address) = False Then Return False
            If DeviceAdminSetting.Equals(.DeviceAdminSetting) = False Then Return False
            If DeviceBox.Equals(.DeviceBox) = False Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' Always reports Metric, whatever data the object holds.
    ''' </summary>
    Public Function WhatIsMyUnitType() As Common.CEnumDefine.UnitType
        Return Common.CEnumDefine.UnitType.Metric
    End Function
End Class
#End Region

''' <summary>
''' Groups authentication data: settings, user and track collections, capability and custom pattern.
''' It also derives how many user and track entries the selected simple mode allows, and can clamp
''' the combined-mode user share.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device")> _
Public Class CAuthentication

#Region "member variables"
    ''' <summary>認証設定情報</summary>
    Private myAuthSetting As New UserAuth.CAuthSetting()
    ''' <summary>
    ''' All five members are created by their declarations, so even the empty constructor leaves
    ''' them non-Nothing for Copy, Equals and the entry-count methods.
    ''' </summary>
    Private myUserCollection As New UserAuth.CUserInfoCollection()
    Private myTrackCollection As New UserAuth.CTrackInfoCollection()
    ''' <summary>認証機能デバイス情報</summary>
    Private myAuthCapability As New UserAuth.CAuthCapability()
    Private myAuthCustomPatternSetting As New UserAuth.CAuthCustomPatternSetting()
#End Region

#Region "properties"
    ''' <summary>
    ''' 認証設定情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthSetting() As UserAuth.CAuthSetting
        Get
            Return myAuthSetting
        End Get
        Set(ByVal value As UserAuth.CAuthSetting)
            myAuthSetting = value
        End Set
    End Property

    Public Property UserCollection() As UserAuth.CUserInfoCollection
        Get
            Return myUserCollection
        End Get

        Set(ByVal value As UserAuth.CUserInfoCollection)
            myUserCollection = value
        End Set
    End Property

    Public Property TrackCollection() As UserAuth.CTrackInfoCollection
        Get
            Return myTrackCollection
        End Get
        Set(ByVal value As UserAuth.CTrackInfoCollection)
            myTrackCollection = value
        End Set
    End Property

    ''' <summary>
    ''' 認証機能デバイス情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthCapability() As UserAuth.CAuthCapability
        Get
            Return myAuthCapability
        End Get
        Set(ByVal value As UserAuth.CAuthCapability)
            myAuthCapability = value
        End Set
    End Property

    ''' <summary>
    ''' 認証カスタムパターン
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthCustomPatternSetting() As UserAuth.CAuthCustomPatternSetting
        Get
            Return myAuthCustomPatternSetting
        End Get
        Set(ByVal value As UserAuth.CAuthCustomPatternSetting)
            myAuthCustomPatternSetting = value
        End Set
    End Property
#End Region

#Region "constructor"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()

    End Sub
#End Region

#Region "methods"

    ''' <summary>
    ''' オブジェクトのコピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAuthentication
        ' Each member is replaced by its own Copy, so ret shares no member objects with this
        ' instance.
        Dim ret As New CAuthentication()

        With ret
            .AuthSetting = AuthSetting.Copy()
            .UserCollection = UserCollection.Copy()
            .TrackCollection = TrackCollection.Copy()
            .AuthCapability = AuthCapability.Copy()
            .AuthCustomPatternSetting = AuthCustomPatternSetting.Copy()
        End With
        Return ret
    End Function

    ''' <summary>
    ''' オブジェクトの比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean
        ' Stops at the first member that differs, in the order settings, users, tracks,
        ' capability, custom pattern; objInfo must not be Nothing.
        With objInfo
            If AuthSetting.Equals(.AuthSetting) = False Then Return False
            If UserCollection.Equals(.UserCollection) = False Then Return False
            If TrackCollection.Equals(.TrackCollection) = False Then Return False
            If AuthCapability.Equals(.AuthCapability) = False Then Return False
            If AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) = False Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' 現在設定されているモードに応じた登録可能ユーザー数を取得する.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetUserMaxEntryCount() As Integer

        ' Only the two user-authentication modes give a nonzero count. UserAuth gives the device's
        ' whole MaxEntry, while UserAuthAndTrack gives just the AssignedAuthUser share; for
        ' example, MaxEntry 1000 with AssignedAuthUser "300" yields 300 here and 700 from
        ' GetTrackMaxEntryCount.
        Select Case AuthSetting.SimpleAuthenticateMode

            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0

            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return 0

            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return 0

            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                ' Convert.ToInt32 throws FormatException when the stored text isn't numeric.
                Return Convert.ToInt32(AuthCapability.MaxEntry)

            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)

            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0

            Case Else
                Return 0

        End Select
    End Function

    ''' <summary>
    ''' 認証方式がAssignedAuthUserモードの場合に、AssignedAuthUser(AssignedAdenciesと同じ意味)の値を
    ''' 指定した範囲内に収める.
    ''' </summary>
    ''' <param name="min">最小</param>
    ''' <param name="max">最大値</param>
    ''' <remarks></remarks>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        ' Outside UserAuthAndTrack the stored value is left as it is; only the combined mode
        ' splits capacity between users and tracks.
        If AuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Return
        End If
        ' 可能な範囲にある場合はそのまま
        Dim tmp As Integer = Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)
        ' Clamps into [min, max]: with min 1 and max 1000, "1500" becomes 1000 and "0" becomes 1.
        ' When min exceeds max, the min test runs first, so a value below min ends up as min.
        If tmp < min Then
            tmp = min
        ElseIf tmp > max Then
            tmp = max
        End If
        ' The value is always written back, so an in-range value is normalised too; "050" is
        ' stored as "50".
        AuthSetting.AuthMode.AssignedAuthUser = tmp.ToString()
    End Sub

    ''' <summary>
    ''' 現在設定されているモードに応じた登録可能トラックアカウント数を取得する.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetTrackMaxEntryCount() As Integer

        ' value starts at 0, so Case Else returns 0 like the explicit zero cases.
        Dim value As Integer

        Select Case AuthSetting.SimpleAuthenticateMode

            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0

            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                ' Both track-only modes give the device's full MaxEntry to track accounts.
                Return Convert.ToInt32(AuthCapability.MaxEntry)

            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return Convert.ToInt32(AuthCapability.MaxEntry)

            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return 0

            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' 複合認証の場合、MaxEntryからAssignedAuthUserを減じたものでなければならない.
                Dim maxEntry As Integer = Convert.ToInt32(AuthCapability.MaxEntry)
                Dim authUser As Integer = Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)
                ' The difference is not bounded. With MaxEntry 100 and AssignedAuthUser "120" it
                ' is -20, so calling UpdateAssignedAuthUserCount with max set to MaxEntry
                ' beforehand keeps it at zero or above.
                value = maxEntry - authUser
                Return value

            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0

            Case Else
                Return value

        End Select
    End Function

#End Region

End Class
''' <summary>
''' リスト要素の制約条件必須オブジェクトのコレクションであることを保証する.
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device")> _
Public Class CConstraintsDataList
    Inherits System.Collections.CollectionBase

#Region "constructor"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Stores elements in CollectionBase's inner list; the typed members below wrap its IList
        ' methods.
        MyBase.New()
    End Sub
#End Region

    ''' <summary>
    ''' インデクサ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As Constraints.CConstraintsDataInf
        Get
            ' The cast throws InvalidCastException if an element of another type was added through
            ' the untyped IList interface that CollectionBase also exposes.
            Return CType(List(index), Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal value As Constraints.CConstraintsDataInf)
            List(index) = value
        End Set
    End Property

    ''' <summary>
    ''' 追加
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Add(ByVal value As Constraints.CConstraintsDataInf) As Integer
        ' Returns the zero-based index at which the element was appended, which equals the
        ' previous Count.
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' 追加済み項目のインデックスを調べる
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function IndexOf(ByVal value As Constraints.CConstraintsDataInf) As Integer
        ' Elements are matched through Equals(Object), not the typed Equals overloads; returns -1
        ' when absent.
        Return List.IndexOf(value)
    End Function

    ''' <summary>
    ''' 1要素の挿入
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As Constraints.CConstraintsDataInf)
        ' index may range from 0 to Count, where Count appends; anything outside that range throws
        ' ArgumentOutOfRangeException.
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' 1要素の削除
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As Constraints.CConstraintsDataInf)
        ' CollectionBase throws ArgumentException when the element is not found, so check with
        ' Contains first if absence is possible.
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' 追加項目が含まれるかどうかを調べる
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As Constraints.CConstraintsDataInf) As Boolean
        ' Uses the same Equals(Object) matching as IndexOf.
        Return List.Contains(value)
    End Function

#Region "methods"

    ''' <summary>
    ''' オブジェクトのコピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CConstraintsDataList
        Dim ret As New CConstraintsDataList()

        ' For an empty list the loop doesn't run and an empty copy is returned; each element is
        ' copied through its own Copy, so the lists share no elements.
        For i As Integer = 0 To (Count - 1)
            ret.Add(Item(i).Copy())
        Next

        Return ret
    End Function

    ''' <summary>
    ''' オブジェクトの比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        ' Unlike the other typed Equals methods in this document, a Nothing argument is handled
        ' and returns False.
        If objInfo Is Nothing Then
            Return False
        End If

        ' Lists of different length are never equal, even when one is a prefix of the other.
        If Not (objInfo.Count = Count) Then
            Return False
        End If

        ' Elements are compared position by position, so the same elements in another order give
        ' False; each argument element's Equals is called with this list's element.
        For i As Integer = 0 To (Count - 1)
            If objInfo(i).Equals(Item(i)) = False Then
                Return False
            End If
        Next
        Return True
    End Function
#End Region

End Class

#Region "CDeviceAdminSetting"
''' <summary>CDeviceAdminSetting</summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device")> _
Public Class CDeviceAdminSetting

    ''' <summary>
    ''' All four children are created in the constructor, so Copy and Equals can call them without
    ''' null checks.
    ''' </summary>
    Private myDeviceDetailInfo As AdminSetting.CDeviceDetailInfo
    Private myPermanentSetting As AdminSetting.CDevicePermanentSetting
    Private myInterfaceSetting As AdminSetting.CInterfaceSetting
    Private myNetworkSetting As AdminSetting.CDeviceNetworkSetting

    ''' <summary>DeviceDetailInfo</summary>
    Public Property DeviceDetailInfo() As AdminSetting.CDeviceDetailInfo
        Get
            Return myDeviceDetailInfo
        End Get
        Set(ByVal Value As AdminSetting.CDeviceDetailInfo)
            myDeviceDetailInfo = Value
        End Set
    End Property

    ''' <summary>PermanentSetting</summary>
    Public Property PermanentSetting() As AdminSetting.CDevicePermanentSetting
        Get
            Return myPermanentSetting
        End Get
        Set(ByVal Value As AdminSetting.CDevicePermanentSetting)
            myPermanentSetting = Value
        End Set
    End Property

    ''' <summary>InterfaceSetting</summary>
    Public Property InterfaceSetting() As AdminSetting.CInterfaceSetting
        Get
            Return myInterfaceSetting
        End Get
        Set(ByVal Value As AdminSetting.CInterfaceSetting)
            myInterfaceSetting = Value
        End Set
    End Property

    ''' <summary>NetworkSetting</summary>
    Public Property NetworkSetting() As AdminSetting.CDeviceNetworkSetting
        Get
            Return myNetworkSetting
        End Get
        Set(ByVal Value As AdminSetting.CDeviceNetworkSetting)
            myNetworkSetting = Value
        End Set
    End Property

    ''' <summary>コンストラクタ</summary>
    Sub New()
        '''''''オブジェクトの生成'''''''''
        myDeviceDetailInfo = New AdminSetting.CDeviceDetailInfo
        myPermanentSetting = New AdminSetting.CDevicePermanentSetting
        myInterfaceSetting = New AdminSetting.CInterfaceSetting
        myNetworkSetting = New AdminSetting.CDeviceNetworkSetting
        '''''''初期化処理'''''''''
    End Sub

    ''' <summary>オブジェクトのコピー</summary>
    Public Function Copy() As CDeviceAdminSetting
        ' Defaults built by the constructor are replaced by copies of each child.
        Dim ret As CDeviceAdminSetting = New CDeviceAdminSetting
        With ret
            .DeviceDetailInfo = DeviceDetailInfo.Copy
            .PermanentSetting = PermanentSetting.Copy
            .InterfaceSetting = InterfaceSetting.Copy
            .NetworkSetting = NetworkSetting.Copy
        End With
        Return ret
    End Function

    ''' <summary>オブジェクトの比較</summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        ' Compares detail info, permanent, interface and network settings in that order and stops
        ' at the first difference.
        With objInfo
            If DeviceDetailInfo.Equals(.DeviceDetailInfo) = False Then Return False
            If PermanentSetting.Equals(.PermanentSetting) = False Then Return False
            If InterfaceSetting.Equals(.InterfaceSetting) = False Then Return False
            If NetworkSetting.Equals(.NetworkSetting) = False Then Return False
        End With
        Return True
    End Function

End Class

#End Region

#Region "CDeviceAdminInfo"

''' <summary>CDeviceAdminInfo</summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device")> _
Public Class CDeviceAdminInfo

    ''' <summary>
    ''' All seven members are created in the constructor; Copy and Equals use each of them without
    ''' null checks.
    ''' </summary>
    Private myStatusInfo As AdminInfo.CDeviceStatusInfo
    Private myCounterInfo As AdminInfo.CDeviceCounterInfo
    Private myStorageInf As AdminInfo.CStorageInf
    Private myTbsCertificateInf As AdminInfo.CTbsCertificateInf
    Private myConsumableList As AdminInfo.CConsumableList

    Private myDevicePartStatus As AdminInfo.CDevicePartStatus
    Private myEnableFunctionInfo As AdminInfo.CEnableFunctionInfo
    ''' <summary>StatusInfo</summary>
    Public Property StatusInfo() As AdminInfo.CDeviceStatusInfo
        Get
            Return myStatusInfo
        End Get
        Set(ByVal Value As AdminInfo.CDeviceStatusInfo)
            myStatusInfo = Value
        End Set
    End Property

    ''' <summary>CounterInfo</summary>
    Public Property CounterInfo() As AdminInfo.CDeviceCounterInfo
        Get
            Return myCounterInfo
        End Get
        Set(ByVal Value As AdminInfo.CDeviceCounterInfo)
            myCounterInfo = Value
        End Set
    End Property

    ''' <summary>StorageInfo</summary>
    Public Property StorageInf() As AdminInfo.CStorageInf
        Get
            Return myStorageInf
        End Get
        Set(ByVal Value As AdminInfo.CStorageInf)
            myStorageInf = Value
        End Set
    End Property

    ''' <summary>TbsCertificateInf</summary>
    Public Property TbsCertificateInf() As AdminInfo.CTbsCertificateInf
        Get
            Return myTbsCertificateInf
        End Get
        Set(ByVal Value As AdminInfo.CTbsCertificateInf)
            myTbsCertificateInf = Value
        End Set
    End Property

    ''' <summary>ConsumableList</summary>
    Public Property ConsumableList() As AdminInfo.CConsumableList
        Get
            Return myConsumableList
        End Get
        Set(ByVal Value As AdminInfo.CConsumableList)
            myConsumableList = Value
        End Set
    End Property

    ''' <summary>DevicePartStatus</summary>
    Public Property DevicePartStatus() As AdminInfo.CDevicePartStatus
        Get
            Return myDevicePartStatus
        End Get
        Set(ByVal Value As AdminInfo.CDevicePartStatus)
            myDevicePartStatus = Value
        End Set
    End Property

    ''' <summary>EnableFunctionInfo</summary>
    Public Property EnableFunctionInfo() As AdminInfo.CEnableFunctionInfo
        Get
            Return myEnableFunctionInfo
        End Get
        Set(ByVal Value As AdminInfo.CEnableFunctionInfo)
            myEnableFunctionInfo = Value
        End Set
    End Property

    ''' <summary>コンストラクタ</summary>
    Sub New()
        '''''''オブジェクトの生成'''''''''
        myStatusInfo = New AdminInfo.CDeviceStatusInfo
        myCounterInfo = New AdminInfo.CDeviceCounterInfo
        myStorageInf = New AdminInfo.CStorageInf
        myTbsCertificateInf = New AdminInfo.CTbsCertificateInf
        myConsumableList = New AdminInfo.CConsumableList
        myDevicePartStatus = New AdminInfo.CDevicePartStatus
        myEnableFunctionInfo = New AdminInfo.CEnableFunctionInfo


        '''''''初期化処理'''''''''
    End Sub

    ''' <summary>オブジェクトのコピー</summary>
    Public Function Copy() As CDeviceAdminInfo
        ' Copies all seven members; a member added to the class must also be added here and in
        ' Equals.
        Dim ret As CDeviceAdminInfo = New CDeviceAdminInfo
        With ret
            .StatusInfo = StatusInfo.Copy
            .CounterInfo = CounterInfo.Copy
            .StorageInf = StorageInf.Copy
            .TbsCertificateInf = TbsCertificateInf.Copy
            .ConsumableList = ConsumableList.Copy
            .DevicePartStatus = DevicePartStatus.Copy
            .EnableFunctionInfo = EnableFunctionInfo.Copy

        End With
        Return ret
    End Function

    ''' <summary>オブジェクトの比較</summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        ' Stops at the first differing member; objInfo must not be Nothing.
        With objInfo
            If StatusInfo.Equals(.StatusInfo) = False Then Return False
            If CounterInfo.Equals(.CounterInfo) = False Then Return False
            If StorageInf.Equals(.StorageInf) = False Then Return False
            If TbsCertificateInf.Equals(.TbsCertificateInf) = False Then Return False
            If ConsumableList.Equals(.ConsumableList) = False Then Return False
            If DevicePartStatus.Equals(.DevicePartStatus) = False Then Return False
            If EnableFunctionInfo.Equals(.EnableFunctionInfo) = False Then Return False
        End With
        Return True
    End Function

End Class
#End Region

#Region "CDeviceVersionInf"
''' <summary>CDeviceVersionInf</summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device")> _
Public Class CDeviceVersionInf

    ''' <summary>
    ''' Both version members are created in the constructor and are then used by Copy and Equals
    ''' without null checks.
    ''' </summary>
    Private myMIBVersionInf As Version.CMibVersionInf
    Private myOpenApiVersionInf As Version.COpenAPIVersionInf
    ''' <summary>MIBVersion</summary>
    Public Property MIBVersionInf() As Version.CMibVersionInf
        Get
            Return myMIBVersionInf
        End Get
        Set(ByVal Value As Version.CMibVersionInf)
            myMIBVersionInf = Value
        End Set
    End Property

    ''' <summary>OpenAPIVersion</summary>
    Public Property OpenApiVersionInf() As Version.COpenAPIVersionInf
        Get
            Return myOpenApiVersionInf
        End Get
        Set(ByVal Value As Version.COpenAPIVersionInf)
            myOpenApiVersionInf = Value
        End Set
    End Property

    ''' <summary>コンストラクタ</summary>
    Sub New()

        '''''''オブジェクトの生成'''''''''

        myMIBVersionInf = New Version.CMibVersionInf
        myOpenApiVersionInf = New Version.COpenAPIVersionInf

        '''''''初期化処理'''''''''
    End Sub

    ''' <summary>オブジェクトのコピー</summary>
    Public Function Copy() As CDeviceVersionInf
        Dim ret As CDeviceVersionInf = New CDeviceVersionInf
        With ret
            ' Each version member is replaced by its own Copy, so the result shares no member
            ' objects.
            .MIBVersionInf = MIBVersionInf.Copy
            .OpenApiVersionInf = OpenApiVersionInf.Copy
        End With
        Return ret
    End Function

    ''' <summary>オブジェクトの比較</summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
        With objInfo
            If MIBVersionInf.Equals(.MIBVersionInf) = False Then Return False
            If OpenApiVersionInf.Equals(.OpenApiVersionInf) = False Then Return False
        End With
        Return True
    End Function
End Class
#End Region

''' <summary>
''' Wraps a single box configuration object with the same construct, copy and compare pattern as the
''' other device classes.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device")> _
Public Class CDeviceBox
#Region "member variables"
    Private myBoxConfigurationInfo As Box.CBoxConfigurationInfo
#End Region

    ''' <summary>BoxConfigurationInfo</summary>
    Public Property BoxConfigurationInfo() As Box.CBoxConfigurationInfo
        Get
            Return myBoxConfigurationInfo
        End Get
        Set(ByVal Value As Box.CBoxConfigurationInfo)
            myBoxConfigurationInfo = Value
        End Set
    End Property


#Region "constructor"
    ''' <summary>コンストラクタ</summary>
    Sub New()
        '''''''オブジェクトの生成'''''''''
        myBoxConfigurationInfo = New Box.CBoxConfigurationInfo
        '''''''初期化処理'''''''''
    End Sub

#End Region

#Region "methods"

    ''' <summary>オブジェクトのコピー</summary>
    Public Function Copy() As CDeviceBox
        ' The default child built by the constructor is replaced by a copy of this instance's
        ' child.
        Dim ret As CDeviceBox = New CDeviceBox
        With ret
            .BoxConfigurationInfo = BoxConfigurationInfo.Copy
        End With
        Return ret
    End Function

    ''' <summary>オブジェクトの比較</summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        ' The result equals that of the box configuration's Equals; objInfo must not be Nothing.
        With objInfo
            If BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False Then Return False
        End With
        Return True
    End Function

#End Region

End Class
