namespace DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin.MainControl
{
    /// <summary>
    /// The device's local file (its encrypted backup in the data folder): the v2 SdkLib's
    /// CLocalFileConctol, under the name the plugin calls it.
    /// </summary>
    public class CLocalFileConctol : SdkLib.ComSequence.CLocalFileConctol
    {
    }
}
