' Describes one managed device as held in backup data: identity and network details, display and
' selection flags, a status code, and nested load configuration, access permission, admin
' credential and OpenAPI settings. Scalar fields are plain get/set pairs with declared defaults,
' while the nested parts start as fresh instances so Copy and Equals can call into them without
' null checks. HostAddress is the one derived property: while IsLocalFileManagement is set it
' reports a fixed label instead of the stored address. Copy reads the stored address field,
' whereas Equals compares the reported value. XML serialisation covers the public read/write
' properties except KeyIndex.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement
    Public Class CBackupDeviceManagementInfo


        ''' <summary>
        ''' キーインデックス
        ''' </summary>
        ''' <remarks>現バージョンのデータなし"-1"</remarks>
        Private myKeyIndex As Integer = -1
        ''' <summary>
        ''' キーインデックス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>現バージョンのデータなし"-1"</remarks>
        <XmlIgnore()> _
        Public Property KeyIndex() As Integer
            Get
                Return myKeyIndex
            End Get
            Set(ByVal value As Integer)
                myKeyIndex = value
            End Set
        End Property
        ''' <summary>
        ''' モデル名
        ''' </summary>
        ''' <remarks></remarks>
        Private myModelName As String = ""

        ''' <summary>
        ''' モデル名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ModelName() As String
            Get
                Return myModelName
            End Get
            Set(ByVal value As String)
                myModelName = value
            End Set
        End Property

        ''' <summary>
        ''' IPアドレス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HostAddress() As String
            Get
                ' The label replaces the stored address only in what is read; the setter always
                ' writes myHostAddress, and clearing IsLocalFileManagement brings the stored
                ' address back.
                If myIsLocalFileManagement Then
                    ' XmlSerializer reads through this getter, so a locally managed instance
                    ' writes this label instead of its address, and reading that XML back stores
                    ' the label in myHostAddress.
                    Return "(ローカルファイル管理)"
                Else
                    Return myHostAddress
                End If
            End Get
            Set(ByVal value As String)
                myHostAddress = value
            End Set
        End Property

        ''' <summary>
        ''' IPアドレス
        ''' </summary>
        ''' <remarks></remarks>
        Private myHostAddress As String = ""
        ''' <summary>
        ''' グループ名
        ''' </summary>
        ''' <remarks></remarks>
        Private myGroupName As String = ""

        ''' <summary>
        ''' グループ名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GroupName() As String
            Get
                Return myGroupName
            End Get
            Set(ByVal value As String)
                myGroupName = value
            End Set
        End Property

        ''' <summary>
        ''' Admin登録名
        ''' </summary>
        ''' <remarks></remarks>
        Private myRegisterName As String = ""

        ''' <summary>
        ''' Admin登録名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property RegisterName() As String
            Get
                Return myRegisterName
            End Get
            Set(ByVal value As String)
                myRegisterName = value
            End Set
        End Property

        ''' <summary>
        ''' MACアドレス
        ''' </summary>
        ''' <remarks></remarks>
        Private myMacAddress As String = ""

        ''' <summary>
        ''' MACアドレス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MacAddress() As String
            Get
                Return myMacAddress
            End Get
            Set(ByVal value As String)
                myMacAddress = value
            End Set
        End Property

        ''' <summary>
        ''' ショウデバイスリストフラグ
        ''' </summary>
        ''' <remarks></remarks>
        Private myShowOnList As Boolean = True

        ''' <summary>
        ''' ショウデバイスリストフラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ShowOnList() As Boolean
            Get
                Return myShowOnList
            End Get
            Set(ByVal value As Boolean)
                myShowOnList = value
            End Set
        End Property

        ''' <summary>
        ''' SysObjectID
        ''' </summary>
        ''' <remarks></remarks>
        Private mySysObjectId As String = ""

        ''' <summary>
        ''' SysObjectID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SysObjectId() As String
            Get
                Return mySysObjectId
            End Get
            Set(ByVal value As String)
                mySysObjectId = value
            End Set
        End Property

        ''' <summary>
        ''' SysName
        ''' </summary>
        ''' <remarks></remarks>
        Private mySysName As String = ""

        ''' <summary>
        ''' SysName
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SysName() As String
            Get
                Return mySysName
            End Get
            Set(ByVal value As String)
                mySysName = value
            End Set
        End Property

        ''' <summary>
        ''' FWバージョン
        ''' </summary>
        ''' <remarks></remarks>
        Private myFWVersion As String = ""

        ''' <summary>
        ''' FWバージョン
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FWVersion() As String
            Get
                Return myFWVersion
            End Get
            Set(ByVal value As String)
                myFWVersion = value
            End Set
        End Property

        ''' <summary>
        ''' ロードフラグ1
        ''' </summary>
        ''' <remarks></remarks>
        Private myIsSelected1 As Boolean = False

        ''' <summary>
        ''' ロードフラグ1
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IsSelected1() As Boolean
            Get
                Return myIsSelected1
            End Get
            Set(ByVal value As Boolean)
                myIsSelected1 = value
            End Set
        End Property

        ''' <summary>
        ''' ロードフラグ2
        ''' </summary>
        ''' <remarks></remarks>
        Private myIsSelected2 As Boolean = False

        ''' <summary>
        ''' ロードフラグ2
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IsSelected2() As Boolean
            Get
                Return myIsSelected2
            End Get
            Set(ByVal value As Boolean)
                myIsSelected2 = value
            End Set
        End Property

        ''' <summary>
        ''' ステータス
        ''' </summary>
        ''' <remarks></remarks>
        Private myStatus As Integer = 0

        ''' <summary>
        ''' ステータス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Status() As Integer
            Get
                Return myStatus
            End Get
            Set(ByVal value As Integer)
                myStatus = value
            End Set
        End Property

        ''' <summary>
        ''' ロード構成
        ''' </summary>
        ''' <remarks></remarks>
        Private myLoadConfigList As New CLoadConfigCollection

        ''' <summary>
        ''' ロード構成
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LoadConfigList() As CLoadConfigCollection
            Get
                Return myLoadConfigList
            End Get
            Set(ByVal value As CLoadConfigCollection)
                ' Stores the given collection itself, so the caller and this object share it
                ' afterwards.
                myLoadConfigList = value
            End Set
        End Property

        ''' <summary>
        ''' アクセス制限フラグ
        ''' </summary>
        ''' <remarks></remarks>
        Private myAccessLimitOn As Boolean = False

        ''' <summary>
        ''' アクセス制限フラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AccessLimitOn() As Boolean
            Get
                Return myAccessLimitOn
            End Get
            Set(ByVal value As Boolean)
                myAccessLimitOn = value
            End Set
        End Property

        ''' <summary>
        ''' アクセス権限
        ''' </summary>
        ''' <remarks></remarks>
        Private myAccessPermissionList As New CAccessPermissionCollection

        ''' <summary>
        ''' アクセス権限
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AccessPermissionList() As CAccessPermissionCollection
            Get
                Return myAccessPermissionList
            End Get
            Set(ByVal value As CAccessPermissionCollection)
                ' Keeps the passed collection itself, not a copy, so later changes made through
                ' the caller's reference show up here.
                myAccessPermissionList = value
            End Set
        End Property

        ''' <summary>
        ''' ローカルファイル管理
        ''' </summary>
        ''' <remarks></remarks>
        Private myIsLocalFileManagement As Boolean = False

        ''' <summary>
        ''' ローカルファイル管理
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IsLocalFileManagement() As Boolean
            Get
                Return myIsLocalFileManagement
            End Get
            Set(ByVal value As Boolean)
                myIsLocalFileManagement = value
            End Set
        End Property

        ''' <summary>
        ''' ローカルファイル
        ''' </summary>
        ''' <remarks></remarks>
        Private myLocalFileName As String = ""

        ''' <summary>
        ''' ローカルファイル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LocalFileName() As String
            Get
                Return myLocalFileName
            End Get
            Set(ByVal value As String)
                myLocalFileName = value
            End Set
        End Property

        ''' <summary>
        ''' アドミン登録名パスワード情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myAdminInfo As New CAdminInfo

        ''' <summary>
        ''' アドミン登録名パスワード情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AdminInfo() As CAdminInfo
            Get
                Return myAdminInfo
            End Get
            Set(ByVal value As CAdminInfo)
                myAdminInfo = value
            End Set
        End Property

        ''' <summary>
        ''' OpenAPI設定情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myOpenApiInfo As New COpenApiInfo

        ''' <summary>
        ''' OpenAPI設定情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OpenApiInfo() As COpenApiInfo
            Get
                Return myOpenApiInfo
            End Get
            Set(ByVal value As COpenApiInfo)
                myOpenApiInfo = value
            End Set
        End Property

        ''' <summary>
        ''' マーケットエリア
        ''' </summary>
        ''' <remarks></remarks>
        Private myMarketArea As String = ""

        ''' <summary>
        ''' マーケットエリア
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MarketArea() As String
            Get
                Return myMarketArea
            End Get
            Set(ByVal value As String)
                myMarketArea = value
            End Set
        End Property


        ''' <summary>
        ''' Leaves every field at its declared default: KeyIndex -1, ShowOnList True, the other
        ''' flags False, Status 0, strings empty and nested objects new.
        ''' </summary>
        Public Sub New()
        End Sub

    #Region "Copy"
        Public Function Copy() As CBackupDeviceManagementInfo
            Dim ReturnData As New CBackupDeviceManagementInfo
            With ReturnData
                .KeyIndex = Me.KeyIndex
                .ModelName = Me.ModelName
                ' Reads the field rather than the property so the copy keeps the real address;
                ' with IsLocalFileManagement set, the property would give the label, and the copy
                ' would store that label as its address.
                .HostAddress = Me.myHostAddress
                .GroupName = Me.GroupName
                .RegisterName = Me.RegisterName
                .MacAddress = Me.MacAddress
                .ShowOnList = Me.ShowOnList
                .SysObjectId = Me.SysObjectId
                .SysName = Me.SysName
                .FWVersion = Me.FWVersion
                .IsSelected1 = Me.IsSelected1
                .IsSelected2 = Me.IsSelected2
                .Status = Me.Status
                ' Nested lists and objects go through their own Copy, so the clone does not share
                ' them with this instance; strings are immutable and can be shared.
                .LoadConfigList = Me.LoadConfigList.Copy
                .AccessLimitOn = Me.AccessLimitOn
                .AccessPermissionList = Me.AccessPermissionList.Copy
                .IsLocalFileManagement = Me.IsLocalFileManagement
                .LocalFileName = Me.LocalFileName
                .AdminInfo = Me.AdminInfo.Copy
                .OpenApiInfo = Me.OpenApiInfo.Copy
                .MarketArea = Me.MarketArea
            End With
            Return ReturnData
        End Function
    #End Region
    #Region "Equals"
        ''' <summary>
        ''' Declared with Overloads and a typed parameter, so it does not override Object.Equals;
        ''' code that compares through Object, such as list lookups, does not reach it.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBackupDeviceManagementInfo) As Boolean
            ' Passing Nothing throws NullReferenceException at the first member read, as does a
            ' Nothing string or nested object on this side; otherwise the first mismatch returns
            ' False.
            With objInfo
                If Not (Me.KeyIndex.Equals(.KeyIndex)) Then Return False
                If Not (Me.ModelName.Equals(.ModelName)) Then Return False
                ' Compares reported values, so two locally managed devices match here even with
                ' different stored addresses, because both read as the same label.
                If Not (Me.HostAddress.Equals(.HostAddress)) Then Return False
                If Not (Me.GroupName.Equals(.GroupName)) Then Return False
                If Not (Me.RegisterName.Equals(.RegisterName)) Then Return False
                If Not (Me.MacAddress.Equals(.MacAddress)) Then Return False
                If Not (Me.ShowOnList.Equals(.ShowOnList)) Then Return False
                If Not (Me.SysObjectId.Equals(.SysObjectId)) Then Return False
                If Not (Me.SysName.Equals(.SysName)) Then Return False
                If Not (Me.FWVersion.Equals(.FWVersion)) Then Return False
                If Not (Me.IsSelected1.Equals(.IsSelected1)) Then Return False
                If Not (Me.IsSelected2.Equals(.IsSelected2)) Then Return False
                If Not (Me.Status.Equals(.Status)) Then Return False
                ' Nested parts are compared through their own Equals methods; AccessPermissionList
                ' uses the positional, element-by-element comparison of
                ' CAccessPermissionCollection.
                If Not (Me.LoadConfigList.Equals(.LoadConfigList)) Then Return False
                If Not (Me.AccessLimitOn.Equals(.AccessLimitOn)) Then Return False
                If Not (Me.AccessPermissionList.Equals(.AccessPermissionList)) Then Return False
                If Not (Me.IsLocalFileManagement.Equals(.IsLocalFileManagement)) Then Return False
                If Not (Me.LocalFileName.Equals(.LocalFileName)) Then Return False
                If Not (Me.AdminInfo.Equals(.AdminInfo)) Then Return False
                If Not (Me.OpenApiInfo.Equals(.OpenApiInfo)) Then Return False
                If Not (Me.MarketArea.Equals(.MarketArea)) Then Return False
            End With
            Return True
        End Function
    #End Region
    End Class
End Namespace
