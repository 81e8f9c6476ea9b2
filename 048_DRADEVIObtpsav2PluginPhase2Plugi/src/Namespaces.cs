// Namespaces that the plugin's files import and nothing of which they use: no part holds them,
// so they are declared here with nothing in them, so that the files' using directives resolve.
namespace DRADEVIO.bt.psa.v2.PluginLog { }
namespace DRADEVIO.bt.psa.v2.SdkLib.Common { }
namespace DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin.Library.CMfp { }
namespace DRADEVIO.bt.psa.v2.DataObject.Device.Auth { }
namespace DRADEVIO.bt.psa.v2.DataObject.Device.Admin { }
namespace DRADEVIO.bt.psa.v2.DataObject.Device.System.Common { }
