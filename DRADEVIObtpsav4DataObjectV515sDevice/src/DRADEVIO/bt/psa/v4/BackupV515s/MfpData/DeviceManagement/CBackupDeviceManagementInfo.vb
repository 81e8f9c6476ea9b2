' Describes one managed device entry: identity and address fields, list display state, load
' configurations, access permissions, administrator and OpenAPI settings, and whether it is
' managed through a local file. CBackupDataFactory takes its model name and SysObjectId for the
' header and stores it with each device in a backup container. Copy and Equals walk every property
' in the same order and delegate to the nested objects' own Copy and Equals, so any new property
' must be added to both. All properties are public read/write, and only KeyIndex is marked
' XmlIgnore.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s

Namespace Global.DRADEVIO.bt.psa.v4.BackupV515s.MfpData.DeviceManagement
Public Class CBackupDeviceManagementInfo
  Private myKeyIndex As Integer = -1
  Private myModelName As String = ""
  Private myHostAddress As String = ""
  Private myGroupName As String = ""
  Private myRegisterName As String = ""
  Private myMacAddress As String = ""
  ''' <summary>
  ''' New entries are listed by default, and the two selection flags start cleared.
  ''' </summary>
  Private myShowOnList As Boolean = True
  Private mySysObjectId As String = ""
  Private mySysName As String = ""
  Private myFWVersion As String = ""
  Private myIsSelected1 As Boolean = False
  Private myIsSelected2 As Boolean = False
  Private myStatus As Integer = 0
  ''' <summary>
  ''' These nested objects start as new empty instances, so Copy and Equals can call into them
  ''' without a Nothing check.
  ''' </summary>
  Private myLoadConfigList As New CLoadConfigCollection
  Private myAccessLimitOn As Boolean = False
  Private myAccessPermissionList As New CAccessPermissionCollection
  ''' <summary>
  ''' Switches HostAddress to its fixed label while True; LocalFileName is stored separately, and
  ''' that getter does not consult it.
  ''' </summary>
  Private myIsLocalFileManagement As Boolean = False
  Private myLocalFileName As String = ""
  Private myAdminInfo As New CAdminInfo
  Private myOpenApiInfo As New COpenApiInfo
  Private myMarketArea As String = ""
  ''' <summary>
  ''' Excluded from XML, so an entry read back from a backup keeps the default -1.
  ''' </summary>
  <System.Xml.Serialization.XmlIgnore()>
  Public Property KeyIndex As Integer
    Get
      Return myKeyIndex
    End Get
    Set(ByVal value As Integer)
      myKeyIndex = value
    End Set
  End Property
  ''' <summary>
  ''' makeHeader in CBackupDataFactory copies ModelName and SysObjectId into the backup header.
  ''' </summary>
  Public Property ModelName As String
    Get
      Return myModelName
    End Get
    Set(ByVal value As String)
      myModelName = value
    End Set
  End Property
  ''' <summary>
  ''' While IsLocalFileManagement is True the getter returns a fixed label instead of the stored
  ''' address; the stored value is kept and returns once the flag is cleared. Copy, Equals and XML
  ''' serialization all read through this getter.
  ''' </summary>
  Public Property HostAddress As String
    Get
      If IsLocalFileManagement Then
        Return "(ローカルファイル管理)"
      End If
      Return myHostAddress
    End Get
    Set(ByVal value As String)
      myHostAddress = value
    End Set
  End Property
  Public Property GroupName As String
    Get
      Return myGroupName
    End Get
    Set(ByVal value As String)
      myGroupName = value
    End Set
  End Property
  Public Property RegisterName As String
    Get
      Return myRegisterName
    End Get
    Set(ByVal value As String)
      myRegisterName = value
    End Set
  End Property
  Public Property MacAddress As String
    Get
      Return myMacAddress
    End Get
    Set(ByVal value As String)
      myMacAddress = value
    End Set
  End Property
  Public Property ShowOnList As Boolean
    Get
      Return myShowOnList
    End Get
    Set(ByVal value As Boolean)
      myShowOnList = value
    End Set
  End Property
  Public Property SysObjectId As String
    Get
      Return mySysObjectId
    End Get
    Set(ByVal value As String)
      mySysObjectId = value
    End Set
  End Property
  Public Property SysName As String
    Get
      Return mySysName
    End Get
    Set(ByVal value As String)
      mySysName = value
    End Set
  End Property
  Public Property FWVersion As String
    Get
      Return myFWVersion
    End Get
    Set(ByVal value As String)
      myFWVersion = value
    End Set
  End Property
  Public Property IsSelected1 As Boolean
    Get
      Return myIsSelected1
    End Get
    Set(ByVal value As Boolean)
      myIsSelected1 = value
    End Set
  End Property
  Public Property IsSelected2 As Boolean
    Get
      Return myIsSelected2
    End Get
    Set(ByVal value As Boolean)
      myIsSelected2 = value
    End Set
  End Property
  Public Property Status As Integer
    Get
      Return myStatus
    End Get
    Set(ByVal value As Integer)
      myStatus = value
    End Set
  End Property
  Public Property LoadConfigList As CLoadConfigCollection
    Get
      Return myLoadConfigList
    End Get
    Set(ByVal value As CLoadConfigCollection)
      myLoadConfigList = value
    End Set
  End Property
  Public Property AccessLimitOn As Boolean
    Get
      Return myAccessLimitOn
    End Get
    Set(ByVal value As Boolean)
      myAccessLimitOn = value
    End Set
  End Property
  Public Property AccessPermissionList As CAccessPermissionCollection
    Get
      Return myAccessPermissionList
    End Get
    Set(ByVal value As CAccessPermissionCollection)
      myAccessPermissionList = value
    End Set
  End Property
  Public Property IsLocalFileManagement As Boolean
    Get
      Return myIsLocalFileManagement
    End Get
    Set(ByVal value As Boolean)
      myIsLocalFileManagement = value
    End Set
  End Property
  Public Property LocalFileName As String
    Get
      Return myLocalFileName
    End Get
    Set(ByVal value As String)
      myLocalFileName = value
    End Set
  End Property
  Public Property AdminInfo As CAdminInfo
    Get
      Return myAdminInfo
    End Get
    Set(ByVal value As CAdminInfo)
      myAdminInfo = value
    End Set
  End Property
  Public Property OpenApiInfo As COpenApiInfo
    Get
      Return myOpenApiInfo
    End Get
    Set(ByVal value As COpenApiInfo)
      myOpenApiInfo = value
    End Set
  End Property
  Public Property MarketArea As String
    Get
      Return myMarketArea
    End Get
    Set(ByVal value As String)
      myMarketArea = value
    End Set
  End Property
#Region "Framework"
  ''' <summary>
  ''' With IsLocalFileManagement True, the copy's HostAddress receives the label from the getter,
  ''' not the stored address. Nested lists and settings are duplicated through their own Copy
  ''' methods; the remaining fields are values or immutable strings.
  ''' </summary>
  Public Function Copy() As CBackupDeviceManagementInfo
    Dim objInfo As New CBackupDeviceManagementInfo
    With objInfo
      .KeyIndex = KeyIndex
      .ModelName = ModelName
      .HostAddress = HostAddress
      .GroupName = GroupName
      .RegisterName = RegisterName
      .MacAddress = MacAddress
      .ShowOnList = ShowOnList
      .SysObjectId = SysObjectId
      .SysName = SysName
      .FWVersion = FWVersion
      .IsSelected1 = IsSelected1
      .IsSelected2 = IsSelected2
      .Status = Status
      .LoadConfigList = LoadConfigList.Copy()
      .AccessLimitOn = AccessLimitOn
      .AccessPermissionList = AccessPermissionList.Copy()
      .IsLocalFileManagement = IsLocalFileManagement
      .LocalFileName = LocalFileName
      .AdminInfo = AdminInfo.Copy()
      .OpenApiInfo = OpenApiInfo.Copy()
      .MarketArea = MarketArea
    End With
    Return objInfo
  End Function
  ''' <summary>
  ''' Checks fields in declaration order and stops at the first difference. objInfo must not be
  ''' Nothing, and neither may this side's strings or nested objects. Two local-file entries compare
  ''' equal on HostAddress whatever addresses they store.
  ''' </summary>
  Public Overloads Function Equals(ByVal objInfo As CBackupDeviceManagementInfo) As Boolean
    With objInfo
      If Not (KeyIndex.Equals(.KeyIndex)) Then
        Return False
      End If
      If Not (ModelName.Equals(.ModelName)) Then
        Return False
      End If
      If Not (HostAddress.Equals(.HostAddress)) Then
        Return False
      End If
      If Not (GroupName.Equals(.GroupName)) Then
        Return False
      End If
      If Not (RegisterName.Equals(.RegisterName)) Then
        Return False
      End If
      If Not (MacAddress.Equals(.MacAddress)) Then
        Return False
      End If
      If Not (ShowOnList.Equals(.ShowOnList)) Then
        Return False
      End If
      If Not (SysObjectId.Equals(.SysObjectId)) Then
        Return False
      End If
      If Not (SysName.Equals(.SysName)) Then
        Return False
      End If
      If Not (FWVersion.Equals(.FWVersion)) Then
        Return False
      End If
      If Not (IsSelected1.Equals(.IsSelected1)) Then
        Return False
      End If
      If Not (IsSelected2.Equals(.IsSelected2)) Then
        Return False
      End If
      If Not (Status.Equals(.Status)) Then
        Return False
      End If
      ' The nested collections are compared through their own Equals; for the access permission
      ' list that comparison is order-sensitive.
      If Not (LoadConfigList.Equals(.LoadConfigList)) Then
        Return False
      End If
      If Not (AccessLimitOn.Equals(.AccessLimitOn)) Then
        Return False
      End If
      If Not (AccessPermissionList.Equals(.AccessPermissionList)) Then
        Return False
      End If
      If Not (IsLocalFileManagement.Equals(.IsLocalFileManagement)) Then
        Return False
      End If
      If Not (LocalFileName.Equals(.LocalFileName)) Then
        Return False
      End If
      ' The AdminInfo comparison includes the password, so entries that differ only in password
      ' are unequal.
      If Not (AdminInfo.Equals(.AdminInfo)) Then
        Return False
      End If
      If Not (OpenApiInfo.Equals(.OpenApiInfo)) Then
        Return False
      End If
      If Not (MarketArea.Equals(.MarketArea)) Then
        Return False
      End If

      Return True
    End With

  End Function
#End Region


End Class
End Namespace
