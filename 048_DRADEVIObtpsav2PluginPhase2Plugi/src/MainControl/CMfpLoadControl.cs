using System.Windows.Forms;
using DRADEVIO.bt.psa.v2.DataObject;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement;

// Shared with plug-in 083 (R2Ph20Plugin), which compiles this file under its own namespace.
#if R2PH20PLUGIN
namespace DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.MainControl
#else
namespace DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin.MainControl
#endif
{
    using GUI.Main;
    using Library;

    /// <summary>
    /// デバイス読込処理: the first load (the device window) and the load of a device or its local
    /// file through the v2 SdkLib.
    /// </summary>
    public class CMfpLoadControl
    {
        private readonly string m_DataFolderPath;
        private readonly string m_LogFolderPath;
        private readonly AbstractDevicePlugin m_Plugin;
        private readonly Form m_Parent;
        private readonly bool m_Reload;

        public CMfpLoadControl(CDeviceManagementInfo deviceManagementInfo, string dataFolderPath, string logFolderPath, string helpFolderPath, AbstractDevicePlugin plugin, Form parent = null, bool reload = false)
        {
            DeviceManagementInfo = deviceManagementInfo;
            m_DataFolderPath = dataFolderPath;
            m_LogFolderPath = logFolderPath;
            m_Plugin = plugin;
            m_Parent = parent;
            m_Reload = reload;
        }

        public CDeviceManagementInfo DeviceManagementInfo { get; set; }

        /// <summary>
        /// The device window, titled with the functions to load and the device; it loads the
        /// device when it is shown.
        /// </summary>
        public Form FirstLoadDeviceSetting()
        {
            FDeviceView view = new FDeviceView(m_Plugin);
            view.LogFolderPath = m_LogFolderPath;
            view.TargetDeviceManagementInfo = DeviceManagementInfo;
            string title = "";
            foreach (CLoadConfig config in DeviceManagementInfo.LoadConfigList)
            {
                string key = config.FunctionKind == CEnumDefine.EFunction.Address ? "Message_LastAccess_AddressSetting"
                           : config.FunctionKind == CEnumDefine.EFunction.Administrator ? "Message_LastAccess_AdminSetting"
                           : config.FunctionKind == CEnumDefine.EFunction.Authentication ? "Message_LastAccess_AuthSetting" : null;
                if (key != null && config.DoLoad)
                {
                    title += (title == "" ? "" : "/") + CResource.GetResource(key);
                }
            }
            view.Text = title + " - " + DeviceManagementInfo.GroupName + ":" + DeviceManagementInfo.RegisterName + ":" + DeviceManagementInfo.HostAddress;
            return view;
        }

        /// <summary>
        /// デバイス情報読込処理: the local file of a locally managed device, else the device; null
        /// when it fails. The edited data and its base both start as what was read.
        /// </summary>
        public CDevice LoadDeviceSetting()
        {
            CDevice device;
            if (DeviceManagementInfo.IsLocalFileManagement)
            {
                device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, DeviceManagementInfo, m_Plugin.CryptoKey);
            }
            else
            {
                SdkLib.PublicInterface.CLoadController controller = new SdkLib.PublicInterface.CLoadController(m_LogFolderPath, m_DataFolderPath, m_Plugin.CryptoKey, DeviceManagementInfo, m_Parent, !m_Reload, !m_Reload, m_Reload);
                controller.Execute();
                if (!controller.LoadResult)
                {
                    if (!m_Reload && controller.LastError != SdkLib.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL)
                    {
                        MessageBox.Show(CResource.GetResource("Message_LoadError"), m_Plugin.MessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                    return null;
                }
                device = controller.Device;
                DeviceManagementInfo = controller.DeviceManagementInfo;
            }
            if (device != null)
            {
                device.DeviceData = device.DeviceDataB02.Copy();
                device.DeviceDataB01 = device.DeviceDataB02.Copy();
            }
            return device;
        }
    }
}
