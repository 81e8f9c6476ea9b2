' Supplies stub device and external-application plugins for the host tests. CAbstractTestPlugin
' answers every device call with a fixed value: one device key, the password "admin", a plain file
' copy for local saves, and Nothing or False for everything else. Because it is MustInherit it
' cannot be created, and only CTestPlugin is concrete. CTestPlugin adds a device window that, once
' shown, runs the test's OnShown callback, reports a renamed copy of its target record and then
' closes itself. CTestLauncher records the arguments of its last Execute call in Given.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

''' <summary>
''' Device plugins for the tests. The loader must skip the abstract one and find CTestPlugin,
''' whose device window reports the device renamed and closes as soon as it is shown. A local
''' file is saved as a copy of the file given.
''' </summary>
Public MustInherit Class CAbstractTestPlugin
    Inherits AbstractDevicePlugin

    ''' <summary>
    ''' Returns a new collection holding a single key, so the plugin matches exactly one model
    ''' string, at version "1.0".
    ''' </summary>
    Protected Overrides Function GetTargetKeyCollectionImpl() As CDeviceKeyCollection
        Dim keys As New CDeviceKeyCollection()
        keys.Add(New CDeviceKey("1.3.6.1.4.1.99999.1", "1.0", "Test model"))
        Return keys
    End Function
    ''' <summary>
    ''' Accepts only the literal password "admin"; parentForm is ignored, so no dialog is ever
    ''' shown.
    ''' </summary>
    Public Overrides Function ConfirmAdmin(ByVal password As String, ByVal parentForm As Form) As Boolean
        Return password = "admin"
    End Function
    ''' <summary>
    ''' Both crypto keys are ignored, and the bytes are copied unchanged. File.Copy without the
    ''' overwrite flag throws IOException if saveFileName already exists, so each test needs a fresh
    ''' target path. True is returned only when the copy did not throw.
    ''' </summary>
    Public Overrides Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String) As Boolean
        File.Copy(loadFilename, saveFileName)
        Return True
    End Function
    Public Overrides Function SetMarketAreaDataSource(ByVal _targetCombobox As ComboBox) As ArrayList
        Return Nothing
    End Function
    ''' <summary>
    ''' The remaining overrides return False or Nothing, so any test that reaches password change,
    ''' date change, conversion or bulk copy sees either a failure or no task.
    ''' </summary>
    Public Overrides Function ChangeAdminPassword(ByVal oldPassword As String, ByVal newPassword As String, ByVal parentForm As Form) As Boolean
        Return False
    End Function
    Public Overrides Function ChangeDeviceDateTime(ByVal password As String, ByVal parentForm As Form, ByVal _SetToLocalPc As Boolean, ByVal _DateTime As Date, ByVal _TimeZone As String) As Boolean
        Return False
    End Function
    Public Overrides Function ConvertToV2DataFormat(ByVal fileName As String, ByVal cryptoKey As String) As CDevice
        Return Nothing
    End Function
    Public Overrides Function GetConfirmAdminWithoutGuiTask() As IExecutableTask
        Return Nothing
    End Function
    Public Overrides Function GetBulkCopySourceDeviceLoadTask(ByVal LogFileName As String) As IExecutableTask
        Return Nothing
    End Function
    Public Overrides Function GetBulkCopyDestinationConfirm(ByVal LogFileName As String) As IExecutableTask
        Return Nothing
    End Function
    Public Overrides Function GetBulkCopyWriteTask(ByVal _device As CDevice, ByVal LogFileName As String) As IExecutableTask
        Return Nothing
    End Function
End Class

Public Class CTestPlugin
    Inherits CAbstractTestPlugin

    ''' <summary>Called while the device window is shown.</summary>
    Public OnShown As Action

    ''' <summary>
    ''' Builds a new, empty window on each call; all of its work happens in the Shown handler.
    ''' </summary>
    Protected Overrides Function GetDeviceInfoFormImpl() As Form
        Dim deviceForm As New Form()
        AddHandler deviceForm.Shown,
            Sub()
                ' OnShown must be set before the window is shown, because invoking a Nothing
                ' Action throws NullReferenceException. It runs first, while the window is still
                ' open.
                OnShown()
                ' Renames a copy, so the plugin's target record keeps its old name and the host
                ' receives a separate record to compare it with.
                Dim changed = m_TargetDeviceManagementInfo.Copy()
                changed.RegisterName = "Renamed"
                NotifyChangeDeviceManagement(changed)
                ' Closing from inside Shown ends a modal ShowDialog right after the notification,
                ' so the test needs no user input.
                deviceForm.Close()
            End Sub
        Return deviceForm
    End Function
End Class

''' <summary>An external application that keeps what it was started with.</summary>
Public Class CTestLauncher
    Implements DRADEVIO.bt.psa.v3.ExternalAppInterface.InterfaceDefine.IExternalAppLauncher

    ''' <summary>
    ''' Holds HostAddress, RegisterName, MacAddress, SetPassword as "True" or "False", and Password,
    ''' in that order. It stays Nothing until Execute runs.
    ''' </summary>
    Public Given As String()

    Public ReadOnly Property ApplicationName As String Implements DRADEVIO.bt.psa.v3.ExternalAppInterface.InterfaceDefine.IExternalAppLauncher.ApplicationName
        Get
            Return "Test utility"
        End Get
    End Property
    Public ReadOnly Property RegistryName As String Implements DRADEVIO.bt.psa.v3.ExternalAppInterface.InterfaceDefine.IExternalAppLauncher.RegistryName
        Get
            Return "TestUtility"
        End Get
    End Property
    Public Property Language As String Implements DRADEVIO.bt.psa.v3.ExternalAppInterface.InterfaceDefine.IExternalAppLauncher.Language
    ''' <summary>
    ''' Never assigned here, so it always reads as the enum's zero value.
    ''' </summary>
    Public ReadOnly Property LastError As DRADEVIO.bt.psa.v3.ExternalAppInterface.InterfaceDefine.IExternalAppLauncher.EEXECUTE_ERROR Implements DRADEVIO.bt.psa.v3.ExternalAppInterface.InterfaceDefine.IExternalAppLauncher.LastError
    Public Function Installed() As Boolean Implements DRADEVIO.bt.psa.v3.ExternalAppInterface.InterfaceDefine.IExternalAppLauncher.Installed
        Return True
    End Function
    ''' <summary>
    ''' Installed and CanLaunch both return True for any input, so no installation, device or
    ''' version check can reject this launcher.
    ''' </summary>
    Public Function CanLaunch(ByVal _SysOID As String, ByVal _OpenApiVersion As String) As Boolean Implements DRADEVIO.bt.psa.v3.ExternalAppInterface.InterfaceDefine.IExternalAppLauncher.CanLaunch
        Return True
    End Function
    Public Sub Execute(ByVal HostAddress As String, ByVal RegisterName As String, ByVal MacAddress As String, ByVal SetPassword As Boolean, ByVal Password As String) Implements DRADEVIO.bt.psa.v3.ExternalAppInterface.InterfaceDefine.IExternalAppLauncher.Execute
        Given = {HostAddress, RegisterName, MacAddress, SetPassword.ToString(), Password}
    End Sub
End Class
