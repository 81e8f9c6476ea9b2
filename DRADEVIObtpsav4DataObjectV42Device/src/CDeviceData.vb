' Groups device data into XML-serializable container classes: authentication, box menus,
' administrator settings, administrator status information, version information, and a typed list
' of constraint entries, with CDeviceData holding the authentication, address, admin-setting and
' box parts. Each container creates its child objects when it is constructed and exposes them
' through get/set properties that store references directly. Each container's Copy builds a new
' instance and replaces every child with that child's own Copy, so a copy of CDeviceData cascades
' down through all the nested containers. Each container's Equals overload compares the children
' one by one in declaration order and stops at the first mismatch. CAuthentication also derives
' user and track entry limits from the simple authentication mode. CDeviceData maps the panel unit
' string to a unit type.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common

#Region "CAuthentication"
''' <summary>
''' 認証情報
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device")> _
Public Class CAuthentication

    ''' <summary>
    ''' Every child is created here, so a new CAuthentication never starts with a Nothing member;
    ''' Copy, Equals and the entry-count methods dereference these members without checks, so none
    ''' of them may be set to Nothing.
    ''' </summary>
    Private myAuthSetting As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting
    Private myUserCollection As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection
    Private myTrackCollection As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection
    Private myAuthCapability As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthCapability
    Private myMiddleServerInf As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CMiddleServerInf

#Region "Property"
    ''' <summary>
    ''' 管理者設定情報
    ''' </summary>
    '''<value></value>
    Public Property AuthSetting() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting
        Get
            Return Me.myAuthSetting
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting)
            ' The setter keeps the caller's reference rather than a copy, so later changes through
            ' either reference are seen by both.
            Me.myAuthSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' 認証ユーザー情報群
    ''' </summary>
    ''' <value></value>
    Public Property UserCollection() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection
        Get
            Return Me.myUserCollection
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection)
            Me.myUserCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' Track設定情報
    ''' </summary>
    ''' <value></value>
    Public Property TrackCollection() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection
        Get
            Return Me.myTrackCollection
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection)
            Me.myTrackCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' 機能設定可否
    ''' </summary>
    ''' <value></value>
    Public Property AuthCapability() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthCapability
        Get
            Return Me.myAuthCapability
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthCapability)
            Me.myAuthCapability = Value
        End Set
    End Property

    ''' <summary>
    ''' ミドルサーバー情報
    ''' </summary>
    ''' <value></value>
    Public Property MiddleServerInf() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CMiddleServerInf
        Get
            Return Me.myMiddleServerInf
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CMiddleServerInf)
            Me.myMiddleServerInf = Value
        End Set
    End Property
#End Region

#Region "Method"

    ''' <summary>
    ''' インスタンス取得
    ''' </summary>
    Public Function Copy() As CAuthentication
        ' The new instance's default children are discarded at once and replaced by the results of
        ' the children's own Copy methods, so how far the copy reaches depends on those methods.
        Dim wCopy As New CAuthentication
        With wCopy
            .AuthSetting = Me.AuthSetting.Copy()
            .UserCollection = Me.UserCollection.Copy()
            .TrackCollection = Me.TrackCollection.Copy()
            .AuthCapability = Me.AuthCapability.Copy()
            .MiddleServerInf = Me.MiddleServerInf.Copy()
        End With
        Return wCopy
    End Function

    ''' <summary>
    ''' 等価処理
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns></returns>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean
        ' An objInfo of Nothing is not caught here; the first member access inside With raises
        ' NullReferenceException. Because this is an Overloads with a typed parameter rather than
        ' an Overrides of Object.Equals, code that holds the object as Object (for example
        ' ArrayList.IndexOf) still uses Object.Equals and not this comparison.
        With objInfo
            ' Each child's typed Equals decides its part, and the first False ends the comparison
            ' without looking at the later members.
            If Me.AuthSetting.Equals(.AuthSetting) = False Then Return False
            If Me.UserCollection.Equals(.UserCollection) = False Then Return False
            If Me.TrackCollection.Equals(.TrackCollection) = False Then Return False
            If Me.AuthCapability.Equals(.AuthCapability) = False Then Return False
            If Me.MiddleServerInf.Equals(.MiddleServerInf) = False Then Return False
        End With
        Return True
    End Function

    'add start
    ''' <summary>
    ''' ユーザー登録最大数を取得する
    ''' </summary>
    ''' <returns></returns>
    Public Function GetUserMaxEntryCount() As Integer
        ' Only the two modes that include user authentication allow user entries. In UserAuth the
        ' user count is the device capability MaxEntry; in UserAuthAndTrack it is the share held
        ' in AuthMode.AssignedAuthUser, and GetTrackMaxEntryCount gives the track side the rest of
        ' MaxEntry.
        Dim wMode As UserAuth.CAuthSetting.EAuthModeSimple = Me.AuthSetting.SimpleAuthenticateMode
        Select Case wMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                ' Convert.ToInt32 on a string gives 0 for Nothing and throws FormatException or
                ' OverflowException for text that is not a valid Int32.
                Return System.Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' AssignedAuthUser is a string (UpdateAssignedAuthUserCount writes it with
                ' ToString), so it is parsed here; for example, "300" makes the user limit 300.
                Return System.Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select
        ' Reached only when the mode matches none of the listed cases, so any unlisted mode value
        ' allows no users.
        Return 0
    End Function

    ''' <summary>
    ''' ユーザー登録数の更新
    ''' </summary>
    ''' <param name="min"></param>
    ''' <param name="max"></param>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        ' AssignedAuthUser only splits capacity between users and tracks in the combined mode, so
        ' in every other mode the stored value is left exactly as it is.
        If Me.AuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Exit Sub
        End If

        ' Nothing parses as 0 and then goes through the clamp; non-numeric text throws before
        ' anything is written back.
        Dim wCount As Integer = System.Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

        ' Clamps into [min, max]. For example, with min 0 and max 1000, a stored "1200" becomes
        ' "1000", "-5" becomes "0", and "300" is written back unchanged. The bounds are not
        ' checked against each other; if min exceeds max, any value below min becomes min and any
        ' value from min upward becomes max.
        If wCount < min Then
            wCount = min
        ElseIf wCount > max Then
            wCount = max
        End If

        ' The value is always written back, even when it was already inside the range, so a stored
        ' string such as " 300" returns in its plain decimal form "300".
        Me.AuthSetting.AuthMode.AssignedAuthUser = wCount.ToString
    End Sub

    ''' <summary>
    ''' Trackデータ登録最大数を取得する
    ''' </summary>
    ''' <returns></returns>
    Public Function GetTrackMaxEntryCount() As Integer
        ' This is the mirror of GetUserMaxEntryCount. The track-only modes get the full capability
        ' MaxEntry, UserAuth gets none, and the combined mode gets what the user share leaves
        ' over. A mode matching no case leaves the Select without a Return, and the function then
        ' returns Integer's default value, 0.
        Dim wMode As UserAuth.CAuthSetting.EAuthModeSimple = Me.AuthSetting.SimpleAuthenticateMode
        Dim retCnt As Integer
        '      空,登録(4個):ユーザー認証,   {ユーザー認証&トラック(4個・MAX = 登録中数)}
        '      アカウント:   ユーザー認証,  {ユーザー認証&トラック(アカウント)}
        Select Case wMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return System.Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return System.Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' Example: MaxEntry "1000" and AssignedAuthUser "300" give 1000 - 300 = 700 track
                ' entries, so users and tracks together use the whole capacity. Nothing here
                ' clamps the result: if AssignedAuthUser is larger than MaxEntry, the result is
                ' negative unless UpdateAssignedAuthUserCount has first been called with max set
                ' to MaxEntry.
                retCnt = System.Convert.ToInt32(Me.AuthCapability.MaxEntry) - System.Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                Return retCnt
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select
    End Function
    'add end

#End Region


End Class
#End Region

#Region "CConstraintsDataList"
''' <summary>
''' 制約リスト(CollectionBase)
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device")> _
Public Class CConstraintsDataList
    Inherits System.Collections.CollectionBase

#Region "Property"
    ''' <summary>
    ''' アクセスプロパティ
    ''' </summary>
    ''' <value></value>
    Default Public Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Constraints.CConstraintsDataInf
        Get
            ' List(index) throws ArgumentOutOfRangeException outside 0 to Count-1; the CType
            ' succeeds for items stored through this class's typed Add, Insert and Item setter.
            Return CType(List(index), Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Constraints.CConstraintsDataInf)
            ' Replacing an item goes through CollectionBase validation, so assigning Nothing
            ' throws ArgumentNullException.
            List(index) = Value
        End Set
    End Property
#End Region

#Region "Method"
    ''' <summary>
    ''' オブジェクト追加
    ''' </summary>
    ''' <param name="value">CConstraintsDataInfタイプのオブジェクト</param>
    ''' <returns>追加場所のIndex</returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Constraints.CConstraintsDataInf) As Integer
        ' Returns the position of the new item, which is the Count before the call; for example,
        ' adding to a list of 3 returns 3. CollectionBase's default validation rejects Nothing
        ' with ArgumentNullException.
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' データの検索・取得
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Constraints.CConstraintsDataInf) As Integer
        ' Returns -1 when no item matches. Matching goes through the items' Object.Equals, so a
        ' typed Equals overload on the item class does not take part.
        Return List.IndexOf(value)
    End Function


    ''' <summary>
    ''' データの挿入
    ''' </summary>
    ''' <param name="index">挿入indexの指定</param>
    ''' <param name="value"></param>
    Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Constraints.CConstraintsDataInf)
        ' The index may run from 0 to Count inclusive; inserting at Count appends, and any other
        ' value throws ArgumentOutOfRangeException.
        List.Insert(index, value)
    End Sub


    ''' <summary>
    ''' データの削除
    ''' </summary>
    ''' <param name="value">CConstraintsDataInfインスタンス</param>
    Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Constraints.CConstraintsDataInf)
        ' Removes only the first matching item, found the same way as in IndexOf; CollectionBase
        ' throws ArgumentException when there is no match.
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' データの有無
    ''' </summary>
    ''' <param name="value">CConstraintsDataInfイスタンス</param>
    ''' <returns>True存在する,False存在しない</returns>
    Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Constraints.CConstraintsDataInf) As Boolean
        ' Uses the same Object.Equals matching as IndexOf, so it returns True exactly when IndexOf
        ' would return 0 or more.
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' インスタンス取得
    ''' </summary>
    Public Function Copy() As CConstraintsDataList
        Dim wCopy As New CConstraintsDataList

        ' Items are copied in index order through each item's Copy, so positions are kept; for an
        ' empty list the range 0 to -1 runs no iteration and an empty list is returned.
        For wloop As Integer = 0 To Me.Count - 1
            wCopy.Add(Me.Item(wloop).Copy())
        Next

        Return wCopy
    End Function


    ''' <summary>
    ''' 等価処理
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean

        ' Unlike the container classes' Equals, this one returns False for Nothing instead of
        ' throwing.
        If objInfo Is Nothing Then Return False

        ' A length mismatch returns False before any item is compared, which also keeps the loop
        ' below from indexing past the end of objInfo.
        If objInfo.Count <> Me.Count Then Return False

        For wloop As Integer = 0 To Me.Count - 1
            ' Comparison is position by position, so the same items in a different order make the
            ' lists unequal. The other list's item is the receiver here, so its Equals decides
            ' each pair.
            If objInfo.Item(wloop).Equals(Me.Item(wloop)) = False Then
                Return False
            End If
        Next
        Return True
    End Function

#End Region

End Class
#End Region

#Region "CDeviceAdminInfo"
''' <summary>
''' 管理者情報
''' </summary>
''' <remarks>CDeviceDataの下位に組み込まれる</remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device")> _
Public Class CDeviceAdminInfo

    ''' <summary>
    ''' All eight members are created at construction and are dereferenced without checks by Copy
    ''' and Equals, so none of them may be set to Nothing.
    ''' </summary>
    Private myStatusInfo As New DataObjectV42.Device.AdminInfo.CDeviceStatusInfo
    Private myCounterInfo As New DataObjectV42.Device.AdminInfo.CDeviceCounterInfo
    Private myStorageInf As New DataObjectV42.Device.AdminInfo.CStorageInf
    Private myTbsCertificateInf As New DataObjectV42.Device.AdminInfo.CTbsCertificateInf
    Private myConsumableList As New DataObjectV42.Device.AdminInfo.CConsumableList
    Private myDevicePartStatus As New DataObjectV42.Device.AdminInfo.CDevicePartStatus
    Private myEnableFunctionInfo As New DataObjectV42.Device.AdminInfo.CEnableFunctionInfo
    Private myEnableFunctionInfo2 As New DataObjectV42.Device.AdminInfo.CEnableFunctionInfo2

#Region "Property"
    ''' <summary>
    ''' デバイスステータス情報
    ''' </summary>
    ''' <value></value>
    Public Property StatusInfo() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminInfo.CDeviceStatusInfo
        Get
            Return Me.myStatusInfo
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminInfo.CDeviceStatusInfo)
            Me.myStatusInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' カウンタ情報
    ''' </summary>
    ''' <value></value>
    Public Property CounterInfo() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminInfo.CDeviceCounterInfo
        Get
            Return Me.myCounterInfo
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminInfo.CDeviceCounterInfo)
            Me.myCounterInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' Storage情報
    ''' </summary>
    ''' <value></value>
    Public Property StorageInf() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminInfo.CStorageInf
        Get
            Return Me.myStorageInf
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminInfo.CStorageInf)
            Me.myStorageInf = Value
        End Set
    End Property

    ''' <summary>
    ''' TbsCertificate情報
    ''' </summary>
    ''' <value></value>
    Public Property TbsCertificateInf() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminInfo.CTbsCertificateInf
        Get
            Return Me.myTbsCertificateInf
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminInfo.CTbsCertificateInf)
            Me.myTbsCertificateInf = Value
        End Set
    End Property

    ''' <summary>
    ''' Consumable情報リスト
    ''' </summary>
    ''' <value></value>
    Public Property ConsumableList() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminInfo.CConsumableList
        Get
            Return Me.myConsumableList
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminInfo.CConsumableList)
            Me.myConsumableList = Value
        End Set
    End Property

    ''' <summary>
    ''' Device各パースのステータス情報
    ''' </summary>
    ''' <value></value>
    Public Property DevicePartStatus() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminInfo.CDevicePartStatus
        Get
            Return Me.myDevicePartStatus
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminInfo.CDevicePartStatus)
            Me.myDevicePartStatus = Value
        End Set
    End Property

    ''' <summary>
    ''' EnableFunctionInfo
    ''' </summary>
    ''' <value></value>
    Public Property EnableFunctionInfo() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminInfo.CEnableFunctionInfo
        Get
            Return Me.myEnableFunctionInfo
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminInfo.CEnableFunctionInfo)
            Me.myEnableFunctionInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' EnableFunctionInfo2
    ''' </summary>
    ''' <value></value>
    Public Property EnableFunctionInfo2() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminInfo.CEnableFunctionInfo2
        Get
            Return Me.myEnableFunctionInfo2
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminInfo.CEnableFunctionInfo2)
            Me.myEnableFunctionInfo2 = Value
        End Set
    End Property

#End Region

#Region "Method"
    ''' <summary>
    ''' インスタンス取得
    ''' </summary>
    Public Function Copy() As CDeviceAdminInfo
        Dim wCopy As New CDeviceAdminInfo
        With wCopy
            ' Members are copied in the same order in which Equals compares them; a member that is
            ' added must be added to both methods, or copies will not compare equal or will share
            ' state.
            .StatusInfo = Me.StatusInfo.Copy
            .CounterInfo = Me.CounterInfo.Copy
            .StorageInf = Me.StorageInf.Copy
            .TbsCertificateInf = Me.TbsCertificateInf.Copy
            .ConsumableList = Me.ConsumableList.Copy
            .DevicePartStatus = Me.DevicePartStatus.Copy
            .EnableFunctionInfo = Me.EnableFunctionInfo.Copy
            .EnableFunctionInfo2 = Me.EnableFunctionInfo2.Copy
        End With
        Return wCopy
    End Function

    ''' <summary>
    ''' 等価処理
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns></returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        ' Nothing for objInfo throws at the first member access. Otherwise each of the eight
        ' members is compared in order, and the first member that differs returns False.
        With objInfo
            If Me.StatusInfo.Equals(.StatusInfo) = False Then Return False
            If Me.CounterInfo.Equals(.CounterInfo) = False Then Return False
            If Me.StorageInf.Equals(.StorageInf) = False Then Return False
            If Me.TbsCertificateInf.Equals(.TbsCertificateInf) = False Then Return False
            If Me.ConsumableList.Equals(.ConsumableList) = False Then Return False
            If Me.DevicePartStatus.Equals(.DevicePartStatus) = False Then Return False
            If Me.EnableFunctionInfo.Equals(.EnableFunctionInfo) = False Then Return False
            If Me.EnableFunctionInfo2.Equals(.EnableFunctionInfo2) = False Then Return False
        End With
        Return True
    End Function
#End Region


End Class
#End Region

#Region "CDeviceAdminSetting"
''' <summary>
''' 管理者設定情報
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device")> _
Public Class CDeviceAdminSetting

    ''' <summary>
    ''' These four members are created at construction. PermanentSetting is also read by
    ''' CDeviceData.WhatIsMyUnitType through its Panel.Unit value.
    ''' </summary>
    Private myDeviceDetailInfo As New DataObjectV42.Device.AdminSetting.CDeviceDetailInfo
    Private myPermanentSetting As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.CDevicePermanentSetting
    Private myInterfaceSetting As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.CInterfaceSetting
    Private myNetworkSetting As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.CDeviceNetworkSetting

#Region "Property"

    ''' <summary>
    ''' デバイス詳細情報
    ''' </summary>
    ''' <value></value>
    Public Property DeviceDetailInfo() As DataObjectV42.Device.AdminSetting.CDeviceDetailInfo
        Get
            Return Me.myDeviceDetailInfo
        End Get
        Set(ByVal Value As DataObjectV42.Device.AdminSetting.CDeviceDetailInfo)
            Me.myDeviceDetailInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' 装置環境設定
    ''' </summary>
    ''' <value></value>
    Public Property PermanentSetting() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.CDevicePermanentSetting
        Get
            Return Me.myPermanentSetting
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.CDevicePermanentSetting)
            Me.myPermanentSetting = Value
        End Set
    End Property


    ''' <summary>
    ''' Device\InterfaceInfo
    ''' </summary>
    ''' <value></value>
    Public Property InterfaceSetting() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.CInterfaceSetting
        Get
            Return Me.myInterfaceSetting
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.CInterfaceSetting)
            Me.myInterfaceSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' ネットワーク設定情報
    ''' </summary>
    ''' <value></value>
    Public Property NetworkSetting() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.CDeviceNetworkSetting
        Get
            Return Me.myNetworkSetting
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.CDeviceNetworkSetting)
            Me.myNetworkSetting = Value
        End Set
    End Property

#End Region

#Region "Method"
    ''' <summary>
    ''' インスタンス取得
    ''' </summary>
    Public Function Copy() As CDeviceAdminSetting
        Dim wCopy As New CDeviceAdminSetting
        With wCopy
            ' Each assignment replaces the fresh default member with a copy of this instance's
            ' member; this instance itself is not changed.
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy
            .PermanentSetting = Me.PermanentSetting.Copy
            .InterfaceSetting = Me.InterfaceSetting.Copy
            .NetworkSetting = Me.NetworkSetting.Copy
        End With
        Return wCopy
    End Function

    ''' <summary>
    ''' 等価処理
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns></returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        ' Nothing for objInfo throws at the first member access; the four settings are compared in
        ' declaration order, and the first one that differs returns False.
        With objInfo
            If Me.DeviceDetailInfo.Equals(.DeviceDetailInfo) = False Then Return False
            If Me.PermanentSetting.Equals(.PermanentSetting) = False Then Return False
            If Me.InterfaceSetting.Equals(.InterfaceSetting) = False Then Return False
            If Me.NetworkSetting.Equals(.NetworkSetting) = False Then Return False
        End With
        Return True
    End Function
#End Region


End Class
#End Region

#Region "CDeviceBox"
''' <summary>
''' Boxメニュー情報
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device")> _
Public Class CDeviceBox

    ''' <summary>
    ''' The three box lists and the configuration are created at construction, and Copy and Equals
    ''' dereference each of them without checks.
    ''' </summary>
    Private myUserBoxList As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Box.CUserBoxList
    Private myRelayBoxList As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Box.CRelayBoxList
    Private myBulletinBoardBoxList As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Box.CBulletinBoardBoxList
    Private myBoxConfigurationInfo As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Box.CBoxConfigurationInfo

#Region "Property"
    ''' <summary>
    ''' Userボックス情報
    ''' </summary>
    ''' <value></value>
    Public Property UserBoxList() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Box.CUserBoxList
        Get
            Return Me.myUserBoxList
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Box.CUserBoxList)
            Me.myUserBoxList = Value
        End Set
    End Property

    ''' <summary>
    ''' Relayボックス情報
    ''' </summary>
    ''' <value></value>
    Public Property RelayBoxList() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Box.CRelayBoxList
        Get
            Return Me.myRelayBoxList
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Box.CRelayBoxList)
            Me.myRelayBoxList = Value
        End Set
    End Property

    ''' <summary>
    ''' Bulletinボックス情報
    ''' </summary>
    ''' <value></value>
    Public Property BulletinBoardBoxList() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Box.CBulletinBoardBoxList
        Get
            Return Me.myBulletinBoardBoxList
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Box.CBulletinBoardBoxList)
            Me.myBulletinBoardBoxList = Value
        End Set
    End Property

    ''' <summary>
    ''' Boxの初期状態の有無、数量情報
    ''' </summary>
    ''' <value></value>
    Public Property BoxConfigurationInfo() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Box.CBoxConfigurationInfo
        Get
            Return Me.myBoxConfigurationInfo
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Box.CBoxConfigurationInfo)
            Me.myBoxConfigurationInfo = Value
        End Set
    End Property
#End Region

#Region "Method"

    ''' <summary>
    ''' インスタンス取得
    ''' </summary>
    Public Function Copy() As CDeviceBox
        Dim wCopy As New CDeviceBox
        With wCopy
            ' Each list is duplicated through its own Copy, so how much the copy and this instance
            ' share depends on those list types.
            .UserBoxList = Me.UserBoxList.Copy
            .RelayBoxList = Me.RelayBoxList.Copy
            .BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy
            .BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy
        End With
        Return wCopy
    End Function

    ''' <summary>
    ''' 等価処理
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns></returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        ' Nothing for objInfo throws at the first member access; otherwise the first box list or
        ' configuration that differs returns False.
        With objInfo
            If Me.UserBoxList.Equals(.UserBoxList) = False Then Return False
            If Me.RelayBoxList.Equals(.RelayBoxList) = False Then Return False
            If Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) = False Then Return False
            If Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False Then Return False
        End With
        Return True
    End Function
#End Region

End Class
#End Region

#Region "CDeviceData"
''' <summary>
''' Device全般情報
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device")> _
Public Class CDeviceData

    ''' <summary>
    ''' These are the roots of the device tree. Copy and Equals here call down into the nested
    ''' containers, for example Authentication into its five user-authentication members.
    ''' </summary>
    Private myAuthentication As New CAuthentication
    Private myAddress As New CAddress
    Private myDeviceAdminSetting As New CDeviceAdminSetting
    Private myDeviceBox As New CDeviceBox

#Region "Property"
    ''' <summary>
    ''' 認証情報
    ''' </summary>
    ''' <value></value>
    Public Property Authentication() As CAuthentication
        Get
            Return Me.myAuthentication
        End Get
        Set(ByVal Value As CAuthentication)
            ' Because the setter keeps the given reference, two CDeviceData objects assigned the
            ' same CAuthentication will see each other's changes; use Copy to separate them.
            Me.myAuthentication = Value
        End Set
    End Property

    ''' <summary>
    ''' アドレス帳情報
    ''' </summary>
    ''' <value></value>
    Public Property Address() As CAddress
        Get
            Return Me.myAddress
        End Get
        Set(ByVal Value As CAddress)
            Me.myAddress = Value
        End Set
    End Property

    ''' <summary>
    ''' 管理者設定情報
    ''' </summary>
    ''' <value></value>
    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Get
            Return Me.myDeviceAdminSetting
        End Get
        Set(ByVal Value As CDeviceAdminSetting)
            Me.myDeviceAdminSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' Boxメニュー情報
    ''' </summary>
    ''' <value></value>
    Public Property DeviceBox() As CDeviceBox
        Get
            Return Me.myDeviceBox
        End Get
        Set(ByVal Value As CDeviceBox)
            Me.myDeviceBox = Value
        End Set
    End Property

#End Region

#Region "Method"
    ''' <summary>
    ''' インスタンス取得
    ''' </summary>
    Public Function Copy() As CDeviceData
        Dim wCopy As New CDeviceData
        With wCopy
            ' A single call here copies the whole tree. Authentication.Copy copies its five
            ' members, DeviceAdminSetting.Copy its four, and DeviceBox.Copy its four, so every
            ' nested level passes through its own Copy.
            .Authentication = Me.Authentication.Copy
            .Address = Me.Address.Copy
            .DeviceAdminSetting = Me.DeviceAdminSetting.Copy
            .DeviceBox = Me.DeviceBox.Copy
        End With
        Return wCopy
    End Function

    ''' <summary>
    ''' 等価処理
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns></returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceData) As Boolean
        ' Nothing for objInfo throws at the first member access; the first top-level part that
        ' differs returns False, and its nested children are compared by that part's own Equals.
        With objInfo
            If Me.Authentication.Equals(.Authentication) = False Then Return False
            If Me.Address.Equals(.Address) = False Then Return False
            If Me.DeviceAdminSetting.Equals(.DeviceAdminSetting) = False Then Return False
            If Me.DeviceBox.Equals(.DeviceBox) = False Then Return False
        End With
        Return True
    End Function

    Public Function WhatIsMyUnitType() As CEnumDefine.UnitType
        ' Reads the field directly rather than the property; the chain throws
        ' NullReferenceException if DeviceAdminSetting, PermanentSetting or Panel has been set to
        ' Nothing.
        Dim value As String = myDeviceAdminSetting.PermanentSetting.Panel.Unit

        ' Only the three literal names are recognized; for example, "Inch" gives UnitType.Inch,
        ' while an unknown string or Nothing gives Metric.
        Select Case value
            Case "Metric"
                Return CEnumDefine.UnitType.Metric
            Case "Inch"
                Return CEnumDefine.UnitType.Inch
            Case "InchFraction"
                Return CEnumDefine.UnitType.InchFraction
            ' Metric doubles as the fallback, so callers cannot tell an explicit "Metric" from an
            ' unrecognized value.
            Case Else
                Return CEnumDefine.UnitType.Metric
        End Select
    End Function

#End Region

End Class
#End Region

#Region "CDeviceVersionInf"
''' <summary>
''' バージョン情報
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device")> _
Public Class CDeviceVersionInf

    ''' <summary>
    ''' Both version members are created at construction and are dereferenced without checks by Copy
    ''' and Equals.
    ''' </summary>
    Private myMIBVersionInf As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Version.CMibVersionInf
    Private myOpenApiVersionInf As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Version.COpenAPIVersionInf

#Region "Property"
    ''' <summary>
    ''' バージョン情報
    ''' </summary>
    ''' <value></value>
    Public Property MIBVersionInf() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Version.CMibVersionInf
        Get
            Return Me.myMIBVersionInf
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Version.CMibVersionInf)
            Me.myMIBVersionInf = Value
        End Set
    End Property

    ''' <summary>
    ''' バージョン情報
    ''' </summary>
    ''' <value></value>
    Public Property OpenApiVersionInf() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Version.COpenAPIVersionInf
        Get
            Return Me.myOpenApiVersionInf
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Version.COpenAPIVersionInf)
            Me.myOpenApiVersionInf = Value
        End Set
    End Property

#End Region

#Region "Method"
    ''' <summary>
    ''' インスタンス取得
    ''' </summary>
    Public Function Copy() As CDeviceVersionInf
        Dim wCopy As New CDeviceVersionInf
        With wCopy
            ' Each version member is replaced with a copy produced by its own Copy.
            .MIBVersionInf = Me.MIBVersionInf.Copy
            .OpenApiVersionInf = Me.OpenApiVersionInf.Copy
        End With
        Return wCopy
    End Function

    ''' <summary>
    ''' 等価処理
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns></returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean

        ' Nothing for objInfo throws at the first member access; the MIB version is compared
        ' first, and the OpenAPI version is compared only when the MIB versions are equal.
        With objInfo

            If Me.MIBVersionInf.Equals(.MIBVersionInf) = False Then Return False

            If Me.OpenApiVersionInf.Equals(.OpenApiVersionInf) = False Then Return False
        End With
        Return True
    End Function

#End Region

End Class
#End Region
