// Shared with plug-in 083 (R2Ph20Plugin), which compiles this file under its own namespace.
#if R2PH20PLUGIN
namespace DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.Define
#else
namespace DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin.Define
#endif
{
    /// <summary>
    /// The device whose settings are checked, set once the device window has loaded: the plugin's
    /// data folder, the device's market area, whether it is a local file, and its address.
    /// </summary>
    public class Validater
    {
        public static string DataFolderPath { get; private set; } = "";
        public static string MarketArea { get; private set; } = "";
        public static bool IsLocalFileManagement { get; private set; }
        public static string HostAddress { get; private set; } = "";

        public static void Init(string strDataFolderPath, string strMarketArea, bool blnIsLocalFileManagement, string strHostAddress)
        {
            DataFolderPath = strDataFolderPath;
            MarketArea = strMarketArea;
            IsLocalFileManagement = blnIsLocalFileManagement;
            HostAddress = strHostAddress;
        }
    }
}
