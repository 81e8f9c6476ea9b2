// CTrack.cs

using System.Windows.Forms;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;
using DA711toV30 = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV30.UserAuth;
using TR30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV23.UserAuth
{
    using v4 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
    using v3 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
    /// <summary>
    /// CConvertTrack
    /// アカウント・トラック情報をV23型に変換する
    /// </summary>
    public class CTrack
    {
        #region (処理)アカウントトラック
        public static CTrackInfoCollection CreateCollection(v4.CTrackInfoCollection sourceList)
        {
            // The track list is converted fully to V3.0 first, then the whole intermediate list is
            // converted to V2.3.
            return (TR30toV23.CTrack.CreateCollection(DA711toV30.CTrack.CreateCollection(sourceList)));
        }
        public static int MoveCollection(v4.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex)
        {
            // A new V3.0 list is built from the source. The V3.0 to V2.3 converter then writes its
            // items into destList from intStartIndex, and its int result is returned unchanged.
            return (TR30toV23.CTrack.MoveCollection(DA711toV30.CTrack.CreateCollection(sourceList), ref destList, intStartIndex));
        }

        public static CTrackInfo ConvertItem(v4.CTrackInfo source, CTrackInfo dest)
        {
            // Null as the first-stage destination makes it build a new V3.0 item. dest is not
            // passed by ref, so the caller's variable never receives a newly created object from
            // here.
            return (TR30toV23.CTrack.ConvertItem(DA711toV30.CTrack.ConvertItem(source,null),dest));
        }

        public static CTrackSetting ConvertTrackSetting(v4.Parameter.CTrackSetting source, ref CTrackSetting dest)
        {
            // This starts as null so the V3.0 track setting is created by the first stage.
            v3.Parameter.CTrackSetting oTmpTrackSetting = null;
            // dest is passed by ref to the V3.0 to V2.3 step, which can replace the caller's
            // variable.
            return (TR30toV23.CTrack.ConvertTrackSetting(DA711toV30.CTrack.ConvertTrackSetting(source, ref oTmpTrackSetting),ref dest));
        }
        public static CTypeCounter ConvertTypeCounter(v4.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            // The type counters follow the same two-stage route, with a fresh V3.0 intermediate.
            v3.Parameter.CTypeCounter oTmpTypeCounter = null;
            return (TR30toV23.CTrack.ConvertTypeCounter(DA711toV30.CTrack.ConvertTypeCounter(source, ref oTmpTypeCounter),ref dest));
        }

        public static CSizeCounter ConvertSizeCounter(v4.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            // The size counter uses the same pattern; only the V2.3 dest is visible to the caller.
            v3.Parameter.CSizeCounter oTmpSizeCounter = null;
            return (TR30toV23.CTrack.ConvertSizeCounter(DA711toV30.CTrack.ConvertSizeCounter(source, ref oTmpSizeCounter),ref dest));
        }
        #endregion
    }
}
