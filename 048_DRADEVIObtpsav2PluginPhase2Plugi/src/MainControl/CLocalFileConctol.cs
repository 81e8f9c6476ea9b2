// Shared with plug-in 083 (R2Ph20Plugin), which compiles this file under its own namespace.
#if R2PH20PLUGIN
namespace DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.MainControl
#else
namespace DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin.MainControl
#endif
{
    /// <summary>
    /// The device's local file (its encrypted backup in the data folder): the v2 SdkLib's
    /// CLocalFileConctol, under the name the plugin calls it.
    /// </summary>
    public class CLocalFileConctol : SdkLib.ComSequence.CLocalFileConctol
    {
    }
}
