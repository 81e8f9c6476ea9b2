' Moves device records between three shapes: a Ver1.0 CDeviceManagementInfo becomes a
' DeviceInfoBean bean, a bean becomes the plugin-side CDeviceManagementInfo handed to an
' AbstractDevicePlugin, and that object's edited values are copied back into the same bean.
' BeanToDeviceManagement and DeviceManagementToBean form a round trip over one bean, but only the
' name, group, address, model, firmware, market, password, OpenAPI and super-restore values travel
' back. The key index, the local-file values and the per-function lists exist only on the plugin
' side.
Imports DRADEVIO.bt.psda.Core.DataContainer.BeanDefine
Imports DRADEVIO.bt.psda.Core.DeviceManager.Utility.OldVersion.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports PluginDeviceManagement = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace Utility
    Public Class CConverter
        ''' <summary>
        ''' Turns a Ver1.0 device list into device information beans. The key is the old KeyIndex
        ''' plus one in 20 digits, so it equals neither the seed key "0" nor a key of the form
        ''' yyyyMMddHHmmss + sequence.
        ''' </summary>
        Public Shared Function DeviceManagementToListOfBean(ByVal oldVersion As CDeviceManagementInfoCollection) As List(Of Bean)
            ' An empty old list gives an empty result, and a Nothing list throws on the For Each.
            Dim result As New List(Of Bean)
            For Each info As CDeviceManagementInfo In oldVersion
                Dim objBean As New Bean("DeviceInfoBean")
                ' Example: KeyIndex 41 is stored as "00000000000000000042".
                objBean.SetValue("Key", String.Format("{0:D20}", info.KeyIndex + 1))
                objBean.SetValue("RegistrationName", info.RegisterName)
                ' The old list carries no registration time, so each converted device gets the
                ' moment of its conversion.
                objBean.SetValue("RegistrationDateTime", Now)
                objBean.SetValue("GroupName", info.GroupName)
                objBean.SetValue("SupportFunction", "-")
                objBean.SetValue("HostAddress", info.HostAddress)
                objBean.SetValue("ModelName", info.ModelName)
                objBean.SetValue("SysObjectId", info.SysObjectId)
                objBean.SetValue("FWVersion", info.FWVersion)
                objBean.SetValue("MarketArea", info.MarketArea)
                result.Add(objBean)
            Next
            Return result
        End Function

        ''' <summary>
        ''' The device as its plugin sees it, with one load setting and one access permission for
        ''' every function (plugins look them up without a check); CanOperate is the plugin's answer.
        ''' </summary>
        Public Shared Function BeanToDeviceManagement(ByVal device As Bean, ByVal keyIndex As Integer, ByVal plugin As AbstractDevicePlugin) As PluginDeviceManagement.CDeviceManagementInfo
            ' A fresh object is made on each call, so what the plugin changes reaches the bean
            ' only through DeviceManagementToBean.
            Dim info As New PluginDeviceManagement.CDeviceManagementInfo()
            info.KeyIndex = keyIndex
            info.RegisterName = device.GetValueAsString("RegistrationName")
            info.GroupName = device.GetValueAsString("GroupName")
            info.HostAddress = device.GetValueAsString("HostAddress")
            info.ModelName = device.GetValueAsString("ModelName")
            info.SysObjectId = device.GetValueAsString("SysObjectId")
            info.FWVersion = device.GetValueAsString("FWVersion")
            info.MarketArea = device.GetValueAsString("MarketArea")
            ' A flag is true only when its text equals Boolean.TrueString exactly, so a missing
            ' value, or "true" in lower case, reads as False.
            info.IsLocalFileManagement = Boolean.TrueString.Equals(device.GetValueAsString("IsLocalFileManagement"))
            info.LocalFileName = device.GetValueAsString("LocalFileName")
            ' What the plugin reported for the device: the saved administrator password, the OpenAPI
            ' settings and a pending super restore.
            info.AdminInfo.SavePassword = Boolean.TrueString.Equals(device.GetValueAsString("SavePassword"))
            ' A missing password, user name or file name becomes an empty string, while the fields
            ' above may stay Nothing.
            info.AdminInfo.Password = If(device.GetValueAsString("Password"), "")
            info.OpenApiInfo.ConfirmedSsl = Boolean.TrueString.Equals(device.GetValueAsString("ConfirmedSsl"))
            info.OpenApiInfo.OpenApiUserName = If(device.GetValueAsString("OpenApiUserName"), "")
            info.OpenApiInfo.OpenApiPassword = If(device.GetValueAsString("OpenApiPassword"), "")
            info.OpenApiInfo.SaveOpenApiUserPassword = Boolean.TrueString.Equals(device.GetValueAsString("SaveOpenApiUserPassword"))
            info.SuperRestoreInfo.Enable = Boolean.TrueString.Equals(device.GetValueAsString("SuperRestoreEnable"))
            info.SuperRestoreInfo.FileName = If(device.GetValueAsString("SuperRestoreFileName"), "")
            ' Enum.GetValues returns a value once per name, so Distinct keeps one load setting and
            ' one permission per function even when two names share a value.
            For Each func As CEnumDefine.EFunction In [Enum].GetValues(GetType(CEnumDefine.EFunction)).Cast(Of CEnumDefine.EFunction)().Distinct()
                ' CanOperateFunction is asked only when CanOperateFunctionEx answers False, and
                ' both use the SysObjectId set above.
                info.LoadConfigList.Add(New PluginDeviceManagement.CLoadConfig(func) With {.CanOperate = plugin.CanOperateFunctionEx(func, info.SysObjectId) OrElse plugin.CanOperateFunction(func, info.SysObjectId)})
                ' Every function is granted access, whatever the plugin answered for CanOperate.
                info.AccessPermissionList.Add(New PluginDeviceManagement.CAccessPermission(func, True))
            Next
            Return info
        End Function

        ''' <summary>
        ''' Writes what a plugin changed back into the device's bean.
        ''' </summary>
        Public Shared Sub DeviceManagementToBean(ByVal info As PluginDeviceManagement.CDeviceManagementInfo, ByVal device As Bean)
            ' KeyIndex, IsLocalFileManagement, LocalFileName and the two per-function lists are
            ' not written, so the bean keeps its own values for them.
            device.SetValue("RegistrationName", info.RegisterName)
            device.SetValue("GroupName", info.GroupName)
            device.SetValue("HostAddress", info.HostAddress)
            device.SetValue("ModelName", info.ModelName)
            device.SetValue("SysObjectId", info.SysObjectId)
            device.SetValue("FWVersion", info.FWVersion)
            device.SetValue("MarketArea", info.MarketArea)
            ' Flags are stored as Booleans, and BeanToDeviceManagement reads them back by
            ' comparing their text with Boolean.TrueString.
            device.SetValue("SavePassword", info.AdminInfo.SavePassword)
            device.SetValue("Password", info.AdminInfo.Password)
            device.SetValue("ConfirmedSsl", info.OpenApiInfo.ConfirmedSsl)
            device.SetValue("OpenApiUserName", info.OpenApiInfo.OpenApiUserName)
            device.SetValue("OpenApiPassword", info.OpenApiInfo.OpenApiPassword)
            device.SetValue("SaveOpenApiUserPassword", info.OpenApiInfo.SaveOpenApiUserPassword)
            device.SetValue("SuperRestoreEnable", info.SuperRestoreInfo.Enable)
            device.SetValue("SuperRestoreFileName", info.SuperRestoreInfo.FileName)
        End Sub
    End Class
End Namespace
