' Defines the device management records behind the device list, the list itself, and the
' per-function load settings and Open API connection settings each record owns.
' CBackupDeviceManagementInfoCollection loads and saves its records as XML at a file path, hands
' out copies by key, and gives each added record the next free KeyIndex. Each record class offers
' a Copy that copies nested collections and objects through their own Copy, and a field-by-field
' Equals that stops at the first difference. CLoadConfig marks a function as never accessed by
' leaving its last access date at a shared initial value.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV63
Namespace Global.DRADEVIO.bt.psa.v4.BackupV63.MfpData.DeviceManagement
Public Class CBackupDeviceManagementInfo
  ''' <summary>
  ''' -1 marks a record not yet added to a collection; Add overwrites it with the next free key.
  ''' </summary>
  Private myKeyIndex As Integer = -1
  Private myModelName As String = ""
  Private myHostAddress As String = ""
  Private myGroupName As String = ""
  Private myRegisterName As String = ""
  Private myMacAddress As String = ""
  ''' <summary>
  ''' New records are shown on the list by default; CreateTestInstance can drop records set to
  ''' False.
  ''' </summary>
  Private myShowOnList As Boolean = True
  Private mySysObjectId As String = ""
  Private mySysName As String = ""
  Private myFWVersion As String = ""
  Private myIsSelected1 As Boolean = False
  Private myIsSelected2 As Boolean = False
  Private myStatus As Integer = 0
  ''' <summary>
  ''' Owned collections and objects start as fresh instances, so Copy and Equals can call into them
  ''' directly.
  ''' </summary>
  Private myLoadConfigList As New CLoadConfigCollection
  Private myAccessLimitOn As Boolean = False
  Private myAccessPermissionList As New CAccessPermissionCollection
  Private myIsLocalFileManagement As Boolean = False
  Private myLocalFileName As String = ""
  Private myAdminInfo As New CAdminInfo
  Private myOpenApiInfo As New COpenApiInfo
  Private myMarketArea As String = ""
  ''' <summary>
  ''' Keys are left out of the XML, so a saved list carries none and a key exists only in memory.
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
  Public Property ModelName As String
    Get
      Return myModelName
    End Get
    Set(ByVal value As String)
      myModelName = value
    End Set
  End Property
  Public Property HostAddress As String
    Get
      ' For a record managed through a local file the getter returns a fixed label and hides the
      ' stored address, which stays unchanged; Copy, Equals and XML serialization all read through
      ' this getter, so a copy of such a record stores the label as its address.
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
  ''' Strings and value fields are assigned directly, while LoadConfigList, AccessPermissionList,
  ''' AdminInfo and OpenApiInfo go through their own Copy; KeyIndex is copied as well, so the copy
  ''' can replace the original through Update.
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
  Public Overloads Function Equals(ByVal objInfo As CBackupDeviceManagementInfo) As Boolean
    With objInfo
      ' Every field takes part, KeyIndex included, so the same device under two keys is unequal;
      ' string fields use String.Equals, and a Nothing string on this side throws.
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
      ' LoadConfigList is compared by count and then item by item in order, and a Nothing list in
      ' the argument gives False.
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

''' <summary>
''' Ordered list of management records; Add assigns keys, while Insert and the indexer keep whatever
''' key the record already has.
''' </summary>
Public Class CBackupDeviceManagementInfoCollection
  Inherits System.Collections.CollectionBase

  ''' <summary>
  ''' File that Save writes to, set by the path constructor or by CreateTestInstance and left
  ''' Nothing by the parameterless constructor.
  ''' </summary>
  Protected deviceListFilePath As String

  Public Sub New()
    MyBase.New()
  End Sub
  ''' <summary>
  ''' The index is a list position, not a KeyIndex; ItemByKeyIndex looks records up by key.
  ''' </summary>
  Public Default Property Item(ByVal index As Integer) As CBackupDeviceManagementInfo
    Get
      Return CType(MyBase.List(index), CBackupDeviceManagementInfo)
    End Get
    Set(ByVal Value As CBackupDeviceManagementInfo)
      MyBase.List(index) = Value
    End Set
  End Property
  ''' <summary>
  ''' Returns a copy of the first record with that key, so editing the result leaves the list
  ''' unchanged until it is passed to Update; Nothing when no key matches.
  ''' </summary>
  Public ReadOnly Property ItemByKeyIndex(ByVal keyIndex As Integer) As CBackupDeviceManagementInfo
    Get
      Dim idx As Integer
      For idx = 0 To Me.Count - 1
        If Me(idx).KeyIndex = keyIndex Then
          Return Me(idx).Copy
        End If
      Next
      Return Nothing
    End Get
  End Property
  Public Function Add(ByVal value As CBackupDeviceManagementInfo) As Integer

    Dim idx As Integer
    Dim maxKeyIndex As Integer = -1
    Dim newKeyIndex As Integer
    ' Finds the largest key present: with keys 0, 3 and 1 the new key is 4, and an empty list
    ' gives 0; a key freed by removal comes back only if it was the largest.
    For idx = 0 To Me.Count - 1
      If Me(idx).KeyIndex > maxKeyIndex Then
        maxKeyIndex = Me(idx).KeyIndex
      End If
    Next
    newKeyIndex = maxKeyIndex + 1
    ' The key is written into the caller's object, which the list then holds by reference.
    value.KeyIndex = newKeyIndex
    Return MyBase.List.Add(value)
  End Function
  Public Function IndexOf(ByVal value As CBackupDeviceManagementInfo) As Integer
    Return MyBase.List.IndexOf(value)
  End Function
  ''' <summary>
  ''' The record keeps its existing KeyIndex, so if a duplicate key comes in this way, lookups by
  ''' key find only the first record with it.
  ''' </summary>
  Public Sub Insert(ByVal index As Integer, ByVal value As CBackupDeviceManagementInfo)
    MyBase.List.Insert(index, value)
  End Sub
  Public Sub Remove(ByVal value As CBackupDeviceManagementInfo)
    MyBase.List.Remove(value)
  End Sub
  Public Function Contains(ByVal value As CBackupDeviceManagementInfo) As Boolean
    Return MyBase.List.Contains(value)
  End Function

  Public Function Copy() As CBackupDeviceManagementInfoCollection
    Dim objInfo As New CBackupDeviceManagementInfoCollection
    Dim idx As Integer
    For idx = 0 To Me.Count - 1
      ' Insert at the end is used instead of Add, so each copy keeps its original KeyIndex instead
      ' of being renumbered.
      objInfo.Insert(objInfo.Count, Me(idx).Copy)
    Next
    Return objInfo
  End Function
  Public Overloads Function Equals(ByVal objInfo As CBackupDeviceManagementInfoCollection) As Boolean
    If objInfo Is Nothing Then
      Return False
    End If
    ' Order matters: the same records in a different order compare unequal.
    If objInfo.Count <> Me.Count Then
      Return False
    End If
    For idx As Integer = 0 To Me.Count - 1
      If Not objInfo(idx).Equals(Me(idx)) Then
        Return False
      End If
    Next
    Return True
  End Function

  Public Sub New(ByVal _path As String)
    MyBase.New()
    deviceListFilePath = _path
  End Sub
  Public Function Update(ByVal _target As CBackupDeviceManagementInfo) As Boolean
    For idx As Integer = 0 To Me.Count - 1
      ' Replaces the first record with the same key by a copy of the target, so the caller's
      ' object stays separate from the list; False when no key matches.
      If Me(idx).KeyIndex = _target.KeyIndex Then
        Me(idx) = _target.Copy
        Return True
      End If
    Next
    Return False
  End Function

  Public Shared Function CreateTestInstance(ByVal _filePath As String, Optional ByVal onlyManagementTarget As Boolean = False) As CBackupDeviceManagementInfoCollection
    Dim returnInstance As New CBackupDeviceManagementInfoCollection
    Dim prevDateTime As New System.DateTime(&H0%)
    Dim thisDateTime As System.DateTime = System.DateTime.Today

    ' The loaded result replaces the empty instance, and when loading yields Nothing an empty list
    ' is used, so callers get a collection rather than Nothing.
    returnInstance = DRADEVIO.bt.psa.v2.Library.FileUtility.CXmlUtility.LoadFromFile(_filePath, returnInstance)
    If returnInstance Is Nothing Then
      returnInstance = New CBackupDeviceManagementInfoCollection
    End If
    ' The path is set after loading so Save writes back to the file that was read.
    returnInstance.deviceListFilePath = _filePath
    If onlyManagementTarget Then
      ' Walks backwards so RemoveAt does not shift the indexes still to be visited.
      For idx As Integer = returnInstance.Count - 1 To 0 Step -1
        If Not returnInstance(idx).ShowOnList Then
          returnInstance.RemoveAt(idx)
        End If
      Next
    End If
    Return returnInstance
  End Function
  Public Function Save() As Boolean
    Try
      ' Any exception from writing is caught and reported only as False.
      DRADEVIO.bt.psa.v2.Library.FileUtility.CXmlUtility.Save(deviceListFilePath, Me)
      Return True
    Catch ex As System.Exception
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Counts records whose first selection flag is set; SelectecCount2 does the same for the second
  ''' flag.
  ''' </summary>
  Public Function SelectecCount1() As Integer
    Dim retVal As Integer = 0
    For idx As Integer = 0 To Me.Count - 1
      If Me(idx).IsSelected1 Then
        retVal += 1
      End If
    Next
    Return retVal
  End Function
  Public Function SelectecCount2() As Integer
    Dim retVal As Integer = 0
    For idx As Integer = 0 To Me.Count - 1
      If Me(idx).IsSelected2 Then
        retVal += 1
      End If
    Next
    Return retVal
  End Function

  Public Sub RemoveByKeyIndex(ByVal value As CBackupDeviceManagementInfo)
    ' Stops after the first match, so at most one record is removed; going on would run past the
    ' end, because the loop bound is fixed at the starting count.
    For idx As Integer = 0 To Me.Count - 1
      If Me(idx).KeyIndex = value.KeyIndex Then
        RemoveAt(idx)
        Return
      End If
    Next
  End Sub

End Class


Public Class CEnumDefine
  ''' <summary>
  ''' Members number from zero, BasicInfo 0 to BulkConfigFile 15; CLoadConfig uses them to say which
  ''' function a load setting belongs to.
  ''' </summary>
  Public Enum EFunction
    BasicInfo
    Administrator
    Authentication
    Address
    Box
    HddBackup
    FontDownload
    ChangePassword
    ChangeDateTime
    ClearNetworkSetting
    BulkCopy
    AddressBulkMaintenance
    UserBulkMaintenance
    TrackBulkMaintenance
    RootCertificateBulkMaintenance
    BulkConfigFile
  End Enum
  Public Enum EFunctionState
    Enable '有効
    NotSupport '未サポート
    NoPermission '権限なし
  End Enum
  ''' <summary>
  ''' FromDevice is 0 and FromFile is 1; a new CLoadConfig starts with FromDevice.
  ''' </summary>
  Public Enum ELoadOption
    FromDevice
    FromFile
  End Enum

End Class


''' <summary>
''' Load setting for one function of a device record: whether it can be operated, loaded or written,
''' where it loads from, and when it was last accessed.
''' </summary>
Public Class CLoadConfig

  ''' <summary>
  ''' A new setting starts as BasicInfo, operable, loaded, not written and loaded from the device.
  ''' </summary>
  Private myFunctionKind As CEnumDefine.EFunction = CEnumDefine.EFunction.BasicInfo
  Private myCanOperate As Boolean = True
  ''' <summary>
  ''' Starts at the shared initial date, which marks the setting as never accessed until a caller
  ''' stores a real date.
  ''' </summary>
  Private myLastAccessDate As System.DateTime = INITIAL_ACCESSDATE
  Private myDoLoad As Boolean = True
  Private myDoWrite As Boolean = False
  Private myLoadOption As CEnumDefine.ELoadOption = CEnumDefine.ELoadOption.FromDevice
  ''' <summary>
  ''' Never assigned in this class, so it keeps DateTime's default value; it is the "never accessed"
  ''' marker that IsNoAccess tests.
  ''' </summary>
  Private Shared INITIAL_ACCESSDATE As System.DateTime

  Public Property FunctionKind() As CEnumDefine.EFunction
    Get
      Return myFunctionKind
    End Get
    Set(ByVal Value As CEnumDefine.EFunction)
      myFunctionKind = Value
    End Set
  End Property
  Public Property CanOperate() As Boolean
    Get
      Return myCanOperate
    End Get
    Set(ByVal Value As Boolean)
      myCanOperate = Value
    End Set
  End Property
  Public Property LastAccessDate() As Date
    Get
      Return myLastAccessDate
    End Get
    Set(ByVal Value As Date)
      myLastAccessDate = Value
    End Set
  End Property
  Public Property DoLoad() As Boolean
    Get
      Return myDoLoad
    End Get
    Set(ByVal Value As Boolean)
      myDoLoad = Value
    End Set
  End Property
  Public Property DoWrite() As Boolean
    Get
      Return myDoWrite
    End Get
    Set(ByVal Value As Boolean)
      myDoWrite = Value
    End Set
  End Property
  Public Property LoadOption() As CEnumDefine.ELoadOption
    Get
      Return myLoadOption
    End Get
    Set(ByVal Value As CEnumDefine.ELoadOption)
      myLoadOption = Value
    End Set
  End Property

  Public Sub New()
  End Sub

#Region "Frame"
  ''' <summary>
  ''' All six fields are value types, so assigning them gives a full copy.
  ''' </summary>
  Public Function Copy() As CLoadConfig
    Dim objInfo As New CLoadConfig
    With objInfo
      .FunctionKind = FunctionKind
      .CanOperate = CanOperate
      .LastAccessDate = LastAccessDate
      .DoLoad = DoLoad
      .DoWrite = DoWrite
      .LoadOption = LoadOption
    End With
    Return objInfo
  End Function
  ''' <summary>
  ''' All six fields are compared in declaration order and the method returns False at the first
  ''' difference; a Nothing argument throws.
  ''' </summary>
  Public Overloads Function Equals(ByVal objInfo As CLoadConfig) As Boolean
    With objInfo
      If Not FunctionKind.Equals(.FunctionKind) Then
        Return False
      End If
      If Not CanOperate.Equals(.CanOperate) Then
        Return False
      End If
      If Not LastAccessDate.Equals(.LastAccessDate) Then
        Return False
      End If
      If Not DoLoad.Equals(.DoLoad) Then
        Return False
      End If
      If Not DoWrite.Equals(.DoWrite) Then
        Return False
      End If
      If Not LoadOption.Equals(.LoadOption) Then
        Return False
      End If
    End With
    Return True
  End Function
#End Region
  Public Sub New(ByVal _FunctionKind As CEnumDefine.EFunction)
    ' Runs the parameterless constructor first, then sets only the function kind; every other
    ' field keeps its default.
    Me.New()
    myFunctionKind = _FunctionKind
  End Sub

  Public Function IsNoAccess() As Boolean
    ' True only while the date still equals the initial value, that is, while no access date has
    ' been stored.
    If LastAccessDate.Equals(INITIAL_ACCESSDATE) Then
      Return True
    End If
    Return False
  End Function
End Class

#Region "CLoadConfigCollection"

''' <summary>
''' Ordered list of load settings with no key handling.
''' </summary>
Public Class CLoadConfigCollection
  Inherits System.Collections.CollectionBase

  Public Sub New()
    MyBase.New()
  End Sub
  Public Default Property Item(ByVal index As Integer) As CLoadConfig
    Get
      Return CType(MyBase.List(index), CLoadConfig)
    End Get
    Set(ByVal Value As CLoadConfig)
      MyBase.List(index) = Value
    End Set
  End Property

  ''' <summary>
  ''' Appends as given; unlike the record collection, no key is assigned.
  ''' </summary>
  Public Function Add(ByVal value As CLoadConfig) As Integer
    Return MyBase.List.Add(value)
  End Function
  Public Function IndexOf(ByVal value As CLoadConfig) As Integer
    Return MyBase.List.IndexOf(value)
  End Function
  Public Sub Insert(ByVal index As Integer, ByVal value As CLoadConfig)
    MyBase.List.Insert(index, value)
  End Sub
  Public Sub Remove(ByVal value As CLoadConfig)
    MyBase.List.Remove(value)
  End Sub
  Public Function Contains(ByVal value As CLoadConfig) As Boolean
    Return MyBase.List.Contains(value)
  End Function

#Region "Frame"
  Public Function Copy() As CLoadConfigCollection
    Dim collection As New CLoadConfigCollection
    Dim idx As Integer
    For idx = 0 To Me.Count - 1
      ' Each item is copied, so the two collections share no setting objects.
      collection.Add(Me(idx).Copy())
    Next
    Return collection
  End Function
  Public Overloads Function Equals(ByVal objInfo As CLoadConfigCollection) As Boolean
    If objInfo Is Nothing Then
      Return False
    End If
    ' Count first, then item by item in order, so a list with the same settings in another order
    ' is unequal.
    If objInfo.Count <> Me.Count Then
      Return False
    End If
    For idx As Integer = 0 To Me.Count - 1
      If Not objInfo(idx).Equals(Me(idx)) Then
        Return False
      End If
    Next
    Return True
  End Function

#End Region

  Public ReadOnly Property ItemByFunction(ByVal func As CEnumDefine.EFunction) As CLoadConfig
    Get
      ' Returns the stored setting itself, not a copy, so changes to it show in the list; the
      ' first match wins, and Nothing means no setting for that function.
      Dim retVal As CLoadConfig = Nothing
      For idx As Integer = 0 To Me.Count - 1
        If Me(idx).FunctionKind = func Then
          retVal = Me(idx)
          Exit For
        End If
      Next
      Return retVal
    End Get

  End Property
  Public Function IsNoAccess() As Boolean
    ' True only when every setting is unaccessed: one accessed setting makes it False, and an
    ' empty list gives True.
    For idx As Integer = 0 To Me.Count - 1
      If Not Me(idx).IsNoAccess Then
        Return False
      End If
    Next
    Return True
  End Function
End Class
#End Region

''' <summary>
''' Open API connection settings for a device record: ports, credentials, whether SSL is on, and the
''' two URIs.
''' </summary>
Public Class COpenApiInfo
  Private myIsConnected As Boolean = False
  ''' <summary>
  ''' These default ports stay in effect until a caller sets others.
  ''' </summary>
  Private myPort As Integer = 50001
  Private mySslPort As Integer = 50003
  Private myOpenApiUserName As String = ""
  Private myOpenApiPassword As String = ""
  Private mySaveOpenApiUserPassword As Boolean = False
  Private mySSLOn As Boolean = False
  Private myKMNetHttpdOpenAPiUri As String = ""
  Private myKMNetHttpdOpenAPiSslUri As String = ""
  Public Property IsConnected As Boolean
    Get
      Return myIsConnected
    End Get
    Set(ByVal value As Boolean)
      myIsConnected = value
    End Set
  End Property
  Public Property Port As Integer
    Get
      Return myPort
    End Get
    Set(ByVal value As Integer)
      myPort = value
    End Set
  End Property
  Public Property SslPort As Integer
    Get
      Return mySslPort
    End Get
    Set(ByVal value As Integer)
      mySslPort = value
    End Set
  End Property
  Public Property OpenApiUserName As String
    Get
      Return myOpenApiUserName
    End Get
    Set(ByVal value As String)
      myOpenApiUserName = value
    End Set
  End Property
  Public Property OpenApiPassword As String
    Get
      Return myOpenApiPassword
    End Get
    Set(ByVal value As String)
      myOpenApiPassword = value
    End Set
  End Property
  Public Property SaveOpenApiUserPassword As Boolean
    Get
      Return mySaveOpenApiUserPassword
    End Get
    Set(ByVal value As Boolean)
      mySaveOpenApiUserPassword = value
    End Set
  End Property
  Public Property SSLOn As Boolean
    Get
      Return mySSLOn
    End Get
    Set(ByVal value As Boolean)
      mySSLOn = value
    End Set
  End Property
  Public Property KMNetHttpdOpenAPiUri As String
    Get
      Return myKMNetHttpdOpenAPiUri
    End Get
    Set(ByVal value As String)
      myKMNetHttpdOpenAPiUri = value
    End Set
  End Property
  Public Property KMNetHttpdOpenAPiSslUri As String
    Get
      Return myKMNetHttpdOpenAPiSslUri
    End Get
    Set(ByVal value As String)
      myKMNetHttpdOpenAPiSslUri = value
    End Set
  End Property
#Region "Framework"
  ''' <summary>
  ''' All nine fields are copied, password included, so the copy carries the stored credentials.
  ''' </summary>
  Public Function Copy() As COpenApiInfo
    Dim objInfo As New COpenApiInfo
    With objInfo
      .IsConnected = IsConnected
      .Port = Port
      .SslPort = SslPort
      .OpenApiUserName = OpenApiUserName
      .OpenApiPassword = OpenApiPassword
      .SaveOpenApiUserPassword = SaveOpenApiUserPassword
      .SSLOn = SSLOn
      .KMNetHttpdOpenAPiUri = KMNetHttpdOpenAPiUri
      .KMNetHttpdOpenAPiSslUri = KMNetHttpdOpenAPiSslUri
    End With
    Return objInfo
  End Function
  ''' <summary>
  ''' All nine fields are compared in order, strings by String.Equals, and the method stops at the
  ''' first difference.
  ''' </summary>
  Public Overloads Function Equals(ByVal objInfo As COpenApiInfo) As Boolean
    With objInfo
      If Not IsConnected.Equals(.IsConnected) Then
        Return False
      End If
      If Not Port.Equals(.Port) Then
        Return False
      End If
      If Not SslPort.Equals(.SslPort) Then
        Return False
      End If
      If Not OpenApiUserName.Equals(.OpenApiUserName) Then
        Return False
      End If
      If Not OpenApiPassword.Equals(.OpenApiPassword) Then
        Return False
      End If
      If Not SaveOpenApiUserPassword.Equals(.SaveOpenApiUserPassword) Then
        Return False
      End If
      If Not SSLOn.Equals(.SSLOn) Then
        Return False
      End If
      If Not KMNetHttpdOpenAPiUri.Equals(.KMNetHttpdOpenAPiUri) Then
        Return False
      End If
      If Not KMNetHttpdOpenAPiSslUri.Equals(.KMNetHttpdOpenAPiSslUri) Then
        Return False
      End If
    End With
    Return True
  End Function

#End Region

End Class
End Namespace
