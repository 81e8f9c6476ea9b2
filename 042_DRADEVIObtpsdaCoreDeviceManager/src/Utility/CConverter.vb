Imports DRADEVIO.bt.psda.Core.DataContainer.BeanDefine
Imports DRADEVIO.bt.psda.Core.DeviceManager.Utility.OldVersion.DeviceManagement

Namespace Utility
    Public Class CConverter
        ''' <summary>
        ''' Turns a Ver1.0 device list into device information beans. The key is the old KeyIndex
        ''' plus one in 20 digits, so it equals neither the seed key "0" nor a key of the form
        ''' yyyyMMddHHmmss + sequence.
        ''' </summary>
        Public Shared Function DeviceManagementToListOfBean(ByVal oldVersion As CDeviceManagementInfoCollection) As List(Of Bean)
            Dim result As New List(Of Bean)
            For Each info As CDeviceManagementInfo In oldVersion
                Dim objBean As New Bean("DeviceInfoBean")
                objBean.SetValue("Key", String.Format("{0:D20}", info.KeyIndex + 1))
                objBean.SetValue("RegistrationName", info.RegisterName)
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
    End Class
End Namespace
