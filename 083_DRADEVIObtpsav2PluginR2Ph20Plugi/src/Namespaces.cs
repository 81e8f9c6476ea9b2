// Namespaces that the plugin's files import and nothing of which they use: no part holds them,
// so they are declared here with nothing in them, so that the files' using directives resolve.
namespace DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.GUI.Common { }
namespace DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.GUI.System.Special { }
namespace DRADEVIO.bt.psa.v2.Library.Log { }
namespace DRADEVIO.bt.psa.v2.DataObject.Common { }
namespace DRADEVIO.bt.psa.v2.DataObject.Device.Stored { }
namespace DRADEVIO.bt.psa.v2.DataObject.Device.AccessConfig { }
namespace DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.Communication.DataFormat.Out.SDK16 { }
namespace DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.Communication.RequestResult.Out { }
