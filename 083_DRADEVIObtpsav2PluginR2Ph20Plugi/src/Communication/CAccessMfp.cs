/*
 * Defines a class with no state that serves as a container for three enums. All three enums list
 * the same members, in the same order, to say where a piece of data came from: the device, a cache
 * file, or not obtained yet.
 */
using System.Windows.Forms;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.Common;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceData;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceData.Common;
using DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.Library;
using DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.GUI;
using DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.GUI.Main;
using DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.GUI.Common;
using DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.GUI.System.Special;
using DRADEVIO.bt.psa.v2.Library;
using DRADEVIO.bt.psa.v2.Library.Log;
using DRADEVIO.bt.psa.v2.SdkLib;
using DRADEVIO.bt.psa.v2.SdkLib.ExecutableTask;
using DRADEVIO.bt.psa.v2.SdkLib.PublicInterface;
using DRADEVIO.bt.psa.v2.DataObject;
using DRADEVIO.bt.psa.v2.DataObject.Common;
using DRADEVIO.bt.psa.v2.DataObject.Device;
using DRADEVIO.bt.psa.v2.DataObject.Device.Common;
using DRADEVIO.bt.psa.v2.DataObject.Device.Stored;
using DRADEVIO.bt.psa.v2.DataObject.Device.AccessConfig;
using DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.MainControl;
using DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.Define;

using DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin;
using DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.Communication.DataFormat.Out.SDK16;
using DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.Communication.RequestResult.Out;

namespace DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.Communication
{
    /// <summary>
    /// Only the nested enums carry meaning, referenced as CAccessMfp.Abbr, CAccessMfp.Admin and
    /// CAccessMfp.Auth.
    /// </summary>
    public class CAccessMfp
    {
        /// <summary>
        /// The empty constructor sets up nothing.
        /// </summary>
        public CAccessMfp() {
        }

        /// <summary>
        /// The members get the default values 0, 1 and 2 in order, so an uninitialized field of
        /// this type reads FromDevice, not NoSetting.
        /// </summary>
        public enum Abbr {

            /// <summary>
            /// 機器から取得
            /// </summary>
            FromDevice,
            /// <summary>
            /// ファイルから取得
            /// </summary>
            FromCashFile,
            /// <summary>
            /// 未取得
            /// </summary>
            NoSetting
        }

        /// <summary>
        /// This enum has the same members and values as Abbr but is a separate type, so its values
        /// cannot be assigned across without a cast.
        /// </summary>
        public enum Admin
        {

            /// <summary>
            /// 機器から取得
            /// </summary>
            FromDevice,
            /// <summary>
            /// ファイルから取得
            /// </summary>
            FromCashFile,
            /// <summary>
            /// 未取得
            /// </summary>
            NoSetting
        }

        /// <summary>
        /// This enum matches the other two; reordering members would change the integer each name
        /// maps to.
        /// </summary>
        public enum Auth
        {

            /// <summary>
            /// 機器から取得
            /// </summary>
            FromDevice,
            /// <summary>
            /// ファイルから取得
            /// </summary>
            FromCashFile,
            /// <summary>
            /// 未取得
            /// </summary>
            NoSetting
        }

       
    }
}
