' Holds the state that a bulk configuration wizard shares between its steps: the source and target
' devices, per-function load options, log and data paths, and the column layouts for device lists.
' The constructor seeds four load entries and a table of preferred column widths, and both
' list-layout properties apply that table. The source device entry is found through the
' IsSelected1 flags of TargetDeviceManagementInfoList, so that list must be assigned before
' SourceDeviceManagementInfo is read or written. The abbreviation, group and program counts take
' the largest entry count across SourceDeviceV30B and SourceDeviceDataList, so SourceDeviceV30B
' must be set before they are read.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3

Namespace GUI
Public Class CWizardSetting

    Private m_SourceDeviceManagementInfo As CDeviceManagementInfo
    Private m_SourceDeviceV30B As DataObjectV30B.CDevice

    Private m_DestinationDeviceList As v2.DataObject.CDeviceList
    Private m_TargetDeviceManagementInfoList As CDeviceManagementInfoCollection
    ''' <summary>
    ''' Starts at 0 and is changed only through SelectedIndex.
    ''' </summary>
    Private m_SelectedIndex As Integer = 0
    ''' <summary>
    ''' Filled in the constructor from GetLogFileName; the LogFolder property can replace it
    ''' afterwards.
    ''' </summary>
    Private m_LogFolder As String
    Private m_LoadConfigList As CLoadConfigCollection
    Private m_SkipDestinationConfirm As Boolean = False
    ''' <summary>
    ''' Created empty in the constructor; callers fill it through LogFileNameTalbe or swap the whole
    ''' table.
    ''' </summary>
    Private m_LogFileNameTalbe As Hashtable
    ''' <summary>
    ''' Maps a column name to a boxed Integer width. It is read back with Convert.ToInt32 when a
    ''' list layout is built. It is filled only in the constructor, because no member exposes it.
    ''' </summary>
    Private m_DeviceListWidth As Hashtable
    Private m_AppOption As CAppOption
    Private m_MaintenanceDevice As PluginFunction.BulkConfigFileSetting.MaintenanceData.CMaintenanceDevice
    Private m_DeviceList As DataObjectV30B.CDeviceList
    ''' <summary>
    ''' Starts False; nothing in this class changes it.
    ''' </summary>
    Public EndWithSuccess As Boolean = False
    Public LogFolderPath As String
    Public DataFolderPath As String

    Public CryptoKey As String

    Private m_DeviceListSettingPath As String

    Public Sub New()
        m_LogFolder = v2.Library.AppSetting.CInterfaceUtility.GetLogFileName()

        'ínèÓ
        m_LoadConfigList = New CLoadConfigCollection
        ' The destination list, maintenance device and V30B device list start as fresh objects, so
        ' their getters return non-Nothing values until a setter replaces them.
        m_DestinationDeviceList = New v2.DataObject.CDeviceList
        m_MaintenanceDevice = New PluginFunction.BulkConfigFileSetting.MaintenanceData.CMaintenanceDevice
        m_DeviceList = New DataObjectV30B.CDeviceList

        'Ç«ÇÃê›íËÇìædÇ∑ÇÈÇ©
        Dim l_LoadConfig As CLoadConfig
        ' The four entries differ only in their function: system setting, address book, program
        ' key and authentication. Each one starts with DoLoad False, CanOperate True and the
        ' Normal load option. Each is added through Copy before the variable is pointed at a new
        ' instance.
        l_LoadConfig = New CLoadConfig(CEnumDefine.EFunction.SystemSetting)
        l_LoadConfig.DoLoad = False
        l_LoadConfig.CanOperate = True
        l_LoadConfig.LoadOption = CEnumDefine.ELoadOption.Normal
        Me.m_LoadConfigList.Add(l_LoadConfig.Copy)
        l_LoadConfig = New CLoadConfig(CEnumDefine.EFunction.AddressBook)
        l_LoadConfig.DoLoad = False
        l_LoadConfig.CanOperate = True
        l_LoadConfig.LoadOption = CEnumDefine.ELoadOption.Normal
        Me.m_LoadConfigList.Add(l_LoadConfig.Copy)
        l_LoadConfig = New CLoadConfig(CEnumDefine.EFunction.ProgramKey)
        l_LoadConfig.DoLoad = False
        l_LoadConfig.CanOperate = True
        l_LoadConfig.LoadOption = CEnumDefine.ELoadOption.Normal
        Me.m_LoadConfigList.Add(l_LoadConfig.Copy)
        l_LoadConfig = New CLoadConfig(CEnumDefine.EFunction.Authentication)
        l_LoadConfig.DoLoad = False
        l_LoadConfig.CanOperate = True
        l_LoadConfig.LoadOption = CEnumDefine.ELoadOption.Normal
        Me.m_LoadConfigList.Add(l_LoadConfig.Copy)

        m_LogFileNameTalbe = New Hashtable
        m_DeviceListWidth = New Hashtable
        ' These widths override the default of 100 that DeviceListSetting gives each column:
        ' GroupName 80, RegisterName 120, SysName 60, HostAddress 80 and ModelName 120.
        m_DeviceListWidth.Item("GroupName") = 80
        m_DeviceListWidth.Item("RegisterName") = 120
        m_DeviceListWidth.Item("SysName") = 60
        m_DeviceListWidth.Item("HostAddress") = 80
        m_DeviceListWidth.Item("ModelName") = 120
    End Sub

    ''' <summary>
    ''' Initialised to an empty Hashtable when the object is constructed.
    ''' </summary>
    Public Property ConfigFileList As New Hashtable
    Public Property RowFile As Byte()
    ''' <summary>
    ''' Both DeviceListSetting and DeviceListSettingCert pass this path to CreateInstance on every
    ''' read, so it must be set before either property is used.
    ''' </summary>
    Public Property DeviceListSettingPath As String
        Get
            Return Me.m_DeviceListSettingPath
        End Get
        Set(value As String)
            m_DeviceListSettingPath = value
        End Set
    End Property

    ''' <summary>
    ''' Loads the GUI setting from m_DeviceListSettingPath on each read. If that setting has no
    ''' device list layout, five string-sorted columns are added, each 100 wide. The width table is
    ''' then applied, so it always wins over the saved widths for those five names.
    ''' </summary>
    Public ReadOnly Property DeviceListSetting As v2.Library.AppSetting.CAppGuiSetting
        Get
            Dim l_DeviceListSetting As v2.Library.AppSetting.CAppGuiSetting
            l_DeviceListSetting = v2.Library.AppSetting.CAppGuiSetting.CreateInstance(m_DeviceListSettingPath)
            If l_DeviceListSetting.DeviceListListSetting Is Nothing Then
                l_DeviceListSetting.DeviceListListSetting = New v2.Library.GUI.ListViewLibrary.CListViewControl
                l_DeviceListSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add(New v2.Library.GUI.ListViewLibrary.CListViewColumnDefine("GroupName", "GroupName", 100, System.Windows.Forms.HorizontalAlignment.Left, v2.Library.GUI.ListViewLibrary.CListViewControl.EComparerMode.String))
                l_DeviceListSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add(New v2.Library.GUI.ListViewLibrary.CListViewColumnDefine("RegisterName", "RegisterName", 100, System.Windows.Forms.HorizontalAlignment.Left, v2.Library.GUI.ListViewLibrary.CListViewControl.EComparerMode.String))
                l_DeviceListSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add(New v2.Library.GUI.ListViewLibrary.CListViewColumnDefine("SysName", "SysName", 100, System.Windows.Forms.HorizontalAlignment.Left, v2.Library.GUI.ListViewLibrary.CListViewControl.EComparerMode.String))
                l_DeviceListSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add(New v2.Library.GUI.ListViewLibrary.CListViewColumnDefine("HostAddress", "HostAddress", 100, System.Windows.Forms.HorizontalAlignment.Left, v2.Library.GUI.ListViewLibrary.CListViewControl.EComparerMode.String))
                l_DeviceListSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add(New v2.Library.GUI.ListViewLibrary.CListViewColumnDefine("ModelName", "ModelName", 100, System.Windows.Forms.HorizontalAlignment.Left, v2.Library.GUI.ListViewLibrary.CListViewControl.EComparerMode.String))
            End If

            ' For example, a saved SysName column with a width of 150 comes back as 60. A column
            ' whose name is not a key in the table keeps its saved width.
            For Each l_Column As v2.Library.GUI.ListViewLibrary.CListViewColumnDefine In l_DeviceListSetting.DeviceListListSetting.ListViewColumnDefineCollection
                If m_DeviceListWidth.ContainsKey(l_Column.ColumnName) Then
                    l_Column.Width = Convert.ToInt32(m_DeviceListWidth(l_Column.ColumnName))
                End If
            Next

            Return l_DeviceListSetting
        End Get
    End Property
    ''' <summary>
    ''' Always replaces the loaded list layout with five certificate columns, each 100 wide. The
    ''' width table holds only the five device-list names, so after this loop these columns keep a
    ''' width of 100.
    ''' </summary>
    Public ReadOnly Property DeviceListSettingCert As v2.Library.AppSetting.CAppGuiSetting
        Get
            Dim l_DeviceListSetting As v2.Library.AppSetting.CAppGuiSetting
            l_DeviceListSetting = v2.Library.AppSetting.CAppGuiSetting.CreateInstance(m_DeviceListSettingPath)
            l_DeviceListSetting.DeviceListListSetting = New v2.Library.GUI.ListViewLibrary.CListViewControl
            l_DeviceListSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add(New v2.Library.GUI.ListViewLibrary.CListViewColumnDefine("CertType", "CertType", 100, System.Windows.Forms.HorizontalAlignment.Left, v2.Library.GUI.ListViewLibrary.CListViewControl.EComparerMode.String))
            l_DeviceListSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add(New v2.Library.GUI.ListViewLibrary.CListViewColumnDefine("Issuer", "Issuer", 100, System.Windows.Forms.HorizontalAlignment.Left, v2.Library.GUI.ListViewLibrary.CListViewControl.EComparerMode.String))
            l_DeviceListSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add(New v2.Library.GUI.ListViewLibrary.CListViewColumnDefine("Subject", "Subject", 100, System.Windows.Forms.HorizontalAlignment.Left, v2.Library.GUI.ListViewLibrary.CListViewControl.EComparerMode.String))
            l_DeviceListSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add(New v2.Library.GUI.ListViewLibrary.CListViewColumnDefine("DateLimit", "DateLimit", 100, System.Windows.Forms.HorizontalAlignment.Left, v2.Library.GUI.ListViewLibrary.CListViewControl.EComparerMode.String))
            l_DeviceListSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add(New v2.Library.GUI.ListViewLibrary.CListViewColumnDefine("RegistCount", "RegistCount", 100, System.Windows.Forms.HorizontalAlignment.Left, v2.Library.GUI.ListViewLibrary.CListViewControl.EComparerMode.String))

            For Each l_Column As v2.Library.GUI.ListViewLibrary.CListViewColumnDefine In l_DeviceListSetting.DeviceListListSetting.ListViewColumnDefineCollection
                If m_DeviceListWidth.ContainsKey(l_Column.ColumnName) Then
                    l_Column.Width = Convert.ToInt32(m_DeviceListWidth(l_Column.ColumnName))
                End If
            Next

            Return l_DeviceListSetting
        End Get
    End Property
    ''' <summary>
    ''' Not created by the constructor, so it is Nothing until assigned. SourceDeviceManagementInfo
    ''' depends on it being set.
    ''' </summary>
    Public Property TargetDeviceManagementInfoList As CDeviceManagementInfoCollection
        Get
            Return Me.m_TargetDeviceManagementInfoList
        End Get
        Set(value As CDeviceManagementInfoCollection)
            m_TargetDeviceManagementInfoList = value

        End Set
    End Property
    ''' <summary>
    ''' Starts as the empty list created in the constructor.
    ''' </summary>
    Public Property DestinationDeviceList As v2.DataObject.CDeviceList
        Get
            Return Me.m_DestinationDeviceList
        End Get
        Set(value As v2.DataObject.CDeviceList)
            m_DestinationDeviceList = value

        End Set
    End Property
    Public Property DeviceList As DataObjectV30B.CDeviceList
        Get
            Return Me.m_DeviceList
        End Get
        Set(value As DataObjectV30B.CDeviceList)
            m_DeviceList = value

        End Set
    End Property
    ''' <summary>
    ''' The getter returns the first target entry whose IsSelected1 is True, or Nothing when no
    ''' entry is flagged. The setter writes Value.Copy into every flagged entry. For example, with
    ''' entries 1 and 3 flagged out of four, a read returns entry 1 and a write replaces both.
    ''' Assigning Nothing while any entry is flagged raises an exception at Value.Copy.
    ''' </summary>
    Public Property SourceDeviceManagementInfo() As CDeviceManagementInfo
        Get
            For l_intLoopCounter As Integer = 0 To Me.TargetDeviceManagementInfoList.Count - 1
                If Me.TargetDeviceManagementInfoList.Item(l_intLoopCounter).IsSelected1 Then
                    Return Me.TargetDeviceManagementInfoList.Item(l_intLoopCounter)
                End If
            Next
            Return Nothing
        End Get
        Set(ByVal Value As CDeviceManagementInfo)
            For l_intLoopCounter As Integer = 0 To Me.TargetDeviceManagementInfoList.Count - 1
                If Me.TargetDeviceManagementInfoList.Item(l_intLoopCounter).IsSelected1 Then
                    Me.TargetDeviceManagementInfoList.Item(l_intLoopCounter) = Value.Copy
                End If
            Next
        End Set
    End Property

    Public Property SelectedIndex As Integer
        Get
            Return Me.m_SelectedIndex
        End Get
        Set(value As Integer)
            m_SelectedIndex = value
        End Set
    End Property
    Public Property LogFolder As String
        Get
            Return Me.m_LogFolder
        End Get
        Set(value As String)
            m_LogFolder = value
        End Set
    End Property



    Public Property SourceDeviceV30B As DataObjectV30B.CDevice
        Get
            Return Me.m_SourceDeviceV30B
        End Get
        Set(value As DataObjectV30B.CDevice)
            Me.m_SourceDeviceV30B = value
        End Set
    End Property

    ''' <summary>
    ''' May stay Nothing; the three count properties then use only SourceDeviceV30B.
    ''' </summary>
    Public Property SourceDeviceDataList As v2.DataObject.IDevice()

    Public ReadOnly Property LoadConfigList As CLoadConfigCollection
        Get
            Return Me.m_LoadConfigList
        End Get
    End Property

    ''' <summary>
    ''' Starts with the entry count of the source device's AbbrCollection, or 0 when that collection
    ''' is Nothing. It then raises the value to the largest GetAbbrCount in SourceDeviceDataList.
    ''' For example, a source count of 50 and list devices reporting 40 and 70 give 70. A Nothing
    ''' SourceDeviceV30B raises an exception.
    ''' </summary>
    Public ReadOnly Property AbbrCount As Integer
        Get
            Dim l_intAbbrCount As Integer = 0
            If Me.SourceDeviceV30B.DeviceDataB02.Address.AbbrCollection IsNot Nothing Then
                l_intAbbrCount = Me.SourceDeviceV30B.DeviceDataB02.Address.AbbrCollection.GetEntryCount
            End If
            If SourceDeviceDataList IsNot Nothing Then
                For Each l_SourceDeviceData As v2.DataObject.IDevice In SourceDeviceDataList
                    If l_SourceDeviceData.GetAbbrCount > l_intAbbrCount Then
                        l_intAbbrCount = l_SourceDeviceData.GetAbbrCount
                    End If
                Next
            End If

            Return l_intAbbrCount
        End Get
    End Property
    ''' <summary>
    ''' Same maximum rule as AbbrCount, applied to GroupAbbrCollection and GetGroupAbbrCount. For
    ''' example, a source count of 10 and a list device reporting 8 give 10.
    ''' </summary>
    Public ReadOnly Property GroupCount As Integer
        Get
            Dim l_intGroupCount As Integer = 0
            If Me.SourceDeviceV30B.DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing Then
                l_intGroupCount = Me.SourceDeviceV30B.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount
            End If
            If SourceDeviceDataList IsNot Nothing Then
                For Each l_SourceDeviceData As v2.DataObject.IDevice In SourceDeviceDataList
                    If l_SourceDeviceData.GetGroupAbbrCount > l_intGroupCount Then
                        l_intGroupCount = l_SourceDeviceData.GetGroupAbbrCount
                    End If
                Next
            End If
            Return l_intGroupCount
        End Get
    End Property
    ''' <summary>
    ''' Same maximum rule again, applied to ProgramKeyCollection and GetProgramKeyCount. The result
    ''' is 0 only when every source reports zero or has no collection.
    ''' </summary>
    Public ReadOnly Property ProgramCount As Integer
        Get
            Dim l_intProgramCount As Integer = 0
            If Me.SourceDeviceV30B.DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing Then
                l_intProgramCount = Me.SourceDeviceV30B.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount
            End If
            If SourceDeviceDataList IsNot Nothing Then
                For Each l_SourceDeviceData As v2.DataObject.IDevice In SourceDeviceDataList
                    If l_SourceDeviceData.GetProgramKeyCount > l_intProgramCount Then
                        l_intProgramCount = l_SourceDeviceData.GetProgramKeyCount
                    End If
                Next
            End If
            Return l_intProgramCount
        End Get
    End Property

    ''' <summary>
    ''' ïúå≥ëŒè€
    ''' </summary>
    Public Property SkipDestinationConfirm As Boolean
        Get
            Return Me.m_SkipDestinationConfirm
        End Get
        Set(value As Boolean)
            Me.m_SkipDestinationConfirm = value
        End Set
    End Property

    ''' <summary>
    ''' ògïtê›íË
    ''' </summary>
    Public Property LogFileNameTalbe() As Hashtable
        Get
            Return m_LogFileNameTalbe
        End Get
        Set(ByVal value As Hashtable)
            m_LogFileNameTalbe = value
        End Set
    End Property

    ''' <summary>
    ''' Not created by the constructor, so it is Nothing until a caller assigns it.
    ''' </summary>
    Public Property AppOption As CAppOption
        Get
            Return m_AppOption
        End Get
        Set(ByVal value As CAppOption)
            m_AppOption = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a path under the user's local application data folder. The path ends in a
    ''' RootCertificate_ subfolder named with the current timestamp and finishes with a backslash.
    ''' Calls made in different seconds return different folders. The method only builds the string
    ''' and does not create the folder.
    ''' </summary>
    Public Shared Function GetLogFolder() As String
        Dim myDocument As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        Dim l_strReturnValue As String
        l_strReturnValue = String.Format("{0}\SYVOZA JALNEVO\PSDA\Data\Log\RootCertificate_{1}\", myDocument, GetTimeStamp)
        Return l_strReturnValue
    End Function
    ''' <summary>
    ''' Concatenates six parts of the local time. The year is used as is, and month, day, hour,
    ''' minute and second are each left-padded to two digits. For example, month 3 becomes 03 and
    ''' minute 7 becomes 07, so a four-digit year always gives 14 digits with no separators.
    ''' </summary>
    Private Shared Function GetTimeStamp() As String
        Dim l_datNow As DateTime = DateTime.Now
        Dim l_strTimeValue(5) As String
        l_strTimeValue(0) = l_datNow.Year.ToString
        l_strTimeValue(1) = l_datNow.Month.ToString.PadLeft(2, "0"c)
        l_strTimeValue(2) = l_datNow.Day.ToString.PadLeft(2, "0"c)
        l_strTimeValue(3) = l_datNow.Hour.ToString.PadLeft(2, "0"c)
        l_strTimeValue(4) = l_datNow.Minute.ToString.PadLeft(2, "0"c)
        l_strTimeValue(5) = l_datNow.Second.ToString.PadLeft(2, "0"c)
        Return String.Concat(l_strTimeValue)
    End Function

    ''' <summary>
    ''' Holds the instance created in the constructor until a caller assigns another instance or
    ''' Nothing.
    ''' </summary>
    Public Property MaintenanceDevice As PluginFunction.BulkConfigFileSetting.MaintenanceData.CMaintenanceDevice
        Get
            Return Me.m_MaintenanceDevice
        End Get
        Set(value As PluginFunction.BulkConfigFileSetting.MaintenanceData.CMaintenanceDevice)
            Me.m_MaintenanceDevice = value
        End Set
    End Property
End Class
End Namespace
