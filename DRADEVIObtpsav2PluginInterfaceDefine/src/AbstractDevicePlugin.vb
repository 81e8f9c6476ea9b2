Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

    ''' <summary>
    ''' Base class of every device plugin. The program sets the folders, key, title and options,
    ''' hands over the device it works on (TargetDeviceManagementInfo) and then calls the members
    ''' below; a plugin reports a changed device through NotifyChangeDeviceManagement.
    ''' </summary>
    Public MustInherit Class AbstractDevicePlugin

        ''' <summary>
        ''' The device the plugin works on.
        ''' </summary>
        Protected m_TargetDeviceManagementInfo As CDeviceManagementInfo

        Private m_TargetDeviceKeyCollection As CDeviceKeyCollection

        ''' <summary>
        ''' Raised with a copy of the device when the plugin has changed it; the program saves it
        ''' in the device list.
        ''' </summary>
        Public Event OnChangeDeviceManagement(ByVal info As CDeviceManagementInfo)

        ''' <summary>
        ''' The application's data folder, ending with "\".
        ''' </summary>
        Public Property DataFolderPath As String
        Public Property LogFolderPath As String
        Public Property HelpFolderPath As String
        ''' <summary>
        ''' Key of the encrypted local files and backups.
        ''' </summary>
        Public Property CryptoKey As String
        Public Property MessageBoxTitle As String
        Public Property AppOptionInfo As AppOption.CAppOption

        Public Property TargetDeviceManagementInfo As CDeviceManagementInfo
            Get
                Return m_TargetDeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_TargetDeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' The models the plugin serves, asked of the plugin once.
        ''' </summary>
        Public ReadOnly Property TargetDeviceKeyCollection As CDeviceKeyCollection
            Get
                If m_TargetDeviceKeyCollection Is Nothing Then
                    m_TargetDeviceKeyCollection = GetTargetKeyCollectionImpl()
                End If
                Return m_TargetDeviceKeyCollection
            End Get
        End Property

        ''' <summary>
        ''' The window of the target device, or Nothing when it was not opened; the program shows it.
        ''' </summary>
        Public Function GetDeviceInfoForm() As Form
            Return GetDeviceInfoFormImpl()
        End Function

        Public Function GetTargetKeyCollection() As CDeviceKeyCollection
            Return TargetDeviceKeyCollection
        End Function

        Protected Sub NotifyChangeDeviceManagement(ByVal info As CDeviceManagementInfo)
            RaiseEvent OnChangeDeviceManagement(info)
        End Sub

        Protected MustOverride Function GetDeviceInfoFormImpl() As Form
        Protected MustOverride Function GetTargetKeyCollectionImpl() As CDeviceKeyCollection

        Public MustOverride Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String) As Boolean
        ''' <summary>
        ''' Fills the market-area combo box of the device registration dialog.
        ''' </summary>
        Public MustOverride Function SetMarketAreaDataSource(ByVal _targetCombobox As ComboBox) As ArrayList
        Public MustOverride Function ConfirmAdmin(ByVal password As String, ByVal parentForm As Form) As Boolean
        Public MustOverride Function ChangeAdminPassword(ByVal oldPassword As String, ByVal newPassword As String, ByVal parentForm As Form) As Boolean
        Public MustOverride Function ChangeDeviceDateTime(ByVal password As String, ByVal parentForm As Form, ByVal _SetToLocalPc As Boolean, ByVal _DateTime As Date, ByVal _TimeZone As String) As Boolean
        ''' <summary>
        ''' The data of a local file in the v2 format.
        ''' </summary>
        Public MustOverride Function ConvertToV2DataFormat(ByVal fileName As String, ByVal cryptoKey As String) As CDevice
        Public MustOverride Function GetConfirmAdminWithoutGuiTask() As IExecutableTask
        Public MustOverride Function GetBulkCopySourceDeviceLoadTask(ByVal LogFileName As String) As IExecutableTask
        Public MustOverride Function GetBulkCopyDestinationConfirm(ByVal LogFileName As String) As IExecutableTask
        Public MustOverride Function GetBulkCopyWriteTask(ByVal _device As CDevice, ByVal LogFileName As String) As IExecutableTask

        ''' <summary>
        ''' The device's date, time and time zone; False when the plugin cannot read them.
        ''' </summary>
        Public Overridable Function GetDeviceDateTime(ByVal password As String, ByVal parentForm As Form, ByRef outDateTime As Date, ByRef outTimeZone As String) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' The data of a local file in every format the plugin converts to, its own first; a
        ''' plugin of the v2 format has that one only.
        ''' </summary>
        Public Overridable Function ConvertToAllDataFormat(ByVal fileName As String, ByVal cryptoKey As String) As IDevice()
            Return New IDevice() {ConvertToV2DataFormat(fileName, cryptoKey)}
        End Function

        ''' <summary>
        ''' Whether the plugin's models take one of the program's standard functions (the function
        ''' plugins' bulk jobs among them): all of them, unless a plugin keeps its own table.
        ''' </summary>
        Public Overridable Function CanOperateFunction(ByVal _func As CEnumDefine.EFunction, ByVal sysOid As String) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Whether the plugin offers one of the program's further functions for the model.
        ''' </summary>
        Public Overridable Function CanOperateFunctionEx(ByVal _func As CEnumDefine.EFunction, ByVal sysOid As String) As Boolean
            Return False
        End Function

    End Class

End Namespace
