using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement;

// Shared with plug-in 083 (R2Ph20Plugin), which compiles this file under its own namespace.
#if R2PH20PLUGIN
namespace DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.MainControl
#else
namespace DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin.MainControl
#endif
{
    /// <summary>
    /// Confirms the administrator password of a device through the v2 SdkLib's controller.
    /// </summary>
    public class CConfirmAdminControl
    {
        private readonly AbstractDevicePlugin m_Plugin;
        private readonly string m_LogFolderPath;

        public CConfirmAdminControl(CDeviceManagementInfo deviceManagementInfo, string logFolderPath, AbstractDevicePlugin plugin)
        {
            DeviceManagementInfo = deviceManagementInfo;
            m_LogFolderPath = logFolderPath;
            m_Plugin = plugin;
        }

        public CDeviceManagementInfo DeviceManagementInfo { get; private set; }

        /// <summary>Checks the password against the device; a local file has no device to ask and is refused.</summary>
        public bool Execute(string password)
        {
            DeviceManagementInfo.AdminInfo.Password = password;
            if (DeviceManagementInfo.IsLocalFileManagement)
            {
                return false;
            }
            SdkLib.PublicInterface.CConfirmAdminController controller = new SdkLib.PublicInterface.CConfirmAdminController(m_LogFolderPath, m_Plugin.DataFolderPath, m_Plugin.CryptoKey, DeviceManagementInfo);
            controller.Execute();
            if (controller.LoadResult)
            {
                DeviceManagementInfo = controller.DeviceManagementInfo;
            }
            return controller.LoadResult;
        }
    }
}
