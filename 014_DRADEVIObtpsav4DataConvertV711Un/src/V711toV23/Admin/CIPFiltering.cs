// CIPFiltering.cs

using System.Windows.Forms;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter;
using DA711toV30 = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV30.Admin;
using TR30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin;
using CIPFiltering_v22 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV23.Admin
{
    using v4 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Network;
    using v3 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network;
    /// <summary>
    /// CConvertIPFiltering
    /// IPフィルタリング情報をV23型に変換する
    /// </summary>
    public class CIPFiltering
    {
        public static CIPFiltering_v22 ConvertItem(v4.CIPFiltering source, ref CIPFiltering_v22 dest)
        {
            // With a null intermediate, the first stage creates the V3.0 filtering object. Only
            // dest, passed by ref, reaches the caller.
            v3.CIPFiltering oTmpIPFiltering = null;
            // The V3.0 result goes straight into the V3.0 to V2.3 converter, so any value the V3.0
            // model cannot hold is gone before the V2.3 step runs.
            return( TR30toV23.CIPFiltering.ConvertItem(DA711toV30.CIPFiltering.ConvertItem(source, ref oTmpIPFiltering), ref dest));
        }

        /// <summary>
        /// IPアドレス範囲リストの取得
        /// </summary>
        /// <param name="sourceList">コピー元のIPアドレス範囲リスト</param>
        public static CFilteringAddressRange ConvertList(v4.Parameter.CFilteringAddressRange sourceList)
        {
            // The address-range list is converted to V3.0 in a new intermediate list, and that
            // list is then converted to V2.3. This method takes no destination argument.
            return (TR30toV23.CIPFiltering.ConvertList(DA711toV30.CIPFiltering.ConvertList(sourceList)));
        }
    }
}
