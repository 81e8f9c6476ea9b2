using System.Resources;

// Shared with plug-in 083 (R2Ph20Plugin), which compiles this file under its own namespace.
#if R2PH20PLUGIN
namespace DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.Library
#else
namespace DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin.Library
#endif
{
    /// <summary>
    /// The plugin's texts, from CResource.resx beside this file.
    /// </summary>
    public class CResource
    {
        private static readonly ResourceManager m_ResourceManager = new ResourceManager(typeof(CResource));

        /// <summary>The text of a key, its tag replaced by the text given; a key without text gives the key itself.</summary>
        public static string GetResource(string strResourceCode, string sTag = "", string tText = "")
        {
            string text = m_ResourceManager.GetString(strResourceCode);
            if (string.IsNullOrEmpty(text))
            {
                return strResourceCode;
            }
            return sTag == "" ? text : text.Replace(sTag, tText);
        }

        /// <summary>The plugin writes no log of its own; the SdkLib logs each device access.</summary>
        public static bool CreateLogFile(string strFilePath = "")
        {
            return true;
        }
    }
}
