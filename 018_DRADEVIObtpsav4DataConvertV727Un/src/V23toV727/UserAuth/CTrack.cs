/*
 * Converts Ver23 per-device authentication-limit (track) data into V727 by routing each object
 * through the Ver30 model. Every method calls the Ver30 library's V23toV30 converter for the same
 * kind of object and passes its result straight into this library's V30toV727 converter.
 * Collections, single track entries, track settings and the two counter types are all converted
 * this way.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DataObject = DRADEVIO.bt.psa.v4.DataObjectV727;
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V23toV727.UserAuth
{
    /// <summary>
    /// ユーザ認証制限を追跡するクラスです。(ユニティ⇔ユニティ) デバイス別認証制限
    /// </summary>
    public class CTrack
    {
        #region 静的なコンバートメソッド

        public static DataObject.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // The whole Ver23 collection is first turned into a new Ver30 collection, and the V727
            // collection is then built from that intermediate.
            return DataConvertV727.UnityToUnity.V30toV727.UserAuth.CTrack.CreateCollection(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList));
        }

        public static int MoveCollection(
        DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList,
        ref DataObject.Device.UserAuth.CTrackInfoCollection destList,
        int intStartIndex
        )
        {
            // No Ver30 MoveCollection is used: the whole source is first copied into a new Ver30
            // collection, and the V727 step then places it into destList starting at
            // intStartIndex. The int returned comes from that V727 step.
            return DataConvertV727.UnityToUnity.V30toV727.UserAuth.CTrack.MoveCollection(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList), ref destList, intStartIndex);
        }

        public static DataObject.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV23.Device.UserAuth.CTrackInfo source, DataObject.Device.UserAuth.CTrackInfo dest)
        {
            // The null is cast so the V23toV30 overload taking a Ver30 CTrackInfo destination is
            // chosen. dest is not passed by ref, so the V727 step can fill it but cannot replace
            // the caller's reference.
            return DataConvertV727.UnityToUnity.V30toV727.UserAuth.CTrack.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, (DataObjectV30.Device.UserAuth.CTrackInfo)null), dest);
        }

        public static DataObject.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV23.Device.UserAuth.Parameter.CTrackSetting source, ref DataObject.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // The intermediate starts null and is filled through ref by the first step; only that
            // step's return value feeds the second step.
            DataObjectV30.Device.UserAuth.Parameter.CTrackSetting t23toV30 = null;
            // Because dest is passed by ref, the caller's variable may point to a different object
            // after the call.
            return DataConvertV727.UnityToUnity.V30toV727.UserAuth.CTrack.ConvertTrackSetting(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref t23toV30), ref dest);
        }

        public static DataObject.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source, ref DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            DataObjectV30.Device.UserAuth.Parameter.CTypeCounter t23toV30 = null;
            // Same two-step chain for the per-function counter: Ver23 to Ver30, then the Ver30
            // result with the caller's dest into the V727 converter.
            return DataConvertV727.UnityToUnity.V30toV727.UserAuth.CTrack.ConvertTypeCounter(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref t23toV30), ref dest);
        }

        public static DataObject.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source, ref DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            DataObjectV30.Device.UserAuth.Parameter.CSizeCounter t23toV30 = null;
            // Same pattern for the size counter, which the V727 step may assign to dest through
            // ref.
            return DataConvertV727.UnityToUnity.V30toV727.UserAuth.CTrack.ConvertSizeCounter(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref t23toV30), ref dest);
        }

        #endregion
    }
}
